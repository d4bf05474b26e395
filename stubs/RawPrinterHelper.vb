' Stand-in for the Windows raw print spooler (winspool) behind RawPrinterHelper, which can't be had
' here: each raw job is added to the file named by the printer name, so that a ticket can be read back.
Public Class RawPrinterHelper
    Private job As IO.FileStream

    Public ReadOnly Property PrinterIsOpen As Boolean
        Get
            Return job IsNot Nothing
        End Get
    End Property

    ''' <summary>Opens the printer and starts a job; False when the printer can't be opened.</summary>
    Public Function OpenPrint(printerName As String) As Boolean
        ClosePrint()
        Try
            job = New IO.FileStream(printerName, IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.ReadWrite)
        Catch
            job = Nothing
        End Try
        Return PrinterIsOpen
    End Function

    ''' <summary>Sends the text to the open job as raw single-byte characters.</summary>
    Public Function SendStringToPrinter(printerName As String, raw As String) As Boolean
        If job Is Nothing Then Return False
        Dim bytes As Byte() = Text.Encoding.GetEncoding(28591).GetBytes(raw)
        job.Write(bytes, 0, bytes.Length)
        Return True
    End Function

    ''' <summary>Ends the job and closes the printer.</summary>
    Public Sub ClosePrint()
        If job IsNot Nothing Then job.Close()
        job = Nothing
    End Sub
End Class
