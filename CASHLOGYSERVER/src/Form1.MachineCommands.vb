' Drives a cash machine over TCP from a Windows form. Each command is a '#'-delimited ASCII string
' sent on a new TcpClient to the address and port typed in ip_txt and port_txt; one reply is read
' back and split on '#', and its field 1 holds a status code. Button5 sends a payment request (C)
' built from a timestamp id and the amount in cents. Rembourser, Rembourser_Force and
' RendrePayment send payouts (P); RendrePayment first asks with J how much was received and then
' pays back the difference. The shared flags END_PROCESS (False while a command is in flight) and
' Busy, and the STATUT label, keep handlers from starting a second command, while APAYER, RECU and
' ARENDRE carry the amounts due, received and to give back.
Imports System
Imports System.IO.Ports
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Net.Sockets
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses on the handlers below can bind to these
    ''' controls' events.
    ''' </summary>
    Friend WithEvents ip_txt As System.Windows.Forms.TextBox
    Friend WithEvents port_txt As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents STATUT As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ResponsePay As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ActiverDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents CashlogyX As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Created with the form and closed only by Button7 here; each command below uses its own
    ''' connection instead.
    ''' </summary>
    Dim clientSocket As New TcpClient
    Dim clientSocket_BackOffice As TcpClient
    ''' <summary>
    ''' Shared by Button5, Rembourser and the payout half of RendrePayment; Rembourser_Force and the
    ''' first exchange in RendrePayment use locals of the same name instead.
    ''' </summary>
    Dim clientSocket_paiement As TcpClient

    Public CashlogyClient As String
    ''' <summary>
    ''' Amounts are kept as strings; the arithmetic below relies on Visual Basic converting numeric
    ''' strings implicitly, so they must stay parseable in the current culture.
    ''' </summary>
    Public APAYER As String = "0"
    Public RECU As String = "0"
    Public ARENDRE As String = "0"
    Private CashlogyResponse As String
    Dim Busy As Boolean
    ''' <summary>
    ''' True means the machine is idle. Every command sets it False before talking to the machine
    ''' and back to True after the reply or on failure.
    ''' </summary>
    Public END_PROCESS As Boolean = True
    ''' <summary>
    ''' Button5 and Button8 return at once while this is False.
    ''' </summary>
    Dim connexionTCP As Boolean

    ''' <summary>
    ''' Reads the "path" value under the current user's key. When the value is absent it is created
    ''' as an empty string and "" is returned, so later reads find it.
    ''' </summary>
    Friend Property CASHLOGY() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "path", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "path", "")
                Return ""
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "path", Nothing).ToString()
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "path", value)
        End Set
    End Property

    ''' <summary>
    ''' Same read-or-create pattern as CASHLOGY, for the "logMultiScreen" value.
    ''' </summary>
    Friend Property logMultiScreen() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logMultiScreen", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logMultiScreen", "")
                Return ""
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logMultiScreen", Nothing).ToString()
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logMultiScreen", value)
        End Set
    End Property

    ''' <summary>
    ''' Reports whether any process is running under the name of the file given in TextBox1.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click


        ' GetProcessesByName expects a name without folder or extension, so
        ' "C:\x\CashlogyClient.exe" becomes "CashlogyClient".
        Dim nameOfProcess As String = System.IO.Path.GetFileNameWithoutExtension(TextBox1.Text)

        Dim p As Process
        Dim pName As Process()
        Dim IsRunning As Boolean = False

        ' VERIFICATION PROCESSUS EN COURS
        pName = Process.GetProcessesByName(nameOfProcess)
        ' The loop only tests whether the array is non-empty; it stops at the first match.
        For Each p In pName
            IsRunning = True
            Exit For
        Next

        If IsRunning = True Then
            MsgBox("TROUVER")
        Else
            MsgBox("NON TROUVER")

        End If
        ' VERIFICATION PROCESSUS EN COURS
    End Sub

    ''' <summary>
    ''' Puts the command prefix into TextBox3: "#I#" here, "#F#" for RadioButton2.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton1.Click
        TextBox3.Text = "#I#"

    End Sub

    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton2.Click
        TextBox3.Text = "#F#"

    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click

        execute_bal(CASHLOGY)


    End Sub


    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        ' The text is copied before the guards below, so it is stored even when the payment is
        ' then refused.
        LogCashlogyX = CashlogyX.Text

        ' AGENT NON CREDITER REFUSER PAIEMENT 
        If ServerSocket.LogENDPROCESS = "True" Or END_PROCESS = False Then
            MsgBox("CASHLOGY OCCUPE", MsgBoxStyle.Critical, "CASHLOGY SERVER")
            Exit Sub
        End If
        ' AGENT NON CREDITER REFUSER PAIEMENT 

        If ServerSocket.CashlogyClientBusy = "0" Then
            ' The local side is marked busy only when ServerSocket reports its client flag as "0".
            CashlogyLocalBusy = "True"
        End If

        ' DEMARRAGE PAIEMENT 
        If END_PROCESS = False Then
            Exit Sub
        End If

        ' Nothing has been changed yet, so returning here leaves END_PROCESS and STATUT as they
        ' were.
        If connexionTCP = False Then
            Exit Sub
        End If

        Try

            ' GENERATION ID TRANSACTION 
            Dim Dates_S As String
            Dim Temps_S As String

            ' The id is yyMMdd followed by zero-padded hour, minute and second. At 9:05:07 the
            ' last six characters are "090507", giving 12 digits in all.
            Dates_S = DateTime.Now.ToString("yyMMdd")

            ' Hour, minute and second are padded by hand, so 9 becomes "09" while 14 stays "14".
            If Now.Hour < 10 Then
                Temps_S = Dates_S & "0" & Now.Hour
            Else
                Temps_S = Dates_S & "" & Now.Hour
            End If
            If Now.Minute < 10 Then
                Temps_S = Temps_S & "0" & Now.Minute
            Else
                Temps_S = Temps_S & "" & Now.Minute
            End If
            If Now.Second < 10 Then
                Temps_S = Temps_S & "0" & Now.Second
            Else
                Temps_S = Temps_S & "" & Now.Second
            End If
            ' Dates_S now holds the full id and is used as field a of the command.
            Dates_S = Temps_S

            ' GENERATION ID TRANSACTION 

            'VERIFICATION MONTANT SAISIE 
            If Not IsNumeric(TextBox2.Text) Then
                ' An amount that is not numeric is dropped before any state is touched.
                Exit Sub
            End If
            'VERIFICATION MONTANT SAISIE

            ' CREDIT DISPO CASHLOGY 
            APAYER = TextBox2.Text
            RECU = "0"
            ARENDRE = "0"
            TextBox7.Text = "0"
            TextBox6.Text = "0"
            TextBox5.Text = TextBox2.Text
            ' CREDIT DISPO CASHLOGY 

            ' ENVOI COMMANDE 
            Dim montant As String
            Dim Texte, Response_Srv As String
            ' The text is multiplied as a number and stored back as text, so "12.50" becomes
            ' "1250" cents.
            montant = TextBox2.Text * 100

            ' Field d of the command is 1 when the display box is checked and 0 otherwise.
            Dim adresse_cash_Stacker_Recycleur As Integer = 0
            ' Replace works on the whole string and is case-sensitive, so the uppercase command
            ' letter C survives; a letter inside an inserted value would be replaced too.
            Texte = "#C#a#b#c#d#e#f#g#h#i#j#k#"

            If ActiverDisplay.Checked = True Then
                adresse_cash_Stacker_Recycleur = 1
                If DisplayClient.Visible = True Then
                    ' The DisplayClient window is closed in both branches when it is visible; only
                    ' logdualscreen differs.
                    DisplayClient.Close()
                End If
                logdualscreen = "1"
            Else
                logdualscreen = "0"
                If DisplayClient.Visible = True Then
                    DisplayClient.Close()
                End If
            End If

            ' Each value only meets the replacements that come after it, so the operator text and
            ' the machine name, which may hold letters, go in last.
            Texte = Texte.Replace("a", Dates_S)
            Texte = Texte.Replace("c", montant)
            Texte = Texte.Replace("d", adresse_cash_Stacker_Recycleur)
            Texte = Texte.Replace("f", 0)
            Texte = Texte.Replace("g", 0)
            Texte = Texte.Replace("h", 0)
            Texte = Texte.Replace("i", 1)
            Texte = Texte.Replace("j", 1)
            Texte = Texte.Replace("k", 0)
            Texte = Texte.Replace("e", LogCashlogyX)
            ' With 12.50 due and the display unchecked, the command becomes "#C#<id>#<machine
            ' name>#1250#0#<CashlogyX text>#0#0#0#1#1#0#".
            Texte = Texte.Replace("b", Environment.MachineName)


            ' PROCESS EN COURS 
            END_PROCESS = False
            ' Refresh paints the label at once, since the UI thread is about to block on the
            ' network.
            STATUT.Text = "          OCCUPER"
            STATUT.BackColor = Color.Maroon
            STATUT.Refresh()
            ' PROCESS EN COURS 

            ' LOGS 
            APAYER = montant / 100
            RECU = "0"
            ARENDRE = "0"

            ' LOGS 

            Me.Invalidate()
            clientSocket_paiement = New TcpClient()
            ' CInt throws when the port box is not a number. That error, like a refused
            ' connection, lands in the Catch below.
            clientSocket_paiement.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim serverStream_paiement As NetworkStream = clientSocket_paiement.GetStream()
            Dim outStream_paiement As Byte() = System.Text.Encoding.ASCII.GetBytes(Texte)
            ' The command is written once and a single blocking Read follows on the UI thread, so
            ' the form does not respond until the machine answers.
            serverStream_paiement.Write(outStream_paiement, 0, outStream_paiement.Length)
            serverStream_paiement.Flush()


            ' The array holds 65537 bytes, and one Read returns only what has arrived so far.
            Dim inStream_paiement As Byte() = New Byte(65536) {}
            serverStream_paiement.Read(inStream_paiement, 0, inStream_paiement.Length)
            ' The whole buffer is decoded, so the string ends with NUL characters after the reply;
            ' they end up in the last element of the split.
            Response_Srv = System.Text.Encoding.ASCII.GetString(inStream_paiement)
            ResponsePay.Text = Response_Srv
            ' ENVOI COMMANDE 

            ' ANALYSE ENVOI COMMANDE
            Dim Tableau() As String
            ' Tableau(0) is the empty text before the leading '#', so Tableau(1) is the status. A
            ' reply without any '#' makes this index throw and go to the Catch.
            Tableau = Split(Response_Srv, "#")

            ' COMMANDE OK 
            If Tableau(1) = "0" Or Tableau(1) = "WR:LEVEL" Or Tableau(1) = "ER:GENERIC" Then
                If PrinterSetting.logActiveTicket = "1" Then

                End If
            Else

            End If
            '  ANALYSE ENVOI COMMANDE

            clientSocket_paiement.Close()
            ' PROCESS EN COURS 
            END_PROCESS = True
            ' Back to idle: the flag, the label and all three amounts are reset.
            STATUT.Text = "          DISPONIBLE"
            STATUT.BackColor = Color.RoyalBlue
            APAYER = "0"
            RECU = "0"
            ARENDRE = "0"
            ' PROCESS EN COURS 

        Catch ex As Exception
            ' This runs on a connect, read or parse failure: the machine is released for the next
            ' payment.
            clientSocket_paiement.Close()
            END_PROCESS = True
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click


        ' Asks for confirmation, then shuts down the connections, the server threads and the
        ' related processes, and exits.
        Dim Reponse As DialogResult = MessageBox.Show("CONFIRMATION ?", "CASHLOGY SERVER", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        'Si on a sélectionné NON, alors...
        If Reponse = Windows.Forms.DialogResult.No Then

            Exit Sub


        Else
            'Si on a sélectionné OUI, alors...
        End If


        Try

            ' Each shutdown step below has its own Try so that one failing close or abort does not
            ' stop the later ones.
            RadioButton2.Checked = True
            Button2.PerformClick()
            Try
                clientSocket.Close()
            Catch ex As Exception

            End Try

            Try
                ServerSocket.client.Close()
            Catch ex As Exception

            End Try

            Try
                ServerSocket.server.Stop()
            Catch ex As Exception

            End Try

            Try
                ServerSocket.t.Abort()
            Catch ex As Exception

            End Try

            Try
                ServerSocket.MonThread.Abort()
            Catch ex As Exception

            End Try

            ' ExitThread asks the message loop to end, but execution continues, so the process
            ' kills and Close below still run.
            System.Windows.Forms.Application.ExitThread()

            'VERIFICATION ARRET PROCESSUS 
            Dim pname As Process


            ' Kills every process named CashlogyClient, then every one named CashlogyServer; any
            ' failure on a single process is ignored.
            Dim pname_paiement As Process() = Process.GetProcessesByName("CashlogyClient")
            For Each pname In pname_paiement
                Try
                    pname.Kill()
                    pname.Close()
                Catch ex As Exception

                End Try
            Next

            Dim pname_Server As Process()
            pname_Server = Process.GetProcessesByName("CashlogyServer")
            For Each pnameserver In pname_Server
                Try
                    pnameserver.Kill()
                    pnameserver.Close()
                Catch ex As Exception

                End Try
            Next
            'VERIFICATION ARRET PROCESSUS 
            Me.Close()
            Application.Exit()
        Catch ex As Exception
            ' If anything above throws, the app still tries to leave its message loop and exit.
            System.Windows.Forms.Application.ExitThread()
            Application.Exit()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the back office on the machine after the same busy checks as a payment and a password
    ''' dialog.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        ' ANNULER REMBOURSEMENT 
        If Busy = True Then
            Exit Sub
        End If
        ' ANNULER REMBOURSEMENT 


        ' FERMETURE SI CASHLOGY SERVER EST DECONNECTÉ
        If connexionTCP = False Then
            Exit Sub
        End If
        ' FERMETURE SI CASHLOGY SERVER EST DECONNECTÉ
        ' VERIFICATION SI CAHSLOGY EST BUSY
        If Busy = True Then
            Exit Sub
        End If
        ' VERIFICATION SI CAHSLOGY EST BUSY

        If END_PROCESS = False Then
            Exit Sub
        End If

        ' VERIFICATION SI CASHLOGY CLIENT EST BUSY CASHLOGY CLIENT = CAISSE 
        If CashlogyLocalBusy = True Then
            Exit Sub
        End If
        ' VERIFICATION SI CASHLOGY CLIENT EST BUSY CASHLOGY CLIENT = CAISSE 

        LoginPSW.ShowDialog()

        ' Access is checked and then cleared, so every later opening asks for the password again.
        If LoginPSW.Acces = False Then
            Exit Sub
        End If
        LoginPSW.Acces = False

        ' AFFICHER BACKOFFICE 

        Dim BackOffice_Adresse = "#G#a#b#c#d#e#f#g#h#i#j#k#l#m#n#"
        ' a  analyse badge 
        ' b  analyse cardit 
        ' c  analyse euro
        ' d analyse VPS 1
        ' e analyse VPS 2
        ' f analyse VPS 3
        ' g  demarrage 
        ' h imprimante 
        ' i synchro 
        ' j Cloud
        ' k autre fermeture aff 
        ' l Service Client
        ' m Historique 
        ' n Autre secure
        BackOffice_Adresse = BackOffice_Adresse.Replace("a", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("b", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("c", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("d", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("e", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("f", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("g", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("h", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("i", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("j", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("k", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("l", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("m", 1)
        BackOffice_Adresse = BackOffice_Adresse.Replace("n", 1)
        ' Every letter a to n becomes 1, so the command sent is "#G#" followed by fourteen "1#"
        ' fields. Digits hold no letters, so the order of the replacements does not matter here.
        Try

            clientSocket_BackOffice = New TcpClient()
            clientSocket_BackOffice.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim serverStream_paiement As NetworkStream = clientSocket_BackOffice.GetStream()
            Dim outStream_paiement As Byte() = System.Text.Encoding.ASCII.GetBytes(BackOffice_Adresse)
            serverStream_paiement.Write(outStream_paiement, 0, outStream_paiement.Length)
            serverStream_paiement.Flush()

            Dim inStream_paiement As Byte() = New Byte(65536) {}
            serverStream_paiement.Read(inStream_paiement, 0, inStream_paiement.Length)
            Dim Response_Srv = System.Text.Encoding.ASCII.GetString(inStream_paiement)
            ' The connection is closed as soon as the reply is read; the reply is only displayed.
            clientSocket_BackOffice.Close()
            ' AFFICHER BACKOFFICE 

            ResponsePay.Text = Response_Srv

        Catch ex As Exception
            clientSocket_BackOffice.Close()
            MsgBox(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Pays out the given amount. The parameter hides the ARENDRE field, so that field is left
    ''' unchanged. For "3.20" the command is "#P#320#0#0#0#".
    ''' </summary>
    Public Sub Rembourser(ARENDRE As String)

        Dim montant As String
        Dim Texte, Response_Srv As String
        montant = ARENDRE * 100

        Texte = "#P#a#b#c#d#"
        Texte = Texte.Replace("a", montant)
        Texte = Texte.Replace("b", 0)
        Texte = Texte.Replace("c", 0)
        Texte = Texte.Replace("d", 0)

        Try
            ' PROCESS EN COURS 
            END_PROCESS = False
            STATUT.Text = "          OCCUPER"
            STATUT.BackColor = Color.Maroon
            STATUT.Refresh()
            Me.Invalidate()
            ' Busy and END_PROCESS are reset once a reply has been read, or by a connect or read
            ' failure.
            Busy = True


            ' The waiting window is placed over the form and painted by hand, because the UI
            ' thread is blocked until the reply arrives.
            ProcessWaiting.Location = Me.Location
            ProcessWaiting.Show()
            ProcessWaiting.Refresh()
            ProcessWaiting.Invalidate()
            ProcessWaiting.Location = Me.Location

            ' Pauses the UI thread for half a second before connecting.
            Thread.Sleep(500)
            ' PROCESS EN COURS 

            clientSocket_paiement = New TcpClient()
            clientSocket_paiement.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim serverStream_paiement As NetworkStream = clientSocket_paiement.GetStream()
            Dim outStream_paiement As Byte() = System.Text.Encoding.ASCII.GetBytes(Texte)
            serverStream_paiement.Write(outStream_paiement, 0, outStream_paiement.Length)
            serverStream_paiement.Flush()

            Dim inStream_paiement As Byte() = New Byte(65536) {}
            serverStream_paiement.Read(inStream_paiement, 0, inStream_paiement.Length)
            Response_Srv = System.Text.Encoding.ASCII.GetString(inStream_paiement)
            ' The waiting window closes only after a reply has been read; on failure the Catch
            ' closes it.
            ProcessWaiting.Close()
            ' PROCESS EN COURS 
            END_PROCESS = True
            STATUT.Text = "          DISPONIBLE"
            STATUT.BackColor = Color.RoyalBlue
            STATUT.Refresh()
            Me.Invalidate()
            Busy = False

            ' PROCESS EN COURS 

            ' ANALYSE DE LA REPONSE 
            Dim Tableau() As String
            Tableau = Split(Response_Srv, "#")

            ' VERIFICATION REPONSE PAIEMENT
            If Tableau(1) = "0" Or Tableau(1) = "WR:LEVEL" Or Tableau(1) = "ER:GENERIC" Then
                If Tableau(2) = montant Then

                Else

                End If
            Else
                MsgBox("ERREUR COMMANDE: " & Response_Srv)
            End If
            ' VERIFICATION REPONSE PAIEMENT

            ' ANALYSE DE LA REPONSE 

            clientSocket_paiement.Close()

        Catch ex As Exception
            clientSocket_paiement.Close()
            ProcessWaiting.Close()
            END_PROCESS = True
            Busy = False
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' A quiet payout: no Busy flag and no waiting window. A failure frees the machine again and
    ''' is shown.
    ''' </summary>
    Public Sub Rembourser_Force(ARENDRE As String)

        Dim montant As String
        Dim Texte As String

        Thread.Sleep(500)

        montant = ARENDRE * 100

        Texte = "#P#a#b#c#d#"
        Texte = Texte.Replace("a", montant)
        Texte = Texte.Replace("b", 0)
        Texte = Texte.Replace("c", 0)
        Texte = Texte.Replace("d", 0)

        Dim clientSocket_paiement As New System.Net.Sockets.TcpClient()
        Try
            ' PROCESS EN COURS 
            END_PROCESS = False
            ' Only the label text changes here; its color is left as it was.
            STATUT.Text = "OCCUPER"
            STATUT.Refresh()
            Me.Invalidate()
            ' PROCESS EN COURS 

            clientSocket_paiement.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim serverStream_paiement As NetworkStream = clientSocket_paiement.GetStream()
            Dim outStream_paiement As Byte() = System.Text.Encoding.ASCII.GetBytes(Texte)
            serverStream_paiement.Write(outStream_paiement, 0, outStream_paiement.Length)
            serverStream_paiement.Flush()


            Dim inStream_paiement As Byte() = New Byte(65536) {}
            serverStream_paiement.Read(inStream_paiement, 0, inStream_paiement.Length)
            Dim Response_Srv As String = System.Text.Encoding.ASCII.GetString(inStream_paiement)

            ' PROCESS EN COURS 
            END_PROCESS = True
            STATUT.Text = "DISPONIBLE"
            STATUT.Refresh()
            Me.Invalidate()

            clientSocket_paiement.Close()

        Catch ex As Exception
            clientSocket_paiement.Close()
            END_PROCESS = True
            STATUT.Text = "DISPONIBLE"
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Runs in two steps. J asks the machine what it has received, and P then pays back the
    ''' difference. When recu is passed in, the amounts already shown in TextBox6 and TextBox5 are
    ''' used instead of the reply.
    ''' </summary>
    Private Sub RendrePayment(ByVal recu As String)

        Try

            Timer1.Enabled = True

            Dim Texte As String


            ' The reply to J carries the amount received in cents in field 2, which is read below.
            Texte = "#J#"
            Dim clientSocket_paiement As System.Net.Sockets.TcpClient
            clientSocket_paiement = New TcpClient()
            clientSocket_paiement.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim serverStream_paiement As NetworkStream = clientSocket_paiement.GetStream()
            Dim outStream_paiement As Byte() = System.Text.Encoding.ASCII.GetBytes(Texte)
            serverStream_paiement.Write(outStream_paiement, 0, outStream_paiement.Length)
            serverStream_paiement.Flush()


            Dim inStream_paiement As Byte() = New Byte(65536) {}
            serverStream_paiement.Read(inStream_paiement, 0, inStream_paiement.Length)
            Dim Response_Srv As String = System.Text.Encoding.ASCII.GetString(inStream_paiement)
            clientSocket_paiement.Close()
            Dim Tableau() As String
            Tableau = Split(Response_Srv, "#")

            ' MONTANT RENDU AFFICHAGE
            If recu <> "" Then
                ARENDRE = TextBox6.Text
            Else
                APAYER = TextBox5.Text
                ' With TextBox5 at "12.50" and a reply "#0#2000#", recu is "20.00" and ARENDRE is
                ' FormatNumber(12.5 - 20) = "-7.50".
                recu = FormatNumber(Tableau(2) / 100, 2)
                ARENDRE = FormatNumber(APAYER - recu, 2)
            End If
            ' FormatNumber gives two decimals with the culture's grouping, so these boxes show the
            ' amounts in display form.
            TextBox5.Text = FormatNumber(APAYER)
            TextBox6.Text = FormatNumber(recu)
            TextBox7.Text = FormatNumber(ARENDRE)
            Me.Invalidate()
            ' MONTANT RENDU AFFICHAGE

            ' LOGS 
            logAPAYERclient = APAYER
            logRECUclient = recu
            logARENDREclient = ARENDRE
            CashlogyResponse = Response_Srv
            ServerSocket.LogCashlogyResponse = CashlogyResponse
            ' LOGS 

            Thread.Sleep(500)
        Catch ex As Exception
            ' Without the amount received, the change is not known: nothing is paid out.
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' REMBOURSEMENT SUCCESS PROCESSUS 
        Dim montant_rendre As String
        Dim Texte_rendre, Response_Srv_rendre As String
        ' Abs makes the payout positive whatever the sign of the difference: "-7.50" gives 750
        ' cents, and the command becomes "#P#750#0#0#0#".
        montant_rendre = Math.Abs(ARENDRE * 100)

        Texte_rendre = "#P#a#b#c#d#"
        Texte_rendre = Texte_rendre.Replace("a", montant_rendre)
        Texte_rendre = Texte_rendre.Replace("b", 0)
        Texte_rendre = Texte_rendre.Replace("c", 0)
        Texte_rendre = Texte_rendre.Replace("d", 0)

        Try
            ' REMBOURSEMENT SUCCESS PROCESSUS
            clientSocket_paiement.Close()
            END_PROCESS = False

            clientSocket_paiement = New TcpClient()
            clientSocket_paiement.Connect(ip_txt.Text, CInt(port_txt.Text))
            Dim serverStream_paiement_rendre As NetworkStream = clientSocket_paiement.GetStream()
            Dim outStream_paiement_rendre As Byte() = System.Text.Encoding.ASCII.GetBytes(Texte_rendre)
            serverStream_paiement_rendre.Write(outStream_paiement_rendre, 0, outStream_paiement_rendre.Length)
            serverStream_paiement_rendre.Flush()


            Dim inStream_paiement_rendre As Byte() = New Byte(65536) {}
            serverStream_paiement_rendre.Read(inStream_paiement_rendre, 0, inStream_paiement_rendre.Length)
            Response_Srv_rendre = System.Text.Encoding.ASCII.GetString(inStream_paiement_rendre)
            ' ANALYSE ENVOI COMMANDE

            Dim Tableau_rendre() As String
            Tableau_rendre = Split(Response_Srv_rendre, "#")

            ' COMMANDE OK 
            If Tableau_rendre(1) = "0" Or Tableau_rendre(1) = "WR:LEVEL" Or Tableau_rendre(1) = "ER:GENERIC" Then
                If Tableau_rendre(2) = montant_rendre Then

                Else

                End If

            Else

            End If
            ' VERIFICATION REPONSE PAIEMENT

            If CDbl(APAYER) <= CDbl(ARENDRE) Then
                ' A ticket is printed only when the amount due is not greater than ARENDRE and the
                ' ticket setting is "1"; the log fields are set again just before the print call.
                If PrinterSetting.logActiveTicket = "1" Then
                    ' IMPRESSION TICKET 
                    logAPAYERclient = APAYER
                    logRECUclient = recu
                    logARENDREclient = ARENDRE
                    PrinterSetting.Print_Ticket()
                    ' IMPRESSION TICKET 
                End If
            End If
            ' The flag is released only after the reply has been checked and any ticket printed.
            clientSocket_paiement.Close()
            END_PROCESS = True


            If Tableau_rendre(1) = "ER:GENERIC" Then

            End If


        Catch ex As Exception
            ' A connect, read or parse failure in the payout still frees the machine for the next
            ' command.
            END_PROCESS = True
            MsgBox(ex.Message)
        End Try
        ' REMBOURSEMENT SUCCESS PROCESSUS 

    End Sub

End Class
