Imports CASHLOGYSERVER
Imports Microsoft.Win32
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
        CASHLOGYSERVER.My.MyProject.Forms.Form1 = Nothing
    End Sub

    <Fact>
    Public Sub ScanFileAutoStoresItsValueAndDrivesTimer2()
        Using form As New Form1()
            Click(form.ScanFileAuto)
            Assert.Equal("1", RegValue("LogScanFileAuto"))
            Assert.True(form.Timer2.Enabled)
            Click(form.ScanFileAuto)
            Assert.Equal("0", RegValue("LogScanFileAuto"))
            Assert.False(form.Timer2.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AmountKeysAppendTheirCaptionAndButton18Clears()
        Using form As New Form1()
            form.TextBox2.Text = "1"
            Click(form.Button26)
            Click(form.Button27)
            Click(form.Button28)
            Assert.Equal("1" & form.Button26.Text & form.Button27.Text & form.Button28.Text, form.TextBox2.Text)
            Click(form.Button18)
            Assert.Equal("", form.TextBox2.Text)
        End Using
    End Sub
End Class

''' <summary>
''' The server's jobs that end the program. Under Mono its Application.Exit also posts a quit to the
''' thread of the first window, which ends the message loops after it there: each runs on a thread
''' of its own, and LastCollectionOrderer runs them after the other tests.
''' </summary>
Public Class EndingTests
    Private Shared Sub OnOwnThread(test As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Try
                    test()
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    <Fact>
    Public Sub StartWithoutALicenceShowsLicenseErrorAndTheLicenceScreenAndEnds()
        OnOwnThread(
            Sub()
                ClearRegistry()
                Dim form As New Form1()
                Dim shown = Answer("OK", "ENREGISTRER", "Yes")
                form.Show()
                Assert.Equal({"CASHLOGY SERVER: LICENSE ERROR ! ", "LICENCE", "CASHLOGY SERVER: CLOSE CASHLOGY SERVER ?"}, shown)
                Assert.True(form.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub Button7EndsTheMachineTheTillServerAndTheClientsThenStartsCleanTask()
        OnOwnThread(
            Sub()
                ClearRegistry()
                Using machine As New Machine()
                    Dim form As Form1 = ServerJobTests.Started()
                    Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyServer", "1")
                    form.Button2.PerformClick()
                    Using till As New Net.Sockets.TcpClient("127.0.0.1", 1000)
                    End Using
                    Dim client As Process = StartNamed("CashlogyClient", "HostProgram.exe")
                    ' The shutdown may ask again: Button7 closes the window, then exits the application.
                    Dim shown = Answer("Yes", "Yes", "Yes", "Yes")
                    form.Button7.PerformClick()
                    Assert.Equal({"CASHLOGY SERVER: CONFIRMATION ?", "CASHLOGY SERVER: CLOSE CASHLOGY SERVER ?"}, shown.Take(2))
                    Assert.True(machine.Saw("#E# -> #0#"))
                    Assert.True(client.WaitForExit(5000))
                    Assert.Throws(Of Net.Sockets.SocketException)(Function() New Net.Sockets.TcpClient("127.0.0.1", 1000))
                    Assert.NotEmpty(RunningWith("CleanTask.exe"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ClientStartWithNoServerSaysSoAndEnds()
        OnOwnThread(
            Sub()
                ClearRegistry()
                CashlogyClient.My.MyProject.Forms.Form1 = Nothing
                Dim client As CashlogyClient.Form1 = CashlogyClient.My.MyProject.Forms.Form1
                Dim shown = Answer("OK")
                client.Show()
                Assert.Equal({"CAHSLOGY SERVER: CAHSLOGY SERVER NO FOUND ! "}, shown)
                WaitFor(Function() client.IsDisposed)
                Assert.Equal(FormatNumber(0), IO.File.ReadAllText(IO.Path.Combine(BinDir(), "amount.txt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClientCloseAsksThenEndsAndResetsTheAmountFile()
        OnOwnThread(
            Sub()
                ClearRegistry()
                IO.File.WriteAllText(IO.Path.Combine(BinDir(), "amount.txt"), "5")
                CashlogyClient.My.MyProject.Forms.Form1 = Nothing
                Dim client As CashlogyClient.Form1 = CashlogyClient.My.MyProject.Forms.Form1
                ShowWithoutLoad(client)
                Dim shown = Answer("Yes")
                client.BTclose.PerformClick()
                Assert.Equal({"CASHLOGY SERVER: CONFIRMATION CLOSE ?"}, shown)
                Assert.Equal("-1", RegValue("PaymentStatus"))
                Assert.Equal(FormatNumber(0), IO.File.ReadAllText(IO.Path.Combine(BinDir(), "amount.txt")))
                WaitFor(Function() client.IsDisposed)
            End Sub)
    End Sub
End Class

Public Class LastCollectionOrderer
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) c.DisplayName.Contains("EndingTests"))
    End Function
End Class
