' Stand-in for a host program (the till programs restoconcept and retailconcept, CashDro):
' it only runs until it is ended, under the name of the file it was copied to.
Module HostProgram
    Sub Main()
        Console.WriteLine(Process.GetCurrentProcess().ProcessName & " running")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
