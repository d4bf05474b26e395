Imports System.IO
Imports Microsoft.Win32
Imports Xunit

Public Class KillProcessTests
    Private ReadOnly form As New KillProcess.Form1()

    Public Sub New()
        Environment.CurrentDirectory = BinDir()
        File.Delete("shutdown.log")
        form.Show()
    End Sub

    <Fact>
    Public Sub Button1EndsBothTillProgramsAndStartsAgainTheOneNamed()
        Registry.SetValue("HKEY_CURRENT_USER\Software\MitaRel\Database", "MyName", "RestoConcept")
        Dim resto As Process = StartNamed("restoconcept")
        Dim retail As Process = StartNamed("retailconcept")
        Answer("Yes")
        form.Button1.PerformClick()
        Assert.True(resto.WaitForExit(5000))
        Assert.True(retail.WaitForExit(5000))
        WaitFor(Function() RunningWith("restoconcept.exe").Length > 0)
        Assert.Empty(RunningWith("retailconcept.exe"))
        For Each id In RunningWith("restoconcept.exe")
            Process.GetProcessById(id).Kill()
        Next
    End Sub

    <Fact>
    Public Sub Button4EndsBothTillProgramsOnly()
        Registry.SetValue("HKEY_CURRENT_USER\Software\MitaRel\Database", "MyName", "retailconcept")
        Dim resto As Process = StartNamed("restoconcept")
        Dim retail As Process = StartNamed("retailconcept")
        Answer("Yes")
        form.Button4.PerformClick()
        Assert.True(resto.WaitForExit(5000))
        Assert.True(retail.WaitForExit(5000))
        Threading.Thread.Sleep(1000)
        Assert.Empty(RunningWith("retailconcept.exe"))
    End Sub

    <Fact>
    Public Sub Button3AndButton2AskWindowsToRestartOrShutDown()
        Answer("Yes")
        form.Button3.PerformClick()
        WaitFor(Function() File.Exists("shutdown.log"))
        Answer("Yes")
        form.Button2.PerformClick()
        WaitFor(Function() File.ReadAllLines("shutdown.log").Length = 2)
        Assert.Equal({"restart in 5 s", "shutdown in 5 s"}, File.ReadAllLines("shutdown.log"))
    End Sub

    <Fact>
    Public Sub AnsweringNoAsksNothing()
        Dim shown = Answer("No", "No")
        form.Button3.PerformClick()
        form.Button2.PerformClick()
        Assert.Equal(2, shown.Count)
        Threading.Thread.Sleep(1000)
        Assert.False(File.Exists("shutdown.log"))
    End Sub

    <Fact>
    Public Sub Button6EndsTheCashProgramsAndAsksForAReboot()
        Dim cashDro As Process = StartNamed("CashDro")
        Dim shown = Answer("Yes", "OK")
        form.Button6.PerformClick()
        Assert.Contains("CONFIRMATION", shown(0))
        Assert.Contains("OPERATION SUCCESS", shown(1))
        Assert.True(cashDro.WaitForExit(5000))
        Assert.Equal("1", RegValue("logForceReboot"))
    End Sub

    <Fact>
    Public Sub Button5Closes()
        form.Button5.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
