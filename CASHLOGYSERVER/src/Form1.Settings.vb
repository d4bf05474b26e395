Imports System.Net.Sockets
Imports System.Text
Imports System.Security.Cryptography


Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Dim timeout_cpt As Integer
    '****************************************COMMUNICATION CLIENT*********************************************
    '*********************************************************************************************************

    '****************************************COMMUNICATION SERVER*********************************************
    '*********************************************************************************************************

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Public Sub CheckCashLogyClient()
        Do While Not END_PROCESS And ServerSocket.ForceCancel = "0"

            AutoClick_OK = "0"

            Dim CashlogyTcpClient As TcpClient
            CashlogyTcpClient = New TcpClient
            System.Threading.Thread.Sleep(500)

            Try
                CashlogyTcpClient.Connect(ip_txt.Text, port_txt.Text)
                Dim msg As String = "#Q#"
                Dim serverStream As NetworkStream = CashlogyTcpClient.GetStream()
                Dim bsend As Byte() = ASCIIEncoding.ASCII.GetBytes(msg)
                serverStream.Write(bsend, 0, bsend.Length)
                serverStream.Flush()
                Dim bresult As Byte() = New Byte(65536) {}
                serverStream.Read(bresult, 0, bresult.Length)
                Dim replystr As String = System.Text.ASCIIEncoding.ASCII.GetString(bresult)
                CashlogyResponse = replystr
                ServerSocket.LogCashlogyResponse = CashlogyResponse


                Dim Splittext() As String = Split(replystr, "#")
                If Splittext(1) = "0" Or Splittext(1) = "WR:LEVEL" Or Splittext(1) = "ER:GENERIC" Then

                    APAYER = TextBox5.Text
                    RECU = FormatNumber(CDbl(Splittext(2)) / 100, 2)
                    ARENDRE = FormatNumber(CDbl(APAYER) - CDbl(RECU), 2)
                    '
                    RECUclient = RECU
                    ARENDREclient = ARENDRE
                    APAYERclient = APAYER
                    logAPAYERclient = APAYERclient
                    logRECUclient = RECUclient
                    logARENDREclient = ARENDREclient
                    If CDbl(ARENDRE) <= 0 Then
                        If PrinterSetting.logActiveTicket = "1" Then
                            logAPAYERclient = APAYER
                            logRECUclient = RECU
                            logARENDREclient = ARENDRE
                            PrinterSetting.Print_Ticket()
                        End If

                        ProcessWaiting.Location = Me.Location
                        ProcessWaiting.Show()
                        ProcessWaiting.Refresh()
                        ProcessWaiting.Invalidate()
                        ProcessWaiting.Location = Me.Location
                        CashlogyTcpClient.Close()

                        RendrePayment("")
                        System.Threading.Thread.Sleep(1000)

                        END_PROCESS = True
                        AutoClick_OK = "1"

                        ServerSocket.LogENDPROCESS = "False"
                        ServerSocket.LogCashlogyResponse = ""
                        ServerSocket.CashlogyClientBusy = "0"
                        ProcessWaiting.Close()
                    Else
                        CashlogyTcpClient.Close()
                    End If
                Else
                    CashlogyTcpClient.Close()
                End If
            Catch
                CashlogyTcpClient.Close()
            End Try
        Loop

        RECU = 0
        ARENDRE = 0
        APAYER = 0
        System.Threading.Thread.Sleep(500)
    End Sub


    'MULTIDISPLAY******************************************
    Public Delegate Sub setProgressDelegate(ByVal amountToPay As String, ByVal amountReceived As String, ByVal amountToReturn As String, ByVal formName As String)

    Public Sub setProgress(ByVal amountToPay As String, _
ByVal amountReceived As String, _
ByVal amountToReturn As String, _
ByVal formName As String)
        If Me.InvokeRequired Then
            Me.Invoke(New setProgressDelegate(AddressOf setProgress), New Object() {amountToPay, amountReceived, amountToReturn, formName})
        Else
            If formName = "UpdateForm1" Then
                APAYERclient = amountToPay
                RECUclient = amountReceived
                ARENDREclient = amountToReturn
                logAPAYERclient = amountToPay
                logRECUclient = amountReceived
                logARENDREclient = amountToReturn

            End If
        End If
    End Sub


    Private Sub BGW_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim TargetForm As Form1 = CType(e.Argument(0), Form1)

        If e.Argument(1) = "UpdateForm1" Then
            TargetForm.setProgress(APAYERclient, RECUclient, ARENDREclient, e.Argument(1))
        End If

    End Sub

    'PARAMETRES UPDATE TRY VALUES****************************
    Friend Property logAPAYERclient() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logAPAYERclient", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logAPAYERclient", "0")
                Return "0"
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logAPAYERclient", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logAPAYERclient", Value)
        End Set
    End Property

    Friend Property logRECUclient() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logRECUclient", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logRECUclient", "0")
                Return "0"
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logRECUclient", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logRECUclient", Value)
        End Set
    End Property

    Friend Property logARENDREclient() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logARENDREclient", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logARENDREclient", "0")
                Return "0"
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logARENDREclient", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logARENDREclient", Value)
        End Set
    End Property

    Friend Property logGUICHET() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logGUICHET", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logGUICHET", "")
                Return ""
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logGUICHET", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logGUICHET", Value)
        End Set
    End Property
    '************************************************************
    Friend Property logdualscreen() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logdualscreen", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logdualscreen", "0")
                Return "0"
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logdualscreen", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logdualscreen", Value)
        End Set
    End Property

    'CASHLOGY X REGISTRY*************************************
    Friend Property LogCashlogyX() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyX", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyX", "0")
                Return "0"
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyX", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyX", Value)
        End Set
    End Property

    'FORCEREBOOT REGISTRY*************************************
    Friend Property logForceReboot() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", "0")
                Return "0"
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Value)
        End Set
    End Property

    Friend Property logModeExpress() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logModeExpress", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logModeExpress", "0")
                Return "0"
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logModeExpress", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logModeExpress", Value)
        End Set
    End Property
    Friend Property LogScanFileAuto() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogScanFileAuto", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogScanFileAuto", "0")
                Return "0"
            End If
            Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogScanFileAuto", Nothing).ToString
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogScanFileAuto", Value)
        End Set
    End Property
    '*******************************************************
    Private Sub LicenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenceToolStripMenuItem.Click
        License.ShowDialog()
    End Sub

    Private Sub ContactToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContactToolStripMenuItem1.Click
        Process.Start("http://WWW.mitarel.EU")
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        LoginPSW.ShowDialog()
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim answer As DialogResult
        answer = MessageBox.Show("CONFIRMATION ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If answer = Windows.Forms.DialogResult.No Then
        Else
            CashlogyIP = Trim(ip_txt.Text)
            CashlogyPORT = Trim(port_txt.Text)
            ip_txt.ReadOnly = True
            port_txt.ReadOnly = True
            Try
                RadioButton2.Checked = True
                Button2.PerformClick()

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


                System.Windows.Forms.Application.ExitThread()
                System.Windows.Forms.Application.Restart()
            Catch
                System.Windows.Forms.Application.ExitThread()
                System.Windows.Forms.Application.Restart()
            End Try
        End If
    End Sub
    Private Sub ActiverDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiverDisplay.Click
        LogCashlogyX = CashlogyX.Text
        If ActiverDisplay.Checked = True Then
            logdualscreen = "1"
            If Screen.AllScreens.Length > 1 Then
                For Each s As Screen In Screen.AllScreens
                    If logMultiScreen = s.DeviceName Then
                        DisplayClient.Location = New Point(s.WorkingArea.Location.X, 0)
                        Exit For
                    End If
                Next
            End If
            If logModeExpress = "0" And logdualscreen = "1" Then
                DisplayClient.Refresh()
                DisplayClient.Invalidate()
                DisplayClient.Show()
            End If

            If Screen.AllScreens.Length > 1 Then
                For Each s As Screen In Screen.AllScreens
                    If logMultiScreen = s.DeviceName Then
                        DisplayClient.Location = New Point(s.WorkingArea.Location.X, 0)
                        Exit For
                    End If
                Next
            End If


        Else
            logdualscreen = "0"
        End If
    End Sub
    Private Sub ip_txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ip_txt.Click

        LoginPSW.ShowDialog()
        If LoginPSW.Acces = False Then
            TextBox1.Focus()
        Else
            ip_txt.ReadOnly = False
            LoginPSW.Acces = False
        End If
    End Sub

    Private Sub port_txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles port_txt.Click
        LoginPSW.ShowDialog()
        If LoginPSW.Acces = False Then
            TextBox1.Focus()
        Else
            port_txt.ReadOnly = False
            LoginPSW.Acces = False
        End If
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        FolderBrowserDialog1.SelectedPath = Application.StartupPath
        FolderBrowserDialog1.ShowDialog()
        Dim updateFolder As String = FolderBrowserDialog1.SelectedPath
        If updateFolder = "" Then
        Else
            My.Computer.Network.DownloadFile("http://update.mitarel.eu/update/cashlogy/CashLogyServer.rar", updateFolder & "\\CashLogyServer.rar")
            My.Computer.Network.DownloadFile("http://update.mitarel.eu/update/cashlogy/CashlogyClient.rar", updateFolder & "\\CashLogyClient.rar")
        End If

    End Sub
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click, _
 Button26.Click, _
 Button28.Click
        TextBox2.Text = TextBox2.Text & sender.text
    End Sub


    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        TextBox2.Text = ""

    End Sub
    Private Sub ModeExpress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeExpress.Click
        If ModeExpress.Checked = True Then
            logModeExpress = "1"
        Else
            logModeExpress = "0"
        End If
    End Sub

    Private Sub ScanFileAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanFileAuto.Click
        If ScanFileAuto.Checked = True Then
            LogScanFileAuto = "1"
            Timer2.Enabled = True
        Else
            LogScanFileAuto = "0"
            Timer2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads amount.txt beside the exe, as CashlogyClient does; a non-zero amount starts that payment
    ''' as Button12 does when the machine is free, and 0 is written back.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim amountFile As String = Application.StartupPath & "\\amount.txt"
        If Busy Or END_PROCESS = False Or ServerSocket.LogENDPROCESS = "True" Or Not System.IO.File.Exists(amountFile) Then Exit Sub
        Dim file1Contents As String = My.Computer.FileSystem.ReadAllText(amountFile)
        If IsNumeric(file1Contents) AndAlso CDbl(file1Contents) <> 0 Then
            System.IO.File.WriteAllText(amountFile, FormatNumber(0))
            TextBox2.Text = file1Contents
            Button12_Click(sender, e)
        End If
    End Sub

    Private Sub PrinterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrinterToolStripMenuItem.Click
        PrinterSetting.ShowDialog()
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        If SplitContainer1.Panel1Collapsed = True Then
            SplitContainer1.Panel1Collapsed = False
        Else
            SplitContainer1.Panel1Collapsed = True
        End If
        TextBox2.Text = ""
        TextBox2.Focus()
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim answer As DialogResult
        answer = MessageBox.Show("CLOSE CASHLOGY SERVER ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If answer = Windows.Forms.DialogResult.No Then

            e.Cancel = True
        Else
            Try
                RadioButton2.Checked = True
                Button2.PerformClick()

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

                Try


                    Try
                        Dim StartInfo As New ProcessStartInfo(System.IO.Path.Combine(Application.StartupPath, "CleanTask.exe"))
                        StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                        Process.Start(StartInfo)

                    Catch ex As Exception

                    End Try

                Catch

                End Try
                System.Windows.Forms.Application.ExitThread()

            Catch
                System.Windows.Forms.Application.ExitThread()
            End Try
        End If
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Button12_Click(sender, e)
        End If
    End Sub

    Private Sub Panel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.Click
        TextBox2.Focus()
    End Sub

    Private Sub StopForcePaiementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopForcePaiementToolStripMenuItem.Click
        END_PROCESS = True
        ServerSocket.ForceCancel = "1"
        Annulation()

        RetourAmount = "False"

        '''IDLING ACTION
        '***********************
        System.Threading.Thread.Sleep(1000)
        ServerSocket.PosConnected = ""
        RECU = TextBox6.Text

        If CDbl(RECU) > 0 Then
            TextBox5.Text = "0"
            RendrePayment(RECU)
        End If
        '***********************

        ServerSocket.ForceCancel = "0"
        ServerSocket.LogCashlogyResponse = ""
        ServerSocket.CashlogyClientBusy = "0"
        ServerSocket.LogENDPROCESS = "False"
        ServerSocket.CashlogyClientBusy = "0"
        END_PROCESS = True
        RetourAmount = "False"
        TextBox5.Text = "0"
        TextBox6.Text = "0"
        TextBox7.Text = "0"
        RECU = 0
        ARENDRE = 0
        APAYER = 0
        logAPAYERclient = 0
        logRECUclient = 0
        logARENDREclient = 0
        TextBox2.Text = ""
        TextBox2.Focus()
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Try
                Dim StartInfo As New ProcessStartInfo(System.IO.Path.Combine(Application.StartupPath, "CleanTask.exe"))
                StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                Process.Start(StartInfo)

            Catch ex As Exception

            End Try
        Catch

        End Try


    End Sub
    '*************************************************************************
    Private Sub MultiScreen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiScreen.SelectedIndexChanged
        logMultiScreen = MultiScreen.Text
        If MultiScreen.SelectedIndex = -1 Or Trim(MultiScreen.Text) = String.Empty Then
            logMultiScreen = ""
            ActiverDisplay.Checked = False
        End If
    End Sub
    '***************************************************************************************************
    Private Sub TimeOUT_Tick(sender As System.Object, e As System.EventArgs)
        If timeout_cpt = 10 Then
            System.Windows.Forms.Application.Restart()
        End If
    End Sub

End Class
