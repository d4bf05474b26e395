Imports System.IO
Imports Microsoft.Win32
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: the output folder, the registry, named processes and dialogs.</summary>
Module Helpers
    ''' <summary>The folder the programs are built into, beside this test assembly.</summary>
    Function BinDir() As String
        Return Path.GetDirectoryName(GetType(Helpers).Assembly.Location)
    End Function

    ''' <summary>Empties the programs' registry key, as on a machine where they never ran.</summary>
    Sub ClearRegistry()
        Registry.CurrentUser.DeleteSubKeyTree("Software\MITAREL\Cashlogy", False)
    End Sub

    Function RegValue(name As String) As String
        Dim v = Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", name, Nothing)
        Return If(v Is Nothing, Nothing, v.ToString())
    End Function

    ''' <summary>Starts "program.exe" under its own process name, through its runtime link.</summary>
    Function StartNamed(name As String, Optional program As String = Nothing) As Process
        Dim info As New ProcessStartInfo(Path.Combine(BinDir(), name), If(program, name & ".exe"))
        info.WorkingDirectory = BinDir()
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        Dim p As Process = Process.Start(info)
        WaitFor(Function() Process.GetProcessesByName(name).Length > 0)
        Return p
    End Function

    ''' <summary>Pumps the message loop until the condition holds, or fails after the timeout.</summary>
    Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 15)
        Dim limit As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > limit Then Assert.True(False, "timed out")
            Try
                Application.DoEvents()
            Catch ex As InvalidOperationException
                ' Mono's window bookkeeping races with the programs' worker threads, which update
                ' the window too; the next round of messages goes on.
            End Try
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Answers the next dialogs shown on this thread (message boxes and other modal forms), in order,
    ''' as a user would: each answer is the caption of the button to click, after "text=>" when the
    ''' text is first typed in the dialog's entry field. The list returned gets what each dialog said
    ''' (its title and, for a message box, its text).
    ''' </summary>
    Function Answer(ParamArray answers As String()) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If Not f.Modal OrElse shown.Count >= answers.Length Then Continue For
                    Dim parts As String() = answers(shown.Count).Split({"=>"}, StringSplitOptions.None)
                    Dim b = AllControls(f).OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = parts.Last())
                    If b Is Nothing Then Continue For
                    If parts.Length = 2 Then
                        AllControls(f).First(Function(c) (TypeOf c Is TextBox AndAlso Not CType(c, TextBox).ReadOnly) OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = parts(0)
                    End If
                    Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    shown.Add(f.Text & If(text Is Nothing, "", ": " & text.GetValue(f).ToString()))
                    If shown.Count = answers.Length Then timer.Stop()
                    b.PerformClick()
                Next
            End Sub
        timer.Start()
        Return shown
    End Function

    Private Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Shows a program's window as it stands once started, without running its Form1_Load.</summary>
    Sub ShowWithoutLoad(window As Form)
        RemoveHandler window.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), window, "Form1_Load"), EventHandler)
        window.Show()
    End Sub

    ''' <summary>Does what a user does in the next dialog shown on this thread.</summary>
    Sub OnNextDialog(act As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                If dialog Is Nothing Then Exit Sub
                timer.Stop()
                act(dialog)
            End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Clicks (or, with "OnDoubleClick", double-clicks) a control or menu item as a user would, on a
    ''' window that need not be shown.
    ''' </summary>
    Sub Click(item As Object, Optional raise As String = "OnClick")
        item.GetType().GetMethod(raise, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(item, {EventArgs.Empty})
    End Sub

    ''' <summary>The processes whose command line runs the given program.</summary>
    Function RunningWith(program As String) As Integer()
        Return IO.Directory.GetDirectories("/proc").Where(Function(d) Char.IsDigit(IO.Path.GetFileName(d)(0))).Where(
            Function(d)
                Try
                    Return IO.File.ReadAllText(d & "/cmdline").Contains(program)
                Catch
                    Return False
                End Try
            End Function).Select(Function(d) CInt(IO.Path.GetFileName(d))).ToArray()
    End Function
End Module

''' <summary>
''' The cash machine stand-in, started for a test: money is inserted by typing on its console, and
''' what it prints (each command and its answer) is kept.
''' </summary>
Class Machine
    Implements IDisposable
    Private ReadOnly program As Process
    Private ReadOnly lines As New List(Of String)

    Sub New()
        Dim info As New ProcessStartInfo("mono", "CashMachine.exe") With {.WorkingDirectory = BinDir(), .UseShellExecute = False,
            .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        program = Process.Start(info)
        AddHandler program.OutputDataReceived,
            Sub(sender, e)
                SyncLock lines
                    If e.Data IsNot Nothing Then lines.Add(e.Data)
                End SyncLock
            End Sub
        program.BeginOutputReadLine()
        WaitFor(Function() Saw("cash machine on"))
    End Sub

    Function Saw(text As String) As Boolean
        Return Count(text) > 0
    End Function

    ''' <summary>How many lines it printed with the text.</summary>
    Function Count(text As String) As Integer
        SyncLock lines
            Return lines.Where(Function(l) l.Contains(text)).Count()
        End SyncLock
    End Function

    Sub Insert(cents As Integer)
        program.StandardInput.WriteLine(cents)
        program.StandardInput.Flush()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        If Not program.HasExited Then program.Kill()
        program.WaitForExit()
    End Sub
End Class
