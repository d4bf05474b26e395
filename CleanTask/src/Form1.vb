Imports System
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Threading
Imports System.Diagnostics

Public Class Form1


    ''' <summary>
    ''' Load does the whole job in order: reset the two status values, wait, end every matching
    ''' process, set the reboot flag, then close the form.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These writes go through the property setters, so the registry values exist afterwards
        ' even if they were missing before.
        PaymentStatus = "-1"
        BusyStatus = "0"
        ' Blocks the UI thread for two seconds before any process is ended; Load runs before the
        ' form is first shown.
        System.Threading.Thread.Sleep(2000)

        ' GetProcessesByName takes the name without ".exe" and returns an empty array when nothing
        ' matches, so the loop is then skipped.
        Dim cashDroProcesses() As Process = Process.GetProcessesByName("CashDro")
        For Each proc As Process In cashDroProcesses
            ' A Kill that fails, for example because the process already exited or access is
            ' denied, is swallowed so the remaining processes are still tried.
            Try
                proc.Kill()
                proc.Close()
            Catch
            End Try
        Next

        Dim clientProcesses() As Process = Process.GetProcessesByName("CashlogyClient")
        For Each proc As Process In clientProcesses
            Try
                proc.Kill()
                proc.Close()
            Catch
            End Try
        Next

        Dim serverProcesses() As Process = Process.GetProcessesByName("CashlogyServer")
        For Each proc As Process In serverProcesses
            Try
                proc.Kill()
                proc.Close()
            Catch
            End Try
        Next

        ' Written only after all three loops finish, so it marks a completed cleanup pass.
        logForceReboot = "1"

        ' Closing the main form ends the application (ShutDownStyle is AfterMainFormCloses).
        ' The close is posted so that it runs once Load is done.
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
    End Sub

    Friend Property logForceReboot() As String
        Get
            ' GetValue returns Nothing when either the key or the value is absent; the getter then
            ' writes "0", so a read can modify the registry.
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logForceReboot", value)
        End Set
    End Property

    Friend Property BusyStatus() As String
        Get
            ' Same read-or-initialize pattern as logForceReboot, defaulting to "0".
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "BusyStatus", value)
        End Set
    End Property

    Friend Property PaymentStatus() As String
        Get
            ' A missing value defaults to "0", unlike the "-1" that Load writes.
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PaymentStatus", value)
        End Set
    End Property




End Class
