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
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Answers the next dialogs shown on this thread (message boxes and other modal forms) by the
    ''' caption of one of their buttons each, in order, as a user would; the list returned gets what
    ''' each dialog said (its title and, for a message box, its text).
    ''' </summary>
    Function Answer(ParamArray buttons As String()) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If Not f.Modal OrElse shown.Count >= buttons.Length Then Continue For
                    Dim b = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = buttons(shown.Count))
                    If b Is Nothing Then Continue For
                    Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    shown.Add(f.Text & If(text Is Nothing, "", ": " & text.GetValue(f).ToString()))
                    If shown.Count = buttons.Length Then timer.Stop()
                    b.PerformClick()
                Next
            End Sub
        timer.Start()
        Return shown
    End Function

    ''' <summary>Clicks a control or menu item as a user would, on a window that need not be shown.</summary>
    Sub Click(item As Object)
        item.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(item, {EventArgs.Empty})
    End Sub
End Module
