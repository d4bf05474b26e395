' Edits and stores receipt-printer and ticket-header settings, and prints a ticket by sending text
' mixed with escape codes straight to the chosen printer. Each setting is a property backed by a
' value under one HKEY_CURRENT_USER registry key, so every read and write goes directly to the
' registry with no cached copy. The Load handler fills the controls from those properties, and the
' save button writes them back. Print_Ticket reads the same properties at print time, opens the
' printer through prn, sends one line per Print call, uses PrintDashes for separator rows and
' closes the printer at the end.
Imports Microsoft.Win32


Partial Public Class PrinterSetting

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Close()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.Click
        ' The printer name is cleared before the dialog opens. The choice only goes into the
        ' Printer1 text box; it is not stored until Button2 is clicked, and Print_Ticket reads the
        ' stored value, not the text box.
        Dim Prndlg As New PrintDialog()
        Prndlg.PrinterSettings.PrinterName = ""
        ' Display the dialog box to permit the user to select the printer 
        ' that will be used for printing.
        ' Set the name of the printer, unless the dialog is cancelled
        If Prndlg.ShowDialog() = Windows.Forms.DialogResult.OK Then Printer1.Text = Prndlg.PrinterSettings.PrinterName
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Each assignment goes through a property setter, so each line is an immediate registry
        ' write; there is no rollback if a later write fails.
        logPrinter1 = Printer1.Text
        LogshopTicket = Me.Shop.Text
        LogadrssTicket = Me.adrssTicket.Text
        LogvillTicket = Me.villTicket.Text
        LogtelTicket = Me.telTicket.Text
        LogtvaTicket = Me.tvaTicket.Text
        LogsiretTicket = Me.siretTicket.Text
        LogInfoTicket = Me.msginfoTicket.Text

        ' Check boxes are stored as the strings "1" and "0", and the Load handler and Print_Ticket
        ' compare against "1" exactly.
        If PRINTRESTOINFO.Checked = True Then LogPRINTRESTOINFO = "1" Else LogPRINTRESTOINFO = "0"
        If ActiveTicket.Checked = True Then logActiveTicket = "1" Else logActiveTicket = "0"

        ' Besides storing the flag, this shows or hides the list box on the default Form1 instance
        ' right away, without a restart.
        If OptGuichet.Checked = True Then
            logOptGuichet = "1"
            Form1.ListBox1.Visible = True
        Else
            logOptGuichet = "0"
            Form1.ListBox1.Visible = False
        End If

        MsgBox("Données Enregistrés", MsgBoxStyle.Information, "Cashlogy Server")

    End Sub

    ''' <summary>
    ''' Every getter below follows the same pattern. It reads the value and, if the value is
    ''' missing, creates it with a default and returns that default; otherwise it returns the stored
    ''' value as a string. The first read therefore creates the value. This flag defaults to "0", so
    ''' the counter line stays off until it is enabled.
    ''' </summary>
    Friend Property logOptGuichet As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logOptGuichet", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logOptGuichet", "0")
                Return "0"
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logOptGuichet", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logOptGuichet", value)
        End Set
    End Property

    Friend Property logActiveTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logActiveTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logActiveTicket", "0")
                Return "0"
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logActiveTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logActiveTicket", value)
        End Set
    End Property
   
    ''' <summary>
    ''' Defaults to an empty string, unlike the other flags. Because the Load handler checks for
    ''' "1", an empty value leaves the box unchecked.
    ''' </summary>
    Friend Property LogPRINTRESTOINFO As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPRINTRESTOINFO", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPRINTRESTOINFO", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPRINTRESTOINFO", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogPRINTRESTOINFO", value)
        End Set
    End Property

    ''' <summary>
    ''' An empty value makes Print_Ticket return without printing, so no ticket is printed until a
    ''' printer has been saved.
    ''' </summary>
    Friend Property logPrinter1 As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logPrinter1", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logPrinter1", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logPrinter1", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logPrinter1", value)
        End Set
    End Property

    Friend Property LogshopTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogshopTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogshopTicket", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogshopTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogshopTicket", value)
        End Set
    End Property

    Friend Property LogadrssTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogadrssTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogadrssTicket", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogadrssTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogadrssTicket", value)
        End Set
    End Property

    Friend Property LogvillTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogvillTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogvillTicket", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogvillTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogvillTicket", value)
        End Set
    End Property

    Friend Property LogtelTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtelTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtelTicket", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtelTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtelTicket", value)
        End Set
    End Property

    Friend Property LogsiretTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogsiretTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogsiretTicket", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogsiretTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogsiretTicket", value)
        End Set
    End Property

    Friend Property LogtvaTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtvaTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtvaTicket", "")
                Return ""
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtvaTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogtvaTicket", value)
        End Set
    End Property

    ''' <summary>
    ''' The footer message defaults to "0" rather than an empty string. On first run the message box
    ''' therefore shows "0", and that text is printed at the bottom of the ticket unless it is
    ''' changed.
    ''' </summary>
    Friend Property LogInfoTicket As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogInfoTicket", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogInfoTicket", "0")
                Return "0"
            Else
                Return (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogInfoTicket", Nothing)).ToString
            End If
        End Get
        Set(ByVal value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "LogInfoTicket", value)
        End Set
    End Property

    ''' <summary>
    ''' Reading each property here also creates any missing registry values with their defaults, so
    ''' opening this form once initialises the whole key.
    ''' </summary>
    Private Sub PrinterSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Printer1.Text = logPrinter1

        Me.Shop.Text = LogshopTicket
        Me.adrssTicket.Text = LogadrssTicket
        Me.villTicket.Text = LogvillTicket
        Me.telTicket.Text = LogtelTicket
        Me.tvaTicket.Text = LogtvaTicket
        Me.siretTicket.Text = LogsiretTicket
        Me.msginfoTicket.Text = LogInfoTicket

        If LogPRINTRESTOINFO = "1" Then
            Me.PRINTRESTOINFO.Checked = True
        Else
            Me.PRINTRESTOINFO.Checked = False
        End If

        If logOptGuichet = "1" Then
            OptGuichet.Checked = True
        Else
            OptGuichet.Checked = False
        End If

        If logActiveTicket = "1" Then
            ActiveTicket.Checked = True
        Else
            ActiveTicket.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Puts sample amounts into Form1's fields before printing. They overwrite whatever Form1 held,
    ''' and the ticket goes to the saved printer, not to an unsaved choice in the text box.
    ''' </summary>
    Private Sub TestPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestPrint.Click

        Form1.logAPAYERclient = "10"
        Form1.logRECUclient = "15"
        Form1.logARENDREclient = "5"
        Print_Ticket()

    End Sub

    ''' <summary>
    ''' Chr(27) is the ASCII escape character and Chr(29) the group-separator character; each code
    ''' below is one of these followed by command bytes.
    ''' </summary>
    Public Const escNewLine As Char = ControlChars.Lf

    Public Const escUnerlineOn As String = Chr(27) & "-" & Chr(1)
    Public Const escUnerlineOnx2 As String = Chr(27) & "-" & Chr(2)

    ''' <summary>
    ''' The escape-code fields below are reassigned with the same values at the start of both
    ''' Print_Ticket and PrintDashes. Changing only an initializer here has no effect once either
    ''' method has run; all three places must change together.
    ''' </summary>
    Public escBoldOn = Chr(27) & "E" & Chr(1)
    Public escBoldOff = Chr(27) & "E" & ControlChars.NullChar

    Public escNegativeOn = Chr(29) & "B" & Chr(1)
    Public escNegativeOff = Chr(29) & "B" & ControlChars.NullChar

    Public esc8CpiOn = Chr(29) & "!" & Chr(16)
    Public esc8CpiOff = Chr(29) & "!" & ControlChars.NullChar

    Public esc16Cpi = Chr(27) & "M" & Chr(48)
    Public esc20Cpi = Chr(27) & "M" & Chr(49)

    ''' <summary>
    ''' PadRight_TVA copies PadRight_TVA_value, which is 0, once at construction and again in both
    ''' print methods.
    ''' </summary>
    Private PadRight_TVA_value = 0
    Public PadRight_TVA = PadRight_TVA_value


    Public eClear As String = Chr(27) & "@"
    Public eCentre As String = Chr(27) & "a" & Chr(49) 'Centre align text
    Public eLeft As String = Chr(27) & "a" & Chr(48) 'Left align text
    Public eRight As String = Chr(27) & "a" & Chr(50) 'Right align text

    ''' <summary>
    ''' Field initializers run in declaration order, so eDrawer picks up eClear's value only because
    ''' eClear is declared above it; eInit depends on eNmlText in the same way.
    ''' </summary>
    Public eDrawer As String = eClear & Chr(27) & "p" & Chr(0) & "." & "}"
    Public eCut As String = Chr(27) & "i" 'Cut paper, will also open drawer

    Public eSmlText As String = Chr(27) & "!" & Chr(1)
    Public eNmlText As String = Chr(27) & "!" & Chr(0)

    Public eInit As String = eNmlText & Chr(13) & Chr(27) & "c6" & Chr(1) & Chr(27) & "R3" & Chr(13) & Chr(10)
    Public eBigCharOn As String = Chr(27) & "!" & "8"
    Public eBigCharOff As String = Chr(27) & "!" & Chr(0)
    Public Buzzer As String = ""

    Private Declare Function MultiByteToWideChar Lib "Kernel32" ( _
    ByVal CodePage As Long, _
    ByVal dwFlags As Long, _
    ByVal lpMultiByteStr As Long, ByVal cchMultiByte As Long, _
    ByVal lpWideCharStr As Long, ByVal cchWideChar As Long) As Long

    Private Declare Function WideCharToMultiByte Lib "Kernel32" ( _
    ByVal CodePage As Long, _
    ByVal dwFlags As Long, _
    ByVal lpWideCharStr As Long, ByVal cchWideChar As Long, _
    ByVal lpMultiByteStr As Long, ByVal cchMultiByte As Long, _
    ByVal lpDefaultChar As Long, ByVal lpUsedDefaultChar As Long) _
    As Long

    ''' <summary>
    ''' All printing goes through this one helper instance. PrinterName is the target that Print
    ''' sends each line to.
    ''' </summary>
    Public prn As New RawPrinterHelper
    Public PrinterName As String = ""

    ''' <summary>
    ''' The parameter hides the field of the same name, so this only opens the printer; PrinterName
    ''' is not updated, and Print_Ticket has to set the field separately first.
    ''' </summary>
    Public Sub StartPrint(ByVal PrinterName As String) 'Alternate
        prn.OpenPrint(PrinterName)
    End Sub

    ''' <summary>
    ''' Adds CR LF to every call, so each call ends in a line break. Print(" ") therefore produces a
    ''' blank-looking line.
    ''' </summary>
    Public Sub Print(ByVal Line As String)
        prn.SendStringToPrinter(PrinterName, Line & vbCrLf)
    End Sub

    Public Sub EndPrint()
        prn.ClosePrint()
    End Sub

    ''' <summary>
    ''' Builds the ticket top to bottom. It prints the date and time, the shop header lines, an
    ''' optional counter line, the three amounts and the footer message, then feeds paper and cuts.
    ''' Settings are read from the registry at this moment, so saved changes apply to the next
    ''' ticket without reloading.
    ''' </summary>
    Public Sub Print_Ticket()

        ' No saved printer means no output and no message.
        If logPrinter1 = String.Empty Then

            Exit Sub

        Else

            Dim str As String
            str = logPrinter1

            Try
                '------------------------------------------------------------------------------------------------------------
                eClear = Chr(27) & "@"

                eCentre = Chr(27) & "a" & Chr(49) 'Centre align text
                eLeft = Chr(27) & "a" & Chr(48)
                eRight = Chr(27) & "a" & Chr(50) 'Right align text


                eSmlText = Chr(27) & "!" & Chr(1)
                eNmlText = Chr(27) & "!" & Chr(0)

                eInit = eNmlText & Chr(13)
                eInit = eInit & Chr(27) & "c6" & Chr(1)
                eInit = eInit & Chr(27) & "R3" & Chr(13) & Chr(10)
                eBigCharOn = Chr(27) & "!" & "8"
                eBigCharOff = Chr(27) & "!" & Chr(0)

                PadRight_TVA = PadRight_TVA_value

                eCut = Chr(27) & "i"

                '------------------------------------------------------------------------------------------------------------

                PrinterName = str

                ' If the printer does not report as open, nothing is sent and EndPrint is not
                ' called.
                StartPrint(str)
                If prn.PrinterIsOpen = True Then

                    Try

                        ' Now is turned into text with the current culture's date and time format.
                        Print(eNmlText & eRight & "" & Now)

                        PrintDashes()

                        ' The shop line is always printed, even when empty. The lines below are
                        ' printed only when they are not empty, so blank fields leave no gap.
                        Print(eCentre & eLeft & eBigCharOff & LogshopTicket)
                        If LogadrssTicket <> String.Empty Then
                            Print(eLeft & LogadrssTicket)
                        End If
                        If LogvillTicket <> String.Empty Then
                            Print(eLeft & LogvillTicket)
                        End If
                        If LogtelTicket <> String.Empty Then
                            Print(eLeft & LogtelTicket)
                        End If
                        If LogtvaTicket <> String.Empty Then
                            Print(eLeft & eNmlText & LogtvaTicket)
                        End If
                        If LogsiretTicket <> String.Empty Then
                            Print(eLeft & eNmlText & LogsiretTicket)
                        End If

                        ' When the counter option is on, the counter value from Form1 is printed
                        ' in large text between two separator rows; otherwise only a single
                        ' separator is printed.
                        If logOptGuichet = "1" Then
                            PrintDashes()
                            Print(eCentre & eNmlText & eBigCharOn & " " & Form1.logGUICHET)
                            PrintDashes()
                        Else

                            PrintDashes()
                        End If
                        '---------------------------------------------------------------
                        Print(eCentre & eNmlText & eBigCharOn & "A PAYER : " & FormatNumber(Form1.logAPAYERclient) & " ")
                        Print(" ")
                        Print(eCentre & eNmlText & eBigCharOn & "   RECU : " & FormatNumber(Form1.logRECUclient) & " ")
                        Print(" ")
                        Print(eCentre & eNmlText & eBigCharOn & " RENDRE : " & FormatNumber(Form1.logARENDREclient) & " ")
                        PrintDashes()

                        Print(eCentre & eBigCharOff & eNmlText & LogInfoTicket)
                        Print(" ")

                        ' Three line feeds move the last text past the cutter before the cut code.
                        ' The CR LF that Print adds comes after the cut.
                        Print(vbLf & vbLf & vbLf & eCut)
                        EndPrint()

                    Catch ex As Exception
                        ' An error while printing still closes the printer so the next ticket can
                        ' open it. The outer handler catches anything else, so failures never
                        ' reach the user.
                        EndPrint()

                    End Try
                End If
            Catch ex As Exception
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Only works between StartPrint and EndPrint, because it sends through Print. It resets the
    ''' shared code fields, then prints one row of 48 dashes in normal text. PadRight on the
    ''' one-character "-" fills it out to exactly 48 characters.
    ''' </summary>
    Public Sub PrintDashes()

        eClear = Chr(27) & "@"

        eCentre = Chr(27) & "a" & Chr(49) 'Centre align text
        eLeft = Chr(27) & "a" & Chr(48)
        eRight = Chr(27) & "a" & Chr(50) 'Right align text


        eSmlText = Chr(27) & "!" & Chr(1)
        eNmlText = Chr(27) & "!" & Chr(0)

        eInit = eNmlText & Chr(13)
        eInit = eInit & Chr(27) & "c6" & Chr(1)
        eInit = eInit & Chr(27) & "R3" & Chr(13) & Chr(10)
        eBigCharOn = Chr(27) & "!" & "8"
        eBigCharOff = Chr(27) & "!" & Chr(0)

        PadRight_TVA = PadRight_TVA_value

        eCut = Chr(27) & "i"


        escBoldOn = Chr(27) & "E" & Chr(1)
        escBoldOff = Chr(27) & "E" & ControlChars.NullChar

        escNegativeOn = Chr(29) & "B" & Chr(1)
        escNegativeOff = Chr(29) & "B" & ControlChars.NullChar

        esc8CpiOn = Chr(29) & "!" & Chr(16)
        esc8CpiOff = Chr(29) & "!" & ControlChars.NullChar

        esc16Cpi = Chr(27) & "M" & Chr(48)
        esc20Cpi = Chr(27) & "M" & Chr(49)
        ' escNegativeOff is included so the separator row always starts with that mode off,
        ' whatever codes earlier lines sent.
        Print(eCentre & eNmlText & escNegativeOff & "-".PadRight(48, "-"c))

    End Sub

End Class
