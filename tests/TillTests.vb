Imports System.IO
Imports System.Net.Sockets
Imports CASHLOGYSERVER
Imports Xunit

''' <summary>
''' Payments asked by the tills through the server's till server (ServerSocket), with the server's
''' and CashlogyClient's own windows and the cash machine stand-in. The tests begin behind the
''' licence check, and set MaxConnexion as a licence would.
''' </summary>
Public Class TillTests
    Implements IDisposable
    Private ReadOnly machine As New Machine()
    Private ReadOnly server As CASHLOGYSERVER.Form1

    Public Sub New()
        ClearRegistry()
        server = ServerJobTests.Started()
        ServerSocket.MaxConnexion = "2"
        ServerSocket.CashlogyClientBusy = ""
        ServerSocket.LogENDPROCESS = "False"
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyServer", "1")
        server.Button2.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ServerSocket.server.Stop()
        For Each connection In ServerSocket.list.ToArray()
            connection.client.Close()
        Next
        CashlogyClient.My.MyProject.Forms.Form1 = Nothing
        server.Dispose()
        machine.Dispose()
    End Sub

    ''' <summary>CashlogyClient as started at a till: it connects to the server and sends its name.</summary>
    Private Shared Function Till() As CashlogyClient.Form1
        CashlogyClient.My.MyProject.Forms.Form1 = Nothing
        Dim client As CashlogyClient.Form1 = CashlogyClient.My.MyProject.Forms.Form1
        client.Show()
        WaitFor(Function() ServerSocket.list.Any(Function(c) c.nick = Environment.MachineName))
        Return client
    End Function

    ''' <summary>Another till, speaking the till protocol by hand.</summary>
    Private Shared Function OtherTill(name As String) As TcpClient
        Dim other As New TcpClient("127.0.0.1", 1000)
        Dim writer As New StreamWriter(other.GetStream()) With {.AutoFlush = True}
        writer.WriteLine(name)
        Return other
    End Function

    <Fact>
    Public Sub TillPaymentEndsPaidWithTheChangePaidOut()
        Dim client = Till()
        client.TextBox2.Text = "12,50"
        client.BtSTART.PerformClick()
        WaitFor(Function() machine.Saw("#B#0#0#0#") And ServerSocket.PosConnected = Environment.MachineName)
        ' The window's status refresh, every 500 ms, ticks before the machine is first polled.
        Click(server.Timer1, "OnTick")
        machine.Insert(1500)
        WaitFor(Function() machine.Saw("#P#250#0#0#0# -> #0#250#"))
        WaitFor(Function() client.END_PROCESS And ServerSocket.CashlogyClientBusy = "0")
        Assert.Equal("1", RegValue("PaymentStatus"))
    End Sub

    <Fact>
    Public Sub NegativeAmountFromATillIsPaidOut()
        Dim client = Till()
        client.TextBox2.Text = "-3,00"
        client.BtSTART.PerformClick()
        WaitFor(Function() machine.Saw("#P#300#0#0#0# -> #0#300#"))
        WaitFor(Function() client.END_PROCESS)
        Assert.Equal("1", RegValue("PaymentStatus"))
    End Sub

    <Fact>
    Public Sub SecondTillIsToldBusyWithTheHoldersNameAndItsStartIsRefused()
        Using holder = OtherTill("TILL-A")
            Dim writer As New StreamWriter(holder.GetStream()) With {.AutoFlush = True}
            writer.WriteLine("10")
            WaitFor(Function() ServerSocket.PosConnected = "TILL-A" And machine.Saw("#B#0#0#0#"))
            Dim client = Till()
            WaitFor(Function() client.STATUT.Text.Contains("OCCUPER") And client.posBusy.Text = "TILL-A")
            client.TextBox2.Text = "10"
            Dim shown = Answer("OK")
            client.BtSTART.PerformClick()
            Assert.Matches("^CASHLOGY CLIENT: POST +OCCUPER : TILL-A$", shown.Single())
            Assert.Equal(1, machine.Count("#B#0#0#0#"))
            machine.Insert(1000)
            WaitFor(Function() ServerSocket.CashlogyClientBusy = "0")
        End Using
    End Sub

    <Fact>
    Public Sub TillToldBusyIsFreeOnceTheServersPaymentHasEnded()
        Dim client = Till()
        server.TextBox2.Text = "5"
        server.Button12.PerformClick()
        WaitFor(Function() machine.Saw("#B#0#0#0#"))
        client.TextBox2.Text = "10"
        client.BtSTART.PerformClick()
        WaitFor(Function() client.STATUT.Text.Contains("OCCUPER") And client.posBusy.Text = "CASHLOGY SERVER")
        machine.Insert(500)
        WaitFor(Function() client.STATUT.Text.Contains("DISPONIBLE"))
        client.TextBox2.Text = "10"
        client.BtSTART.PerformClick()
        WaitFor(Function() machine.Count("#B#0#0#0#") = 2)
        machine.Insert(1000)
        WaitFor(Function() ServerSocket.CashlogyClientBusy = "0")
    End Sub

    <Fact>
    Public Sub TillStopCancelsAndPaysBackWhatWasTaken()
        Dim client = Till()
        client.TextBox2.Text = "10"
        client.BtSTART.PerformClick()
        WaitFor(Function() machine.Saw("#B#0#0#0#"))
        machine.Insert(300)
        WaitFor(Function() server.TextBox6.Text = "3,00")
        Answer("Yes")
        client.BtSTOP.PerformClick()
        WaitFor(Function() machine.Saw("#P#300#0#0#0# -> #0#300#"))
        Assert.True(machine.Saw("#!# -> #WR:CANCEL#"))
        WaitFor(Function() client.END_PROCESS And ServerSocket.CashlogyClientBusy = "0")
        Assert.Equal("-1", RegValue("PaymentStatus"))
    End Sub

    <Fact>
    Public Sub TillPaymentWithTheMachineStoppedShowsTheErrorAndItsStopFreesTheMachine()
        machine.Dispose()
        Dim client = Till()
        client.TextBox2.Text = "5"
        Dim shown = Answer("OK")
        client.BtSTART.PerformClick()
        WaitFor(Function() shown.Count = 1)
        Assert.Equal({"CashlogyServer: Connection refused"}, shown)
        Assert.True(server.END_PROCESS)
        Answer("Yes")
        client.BtSTOP.PerformClick()
        WaitFor(Function() client.END_PROCESS And ServerSocket.CashlogyClientBusy = "0")
        Assert.False(Application.OpenForms.OfType(Of ProcessWaiting).Any())
    End Sub

    <Fact>
    Public Sub TillPastMaxConnexionIsRefused()
        ServerSocket.MaxConnexion = "1"
        Using first = OtherTill("TILL-A"), second As New TcpClient("127.0.0.1", 1000)
            WaitFor(Function() ServerSocket.list.Count = 1)
            second.ReceiveTimeout = 5000
            Assert.Equal(0, second.GetStream().Read(New Byte(10) {}, 0, 10))
            Assert.True(first.Connected)
        End Using
    End Sub

    <Fact>
    Public Sub AmountFileStartsTheTillPaymentAndMinus780626OpensTheSettings()
        Dim client = Till()
        Dim amountFile As String = Path.Combine(BinDir(), "amount.txt")
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Arrondi", "1")
        File.WriteAllText(amountFile, "7")
        WaitFor(Function() ServerSocket.msgReceived = FormatNumber(7, 2) And machine.Saw("#B#0#0#0#"))
        Assert.Equal(FormatNumber(0), File.ReadAllText(amountFile))
        machine.Insert(700)
        WaitFor(Function() client.END_PROCESS And ServerSocket.CashlogyClientBusy = "0")
        File.WriteAllText(amountFile, "-780626")
        WaitFor(Function() client.GroupConfig.Visible)
        Assert.False(client.Timer1.Enabled Or client.Timer2.Enabled)
    End Sub

    <Fact>
    Public Sub NonNumericTotalIsRefused()
        Dim client = Till()
        client.TextBox2.Text = "abc"
        Dim shown = Answer("OK")
        client.BtSTART.PerformClick()
        Assert.Equal({"CASHLOGY CLIENT: TOTAL ERROR : abc"}, shown)
        Assert.False(machine.Saw("#B#"))
    End Sub

    <Fact>
    Public Sub KeypadBuildsTheAmountUnlessTheKeyboardIsLocked()
        Dim client = Till()
        OnNextDialog(
            Sub(dialog)
                Dim keypad = CType(dialog, CashlogyClient.Clavier)
                keypad.Button1.PerformClick()
                keypad.Button2.PerformClick()
                keypad.Button12.PerformClick()
                keypad.Button5.PerformClick()
                Click(keypad.PictureBox14)
            End Sub)
        Click(client.TextBox2)
        Assert.Equal("12,5", client.TextBox2.Text)

        Dim shown = Answer("OK")
        OnNextDialog(
            Sub(dialog)
                Dim keypad = CType(dialog, CashlogyClient.Clavier)
                keypad.Button12.PerformClick()
                Click(keypad.PictureBox14)
                Click(keypad.PictureBox1)
            End Sub)
        Click(client.TextBox2)
        Assert.Equal({"CashlogyClient: Erreur ,"}, shown)

        Click(client.PictureBox1, "OnDoubleClick")
        Assert.Equal("1", RegValue("logLockKeyboard"))
        Click(client.TextBox2)
        shown = Answer("OK")
        Click(client.PictureBox1, "OnDoubleClick")
        Assert.Equal({"CashlogyClient: Keyboard Actived"}, shown)
        Assert.Equal("0", RegValue("logLockKeyboard"))
    End Sub

    <Fact>
    Public Sub SettingsAreStoredThenTheClientRestarts()
        Dim client = Till()
        client.GroupConfig.Visible = True
        client.ip_txt.Text = "127.0.0.3"
        client.port_txt.Text = "1001"
        Answer("Yes")
        ' The restart ends the program: here, in the test runner's domain, Mono refuses it.
        Assert.Throws(Of NotSupportedException)(Sub() client.Button1.PerformClick())
        Assert.Equal({"127.0.0.3", "1001"}, {RegValue("LogCashlogyIP"), RegValue("LogCashlogyPORT")})
    End Sub
End Class
