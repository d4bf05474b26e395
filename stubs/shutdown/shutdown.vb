' Stand-in for Windows' shutdown.exe: it shuts nothing down, it only records the request it was
' given (-r restart or -s shut down, -t delay in seconds) in shutdown.log in the working folder.
Module Shutdown
    Sub Main(args As String())
        Dim request As String = "?"
        Dim delay As String = "30"
        For i As Integer = 0 To args.Length - 1
            If args(i) = "-r" Then request = "restart"
            If args(i) = "-s" Then request = "shutdown"
            If args(i) = "-t" And i + 1 < args.Length Then delay = args(i + 1)
        Next
        Dim line As String = request & " in " & delay & " s"
        Console.WriteLine(line)
        IO.File.AppendAllText("shutdown.log", line & Environment.NewLine)
    End Sub
End Module
