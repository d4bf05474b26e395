Imports Xunit

Public Class KillProcessTests
    <Fact>
    Public Sub Button6EndsTheCashProgramsAndAsksForAReboot()
        Dim cashDro As Process = StartNamed("CashDro")
        Dim form As New KillProcess.Form1()
        form.Show()
        Dim shown = Answer("Yes", "OK")
        form.Button6.PerformClick()
        Assert.Contains("CONFIRMATION", shown(0))
        Assert.Contains("OPERATION SUCCESS", shown(1))
        Assert.True(cashDro.WaitForExit(5000))
        Assert.Equal("1", RegValue("logForceReboot"))
        form.Close()
    End Sub
End Class
