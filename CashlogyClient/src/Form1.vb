Imports System.IO
Imports System.Threading
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Public Class Form1
    Friend Property Arrondi As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Arrondi", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Arrondi", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Arrondi", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Arrondi", value)
        End Set
    End Property
    Friend Property BusyStatus As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", value)
        End Set
    End Property
    Friend Property PaymentStatus As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", value)
        End Set
    End Property
    Friend Property AutoClick_OK As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "AutoClick_OK", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "AutoClick_OK", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "AutoClick_OK", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "AutoClick_OK", value)
        End Set
    End Property
    Friend Property LogPosBusy As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPosBusy", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPosBusy", "")
                Return ""
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPosBusy", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPosBusy", value)
        End Set
    End Property
    Friend Property TypeNumber As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "FormatNumber", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "FormatNumber", "BE")
                Return "BE"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "FormatNumber", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "FormatNumber", value)
        End Set
    End Property
    Friend Property LogCashlogyIP As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyIP", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyIP", "127.0.0.1")
                Return "127.0.0.1"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyIP", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyIP", value)
        End Set
    End Property
    Friend Property LogCashlogyPORT As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyPORT", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyPORT", "1000")
                Return "1000"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyPORT", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyPORT", value)
        End Set
    End Property
    Dim FORCE_close As Boolean = False
    Public Function MachineName() As String
        Dim objWMIService, colAdapters
        Dim objAdapter
        Dim macLength As Integer
        Dim macChar As String
        Dim MacAdd As String = ""
        Try
            objWMIService = GetObject("winmgmts:!\\.\root\cimv2")
            colAdapters = objWMIService.ExecQuery("Select * from Win32_NetworkAdapterConfiguration Where IPEnabled = True")
            For Each objAdapter In colAdapters
                macLength = Len(objAdapter.MACAddress)
                For i = 1 To macLength
                    macChar = Mid(objAdapter.MACAddress, i, 1)
                    If macChar <> ":" Then MacAdd = MacAdd & macChar
                Next
            Next
        Catch
        End Try
        Return Environment.MachineName

    End Function
    Dim stream As NetworkStream
    Dim streamw As StreamWriter
    Dim streamr As StreamReader
    Dim client As New TcpClient
    Dim t
    Dim nick As String = "unknown"
    Dim APAYER As String
    Dim RECU As String
    Dim ARENDRE As String
    Dim CashlogyResponse As String = ""
    Dim SaveCashlogyResponse As String = ""
    Dim Status As Boolean = False
    Public END_PROCESS As Boolean = True

    Private Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Long, ByVal dx As Long, ByVal dy As Long, ByVal cButtons As Long, ByVal dwExtraInfo As Long)

    <DllImport("user32.dll", EntryPoint:="SetCursorPos", SetLastError:=True)>
    Private Shared Function SetCursorPos(ByVal X As Integer, ByVal Y As Integer) As Boolean
    End Function

    Private Sub BTConnexion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTConnexion.Click
        nick = MachineName()
        LogPosBusy = nick
        infor.Text = "Name:" & nick
        If nick = String.Empty Then
            Exit Sub
        End If
        LogCashlogyIP = ip_txt.Text
        LogCashlogyPORT = port_txt.Text
        If Not client.Connected Then
            client = New TcpClient
            Try
                client.Connect(LogCashlogyIP, LogCashlogyPORT)
                If client.Connected Then
                    BtSTOP.Enabled = True
                    BtSTART.Enabled = True
                    t = New Thread(AddressOf Listen)
                    t.SetApartmentState(ApartmentState.STA)
                    stream = client.GetStream
                    streamw = New StreamWriter(stream)
                    streamr = New StreamReader(stream)
                    infor.Text = "connected:" & nick
                    streamw.WriteLine(nick)
                    streamw.Flush()
                    t.Start()
                Else
                    MessageBox.Show("ERROR NETWORK CAHSLOGY SERVER ! ", "NETWORK")
                    BtSTOP.Enabled = False
                    BtSTART.Enabled = False
                    BTConnexion.Enabled = True
                    ExitForce()
                End If
            Catch ex As Exception

                File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                Timer2.Enabled = False
                Timer1.Enabled = False
                MessageBox.Show("CAHSLOGY SERVER NO FOUND ! ", "CAHSLOGY SERVER")
                BtSTOP.Enabled = False
                BtSTART.Enabled = False
                BTConnexion.Enabled = True
                ' Posted, so that a failure during Load exits once Load is done.
                Me.BeginInvoke(New MethodInvoker(AddressOf ExitForce))

            End Try
        End If

    End Sub
    Private Sub Listen()
        While client.Connected
            Try
                Me.Invoke(New DSetResponse(AddressOf SetResponse), streamr.ReadLine())
                If IsNothing(CashlogyResponse) Then
                    Try
                        client.Close()
                    Catch
                    End Try
                    Try
                        t.abort()
                    Catch
                    End Try
                    Try
                        t.close()
                    Catch
                    End Try
                End If
            Catch ex As Exception
                Try
                    client.Close()
                Catch
                End Try
                Try
                    t.abort()
                Catch
                End Try
                Try
                    t.close()
                Catch
                End Try
            End Try
        End While
    End Sub
    Private Delegate Sub DSetResponse(ByVal s As String)
    Private Sub SetResponse(ByVal s As String)
        CashlogyResponse = s

    End Sub
    Private Sub BTclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTclose.Click
        Timer1.Enabled = False
        Dim ret = MessageBox.Show("CONFIRMATION CLOSE ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ret = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        PaymentStatus = "-1"
        BusyStatus = "0"
        Timer1.Enabled = True
        File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
        Try
            Try
                client.Close()
            Catch
            End Try
            Try
                t.abort()
            Catch
            End Try
            Try
                t.close()
            Catch
            End Try
            Application.ExitThread()
            Application.Exit()
        Catch
            Application.ExitThread()
            Application.Exit()

        End Try

    End Sub
    Public Sub ExitForce()
        File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
        Try
            Try
                client.Close()
            Catch
            End Try
            Try
                t.abort()
            Catch
            End Try
            Try
                t.close()
            Catch
            End Try
            Application.ExitThread()
            Application.Exit()
        Catch
            Application.ExitThread()
            Application.Exit()

        End Try

    End Sub
    Private Sub BtSTART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtSTART.Click
        If BusyStatus = "1" Then
            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
            MsgBox("POST " & STATUT.Text & " : " & LogPosBusy, MsgBoxStyle.Critical, "CASHLOGY CLIENT")
            Exit Sub
        End If
        If LogPosBusy <> MachineName() Then
            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
            MsgBox("POST " & Trim(STATUT.Text) & " : " & LogPosBusy, MsgBoxStyle.Critical, "CASHLOGY CLIENT")
            Exit Sub
        End If
        Try
            Dim variables() As String = Split(CashlogyResponse, "#")
            If variables(1) = "ER:BUSY" Then
                LogPosBusy = variables(2)
                File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                MsgBox("POST " & Trim(STATUT.Text) & " : " & LogPosBusy, MsgBoxStyle.Critical, "CASHLOGY CLIENT")
                Exit Sub
            End If
        Catch
        End Try

        If Not IsNumeric(TextBox2.Text) Then
            MsgBox("TOTAL ERROR : " & TextBox2.Text, MsgBoxStyle.Critical, "CASHLOGY CLIENT")
            Exit Sub
        End If
        If END_PROCESS = False Then
            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
            MsgBox("POST PROCESS RUNNING", MsgBoxStyle.Critical, "CASHLOGY CLIENT")
            Exit Sub
        End If

        CashlogyResponse = ""
        SaveCashlogyResponse = "*"
        If logLockKeyboard = "0" Then
            streamw.WriteLine(TextBox2.Text)
            streamw.Flush()
        Else
            streamw.WriteLine(TextBox2.Text)
            streamw.Flush()
        End If
        END_PROCESS = False
        If IsNumeric(TextBox2.Text) Then
            If CDbl(TextBox2.Text) < 0 Then
                File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                PaymentStatus = "0"
                RECU = "0"
                ARENDRE = TextBox2.Text
                TextBox7.Text = "0"
                TextBox6.Text = "0"
                TextBox5.Text = "0"
                ProcessWaiting.Show()
                ProcessWaiting.Refresh()
                ProcessWaiting.Invalidate()
                Thread.Sleep(500)
                Dim CashLogy As System.Threading.Thread

                CashLogy = New Thread(AddressOf CheckCashLogy_negative)
                CashLogy.SetApartmentState(ApartmentState.STA)
                CashLogy.Start()
                TextBox2.Text = ""
            Else
                APAYER = TextBox2.Text
                RECU = "0"
                ARENDRE = APAYER
                TextBox7.Text = "0"
                TextBox6.Text = "0"
                TextBox5.Text = TextBox2.Text
                PaymentStatus = "0"
                Thread.Sleep(500)

                If logLockKeyboard = "0" Then
                    streamw.WriteLine(TextBox2.Text)
                    streamw.Flush()
                Else
                    streamw.WriteLine(TextBox2.Text)
                    streamw.Flush()

                End If
                APAYER = TextBox2.Text
                RECU = "0"
                ARENDRE = APAYER
                TextBox7.Text = "0"
                TextBox6.Text = "0"
                TextBox5.Text = TextBox2.Text
                PaymentStatus = "0"
                Dim CashLogy As System.Threading.Thread
                CashLogy = New Thread(AddressOf CheckCashLogy)
                CashLogy.SetApartmentState(ApartmentState.STA)
                CashLogy.Start()
                TextBox2.Text = ""
            End If
        End If

    End Sub
    Friend Property logTHEx1 As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx1", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx1", "0")
                Return 0
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx1", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx1", value)
        End Set
    End Property
    Friend Property logTHEy1 As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy1", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy1", "0")
                Return 0
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy1", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy1", value)
        End Set
    End Property
    Friend Property logTHEx2 As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx2", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx2", "0")
                Return 0
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx2", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEx2", value)
        End Set
    End Property
    Friend Property logTHEy2 As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy2", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy2", "0")
                Return 0
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy2", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "logTHEy2", value)
        End Set
    End Property

    Friend Property LogAutoClick As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "LogAutoClick", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "LogAutoClick", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FensaRo", "LogAutoClick", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FensaRo", "LogAutoClick", value)
        End Set
    End Property

    Private Sub AutoClick()
        If LogAutoClick = "0" Then
            Exit Sub
        End If
        Dim X As Integer = MousePosition.X
        Dim Y As Integer = MousePosition.Y
        SetCursorPos(CInt(logTHEx1) + ((CInt(logTHEx2) - CInt(logTHEx1)) / 2), CInt(logTHEy1) + ((CInt(logTHEy2) - CInt(logTHEy1)) / 2))
        Threading.Thread.Sleep(250)
        mouse_event(&H2 Or &H8400, CInt(logTHEx1), CInt(logTHEy1), 0, 0)
        Threading.Thread.Sleep(250)
        mouse_event(&H4 Or &H8400, CInt(logTHEx1), CInt(logTHEy1), 0, 0)
        Threading.Thread.Sleep(250)
        SetCursorPos(X, Y)
    End Sub

    Private Sub CheckCashLogy_negative()
        While END_PROCESS = False
            Thread.Sleep(1000)

            Try
                If CashlogyResponse = "" Then Continue While
                If CashlogyResponse = "#J#" Then
                    END_PROCESS = True
                    File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                    PaymentStatus = "1"
                    Exit While
                End If
                Dim variables() As String = Split(CashlogyResponse, "#")

                If variables(1) = "0" Or variables(1) = "WR:LEVEL" Then

                    If TypeNumber <> "US" Then
                        RECU = FormatNumber(CDbl(variables(2)) / 100, 2)
                        ARENDRE = FormatNumber(CDbl(APAYER) - CDbl(RECU), 2)
                    Else
                        APAYER = Replace(APAYER, ",", ".")
                        RECU = FormatNumber(CDbl(variables(2)) / 100, 2)
                        RECU = Replace(RECU, ",", ".")
                    End If

                    ARENDRE = FormatNumber(CDbl(APAYER) - CDbl(RECU), 2)
                    If CDbl(ARENDRE) <= 0 Then
                        If ProcessWaiting.Visible = False Then
                            ARENDRE = FormatNumber(ARENDRE, 2)

                            ProcessWaiting.Show()
                            ProcessWaiting.Refresh()
                            ProcessWaiting.Invalidate()
                            Thread.Sleep(500)
                            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                            PaymentStatus = "1"
                            AutoClick_OK = "1"
                        End If
                        ARENDRE = FormatNumber(ARENDRE, 2)
                        PaymentStatus = "1"
                        AutoClick_OK = "1"
                    End If
                ElseIf variables(1) = "ER:BUSY" Then
                    END_PROCESS = False
                    LogPosBusy = variables(2)
                    STATUT.Text = "          OCCUPER"
                    STATUT.BackColor = Color.Maroon
                End If
            Catch
            End Try
        End While
        If PaymentStatus <> "1" Then
            PaymentStatus = "-1"
        End If

        RECU = 0
        ARENDRE = 0
        APAYER = 0
        ProcessWaiting.Close()
    End Sub
    Private Sub CheckCashLogy()
        While END_PROCESS = False

            Thread.Sleep(500)


            Try
                If CashlogyResponse = "" Then
                    Continue While
                End If
                If CashlogyResponse = "#JJ#" Then
                    PaymentStatus = "-1"
                    streamw.WriteLine("#J#")
                    streamw.Flush()
                    Thread.Sleep(1000)
                    streamw.WriteLine("#J#")
                    streamw.Flush()
                    PaymentStatus = "-1"
                End If

                If CashlogyResponse = "#J#" Then
                    END_PROCESS = True
                    File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                    If PaymentStatus = "1" Then

                    Else
                        PaymentStatus = "-1"
                    End If
                    Exit While
                End If
                Dim variables() As String = Split(CashlogyResponse, "#")
                If variables(1) = "0" Or variables(1) = "WR:LEVEL" Then
                    If TypeNumber <> "US" Then
                        RECU = FormatNumber(CDbl(variables(2)) / 100, 2)
                        ARENDRE = FormatNumber(CDbl(APAYER) - CDbl(RECU), 2)
                        ARENDRE = FormatNumber(CDbl(APAYER) - CDbl(RECU), 2)

                    Else
                        APAYER = Replace(APAYER, ",", ".")
                        RECU = FormatNumber(CDbl(variables(2)) / 100, 2)
                        RECU = Replace(RECU, ",", ".")
                        ARENDRE = CDbl(APAYER) - CDbl(RECU)
                        ARENDRE = FormatNumber(ARENDRE, 2)
                    End If

                    If CDbl(ARENDRE) <= 0 Then
                        If ProcessWaiting.Visible = False Then
                            PaymentStatus = "1"
                            AutoClick_OK = "1"
                            ARENDRE = FormatNumber(ARENDRE, 2)
                            ProcessWaiting.Show()
                            ProcessWaiting.Refresh()
                            ProcessWaiting.Invalidate()
                            Thread.Sleep(500)
                            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))

                        End If
                    End If

                ElseIf variables(1) = "ER:BUSY" Then
                    END_PROCESS = False
                    LogPosBusy = variables(2)
                    STATUT.Text = "          OCCUPER"
                    STATUT.BackColor = Color.Maroon
                End If
            Catch
            End Try
        End While

        RECU = 0
        ARENDRE = 0
        APAYER = 0
        ProcessWaiting.Close()
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Try
            Try
                Dim psi As New ProcessStartInfo(Application.StartupPath & "\\clavier.bat")
                psi.WindowStyle = ProcessWindowStyle.Hidden
                Process.Start(psi)
            Catch ex As Exception
            End Try
        Catch
        End Try
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        RECU = 0
        ARENDRE = 0
        APAYER = 0
        BusyStatus = "0"
        PaymentStatus = "0"
        If logLockKeyboard = "1" Then
            SplitContainer1.Panel1Collapsed = True
            Label5.Visible = False
            TextBox2.Visible = False
        Else
            SplitContainer1.Panel1Collapsed = False
        End If
        LogCashlogyPORT = "1000"
        ip_txt.Text = LogCashlogyIP
        port_txt.Text = LogCashlogyPORT
        APAYER = ""
        RECU = ""
        ARENDRE = ""
        CashlogyResponse = ""
        SaveCashlogyResponse = "*"
        END_PROCESS = True
        RECU = 0
        ARENDRE = 0
        APAYER = 0
        BtSTOP.Enabled = False
        BtSTART.Enabled = False
        TextBox2.Text = ""
        TextBox2.Focus()
        If File.Exists(Application.StartupPath & "\\amount.txt") Then

        Else
            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
        End If
        Dim file1Contents As String = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\\amount.txt")
        If IsNumeric(file1Contents) Then
            If CDbl(file1Contents) = -780626 Then
                File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                Timer2.Enabled = False
                Timer1.Enabled = False
                WindowState = Windows.Forms.FormWindowState.Normal
            Else
                WindowState = Windows.Forms.FormWindowState.Minimized
                Timer1.Enabled = True
                Timer2.Enabled = True
            End If
        Else
            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
            Timer1.Enabled = True
            Timer2.Enabled = True
        End If
        Call BTConnexion_Click(sender, e)
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Datetimes.Text = Now
        Try
            Dim variables() As String = Split(CashlogyResponse, "#")
            If variables(1) = "ER:BUSY" Then
                LogPosBusy = variables(2)
            Else
                LogPosBusy = MachineName()
            End If
            If variables(1) = "J" Then
                If ProcessWaiting.Visible = True Then ProcessWaiting.Close()
                If logLockKeyboard = "1" Then WindowState = Windows.Forms.FormWindowState.Minimized
                LogPosBusy = MachineName()
                BusyStatus = "0"
                END_PROCESS = True
            End If
        Catch
        End Try
        Dim x As Integer = Len(LogPosBusy)
        If LogPosBusy <> MachineName() And (x > 2 And x < 100) Then
            BusyStatus = "1"
            If PaymentStatus <> "1" Then PaymentStatus = "-1"
            If logLockKeyboard = "1" Then WindowState = Windows.Forms.FormWindowState.Minimized
        End If
        If END_PROCESS = False Then
            STATUT.BackColor = Color.Maroon
            BusyStatus = "1"
            STATUT.Text = "          OCCUPER"
            STATUT.BackColor = Color.Maroon
            TextBox2.ReadOnly = True
            Button17.Enabled = False
            Status = False
            Timer1.Interval = 500
            Try
                File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
            Catch ex As Exception

            End Try

        Else
            Button17.Enabled = True
            TextBox2.ReadOnly = False
            If LogPosBusy <> MachineName() Then
                STATUT.BackColor = Color.Maroon
                BusyStatus = "1"
                STATUT.Text = "          OCCUPER"
                STATUT.BackColor = Color.Maroon
                Status = False
                Try
                    File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                Catch ex As Exception

                End Try
                Timer1.Interval = 1000
                If logLockKeyboard = "1" Then WindowState = Windows.Forms.FormWindowState.Minimized
            Else
                LogPosBusy = MachineName()
                BusyStatus = "0"
                STATUT.Text = "          DISPONIBLE"
                STATUT.BackColor = Color.RoyalBlue
                Status = True
                Timer1.Interval = 1000
            End If


        End If
        If client.Connected Then
            BtSTOP.Enabled = True
            BtSTART.Enabled = True
            BTConnexion.Enabled = False
        Else
            BTConnexion.Enabled = True
            BtSTOP.Enabled = False
            BtSTART.Enabled = False
        End If

        TextBox5.Text = APAYER
        TextBox6.Text = RECU
        TextBox7.Text = ARENDRE
        If Not CashlogyResponse = "" Then ResponsePay.Text = CashlogyResponse
        posBusy.Text = LogPosBusy
        If AutoClick_OK = "1" And WindowState = Windows.Forms.FormWindowState.Minimized Then
            PaymentStatus = "1"
            BusyStatus = "0"
            Me.Visible = False
            AutoClick()
            AutoClick_OK = "0"
            Me.Visible = True
        End If
        If AutoClick_OK = "1" Then
            PaymentStatus = "1"
            BusyStatus = "0"
            AutoClick_OK = "0"
        End If
        If END_PROCESS = True Then
            STATUT2.Text = "#J#" & PaymentStatus & ":" & Trim(STATUT.Text) & ":" & ResponsePay.Text
        Else
            STATUT2.Text = "#Q#" & PaymentStatus & ":" & Trim(STATUT.Text) & ":" & ResponsePay.Text
        End If
    End Sub

    Private Sub TextBox2_Click(sender As Object, e As EventArgs) Handles TextBox2.Click
        If TextBox2.ReadOnly = True Then Exit Sub
        If logLockKeyboard = "0" Then
            Clavier.ShowDialog()
        End If

    End Sub
    Friend Property logLockKeyboard As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logLockKeyboard", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logLockKeyboard", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logLockKeyboard", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logLockKeyboard", value)
        End Set
    End Property
    Private Sub BtSTOP_Click(sender As Object, e As EventArgs) Handles BtSTOP.Click
        If LogPosBusy <> MachineName() Then
            MsgBox("POST " & Trim(STATUT.Text) & " : " & LogPosBusy, MsgBoxStyle.Critical, "CASHLOGY CLIENT")
            Exit Sub
        End If
        If END_PROCESS = False And LogPosBusy = MachineName() Then

        Else
            Exit Sub

        End If
        Dim ret = MessageBox.Show("CONFIRMATION CANCEL PAIEMENT ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ret = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
        PaymentStatus = "-1"
        If Not ProcessWaiting.Visible Then
            ProcessWaiting.Show()
            ProcessWaiting.Refresh()
            ProcessWaiting.Invalidate()
            Thread.Sleep(500)
        End If

        PaymentStatus = "-1"
        If END_PROCESS = False Then
            streamw.WriteLine("#JJ#")
            streamw.Flush()
            PaymentStatus = "-1"
            Thread.Sleep(1000)
            streamw.WriteLine("#JJ#")
            streamw.Flush()
            PaymentStatus = "-1"
        End If

        PaymentStatus = "-1"

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ret = MessageBox.Show("CONFIRMATION SAVE AND RESTART ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ret = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        FORCE_close = True
        LogCashlogyPORT = "1000"
        LogCashlogyIP = ip_txt.Text
        LogCashlogyPORT = port_txt.Text
        Try
            Try
                client.Close()
            Catch
            End Try
            Try
                t.abort()
            Catch
            End Try
            Try
                t.close()
            Catch
            End Try
            Application.ExitThread()
            Application.Restart()
        Catch
            Application.ExitThread()
            Application.Restart()

        End Try
    End Sub

    Private Sub PictureBox1_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox1.DoubleClick
        If logLockKeyboard = "0" Then
            logLockKeyboard = "1"
        Else
            logLockKeyboard = "0"
            MsgBox("Keyboard Actived")

        End If
    End Sub
    Public Function ajout_arrondi(AMOUNT As String)
        Dim LAST As String
        Dim Y As Double = CDbl(AMOUNT)
        Dim RES As String = FormatNumber(AMOUNT)
        Dim st As String = ""
        st = Replace(RES, ".", ",")
        st = FormatNumber(st, 2)
        If IsNumeric(st) And st.IndexOf(",") >= 0 Then

            LAST = Strings.Right(st, 1)

            If Val(LAST) < 3 Then LAST = "0" : st = st.Substring(0, st.Length - 1) : st += "0"
            If Val(LAST) > 7 Then Dim z As Double = 0 : z = (10 - LAST) / 100 : Y = CDbl(st) + z : st = FormatNumber(Y, 2)
            If Val(LAST) >= 3 And Val(LAST) <= 7 Then
                LAST = "5"
                st = st.Substring(0, st.Length - 1) : st += "5"
            End If
            Y = CDbl(st)
        End If
        Return Y
    End Function
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Status = True Then

            Try
                If File.Exists(Application.StartupPath & "\\amount.txt") And BusyStatus = "0" Then
                    Dim file1Contents As String = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\\amount.txt")
                    If IsNumeric(file1Contents) Then
                        CashlogyResponse = ""
                        SaveCashlogyResponse = "*"
                        If CDbl(file1Contents) <> 0 And CDbl(file1Contents) <> -780626 Then

                            PaymentStatus = "0"
                            GroupConfig.Visible = False
                            WindowState = Windows.Forms.FormWindowState.Maximized
                            If Arrondi <> "1" Then
                                TextBox2.Text = file1Contents
                            Else
                                file1Contents = ajout_arrondi(file1Contents)
                                file1Contents = FormatNumber(file1Contents, 2)
                                TextBox2.Text = file1Contents
                            End If
                            Call BTConnexion_Click(sender, e)
                            Me.Invalidate()
                            Me.Refresh()
                            Threading.Thread.Sleep(500)
                            Me.Invalidate()
                            Me.Refresh()

                            Call BtSTART_Click(sender, e)
                            File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                        Else
                            If logLockKeyboard = "1" Then WindowState = Windows.Forms.FormWindowState.Minimized

                            If CDbl(file1Contents) = -780626 Then

                                GroupConfig.Visible = True
                                Timer2.Enabled = False
                                Timer1.Enabled = False

                                WindowState = Windows.Forms.FormWindowState.Maximized
                                File.WriteAllText(Application.StartupPath & "\\amount.txt", FormatNumber(0))
                            End If

                        End If
                    End If
                Else
                    If logLockKeyboard = "1" Then WindowState = Windows.Forms.FormWindowState.Minimized

                End If
            Catch
            End Try
        Else
            If logLockKeyboard = "1" And BusyStatus = "0" Then WindowState = Windows.Forms.FormWindowState.Minimized
            Try
            Catch
            End Try
        End If
        If logLockKeyboard = "1" Then
            SplitContainer1.Panel1Collapsed = True
        Else
            SplitContainer1.Panel1Collapsed = False
            If Not WindowState = Windows.Forms.FormWindowState.Maximized Then WindowState = Windows.Forms.FormWindowState.Maximized
        End If
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        PaymentStatus = "0"
        If FORCE_close = False Then
            e.Cancel = True
        End If
    End Sub

    Public Enum MouseType As Integer
        WM_MOUSEMOVE = &H200
        WM_LBUTTONDOWN = &H201
        WM_LBUTTONUP = &H202
        WM_LBUTTONDBLCLK = &H203
        WM_RBUTTONDOWN = &H204
        WM_RBUTTONUP = &H205
        WM_RBUTTONDBLCLK = &H206
        WM_MBUTTONDOWN = &H207
        WM_MBUTTONUP = &H208
        WM_MBUTTONDBLCLK = &H209
        WM_MOUSEWHEEL = &H20A
        WM_MOUSEEVENTF_ABSOLUTE = &H8000
    End Enum
End Class
