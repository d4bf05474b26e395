Imports System.IO
Imports CASHLOGYSERVER
Imports Xunit

''' <summary>
''' The server's own jobs against the cash machine stand-in. Each test begins behind the licence
''' check, with the window as it stands once started.
''' </summary>
Public Class ServerJobTests
    Implements IDisposable
    Private ReadOnly machine As New Machine()
    Private ReadOnly form As Form1

    Public Sub New()
        ClearRegistry()
        form = Started()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        machine.Dispose()
    End Sub

    ''' <summary>
    ''' The server's window once started: shown without its Load (the licence check), the first
    ''' counter chosen and the machine connected with Button1, as the Load does.
    ''' </summary>
    Friend Shared Function Started() As Form1
        CASHLOGYSERVER.My.MyProject.Forms.Form1 = Nothing
        Dim window As Form1 = CASHLOGYSERVER.My.MyProject.Forms.Form1
        ShowWithoutLoad(window)
        window.ListBox1.SelectedIndex = 0
        window.Button1.PerformClick()
        WaitFor(Function() window.STATUT.Text.Contains("DISPONIBLE"))
        Return window
    End Function

    Private Sub Pay(amount As String)
        form.TextBox2.Text = amount
        form.TextBox2.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.TextBox2, {New KeyPressEventArgs(ChrW(13))})
        WaitFor(Function() machine.Saw("#B#0#0#0#"))
    End Sub

    <Fact>
    Public Sub LocalPaymentTakesTheMoneyAndPaysOutTheChange()
        Pay("12,50")
        WaitFor(Function() machine.Saw("#Q# -> #0#0#"))
        machine.Insert(1500)
        WaitFor(Function() machine.Saw("#P#250#0#0#0# -> #0#250#"))
        WaitFor(Function() form.STATUT.Text.Contains("DISPONIBLE") And form.TextBox5.Text = "0,00")
        Assert.Equal({"0,00", "0,00"}, {form.TextBox6.Text, form.TextBox7.Text})
    End Sub

    <Fact>
    Public Sub ExpressSaleHandsButton12OverToButton5()
        Click(form.ModeExpress)
        form.TextBox2.Text = "12,50"
        Dim inserting = Task.Run(Sub()
                                     While Not machine.Saw("express sale: insert 1250")
                                         Threading.Thread.Sleep(50)
                                     End While
                                     machine.Insert(1250)
                                 End Sub)
        form.Button12.PerformClick()
        inserting.Wait()
        Assert.True(machine.Saw("-> #0#1250#"))
        Assert.StartsWith("#0#1250#", form.ResponsePay.Text)
        Assert.Contains("DISPONIBLE", form.STATUT.Text)
    End Sub

    <Fact>
    Public Sub CancelPaysBackWhatWasTaken()
        Pay("10")
        machine.Insert(300)
        WaitFor(Function() form.TextBox6.Text = "3,00")
        Dim shown = Answer("Yes")
        form.Button11.PerformClick()
        Assert.Equal({"CASHLOGY SERVER: CONFIRMATION ?"}, shown)
        Assert.True(machine.Saw("#!# -> #WR:CANCEL#"))
        Assert.True(machine.Saw("#P#300#0#0#0# -> #0#300#"))

        Pay("8")
        machine.Insert(200)
        WaitFor(Function() form.TextBox6.Text = "2,00")
        form.StopForcePaiementToolStripMenuItem.PerformClick()
        Assert.True(machine.Saw("#P#200#0#0#0# -> #0#200#"))
    End Sub

    <Fact>
    Public Sub ManualRefundAfterConfirmationAndLogin()
        Dim shown = Answer("Yes", "OK", "OK")
        form.Button10.PerformClick()
        Assert.Equal({"CASHLOGY SERVER: CONFIRMATION ?", "LOGIN", "CASHLOGY SERVER: ERROR TOTAL : "}, shown)
        form.TextBox2.Text = "4,50"
        shown = Answer("Yes", "OK")
        form.Button10.PerformClick()
        Assert.Equal({"CASHLOGY SERVER: CONFIRMATION ?", "LOGIN"}, shown)
        Assert.True(machine.Saw("#P#450#0#0#0# -> #0#450#"))
    End Sub

    <Fact>
    Public Sub BackOfficeAfterLogin()
        Answer("OK")
        form.Button8.PerformClick()
        Assert.True(machine.Saw("#G#1#1#1#1#1#1#1#1#1#1#1#1#1#1# -> #0#"))
        Assert.StartsWith("#0#", form.ResponsePay.Text)
    End Sub

    <Fact>
    Public Sub AccountingAfterLoginOnly()
        form.AdminLOGIN = "2606"
        Answer("2607=>OK")
        form.Button13.PerformClick()
        Assert.False(machine.Saw("#D#1#"))
        Answer("2606=>OK")
        form.Button13.PerformClick()
        Assert.True(machine.Saw("#D#1# -> #0#"))
    End Sub

    <Fact>
    Public Sub RawInitCommandShowsTheReply()
        Click(form.RadioButton1)
        form.Button2.PerformClick()
        Assert.True(machine.Saw("#I# -> #0#"))
        Assert.StartsWith("#0#", form.TextBox4.Text)
        Assert.StartsWith("#0#", form.ResponsePay.Text)
    End Sub

    <Fact>
    Public Sub AmountFileStartsAPayment()
        Click(form.ScanFileAuto)
        File.WriteAllText(Path.Combine(BinDir(), "amount.txt"), "7,50")
        WaitFor(Function() machine.Saw("#B#0#0#0#"))
        Assert.Equal("0,00", File.ReadAllText(Path.Combine(BinDir(), "amount.txt")))
        machine.Insert(750)
        WaitFor(Function() form.STATUT.Text.Contains("DISPONIBLE") And form.TextBox5.Text = "0,00")
    End Sub

    <Fact>
    Public Sub MachineProgramIsChosenStartedAndLookedFor()
        Answer(Path.Combine(BinDir(), "CashDro.exe") & "=>Open")
        form.Button3.PerformClick()
        Assert.Equal(Path.Combine(BinDir(), "CashDro.exe"), RegValue("path"))
        Dim shown = Answer("OK")
        form.Button4.PerformClick()
        Assert.Equal({"CashlogyServer: NON TROUVER"}, shown)
        Dim cashDro As Process = StartNamed("CashDro")
        shown = Answer("OK")
        form.Button4.PerformClick()
        Assert.Equal({"CashlogyServer: TROUVER"}, shown)
        cashDro.Kill()
        form.Button6.PerformClick()
        WaitFor(Function() RunningWith("CashDro.exe").Length > 0)
        For Each id In RunningWith("CashDro.exe")
            Process.GetProcessById(id).Kill()
        Next
    End Sub

    <Fact>
    Public Sub MachineAddressIsUnlockedAfterLoginAndStored()
        Answer("OK", "OK")
        Click(form.ip_txt)
        Click(form.port_txt)
        Assert.False(form.ip_txt.ReadOnly Or form.port_txt.ReadOnly)
        form.ip_txt.Text = " 127.0.0.2 "
        form.port_txt.Text = "8093"
        Answer("Yes")
        ' The restart ends the program: here, in the test runner's domain, Mono refuses it.
        Assert.Throws(Of NotSupportedException)(Sub() form.Button15.PerformClick())
        Assert.Equal({"127.0.0.2", "8093"}, {RegValue("CashlogyIP"), RegValue("CashlogyPORT")})
        Assert.True(machine.Saw("#E# -> #0#"))
    End Sub

    <Fact>
    Public Sub ConnectionGoesToTheMachineAddressStored()
        Using again As New Form1()
            again.CashlogyPORT = "8093"
            ShowWithoutLoad(again)
            again.port_txt.Text = again.CashlogyPORT
            Dim shown = Answer("OK")
            Click(again.Button1)
            Assert.Equal({"CashlogyServer: Connection refused"}, shown)
            Assert.Equal({"127.0.0.1", "8093"}, {RegValue("CashlogyIP"), RegValue("CashlogyPORT")})
        End Using
    End Sub

    <Fact>
    Public Sub PaymentWithTheMachineStoppedShowsTheConnectionError()
        machine.Dispose()
        form.TextBox2.Text = "5"
        Dim shown = Answer("OK")
        form.Button12.PerformClick()
        Assert.Equal({"CashlogyServer: Connection refused"}, shown)
        ' The machine is free again after each failure: the express sale, the manual refund and
        ' another payment try it in turn.
        shown = Answer("OK", "Yes", "OK", "OK", "OK")
        For Each button In {form.Button5, form.Button10, form.Button12}
            form.TextBox2.Text = "5"
            button.PerformClick()
        Next
        Assert.Equal({"CashlogyServer: Connection refused", "CASHLOGY SERVER: CONFIRMATION ?", "LOGIN", "CashlogyServer: Connection refused", "CashlogyServer: Connection refused"}, shown)
        Assert.False(Application.OpenForms.OfType(Of ProcessWaiting).Any())
    End Sub

    <Fact>
    Public Sub PaymentWhoseMachineStopsEndsWithThePollsError()
        Pay("10")
        WaitFor(Function() machine.Saw("#Q# -> #0#0#"))
        machine.Dispose()
        Dim shown = Answer("OK")
        WaitFor(Function() shown.Count = 1)
        Assert.StartsWith("CheckCashLogy: Connection refused", shown.Single())
        WaitFor(Function() form.STATUT.Text.Contains("DISPONIBLE"))
    End Sub

    <Fact>
    Public Sub WaitingWindowIsPaintedOnlyWhenShown()
        Dim waiting As New ProcessWaiting()
        Dim paints As Integer
        AddHandler waiting.Paint, Sub() paints += 1
        waiting.Show()
        Dim second As Date = Now.AddSeconds(1)
        WaitFor(Function() Now > second)
        waiting.Close()
        Assert.InRange(paints, 1, 5)
    End Sub

    ''' <summary>Sets the printer settings in PrinterSetting, opened from the Printer menu, and saves them.</summary>
    Private Sub SetPrinter(printer As String)
        OnNextDialog(
            Sub(dialog)
                Dim settings = CType(dialog, PrinterSetting)
                settings.Printer1.Text = printer
                settings.Shop.Text = "SHOP ONE"
                settings.adrssTicket.Text = "1 MAIN STREET"
                settings.OptGuichet.Checked = True
                settings.ActiveTicket.Checked = True
                Answer("OK")
                settings.Button2.PerformClick()
                settings.TestPrint.PerformClick()
                settings.Button6.PerformClick()
            End Sub)
        form.PrinterToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub PrinterSettingsAreStoredAndTheTestTicketPrinted()
        Dim printer As String = Path.Combine(BinDir(), "printer.prn")
        File.Delete(printer)
        SetPrinter(printer)
        Assert.Equal({printer, "SHOP ONE", "1", "1"}, {RegValue("logPrinter1"), RegValue("LogshopTicket"), RegValue("logActiveTicket"), RegValue("logOptGuichet")})
        Assert.True(form.ListBox1.Visible)
        Dim ticket As String = File.ReadAllText(printer)
        For Each line In {"SHOP ONE", "1 MAIN STREET", "A PAYER : 10,00", "RECU : 15,00", "RENDRE : 5,00"}
            Assert.Contains(line, ticket)
        Next
        ' Switched off, the ticket stays off when the settings are opened again and saved as they stand.
        For Each untouched In {False, True}
            CASHLOGYSERVER.My.MyProject.Forms.PrinterSetting = Nothing
            OnNextDialog(
                Sub(dialog)
                    Dim settings = CType(dialog, PrinterSetting)
                    If Not untouched Then settings.ActiveTicket.Checked = False
                    Answer("OK")
                    settings.Button2.PerformClick()
                    settings.Button6.PerformClick()
                End Sub)
            form.PrinterToolStripMenuItem.PerformClick()
        Next
        Assert.Equal("0", RegValue("logActiveTicket"))
    End Sub

    <Fact>
    Public Sub PaymentPrintsItsTicketOnlyWithAPrinterSet()
        Dim printer As String = Path.Combine(BinDir(), "printer.prn")
        File.Delete(printer)
        SetPrinter("")
        Pay("10")
        machine.Insert(1000)
        WaitFor(Function() form.STATUT.Text.Contains("DISPONIBLE") And form.TextBox5.Text = "0,00")
        Assert.False(File.Exists(printer))
        SetPrinter(printer)
        File.Delete(printer)
        Pay("10")
        machine.Insert(1200)
        WaitFor(Function() form.STATUT.Text.Contains("DISPONIBLE") And form.TextBox5.Text = "0,00")
        Assert.Contains("RENDRE : -2,00", File.ReadAllText(printer))
        Assert.Contains("RECU : 12,00", File.ReadAllText(printer))
        Assert.Contains("GUICHET 1", File.ReadAllText(printer))
    End Sub

    <Fact>
    Public Sub CustomerDisplayShowsTheAmountsItsMediaAndIsSwitchedOffByItsLogo()
        Environment.CurrentDirectory = BinDir()
        File.WriteAllText("video.mp4", "")
        Using picture As New Bitmap(4, 4)
            picture.Save("logo.jpg", Imaging.ImageFormat.Jpeg)
        End Using
        form.MultiScreen.Items.Add(Screen.PrimaryScreen.DeviceName)
        form.MultiScreen.SelectedIndex = 0
        Assert.Equal(Screen.PrimaryScreen.DeviceName, RegValue("logMultiScreen"))
        Click(form.ActiverDisplay)
        Dim display As DisplayClient = CASHLOGYSERVER.My.MyProject.Forms.DisplayClient
        Assert.True(display.Visible)
        Assert.Equal("1", RegValue("logdualscreen"))
        Assert.Equal(("video.mp4", True, Path.Combine(BinDir(), "logo.jpg")), (display.AxWindowsMediaPlayer1.URL, display.AxWindowsMediaPlayer1.Ctlcontrols.Playing, display.logo.ImageLocation))
        form.TextBox2.Text = "6"
        Pay("6")
        WaitFor(Function() display.TOTALtxt.Text = "6,00")
        machine.Insert(600)
        WaitFor(Function() display.TOTALtxt.Text = "0,00")
        display.Location = New Point(40, 30)
        Assert.Equal({"40", "30"}, {RegValue("PoScreenClientX"), RegValue("PoScreenClientY")})
        Click(display.PictCashlogy)
        Assert.Equal("0", RegValue("logdualscreen"))
        Assert.False(form.ActiverDisplay.Checked)
        Assert.True(display.IsDisposed)
        File.Delete("video.mp4")
        File.Delete("logo.jpg")
    End Sub

    <Fact>
    Public Sub CustomerDisplayLogoIsChosenAndCopiedToLogoJpg()
        Dim chosen As String = Path.Combine(Path.GetTempPath(), "chosen.png")
        Using picture As New Bitmap(4, 4)
            picture.Save(chosen, Imaging.ImageFormat.Png)
        End Using
        Dim display As New DisplayClient()
        display.Show()
        Answer(chosen & "=>Open")
        Click(display.logo)
        Assert.Equal(File.ReadAllBytes(chosen), File.ReadAllBytes(Path.Combine(BinDir(), "logo.jpg")))
        display.Dispose()
        File.Delete(Path.Combine(BinDir(), "logo.jpg"))
    End Sub

    <Fact>
    Public Sub LicenceScreenShowsThisMachineAndStoresTheKeyTyped()
        Dim identifier As String = Nothing
        OnNextDialog(
            Sub(dialog)
                Dim licence = CType(dialog, License)
                identifier = licence.TextBox5.Text
                licence.LicenceKey.Text = "KEY-FROM-THE-MAKER"
                licence.Button1.PerformClick()
            End Sub)
        form.LicenceToolStripMenuItem.PerformClick()
        Assert.NotEmpty(identifier)
        Assert.Equal("KEY-FROM-THE-MAKER", RegValue("Cashlogyreg"))
        Dim shown = Answer("OK")
        form.AboutToolStripMenuItem.PerformClick()
        Assert.Equal({"LOGIN"}, shown)
    End Sub

    <Fact>
    Public Sub TillServerSettingsStoreItsSwitch()
        OnNextDialog(
            Sub(dialog)
                Dim settings = CType(dialog, ServerSocket)
                settings.CheckBox1.Checked = True
                settings.Button1.PerformClick()
            End Sub)
        form.Button14.PerformClick()
        Assert.Equal("1", RegValue("LogCashlogyServer"))
        Assert.Equal("YES", form.Label3.Text)
    End Sub

    <Fact>
    Public Sub ContactHandsTheAddressToTheSystemsBrowser()
        ' There is no browser here: the system says so.
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() form.ContactToolStripMenuItem1.PerformClick())
    End Sub

    <Fact>
    Public Sub UpdateDownloadsBothArchivesIntoTheFolderChosen()
        ' The update host's name points at this machine (.ci/run sets it in /etc/hosts): serve the archives here.
        Dim site As New Net.HttpListener()
        site.Prefixes.Add("http://update.mitarel.eu:80/update/cashlogy/")
        site.Start()
        Dim serving = Task.Run(
            Sub()
                For served = 1 To 2
                    Dim request = site.GetContext()
                    Dim body As Byte() = Text.Encoding.ASCII.GetBytes("archive " & request.Request.Url.AbsolutePath)
                    request.Response.OutputStream.Write(body, 0, body.Length)
                    request.Response.Close()
                Next
            End Sub)
        File.Delete(Path.Combine(BinDir(), "CashLogyServer.rar"))
        File.Delete(Path.Combine(BinDir(), "CashLogyClient.rar"))
        Answer("OK")
        form.UpdateToolStripMenuItem.PerformClick()
        serving.Wait(5000)
        site.Stop()
        Assert.Equal("archive /update/cashlogy/CashLogyServer.rar", File.ReadAllText(Path.Combine(BinDir(), "CashLogyServer.rar")))
        Assert.Equal("archive /update/cashlogy/CashlogyClient.rar", File.ReadAllText(Path.Combine(BinDir(), "CashLogyClient.rar")))
    End Sub
End Class
