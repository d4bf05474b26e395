Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

' Stand-in for the cash-recycling machine, a device that can't be had here. It listens on
' 127.0.0.1:8092 and answers the commands CashlogyServer sends, from its own state:
'   #I#, #E#            "#0#", on the connection they came on (the server keeps it open)
'   #B#...#             starts taking money
'   #Q#                 "#0#" & cents taken & "#"
'   #J#                 stops taking, "#0#" & total taken & "#"
'   #P#cents#...#       pays that out, "#0#" & cents & "#"
'   #!#                 stops taking, "#WR:CANCEL#"
'   #C#...#             express sale: takes money until the amount of the 4th field, then answers
'                       "#0#" & cents taken & "#"
'   #D#...#, #G#...#    "#0#"
' Money is inserted by typing an amount in cents on the console while the machine takes money.
' It prints each command and its answer.
Module CashMachine
    Private ReadOnly state As New Object
    Private taking As Boolean
    Private taken As Integer

    Sub Main()
        Dim listener As New TcpListener(IPAddress.Loopback, 8092)
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine("cash machine on 127.0.0.1:8092")
        Dim server As New Thread(
            Sub()
                Do
                    Dim client As TcpClient = listener.AcceptTcpClient()
                    Dim connection As New Thread(Sub() Serve(client))
                    connection.IsBackground = True
                    connection.Start()
                Loop
            End Sub)
        server.IsBackground = True
        server.Start()
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then Exit Do
            Dim cents As Integer
            If Integer.TryParse(line.Trim(), cents) Then Insert(cents)
        Loop
    End Sub

    ''' <summary>Money inserted at the machine: counted only while it takes money.</summary>
    Private Sub Insert(cents As Integer)
        SyncLock state
            If taking Then taken += cents
            Console.WriteLine(If(taking, "inserted " & cents & ", taken " & taken, "not taking money: " & cents & " refused"))
            Monitor.PulseAll(state)
        End SyncLock
    End Sub

    ''' <summary>Answers each command read on one connection, until the server closes it.</summary>
    Private Sub Serve(client As TcpClient)
        Try
            Dim stream As NetworkStream = client.GetStream()
            Dim buffer(4095) As Byte
            Do
                Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
                If count = 0 Then Exit Do
                Dim command As String = Encoding.ASCII.GetString(buffer, 0, count)
                Dim reply As String = Answer(command)
                Console.WriteLine(command & " -> " & reply)
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(reply)
                stream.Write(bytes, 0, bytes.Length)
            Loop
        Catch ex As Exception
            ' The server closed the connection without reading the reply (#B#).
        End Try
        client.Close()
    End Sub

    Private Function Answer(command As String) As String
        Dim fields As String() = command.Split("#"c)
        If fields.Length < 2 Then Return "#ER:GENERIC#"
        SyncLock state
            Select Case fields(1)
                Case "I", "E", "D", "G"
                    Return "#0#"
                Case "B"
                    taking = True
                    taken = 0
                    Return "#0#"
                Case "Q"
                    Return "#0#" & taken & "#"
                Case "J"
                    taking = False
                    Return "#0#" & taken & "#"
                Case "P"
                    Return "#0#" & CInt(fields(2)) & "#"
                Case "!"
                    taking = False
                    Return "#WR:CANCEL#"
                Case "C"
                    Dim amount As Integer = CInt(fields(4))
                    taking = True
                    taken = 0
                    Console.WriteLine("express sale: insert " & amount)
                    While taken < amount
                        Monitor.Wait(state)
                    End While
                    taking = False
                    Return "#0#" & taken & "#"
                Case Else
                    Return "#ER:GENERIC#"
            End Select
        End SyncLock
    End Function
End Module
