Imports System.Net.Sockets
Imports System.Text
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button17 As System.Windows.Forms.Button


    ''' <summary>
    ''' Accounting opens only when idle, connected, with no local payment and after a successful
    ''' login.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        If Busy Then Exit Sub
        If Not connexionTCP Then Exit Sub
        If Busy Then Exit Sub
        If Not END_PROCESS Then Exit Sub
        If CashlogyLocalBusy Then Exit Sub
        LoginPSW.ShowDialog()
        If Not LoginPSW.Acces Then
            Exit Sub
        Else
            ' Acces is reset so the next opening asks for the password again.
            LoginPSW.Acces = False
            Comptabilite()
        End If

    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        ServerSocket.ShowDialog()
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Try
            ' Failures to start the batch file are ignored.
            Dim startInfo As New ProcessStartInfo(Application.StartupPath + "\\" + "clavier.bat")
            startInfo.WindowStyle = ProcessWindowStyle.Hidden
            Process.Start(startInfo)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub MenuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuToolStripMenuItem.Click
        Dim rep As DialogResult = MessageBox.Show("CLOSE CASHLOGY SERVER ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If rep = DialogResult.No Then
            Exit Sub
        End If
        ' Each Kill has its own Try, so one process that cannot be stopped does not prevent the
        ' rest of the shutdown.
        Try
            Dim processes() As Process = Process.GetProcessesByName("CashlogyClient")
            For Each p As Process In processes
                Try
                    p.Kill()
                    p.Close()
                Catch
                End Try
            Next
            Dim processes_CashlogyServer() As Process = Process.GetProcessesByName("CashlogyServer")
            For Each p As Process In processes_CashlogyServer
                Try
                    p.Kill()
                    p.Close()
                Catch
                End Try
            Next
            RadioButton2.Checked = True
            Button2.PerformClick()
            ' Each socket and thread is closed in its own Try, so a missing or already closed
            ' object does not stop the others.
            Try
                clientSocket.Close()
            Catch
            End Try


            Try
                ServerSocket.client.Close()
            Catch

            End Try
            Try
                ServerSocket.server.Stop()
            Catch

            End Try
            Try
                ServerSocket.t.Abort()
            Catch

            End Try
            Try
                ServerSocket.MonThread.Abort()
            Catch

            End Try
            ' ExitThread ends the message loop on this thread; if any step throws,
            ' Application.Exit is used instead.
            Application.ExitThread()
            Me.Close()

        Catch
            Application.ExitThread()
            Application.Exit()
        End Try
    End Sub

    Private Sub TextBox2_Click(sender As Object, e As EventArgs) Handles TextBox2.Click
        ' Clicking clears the amount only while it is editable, that is, when the machine is not
        ' busy.
        If TextBox2.ReadOnly Then Exit Sub
        TextBox2.Text = ""
        TextBox2.Focus()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        STATUT2.Text = ServerSocket.msgReceived
        Timer1.Enabled = True
        Timer1.Interval = 500

        Datetimes.Text = Now

        ' There are two sources of busy: a remote till, through ServerSocket.CashlogyClientBusy
        ' "1", or a local payment, through END_PROCESS False.
        If ServerSocket.CashlogyClientBusy = "1" Then
            If ServerSocket.LogENDPROCESS = "True" Then

                STATUT.Text = "          OCCUPER"
                STATUT.BackColor = Color.Maroon
                Busy = True
                TextBox2.ReadOnly = True
                Button17.Enabled = False
                Try
                    ' If a log value is not numeric, the Catch leaves these boxes showing their
                    ' previous values.
                    TextBox2.Text = FormatNumber(CDbl(logAPAYERclient))
                    TextBox5.Text = FormatNumber(CDbl(logAPAYERclient))
                    TextBox6.Text = FormatNumber(CDbl(logRECUclient))
                    TextBox7.Text = FormatNumber(CDbl(logARENDREclient))
                Catch

                End Try

                ResponsePay.Text = ServerSocket.LogCashlogyResponse

            Else
                TextBox2.ReadOnly = False
                Button17.Enabled = True
                STATUT.Text = "          DISPONIBLE"
                STATUT.BackColor = Color.RoyalBlue
                Busy = False
                ServerSocket.ForceCancel = "0"
                ResponsePay.Text = ServerSocket.LogCashlogyResponse
            End If
        Else
            If Not END_PROCESS Then
                STATUT.Text = "          OCCUPER"
                STATUT.BackColor = Color.Maroon
                Busy = True
                TextBox2.ReadOnly = True
                Button17.Enabled = False

                ResponsePay.Text = ServerSocket.LogCashlogyResponse
                CashlogyLocalBusy = "True"
            Else
                CashlogyLocalBusy = "False"
                TextBox2.ReadOnly = False
                Button17.Enabled = True
                If connexionTCP Then
                    STATUT.Text = "          DISPONIBLE"
                    STATUT.BackColor = Color.RoyalBlue
                    Busy = False
                    ' The amounts are cleared only while the TCP connection flag is set.
                    TextBox5.Text = "0"
                    TextBox6.Text = "0"
                    TextBox7.Text = "0"
                    logAPAYERclient = "0"
                    logRECUclient = "0"
                    logARENDREclient = "0"
                    ServerSocket.ForceCancel = "0"
                End If

            End If
            TextBox5.Text = FormatNumber(APAYER)
            TextBox6.Text = FormatNumber(RECU)
            TextBox7.Text = FormatNumber(ARENDRE)
        End If

        ' While a remote till holds the machine, every other connection is sent "#ER:BUSY#" plus
        ' the holder's name on each 500 ms tick.
        If ServerSocket.CashlogyClientBusy = "1" Then

            If logdualscreen = "1" Then
                If Screen.AllScreens.Length > 1 Then
                    Dim scr As Screen
                    For Each scr In Screen.AllScreens
                        If logMultiScreen = scr.DeviceName Then
                            DisplayClient.Location = New Point(scr.WorkingArea.Location.X + 100, scr.WorkingArea.Location.Y)
                        End If
                    Next
                End If
            End If
            If logdualscreen = "1" And DisplayClient.Visible = False Then
                If logModeExpress = "0" Then
                    DisplayClient.Refresh()
                    DisplayClient.Invalidate()
                    DisplayClient.Show()
                End If

            End If
            Try
                DisplayClient.TOTALtxt.Text = FormatNumber(CDbl(logAPAYERclient))
                DisplayClient.RECUtxt.Text = FormatNumber(CDbl(logRECUclient))
                DisplayClient.RESTEtxt.Text = FormatNumber(CDbl(logARENDREclient))
            Catch

            End Try
            Try
                If ServerSocket.CashlogyClientBusy = "1" Then
                    Dim till As ServerSocket.Connection
                    For Each till In ServerSocket.list
                        If till.nick = ServerSocket.PosConnected Then
                        Else
                            If ServerSocket.LogNetwork = "#ER:BUSY#" And ServerSocket.PosConnected = "CASHLOGY SERVER" Then
                                till.streamw.WriteLine("#ER:BUSY#" + "CASHLOGY SERVER")
                                till.streamw.Flush()
                            Else
                                till.streamw.WriteLine("#ER:BUSY#" + ServerSocket.PosConnected)
                                till.streamw.Flush()
                            End If

                        End If
                    Next
                Else
                    ServerSocket.LogCashlogyResponse = ""
                    ServerSocket.CashlogyClientBusy = "0"
                    ServerSocket.LogENDPROCESS = "False"
                End If
            Catch

            End Try
        Else
            DisplayClient.TOTALtxt.Text = FormatNumber(TextBox5.Text)
            DisplayClient.RECUtxt.Text = FormatNumber(TextBox6.Text)
            DisplayClient.RESTEtxt.Text = FormatNumber(TextBox7.Text)
        End If

        ' This runs only once the window is minimized, and the flag is then reset so it fires
        ' once.
        If AutoClick_OK = "1" Then
            If Me.WindowState = FormWindowState.Minimized Then
                AutoClick()
                AutoClick_OK = "0"
            End If

        End If
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' The value is stored under HKEY_CURRENT_USER; a missing value is created as "0".
    ''' </summary>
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

    Private Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Long, ByVal dx As Long, ByVal dy As Long, ByVal cButtons As Long, ByVal dwExtraInfo As Long)
    Private Declare Function SetCursorPos Lib "user32" (ByVal X As Integer, ByVal Y As Integer) As Boolean

    ''' <summary>
    ''' Clicks the middle of the till program's button, as CashlogyClient does, from the same values
    ''' under HKCU\Software\FensaRo: LogAutoClick ("0" = off) and the corners logTHEx1/logTHEy1 and
    ''' logTHEx2/logTHEy2. The mouse goes back where it was.
    ''' </summary>
    Private Sub AutoClick()
        Dim key As String = "HKEY_CURRENT_USER\Software\FensaRo"
        Dim value = Function(name As String) CInt(If(My.Computer.Registry.GetValue(key, name, Nothing), "0"))
        If value("LogAutoClick") = 0 Then Exit Sub
        Dim X As Integer = MousePosition.X
        Dim Y As Integer = MousePosition.Y
        SetCursorPos(value("logTHEx1") + ((value("logTHEx2") - value("logTHEx1")) / 2), value("logTHEy1") + ((value("logTHEy2") - value("logTHEy1")) / 2))
        Threading.Thread.Sleep(250)
        mouse_event(&H2 Or &H8400, value("logTHEx1"), value("logTHEy1"), 0, 0)
        Threading.Thread.Sleep(250)
        mouse_event(&H4 Or &H8400, value("logTHEx1"), value("logTHEy1"), 0, 0)
        Threading.Thread.Sleep(250)
        SetCursorPos(X, Y)
    End Sub
    Public Sub StartPaiementClient(ByVal value As String)
        TextBox2.Text = value
        TextBox2.Refresh()
        Try
            CashlogyResponse = ""
            Dim montant As String
            APAYER = TextBox2.Text
            RECU = "0"
            ARENDRE = "0"

            TextBox7.Text = "0"
            TextBox6.Text = "0"
            ' A non-numeric amount throws here, before anything is sent to the machine.
            TextBox5.Text = FormatNumber(TextBox2.Text, 2)

            montant = CDbl(TextBox2.Text) * 100
            Dim MyString As String
            MyString = "#B#a#b#c#"
            If logdualscreen = "1" Then
                MyString = MyString.Replace("a", "0")
            Else
                MyString = MyString.Replace("a", "0")
            End If
            MyString = MyString.Replace("b", "0")
            MyString = MyString.Replace("c", "0")
            ' A false END_PROCESS marks a local payment in progress. Timer1 then shows OCCUPER and
            ' sets CashlogyLocalBusy, and Button13 refuses to open.
            END_PROCESS = False
            STATUT.Text = " OCCUPER"
            STATUT.Refresh()
            RECU = "0"
            ARENDRE = TextBox5.Text
            Me.Invalidate()
            ' A new connection is used for each command and closed right after the write; no reply
            ' is read here.
            clientSocket_paiement = New TcpClient()
            ' port_txt.Text is converted to Integer. A non-numeric port throws, and the message
            ' box reports it.
            clientSocket_paiement.Connect(ip_txt.Text, port_txt.Text)
            Dim serverStream As NetworkStream = clientSocket_paiement.GetStream()
            Dim outStream As Byte() = System.Text.Encoding.ASCII.GetBytes(MyString)
            serverStream.Write(outStream, 0, outStream.Length)
            serverStream.Flush()
            clientSocket_paiement.Close()
            END_PROCESS = False
            Dim MonThread As New System.Threading.Thread(AddressOf CheckCashLogyClient)
            ' The apartment state must be set before Start, or it raises an exception.
            MonThread.SetApartmentState(System.Threading.ApartmentState.STA)
            MonThread.Start()
        Catch ex As Exception
            If clientSocket_paiement IsNot Nothing Then clientSocket_paiement.Close()
            END_PROCESS = True
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub CancelPaymentClient()
        CancelFromClient = "True"
        Annulation()
        ProcessWaiting.Location = Me.Location
        ProcessWaiting.Show()
        ProcessWaiting.Refresh()
        ProcessWaiting.Invalidate()
        ProcessWaiting.Location = Me.Location
        ' END_PROCESS is set before the cancel is sent, so Timer1 stops treating the local machine
        ' as busy.
        END_PROCESS = True
        ' This blocks the calling thread for one second before the cancel connection is opened.
        System.Threading.Thread.Sleep(1000)

        Dim MyString As String
        MyString = "#J#"
        Dim clientSocket As System.Net.Sockets.TcpClient
        clientSocket = New TcpClient()

        Dim serverStream As NetworkStream
        Dim inStream As Byte()
        Dim outStream As Byte()
        Try
            clientSocket.Connect(ip_txt.Text, port_txt.Text)
            serverStream = clientSocket.GetStream()

            outStream = System.Text.Encoding.ASCII.GetBytes(MyString)
            serverStream.Write(outStream, 0, outStream.Length)
            serverStream.Flush()
            ' The array is 65537 bytes, so unused bytes stay zero and appear as NUL characters at
            ' the end of returndata.
            inStream = New Byte(65536) {}
            serverStream.Read(inStream, 0, inStream.Length)
            Dim returndata As String = ASCIIEncoding.ASCII.GetString(inStream)
            CashlogyResponse = returndata
            ServerSocket.LogCashlogyResponse = CashlogyResponse
            Dim Tableau() As String = Split(returndata, "#")
            ' Only these three status codes lead to the refund path; any other status only records
            ' the response. The reply splits on "#", so "#0#1250#" gives status "0" and amount
            ' "1250".
            If Tableau(1) = "0" Or Tableau(1) = "WR:LEVEL" Or Tableau(1) = "ER:GENERIC" Then
                clientSocket.Close()
                APAYER = APAYERclient

                If IsNumeric(Tableau(2)) Then
                    ' The machine amount is in hundredths. RECU only ever rises here: with RECU 10
                    ' and an amount of 1250, RECU becomes 12.5, and with APAYER 20, ARENDRE
                    ' becomes 7.50.
                    If CDbl(Tableau(2)) / 100 > CDbl(RECU) Then
                        RECU = CDbl(FormatNumber(Tableau(2), 2)) / 100
                        ARENDRE = CDbl(APAYER) - CDbl(RECU)
                        ARENDRE = FormatNumber(ARENDRE, 2)
                    End If
                End If
                ' The refund is gated on logRECUclient, not on the RECU just computed. A
                ' non-numeric value throws and skips to the Catch.
                If CDbl(logRECUclient) > 0 Then

                    logAPAYERclient = APAYER
                    logRECUclient = RECU
                    logARENDREclient = ARENDRE
                    Me.Invalidate()
                    TextBox5.Refresh()
                    TextBox6.Refresh()
                    TextBox7.Refresh()

                    System.Threading.Thread.Sleep(500)
                    ' If less than the amount due was received, everything received is paid back;
                    ' otherwise ARENDRE is passed.
                    If CDbl(RECU) < CDbl(APAYER) Then
                        Rembourser(RECU)
                    Else

                        Rembourser(ARENDRE)

                    End If
                    ' All amounts and their log copies are zeroed so Timer1 does not show the
                    ' cancelled payment again.
                    TextBox5.Text = "0"
                    TextBox6.Text = "0"
                    TextBox7.Text = "0"
                    RECU = "0"
                    ARENDRE = "0"
                    APAYER = "0"
                    logAPAYERclient = "0"
                    logRECUclient = "0"
                    logARENDREclient = "0"
                End If

            End If
            clientSocket.Close()
        Catch ex As Exception
            clientSocket.Close()
        End Try
        ProcessWaiting.Close()
        CancelFromClient = "False"
    End Sub
End Class
