''' <summary>
''' A small form whose buttons each ask for a Yes/No confirmation and then force-stop running
''' programs by process name, restart or shut down Windows, or close the form. Two handlers stop
''' every restoconcept and retailconcept process, and one of them then relaunches whichever of the
''' two the registry value MyName names, from the application's folder. Another handler stops
''' CashDro, CashlogyClient and CashlogyServer and records status flags under
''' HKEY_CURRENT_USER\Software\MITAREL\Cashlogy. The form keeps no fields: every property reads or
''' writes the registry directly, and each getter creates its value with a default when it is
''' missing.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim myResult As DialogResult
        Dim restoConcept As Process()
        Dim retailConcept As Process()
        Dim runningProcess As Process
        'Confirmation pour fermer les deux silmultanément 
        myResult = MessageBox.Show("CONFIRMATION ?", "MitaRel", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If myResult = DialogResult.No Then
            Exit Sub
        End If
        'Fermer les deux silmultanément 
        restoConcept = Process.GetProcessesByName("restoconcept")
        ' An empty array, when nothing by that name is running, skips the loop. Errors such as a
        ' process that has already exited or access being denied are caught and dropped, so the
        ' user sees nothing for them.
        For Each runningProcess In restoConcept
            Try : runningProcess.Kill() : runningProcess.Close() : Catch : End Try
        Next
        retailConcept = Process.GetProcessesByName("retailconcept")
        For Each runningProcess In retailConcept
            Try : runningProcess.Kill() : runningProcess.Close() : Catch : End Try
        Next
        ' Kill only requests termination and returns before the process has finished exiting, so
        ' the pause gives the old instances time to end before a new one starts.
        Threading.Thread.Sleep(500)
        ' Each read of MyName goes back to the registry. A value other than these two names,
        ' including the getter's default, relaunches nothing.
        If MyName.ToLower = "restoconcept" Then
            ' Visual Basic strings have no escape sequences, so this builds a path with two
            ' backslashes, which Windows path handling accepts. A failed launch only shows the
            ' exception message.
            Try : Process.Start(Application.StartupPath + "\\restoconcept.exe") : Catch ex As Exception : MsgBox(ex.Message) : End Try
        End If
        If MyName.ToLower = "retailconcept" Then
            Try : Process.Start(Application.StartupPath + "\\retailconcept.exe") : Catch ex As Exception : MsgBox(ex.Message) : End Try
        End If
    End Sub
    Friend Property MyName As String
        Get
            ' Registry.GetValue returns Nothing whether the key or the value is missing, and
            ' SetValue creates both. The default """" is a string of one double-quote character,
            ' so reading has the side effect of writing it.
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MitaRel\Database", "MyName", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MitaRel\Database", "MyName", """")
                Return """"
            End If
            ' The value is read a second time rather than reusing the first read. ToString turns a
            ' non-string registry value into text.
            Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MitaRel\Database", "MyName", Nothing).ToString
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MitaRel\Database", "MyName", Value)
        End Set
    End Property
    ''' <summary>
    ''' Does the same as Button1_Click up to the pause but never relaunches either program.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim myResult As DialogResult
        Dim restoConcept As Process()
        Dim retailConcept As Process()
        Dim runningProcess As Process
        'Confirmation pour fermer les deux silmultanément 
        myResult = MessageBox.Show("CONFIRMATION ?", "MitaRel", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If myResult = DialogResult.No Then
            Exit Sub
        End If
        'Fermer les deux silmultanément 
        restoConcept = Process.GetProcessesByName("restoconcept")
        For Each runningProcess In restoConcept
            Try : runningProcess.Kill() : runningProcess.Close() : Catch : End Try
        Next
        retailConcept = Process.GetProcessesByName("retailconcept")
        For Each runningProcess In retailConcept
            Try : runningProcess.Kill() : runningProcess.Close() : Catch : End Try
        Next
        Threading.Thread.Sleep(500)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim myResult As DialogResult
        myResult = MessageBox.Show("CONFIRMATION ?", "MitaRel", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If myResult = DialogResult.No Then
            Exit Sub
        End If
        ' -r restarts and -t 5 waits five seconds. Process.Start returns at once, without waiting
        ' for shutdown.exe.
        Process.Start("shutdown.exe", "-r -t 5")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim myResult As DialogResult
        myResult = MessageBox.Show("CONFIRMATION ?", "MitaRel", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If myResult = DialogResult.No Then
            Exit Sub
        End If
        ' -s powers off after the same five-second delay.
        Process.Start("shutdown.exe", "-s -t 5")

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.Close()
    End Sub
    Friend Property BusyStatus As String
        Get
            ' Reading also creates the value as "0" when it is missing, so the getter changes the
            ' registry. MITAREL is the same key as MitaRel above, because registry key names
            ' ignore case.
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", "0")
                Return "0"
            End If
            Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", Nothing).ToString
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", Value)
        End Set
    End Property
    ''' <summary>
    ''' Defaults to "0" when missing; Button6_Click sets it to "-1".
    ''' </summary>
    Friend Property PaymentStatus As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", "0")
                Return "0"
            End If
            Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", Nothing).ToString
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", Value)
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other kill handlers, this one collects every error so it can report them all
    ''' together at the end.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim myResult As DialogResult
        Dim cashDro As Process()
        Dim cashlogyClient As Process()
        Dim cashlogyServer As Process()
        Dim runningProcess As Process
        Dim failures As String = ""
        myResult = MessageBox.Show("CONFIRMATION ?", "MitaRel", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If myResult = DialogResult.No Then Exit Sub
        ' The status values are written before the kills, so they are recorded even if every kill
        ' fails.
        PaymentStatus = "-1"
        BusyStatus = "0"

        cashDro = Process.GetProcessesByName("CashDro")
        For Each runningProcess In cashDro
            ' A failure for one process does not stop the loop. Each message is added on its own
            ' line, so two failures give two lines in the final box.
            Try : runningProcess.Kill() : runningProcess.Close() : Catch ex As Exception : failures &= ex.Message & vbNewLine : End Try
        Next

        cashlogyClient = Process.GetProcessesByName("CashlogyClient")
        For Each runningProcess In cashlogyClient
            Try : runningProcess.Kill() : runningProcess.Close() : Catch ex As Exception : failures &= ex.Message & vbNewLine : End Try
        Next
        cashlogyServer = Process.GetProcessesByName("CashlogyServer")
        For Each runningProcess In cashlogyServer
            Try : runningProcess.Kill() : runningProcess.Close() : Catch ex As Exception : failures &= ex.Message & vbNewLine : End Try
        Next
        ' Set to "1" whether or not any kill failed, and only after all three process groups have
        ' been handled.
        logForceReboot = "1" 'Create Command For restart by force 
        ' An empty failures string, including the case where none of the three programs was
        ' running, shows success.
        If failures = "" Then MsgBox("OPERATION SUCCESS") Else MsgBox(failures, MsgBoxStyle.Critical)



    End Sub
    ''' <summary>
    ''' Same pattern as the other Cashlogy values: a missing value is created as "0" on first read.
    ''' </summary>
    Friend Property logForceReboot As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", "0")
                Return "0"
            End If
            Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Nothing).ToString
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Value)
        End Set
    End Property
End Class
