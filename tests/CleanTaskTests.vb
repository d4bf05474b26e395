Imports Xunit

Public Class CleanTaskTests
    <Fact>
    Public Sub StartResetsTheFlagsEndsTheClientAndAsksForAReboot()
        Dim client As Process = StartNamed("CashlogyClient", "HostProgram.exe")
        Dim form As New CleanTask.Form1()
        form.Show()
        WaitFor(Function() form.IsDisposed)
        Assert.True(client.WaitForExit(5000))
        Assert.Equal("-1", RegValue("PaymentStatus"))
        Assert.Equal("0", RegValue("BusyStatus"))
        Assert.Equal("1", RegValue("logForceReboot"))
    End Sub
End Class
