Imports System.IO
Imports CashlogyClient
Imports Xunit

''' <summary>CashlogyClient's own jobs, as a till runs it (French-speaking Belgium's number format).</summary>
Public Class ClientTests
    <Fact>
    Public Sub RoundingGoesToZeroOrFiveInTheLastDigitAndUpPastSeven()
        Using client As New Form1()
            For Each pair In {({"12,40", "12,4"}), ({"12,42", "12,4"}), ({"12,43", "12,45"}), ({"12,47", "12,45"}), ({"12,48", "12,5"}), ({"12,99", "13"})}
                Assert.Equal(CDbl(pair(1)), CDbl(client.ajout_arrondi(pair(0))))
            Next
        End Using
    End Sub
End Class
