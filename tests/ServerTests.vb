Imports CASHLOGYSERVER
Imports Xunit
Imports Xunit.Abstractions

<Assembly: TestCollectionOrderer("Tests.LastCollectionOrderer", "Tests")>

''' <summary>The server's window: the tests begin behind the licence check.</summary>
Public Class ServerTests
    Public Sub New()
        ClearRegistry()
    End Sub

    <Fact>
    Public Sub LoginGrantsTheAdminPasswordAndRefusesAnother()
        CASHLOGYSERVER.My.MyProject.Forms.Form1.AdminLOGIN = "2606"
        For Each typed In {"2606", "2607"}
            Dim login As New LoginPSW()
            login.Show()
            login.TextBox1.Text = typed
            login.Button1.PerformClick()
            Assert.Equal(typed = "2606", login.Acces)
        Next
    End Sub

    <Fact>
    Public Sub ScanFileAutoStoresItsValueAndDrivesTimer2()
        Dim form As New Form1()
        Click(form.ScanFileAuto)
        Assert.Equal("1", RegValue("LogScanFileAuto"))
        Assert.True(form.Timer2.Enabled)
        Click(form.ScanFileAuto)
        Assert.Equal("0", RegValue("LogScanFileAuto"))
        Assert.False(form.Timer2.Enabled)
    End Sub

    <Fact>
    Public Sub AmountKeysAppendTheirCaptionAndButton18Clears()
        Dim form As New Form1()
        form.TextBox2.Text = "1"
        Click(form.Button26)
        Click(form.Button27)
        Click(form.Button28)
        Assert.Equal("1" & form.Button26.Text & form.Button27.Text & form.Button28.Text, form.TextBox2.Text)
        Click(form.Button18)
        Assert.Equal("", form.TextBox2.Text)
    End Sub
End Class

''' <summary>
''' The server's start without a licence. Under Mono its Application.Exit also ends the message loops
''' that come after it on the test thread, so LastCollectionOrderer runs it last.
''' </summary>
Public Class LicenceStartTests
    <Fact>
    Public Sub StartWithoutALicenceShowsLicenseErrorAndTheLicenceScreenAndEnds()
        ClearRegistry()
        Dim form As New Form1()
        Dim shown = Answer("OK", "ENREGISTRER", "Yes")
        form.Show()
        Assert.Equal({"CASHLOGY SERVER: LICENSE ERROR ! ", "LICENCE", "CASHLOGY SERVER: CLOSE CASHLOGY SERVER ?"}, shown)
        Assert.True(form.IsDisposed)
    End Sub
End Class

Public Class LastCollectionOrderer
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) c.DisplayName.Contains("LicenceStartTests"))
    End Function
End Class
