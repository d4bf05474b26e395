' Runs local cash payments, cancellations and refunds on a Cashlogy cash machine from this form,
' using short TCP connections that carry '#'-delimited ASCII commands. Button12_Click starts a
' payment: it sends a B command and starts CheckCashLogy on its own thread. That loop polls with Q
' every 500 ms until the received amount covers the total, then prints a ticket, closes the
' transaction through CancelPayment and returns any change. END_PROCESS is False while a payment
' runs and True to stop the loop, and the buttons refuse new work while it is False. RECU, APAYER
' and ARENDRE carry the received, due and change amounts between these methods, and the
' ServerSocket flags share state with the network side.
Imports System
Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports System.Collections
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies of the due, received and change amounts with periods stripped, filled by
    ''' CancelPayment and copied into the log fields only while a remote client holds the machine
    ''' (CashlogyClientBusy = "1").
    ''' </summary>
    Public APAYERclient As String
    Public RECUclient As String
    Public ARENDREclient As String

    ''' <summary>
    ''' Pays out the amount typed in TextBox2 as a refund, after a confirmation and a password
    ''' dialog, then clears all amounts and boxes.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        logGUICHET = ListBox1.SelectedItem
        ' A payment is running if the network side reports one (LogENDPROCESS = "True") or a local
        ' one is active (END_PROCESS = False), so the refund is refused.
        If ServerSocket.LogENDPROCESS = "True" Or END_PROCESS = False Then
            MsgBox("CASHLOGY OCCUPE", MsgBoxStyle.Critical, "CASHLOGY SERVER")
            Exit Sub
        End If
        If Busy = True Then Exit Sub
        Dim answer As DialogResult = MessageBox.Show("CONFIRMATION ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If answer = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        LoginPSW.ShowDialog()
        If LoginPSW.Acces <> True Then Exit Sub
        ' Resets the flag so the next protected action asks for the password again.
        LoginPSW.Acces = False
        If IsNumeric(TextBox2.Text) = False Then MsgBox("ERROR TOTAL : " & TextBox2.Text, vbCritical, "CASHLOGY SERVER") : Exit Sub
        ' Marks the machine as used locally only when no remote client has claimed it.
        If ServerSocket.CashlogyClientBusy = "0" Then CashlogyLocalBusy = "True"
        ARENDRE = CDbl(TextBox2.Text)
        RetourAmount = "True"
        Rembourser(ARENDRE)
        ' The ticket shows only the refunded amount, with due and received set to zero.
        If PrinterSetting.logActiveTicket = "1" Then
            logAPAYERclient = 0
            logRECUclient = 0
            logARENDREclient = ARENDRE
            PrinterSetting.Print_Ticket()

        End If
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
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Public Sub CancelPayment()


        ' Sends J to close the current transaction, reads the final received amount and refunds it
        ' if it falls short of the total. Any failure, including a reply with fewer than three
        ' fields, reaches the catch, which shows the message and calls Application.ExitThread.
        Try
            Dim message As String = "#J#"
            Dim clientSocket As New System.Net.Sockets.TcpClient()
            clientSocket.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim serverStream As NetworkStream = clientSocket.GetStream()

            Dim outStream As Byte() = System.Text.Encoding.ASCII.GetBytes(message)
            serverStream.Write(outStream, 0, outStream.Length)
            serverStream.Flush()

            ' The whole buffer is decoded, not just the bytes read, so zero characters trail the
            ' reply text and end up in the last split field.
            Dim inStream As [Byte]() = New [Byte](65536) {}
            serverStream.Read(inStream, 0, inStream.Length)
            Dim returndata As String = System.Text.Encoding.ASCII.GetString(inStream)
            CashlogyResponse = returndata
            ServerSocket.LogCashlogyResponse = CashlogyResponse
            ' A reply such as "#0#1250#" splits into "", "0", "1250", so reply(1) is the status
            ' and reply(2) the received amount in cents.
            Dim reply() As String = Split(returndata, "#", , CompareMethod.Binary)
            If reply(1) = "0" Or reply(1) = "WR:LEVEL" Or reply(1) = "ER:GENERIC" Then
                clientSocket.Close()
                If IsNumeric(reply(2)) = True Then
                    ' The device's count replaces RECU only when it is higher; for example,
                    ' reply(2) "1250" against RECU 10 gives RECU 12.5 and ARENDRE = APAYER − 12.5.
                    If CDbl(reply(2)) / 100 > RECU Then
                        RECU = CDbl(FormatNumber(reply(2), 2)) / 100
                        ARENDRE = CDbl(APAYER) - CDbl(RECU)
                        ARENDRE = FormatNumber(ARENDRE, 2)
                    End If
                End If

                ' Something was received but less than the total, so the whole received amount is
                ' handed back as change through Rembourser.
                If CDbl(RECU) < CDbl(APAYER) And RECU > 0 Then
                    ARENDRE = RECU
                    RECU = Replace(RECU, ".", "")
                    ARENDRE = Replace(ARENDRE, ".", "")
                    APAYER = Replace(APAYER, ".", "")
                    RECUclient = RECU
                    ARENDREclient = ARENDRE
                    APAYERclient = APAYER
                    If ServerSocket.CashlogyClientBusy = "1" Then
                        Try
                            logAPAYERclient = APAYERclient
                            logRECUclient = RECUclient
                            logARENDREclient = ARENDREclient
                        Catch

                        End Try

                    End If
                    Rembourser(RECU)
                    RECU = Replace(RECU, ".", "")
                    ARENDRE = Replace(ARENDRE, ".", "")
                    APAYER = Replace(APAYER, ".", "")
                    If ServerSocket.CashlogyClientBusy = "1" Then
                        Try
                            logAPAYERclient = APAYERclient
                            logRECUclient = RECUclient
                            logARENDREclient = ARENDREclient
                        Catch

                        End Try


                    End If

                Else
                    ' Full payment: RECU is taken straight from the device and ARENDRE is due
                    ' minus received, which is negative when change is owed.
                    RECU = CDbl(FormatNumber(reply(2), 2)) / 100
                    ARENDRE = CDbl(APAYER) - CDbl(RECU)
                    ARENDRE = FormatNumber(ARENDRE, 2)
                    RECU = Replace(RECU, ".", "")
                    ARENDRE = Replace(ARENDRE, ".", "")
                    APAYER = Replace(APAYER, ".", "")
                    RECUclient = RECU
                    ARENDREclient = ARENDRE
                    APAYERclient = APAYER
                    If ServerSocket.CashlogyClientBusy = "1" Then
                        Try
                            logAPAYERclient = APAYERclient
                            logRECUclient = RECUclient
                            logARENDREclient = ARENDREclient
                        Catch

                        End Try


                    End If

                End If

            Else
            End If

            clientSocket.Close()

            CashlogyLocalBusy = "False"


        Catch e As Exception


            MsgBox(e.Message)
            Application.ExitThread()

        End Try

    End Sub
    ''' <summary>
    ''' Polling loop run on a worker thread by Button12_Click. It keeps running until END_PROCESS
    ''' becomes True, which happens on full payment, on any socket or parse error, or when
    ''' Button11_Click cancels.
    ''' </summary>
    Private Sub CheckCashLogy()
        Dim e As Exception
        ' "#ER:BUSY#" tells the network side that the machine is taken while the local payment
        ' runs.
        ServerSocket.LogNetwork = "#ER:BUSY#"

        While END_PROCESS = False

            ' Reset on each pass, and set to "1" only after change has been paid out.
            AutoClick_OK = "0"
            Thread.Sleep(500)
            ServerSocket.LogNetwork = "#ER:BUSY#"
            Dim clientSocket As System.Net.Sockets.TcpClient
            ' Each poll opens a new connection, and every branch below closes it before the next
            ' pass.
            clientSocket = New System.Net.Sockets.TcpClient()
            Try
                clientSocket.Connect(ip_txt.Text, CInt(port_txt.Text))
                Dim message As String = "#Q#"

                Dim serverStream As NetworkStream = clientSocket.GetStream()

                Dim outStream As Byte() = System.Text.Encoding.ASCII.GetBytes(message)
                serverStream.Write(outStream, 0, outStream.Length)
                serverStream.Flush()
                Dim inStream As [Byte]() = New [Byte](65536) {}
                serverStream.Read(inStream, 0, inStream.Length)
                Dim returndata As String = System.Text.Encoding.ASCII.GetString(inStream)
                CashlogyResponse = returndata
                ServerSocket.LogCashlogyResponse = CashlogyResponse
                Dim reply() As String = Split(returndata, "#", , CompareMethod.Binary)
                If reply(1) = "0" Or reply(1) = "WR:LEVEL" Or reply(1) = "ER:GENERIC" Then
                    ' A non-numeric amount field counts as nothing received yet.
                    If IsNumeric(reply(2)) = False Then reply(2) = "0"
                    RECU = FormatNumber(CDbl(reply(2)) / 100, 2)
                    ' For example, APAYER 20 and reply(2) "2500" give RECU 25.00 and ARENDRE
                    ' −5.00, which is at or below zero, so the payment is complete.
                    ARENDRE = FormatNumber(CDbl(APAYER) - CDbl(RECU), 2)
                    logAPAYERclient = APAYER
                    logARENDREclient = ARENDRE
                    logRECUclient = RECU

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
                        ' The poll connection is closed before CancelPayment opens its own
                        ' connection to send J.
                        clientSocket.Close()
                        CancelPayment()
                        ' Overpayment: RendrePayment returns the excess, and AutoClick_OK = "1"
                        ' records that change was given.
                        If CDbl(RECU) > CDbl(APAYER) Then
                            RendrePayment("")
                            END_PROCESS = True
                            AutoClick_OK = "1"
                        Else
                            END_PROCESS = True
                        End If

                        ProcessWaiting.Close()
                    Else
                        clientSocket.Close()
                    End If

                Else
                    clientSocket.Close()
                End If

            Catch e
                END_PROCESS = True
                MsgBox(e.Message & vbCr & "Socket=" & clientSocket.Connected & vbCr & "IP=" & ip_txt.Text & ":" & port_txt.Text, MsgBoxStyle.OkOnly, "CheckCashLogy")
                clientSocket.Close()
            End Try
        End While
        ' Clears the amounts and busy state, and switches both ServerSocket logs to "#J#" once the
        ' loop is over.
        RECU = 0
        ARENDRE = 0
        APAYER = 0
        CashlogyLocalBusy = "False"
        ServerSocket.LogCashlogyResponse = "#J#"
        ServerSocket.LogNetwork = "#J#"
    End Sub


    Private Sub ResponsePay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResponsePay.Click
        ResponsePay.Text = ""
    End Sub
    ''' <summary>
    ''' Starts a local payment for the total in TextBox2. Express mode hands over to Button5_Click
    ''' instead.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        STATUT2.Text = ""
        logGUICHET = ListBox1.SelectedItem
        If logModeExpress = "1" Then Button5_Click(sender, e) : TextBox2.Text = "" : TextBox2.Focus() : Exit Sub

        If ServerSocket.LogENDPROCESS = "True" Or END_PROCESS = False Then
            MsgBox("CASHLOGY OCCUPE", MsgBoxStyle.Critical, "CASHLOGY SERVER")
            Exit Sub
        End If

        If ServerSocket.CashlogyClientBusy = "0" Then CashlogyLocalBusy = "True"

        If END_PROCESS = False Then Exit Sub
        If connexionTCP = False Then Exit Sub
        ServerSocket.PosConnected = "CASHLOGY SERVER"
        Try
            ' Builds a yyMMddHHmmss stamp with zero padding, so 9:05:07 adds "090507".
            Dim SessionH As String
            SessionH = Now.ToString("yyMMdd")
            If Now.Hour < 10 Then
                SessionH = SessionH & "0" & Now.Hour
            Else
                SessionH = SessionH & "" & Now.Hour
            End If
            If Now.Minute < 10 Then
                SessionH = SessionH & "0" & Now.Minute
            Else
                SessionH = SessionH & "" & Now.Minute
            End If
            If Now.Second < 10 Then
                SessionH = SessionH & "0" & Now.Second
            Else
                SessionH = SessionH & "" & Now.Second
            End If

            If IsNumeric(TextBox2.Text) = False Then MsgBox("ERROR TOTAL : " & TextBox2.Text, vbCritical, "CASHLOGY SERVER") : Exit Sub
            ' Set False before the B command goes out, so a second click is refused while this
            ' payment runs.
            END_PROCESS = False
            CashlogyResponse = ""
            STATUT.Text = " OCCUPER"
            STATUT.Refresh()
            ' ARENDRE picks up the old TextBox5 value before TextBox5 is overwritten with the new
            ' total.
            ARENDRE = TextBox5.Text
            APAYER = TextBox2.Text
            RECU = "0"
            TextBox7.Text = "0"
            TextBox6.Text = "0"
            TextBox5.Text = FormatNumber(TextBox2.Text, -1)
            Dim Total As String = CDbl(TextBox2.Text) * 100
            If logdualscreen = "1" Then
                ' On a second screen, the customer display is placed on the monitor whose device
                ' name matches logMultiScreen, 100 px from its left edge.
                If System.Windows.Forms.Screen.AllScreens.Length > 1 Then
                    For Each scrn As Screen In System.Windows.Forms.Screen.AllScreens
                        If logMultiScreen = scrn.DeviceName Then
                            DisplayClient.Location = New Point(scrn.WorkingArea.Location.X + 100, scrn.WorkingArea.Location.Y)
                        End If
                    Next
                End If
            End If

            ' Each placeholder letter is replaced by 0, so the command sent is "#B#0#0#0#"; no
            ' reply is read before closing.
            Dim message As String = "#B#a#b#c#"
            If logdualscreen = "1" Then
                If logModeExpress = "0" Then DisplayClient.Show()
                message = message.Replace("a", 0)
            Else
                message = message.Replace("a", 0)
            End If
            message = message.Replace("b", 0)
            message = message.Replace("c", 0)
            Invalidate()
            clientSocket_paiement = New System.Net.Sockets.TcpClient()
            clientSocket_paiement.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim networkStream As NetworkStream = clientSocket_paiement.GetStream()
            Dim sendBytes As [Byte]() = System.Text.Encoding.ASCII.GetBytes(message)
            networkStream.Write(sendBytes, 0, sendBytes.Length)
            networkStream.Flush()
            clientSocket_paiement.Close()
            END_PROCESS = False
            ' The apartment state must be set before Start; STA lets the polling thread show forms
            ' and print.
            Dim checkThread As Thread = New Thread(AddressOf CheckCashLogy)
            checkThread.SetApartmentState(ApartmentState.STA)
            checkThread.Start()

        Catch ex As Exception
            clientSocket_paiement.Close()
            END_PROCESS = True
            MsgBox(ex.Message)
        End Try
        TextBox2.Text = ""
        TextBox2.Focus()
        Exit Sub

    End Sub
    ''' <summary>
    ''' Cancels the payment in progress, but only while Busy is True.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If Busy = False Then Exit Sub
        Dim answer As DialogResult = MessageBox.Show("CONFIRMATION ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If answer = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' When a remote client owns the payment, this only raises ForceCancel and "#JJ#" for the
        ' network side to act on, then waits a second.
        If ServerSocket.CashlogyClientBusy = "1" Then
            ServerSocket.ForceCancel = "1"
            ServerSocket.LogNetwork = "#JJ#"
            Thread.Sleep(1000)
            Exit Sub
        End If
        ' Stops the CheckCashLogy loop before the cancel command is sent.
        END_PROCESS = True
        ServerSocket.ForceCancel = "1"
        Annulation()
        RetourAmount = "False"

        Thread.Sleep(1000)


        ' TextBox6 holds the amount received so far, which is returned if it is above zero.
        RECU = TextBox6.Text
        If RECU > 0 Then
            RendrePayment(RECU)
        End If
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
    ''' <summary>
    ''' Sends "!" to cancel on the device. END_PROCESS becomes True whatever the reply is, and
    ''' connection errors are swallowed, so the flag then keeps its previous value.
    ''' </summary>
    Private Sub Annulation()
        Dim message As String = "#!#"
        Try

            Dim clientSocket As New System.Net.Sockets.TcpClient()

            clientSocket.Connect(ip_txt.Text, CInt(port_txt.Text))

            Dim serverStream As NetworkStream = clientSocket.GetStream()

            Dim outStream As Byte() = System.Text.Encoding.ASCII.GetBytes(message)
            serverStream.Write(outStream, 0, outStream.Length)
            serverStream.Flush()

            Dim inStream As [Byte]() = New [Byte](65536) {}
            serverStream.Read(inStream, 0, inStream.Length)
            Dim returndata As String = System.Text.Encoding.ASCII.GetString(inStream)

            Dim reply() As String = Split(returndata, "#", , CompareMethod.Binary)
            ' "0" and "WR:CANCEL" are both treated as an accepted cancel.
            If reply(1) = "0" Or reply(1) = "WR:CANCEL" Then
                clientSocket.Close()

            Else
            End If
            END_PROCESS = True
            clientSocket.Close()

        Catch e As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Sends "#D#1#" to the device and shows a message box unless the status is "0", "WR:LEVEL" or
    ''' "ER:GENERIC". Connection errors are swallowed silently.
    ''' </summary>
    Private Sub Comptabilite()
        Dim message As String = "#D#a#"
        message = message.Replace("a", 1)

        Try

            Dim clientSocket As New System.Net.Sockets.TcpClient()

            clientSocket.Connect(ip_txt.Text, CInt(port_txt.Text))

            Dim serverStream As NetworkStream = clientSocket.GetStream()

            Dim outStream As Byte() = System.Text.Encoding.ASCII.GetBytes(message)
            serverStream.Write(outStream, 0, outStream.Length)
            serverStream.Flush()

            Dim inStream As [Byte]() = New [Byte](65536) {}
            serverStream.Read(inStream, 0, inStream.Length)
            Dim returndata As String = System.Text.Encoding.ASCII.GetString(inStream)

            Dim reply() As String = Split(returndata, "#", , CompareMethod.Binary)
            If reply(1) = "0" Or reply(1) = "WR:LEVEL" Or reply(1) = "ER:GENERIC" Then
                clientSocket.Close()
            Else
                MsgBox("ERREUR Comptabilite : " & returndata)
            End If
            clientSocket.Close()

        Catch e As Exception


        End Try
    End Sub


End Class
