' Main window of a server that talks over TCP to a cash-handling device and checks a licence
' before any connection is made. Form1_Load checks the rental end date and the licence, derives
' the admin password and the maximum connection count, and resets the shared transaction state. It
' then calls Button1_Click to connect and Button2_Click to send the selected command, and finally
' places the customer display on the saved screen. Connection settings and two transaction flags
' are stored as registry strings through properties, so they survive restarts. Button1_Click must
' run first, because Button2_Click sends nothing while connexionTCP is False.
Imports System.Net.Sockets
Imports System.Text
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents ModeExpress As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Datetimes As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents STATUT2 As System.Windows.Forms.Label
    Friend WithEvents StopForcePaiementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultiScreen As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ScanFileAuto As System.Windows.Forms.CheckBox
    Friend WithEvents PrinterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    ' The admin password, set by Form1_Load from the licence and checked by LoginPSW.
    Friend AdminLOGIN As String = ""

    ''' <summary>
    ''' The licence checks come before any socket work: an expired rental or a licence mismatch
    ''' leaves through Exit Sub, so the connection, the state reset and the display setup never run.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Setting SelectedIndex to 0 needs at least one item in ListBox1, otherwise it throws.
        ListBox1.SelectedIndex = 0

        If PrinterSetting.logOptGuichet = "1" Then
            ListBox1.Visible = True
        Else
            ListBox1.Visible = False
        End If
        Me.Text = Me.Text + " (" + License.txtTVAreg + ")"
        Label12.Text = License.txtTVAreg.ToUpper
        MultiScreen.Items.Clear()
        MultiScreen.Items.Add("")
        For Each scr In Screen.AllScreens
            MultiScreen.Items.Add(scr.DeviceName)
        Next
        MultiScreen.Text = logMultiScreen
        ServerSocket.ForceCancel = "0"
        If ServerSocket.Logsetting = "1" Then
        Else
        End If

        ' logForceReboot is set to "1" by Button2_Click each time it sends a command, so finding
        ' it still "1" here leads to CancelPayment before the flag is cleared.
        If logForceReboot = "1" Then
            CancelPayment()
            logForceReboot = "0"
        End If

        If logModeExpress = "1" Then
            ModeExpress.Checked = True
        Else
            ModeExpress.Checked = False
        End If

        ' Both dates are compared as yyyyMMdd integers, so dashes are removed from the decrypted
        ' end date first; an end date one day before today gives a smaller number, which hides the
        ' buttons and stops loading. An empty decrypted date skips the check, and any exception,
        ' such as non-numeric text in CInt, is swallowed and loading carries on.
        Try
            Dim endkey As String = "2606@78"
            Dim eStartDate As String = License.decrypt(License.endlic, endkey)
            If eStartDate <> "" Then
                Dim todayText As String = Format(Today, "yyyyMMdd")
                Dim currDatenow As String = Replace(todayText, "-", "")
                eStartDate = Replace(eStartDate, "-", "")
                If CInt(eStartDate) < CInt(currDatenow) Then
                    Button12.Visible = False
                    Button5.Visible = False
                    Button10.Visible = False
                    MsgBox("FINISH LOCATION " & vbNewLine & vbNewLine & License.decrypt(License.endlic, endkey) & vbNewLine, MsgBoxStyle.Information, "CashLogyServer")
                    Exit Sub
                End If
            End If
        Catch
        End Try

        CashlogyX.Text = LogCashlogyX

        ' The serial is decrypted from the registration value and shown in both licence boxes. Its
        ' XOR-transformed text is split on "j", and the second piece becomes the maximum
        ' connection count; a missing piece (index error) or a non-numeric one gives "0".
        Try
            Dim currentkey As String = License.Cashlogyreg
            Dim SerialNumber As String = License.decrypt(currentkey, 26)
            License.LicenceKey.Text = SerialNumber
            License.TextBox6.Text = SerialNumber
            Dim MaxConnexion As String = License.sCrypterXOR(SerialNumber)
            Dim outCollection() As String
            outCollection = Split(MaxConnexion, "j")
            ServerSocket.MaxConnexion = outCollection(1)
            If Not IsNumeric(ServerSocket.MaxConnexion) Then
                ServerSocket.MaxConnexion = "0"
            End If
        Catch
            ServerSocket.MaxConnexion = "0"
        End Try
        License.scanserial()
        ' scanserial runs first so that License.TextBox5 is filled before it is used. The licence
        ' is valid only when the serial in TextBox6 equals the XOR transform of CashDroval1,
        ' TextBox5, "-", the connection count, "-" and CashDroval2 joined in that order.
        Dim resultat As String = License.sCrypterXOR(License.CashDroval1 & License.TextBox5.Text & "-" & ServerSocket.MaxConnexion & "-" & License.CashDroval2)

        If License.TextBox6.Text = resultat Then

        Else

            MsgBox("LICENSE ERROR ! ", MsgBoxStyle.Critical, "CASHLOGY SERVER")
            ' The licence dialog is modal, so the exit request comes only after the user closes
            ' it; Exit Sub then stops the rest of Form1_Load.
            License.ShowDialog()
            Application.Exit()

            Button12.Visible = False
            Exit Sub

        End If

        ' The admin password is derived like the serial: the stored value is decrypted and then
        ' XOR-transformed, and the result is kept in AdminLOGIN.
        Dim endkey1 As String = License.logpsw
        Dim eStartDate1 As String = License.decrypt(endkey1, 26)
        AdminLOGIN = License.sCrypterXOR(eStartDate1)

        If ServerSocket.LogCashlogyServer = "1" Then
            Label3.Text = "YES"
        Else
            Label3.Text = "OFF"
        End If

        ' The waiting window is placed at this form's position and repainted, then the thread
        ' sleeps 500 ms so it is drawn before the blocking connection work on the UI thread.
        ProcessWaiting.Location = Location
        ProcessWaiting.Show()
        ProcessWaiting.Refresh()
        ProcessWaiting.Invalidate()
        ProcessWaiting.Location = Location
        Threading.Thread.Sleep(500)

        ' Transaction state is reset for a new session; RetourAmount and CancelFromClient write to
        ' the registry, while the other fields stay in memory.
        ServerSocket.LogCashlogyResponse = ""
        ServerSocket.CashlogyClientBusy = ""
        ServerSocket.LogENDPROCESS = "False"
        RetourAmount = "False"
        CancelFromClient = "False"
        logAPAYERclient = "0"
        logRECUclient = "0"
        logARENDREclient = "0"
        TextBox5.Text = "0"
        TextBox6.Text = "0"
        TextBox7.Text = "0"
        APAYER = 0
        RECU = 0
        ARENDRE = 0

        TextBox1.Text = CASHLOGY
        ip_txt.Text = CashlogyIP
        port_txt.Text = CashlogyPORT
        ' Connect, then send with the same sender and e; Button2_Click sends only if the
        ' connection succeeded and TextBox3 is not empty.
        Button1_Click(sender, e)
        Button2_Click(sender, e)
        ProcessWaiting.Close()
        Me.WindowState = FormWindowState.Maximized

        TextBox2.Focus()


        Try
            ' The display moves to the top-left of the working area of the screen whose device
            ' name matches the saved choice. With one screen or no match, it stays where it was.
            ' It is shown only when express mode is off.
            If logdualscreen = "1" Then
                If Screen.AllScreens.Length > 1 Then
                    For Each scr In Screen.AllScreens
                        If logMultiScreen = scr.DeviceName Then
                            DisplayClient.Location = New Point(scr.WorkingArea.Location.X, scr.WorkingArea.Location.Y)
                            Exit For
                        End If
                    Next
                End If

                If logModeExpress = "0" Then
                    DisplayClient.Refresh()
                    DisplayClient.Invalidate()
                    DisplayClient.Show()
                End If
                ActiverDisplay.Checked = True
            Else
                ActiverDisplay.Checked = False
            End If
        Catch
        End Try
        ' Timer2 follows the saved automatic file-scan setting.
        If LogScanFileAuto = "1" Then
            Timer2.Enabled = True
            ScanFileAuto.Checked = True
        Else
            Timer2.Enabled = False
            ScanFileAuto.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The radio buttons replace the typed command with "#I#" or "#E#". The reply is split on "#",
    ''' and field 1 equal to "0" means success: a reply "#0#..." splits into "", "0", and so on. Any
    ''' exception, including a reply with no "#", is caught with no message.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        If connexionTCP = False Then
        Else
            If TextBox3.Text = "" Then Exit Sub
            logForceReboot = "1"
            If RadioButton1.Checked = True Then
                TextBox3.Text = "#I#"
            End If

            If RadioButton2.Checked = True Then
                TextBox3.Text = "#E#"
            End If

            Try
                Dim CashStream As NetworkStream = clientSocket.GetStream
                Dim CashoutStream() As Byte = System.Text.Encoding.ASCII.GetBytes(TextBox3.Text)
                CashStream.Write(CashoutStream, 0, CashoutStream.Length)
                CashStream.Flush()

                ' A VB array declared (65536) holds 65537 bytes. The reply is read once and
                ' decoded whole, so unused buffer bytes stay in rdat as NUL characters, and a
                ' reply spread over several reads is only partly seen.
                Dim inStream(65536) As Byte
                CashStream.Read(inStream, 0, inStream.Length)
                Dim rdat As String = Encoding.ASCII.GetString(inStream)
                TextBox4.Text = rdat
                ResponsePay.Text = rdat
                Dim resultat As String()

                resultat = Split(rdat, "#")

                If RadioButton1.Checked = True Then
                    If resultat(1) = "0" Then

                    Else
                        MsgBox("ERREUR COMMANDE: " & rdat)
                    End If

                    ' After the start command, whether it succeeded or not, the server side is
                    ' started when the server setting is "1".
                    If ServerSocket.LogCashlogyServer = "1" Then
                        ServerSocket.CashlogyServer()
                    Else
                        Label3.Text = "OFF"
                    End If
                End If

                ' After a successful end command the socket is closed and a new TcpClient connects
                ' to the same address after a 500 ms pause; the form then closes whatever the
                ' result.
                If RadioButton2.Checked = True Then
                    If resultat(1) = "0" Then
                        STATUT.Text = " FERMER "
                        clientSocket.Close()
                        Threading.Thread.Sleep(500)
                        clientSocket = New TcpClient()
                        clientSocket.Connect(ip_txt.Text, port_txt.Text)
                    Else
                        MsgBox("ERREUR COMMANDE : " & rdat)
                    End If
                    Me.Close()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The typed address and port are saved to the registry before Connect, so they are kept even
    ''' when the connection fails. The port string is converted implicitly, so non-numeric text
    ''' throws and ends up in this Catch.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            If connexionTCP = False Then

                CashlogyIP = ip_txt.Text
                CashlogyPORT = port_txt.Text
                clientSocket.Connect(CashlogyIP, CashlogyPORT)
                STATUT.Text = " PRET "
                connexionTCP = True

            End If
        Catch ex As Exception
            connexionTCP = False
            clientSocket.Close()
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Starts the given file through the shell in a normal window; any failure is shown in a
    ''' message box.
    ''' </summary>
    Private Sub execute_bal(ByVal fileName As String)
        Try
            Dim startInfo As New ProcessStartInfo(fileName)
            startInfo.WindowStyle = ProcessWindowStyle.Normal
            Process.Start(startInfo)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The chosen executable path goes to TextBox1 and to the CASHLOGY setting; cancelling the
    ''' dialog leaves both unchanged.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' exe file selection
        Dim openFile As New OpenFileDialog()

        openFile.RestoreDirectory = True
        openFile.Filter = "exe Files (*.exe)|*.exe"
        openFile.FilterIndex = 1
        If openFile.ShowDialog(Me) = DialogResult.OK Then

            TextBox1.Text = openFile.FileName
            CASHLOGY = TextBox1.Text
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Registry key names are case-insensitive, so both spellings of the path reach the same key.
    ''' When the value is missing, the getter writes "False" but returns "" on that first read.
    ''' </summary>
    Friend Property CashlogyLocalBusy() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\CashLogy", "CashlogyLocalBusy", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyLocalBusy", "False")
                Return ""
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyLocalBusy", Nothing).ToString
            End If
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyLocalBusy", Value)
        End Set
    End Property

    ''' <summary>
    ''' A missing address is created with the loopback default and that default is returned, so the
    ''' first read already yields a usable value.
    ''' </summary>
    Friend Property CashlogyIP() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyIP", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyIP", "127.0.0.1")
                Return "127.0.0.1"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyIP", Nothing).ToString
            End If
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyIP", Value)
        End Set
    End Property

    ''' <summary>
    ''' A missing port is written as "8092" and returned; the value stays a string until Connect
    ''' converts it.
    ''' </summary>
    Friend Property CashlogyPORT() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyPORT", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyPORT", "8092")
                Return "8092"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyPORT", Nothing).ToString
            End If
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CashlogyPORT", Value)
        End Set
    End Property

    ''' <summary>
    ''' A missing value is created empty; Form1_Load writes "False" here at startup.
    ''' </summary>
    Friend Property CancelFromClient() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CancelFromClient", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CancelFromClient", "")
                Return ""
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CancelFromClient", Nothing).ToString
            End If
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "CancelFromClient", Value)
        End Set
    End Property

    ''' <summary>
    ''' Like CancelFromClient, a missing value is created empty, and Form1_Load resets it to "False"
    ''' at startup.
    ''' </summary>
    Friend Property RetourAmount() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "RetourAmount", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "RetourAmount", "")
                Return ""
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "RetourAmount", Nothing).ToString
            End If
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "RetourAmount", Value)
        End Set
    End Property

End Class
