Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The till server and its settings. CashlogyClient connects on port 1000 and sends its name, then
''' an amount to ask for a payment, or #JJ# / #J# to cancel it. One till at a time holds the machine
''' (PosConnected); the machine's replies are relayed to it, and "#J#" when the payment has ended.
''' </summary>
Public Class ServerSocket

    ''' <summary>A connected till: its name, and the streams the server writes to and reads from.</summary>
    Public Class Connection
        Public nick As String = ""
        Public client As TcpClient
        Public streamw As StreamWriter
        Public streamr As StreamReader

        Public Sub New(ByVal client As TcpClient)
            Me.client = client
            streamw = New StreamWriter(client.GetStream())
            streamr = New StreamReader(client.GetStream())
        End Sub

        ''' <summary>Sends one line to the till; a till that has gone is left to its reader.</summary>
        Public Sub Send(ByVal line As String)
            SyncLock Me
                Try
                    streamw.WriteLine(line)
                    streamw.Flush()
                Catch
                End Try
            End SyncLock
        End Sub
    End Class

    ' Read and written by Form1 and by the server's threads: the same for every thread.
    Public Shared ForceCancel As String = "0"
    Public Shared LogCashlogyResponse As String = ""
    Public Shared CashlogyClientBusy As String = "0"
    Public Shared LogENDPROCESS As String = "False"
    Public Shared LogNetwork As String = ""
    Public Shared PosConnected As String = ""
    Public Shared msgReceived As String = ""
    Public Shared MaxConnexion As String = "0"

    Public Shared server As TcpListener
    Public Shared client As TcpClient
    Public Shared t As Thread
    Public Shared MonThread As Thread
    Public Shared list As New List(Of Connection)
    ' The running Form1, the till holding the machine, and whether its cancel is under way.
    Private Shared mainWindow As Form1
    Private Shared holder As Connection
    Private Shared cancelling As Boolean

    Friend Property LogCashlogyServer() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyServer", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyServer", "0")
                Return "0"
            End If
            Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyServer", Nothing).ToString
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogCashlogyServer", Value)
        End Set
    End Property

    Friend Property Logsetting() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Logsetting", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Logsetting", "0")
                Return "0"
            End If
            Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Logsetting", Nothing).ToString
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Logsetting", Value)
        End Set
    End Property

    ''' <summary>
    ''' Listens for the tills on port 1000 on every interface. Called on the UI thread, so Form1 here
    ''' is the running window, the one the tills' payments go through.
    ''' </summary>
    Public Sub CashlogyServer()
        mainWindow = Form1
        server = New TcpListener(IPAddress.Any, 1000)
        server.Start()
        t = New Thread(AddressOf AcceptTills)
        t.IsBackground = True
        t.Start()
        MonThread = New Thread(AddressOf RelayToHolder)
        MonThread.IsBackground = True
        MonThread.Start()
    End Sub

    ''' <summary>Takes each till, up to MaxConnexion at once; one past it is refused.</summary>
    Private Shared Sub AcceptTills()
        Try
            Do
                client = server.AcceptTcpClient()
                If list.Count >= Val(MaxConnexion) Then
                    client.Close()
                Else
                    Dim till As New Connection(client)
                    list.Add(till)
                    Dim reader As New Thread(Sub() ServeTill(till))
                    reader.IsBackground = True
                    reader.Start()
                End If
            Loop
        Catch
            ' The server was stopped.
        End Try
    End Sub

    ''' <summary>Reads a till: its name first, then the amounts it asks for and its cancels.</summary>
    Private Shared Sub ServeTill(ByVal till As Connection)
        Try
            till.nick = till.streamr.ReadLine()
            Do
                Dim line As String = till.streamr.ReadLine()
                If line Is Nothing Then Exit Do
                msgReceived = line
                If IsNumeric(line) Then
                    AskPayment(till, line)
                ElseIf (line = "#JJ#" Or line = "#J#") And till Is holder And Not cancelling Then
                    cancelling = True
                    mainWindow.BeginInvoke(New MethodInvoker(AddressOf mainWindow.CancelPaymentClient))
                End If
            Loop
        Catch
        End Try
        list.Remove(till)
        till.client.Close()
    End Sub

    ''' <summary>
    ''' Starts the till's payment on the running Form1 when the machine is free; otherwise the till is
    ''' told who holds it. The holder's repeated amount is not a second payment.
    ''' </summary>
    Private Shared Sub AskPayment(ByVal till As Connection, ByVal amount As String)
        If till Is holder Then Exit Sub
        If CashlogyClientBusy = "1" Or mainWindow.END_PROCESS = False Then
            till.Send("#ER:BUSY#" & PosConnected)
            Exit Sub
        End If
        CashlogyClientBusy = "1"
        LogENDPROCESS = "True"
        PosConnected = till.nick
        LogCashlogyResponse = ""
        LogNetwork = ""
        cancelling = False
        holder = till
        ' The window's status refresh shows, and its polling reads, the amount due from these values.
        mainWindow.setProgress(amount, "0", amount, "UpdateForm1")
        mainWindow.BeginInvoke(New Action(Of String)(AddressOf mainWindow.StartPaiementClient), amount)
    End Sub

    ''' <summary>
    ''' Sends the holder each new reply of the machine, "#JJ#" when the server cancels its payment, and
    ''' "#J#" when the payment has ended; the machine is then free again. When the window ends a
    ''' payment, "#J#" goes to every till, so that those told it was busy are free again.
    ''' </summary>
    Private Shared Sub RelayToHolder()
        Dim sent As String = ""
        Do
            Thread.Sleep(100)
            If LogNetwork = "#J#" Then
                For Each connected In list.ToArray()
                    connected.Send("#J#")
                Next
                LogNetwork = ""
            End If
            Dim till As Connection = holder
            If till Is Nothing Then Continue Do
            ' The machine's replies are read into a large buffer: the NULs after them are dropped.
            Dim response As String = LogCashlogyResponse.TrimEnd(ChrW(0))
            If response <> "" And response <> sent Then
                till.Send(response)
                sent = response
            End If
            If LogNetwork = "#JJ#" Then
                till.Send("#JJ#")
                LogNetwork = ""
            End If
            If response = "#J#" Then
                holder = Nothing
                sent = ""
                CashlogyClientBusy = "0"
                LogENDPROCESS = "False"
                PosConnected = ""
            End If
        Loop
    End Sub

    Private Sub ServerSocket_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (LogCashlogyServer = "1")
        CheckBox2.Checked = (Logsetting = "1")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If CheckBox1.Checked Then LogCashlogyServer = "1" Else LogCashlogyServer = "0"
        If CheckBox2.Checked Then Logsetting = "1" Else Logsetting = "0"
        If LogCashlogyServer = "1" Then Form1.Label3.Text = "YES" Else Form1.Label3.Text = "OFF"
        Me.Close()
    End Sub
End Class
