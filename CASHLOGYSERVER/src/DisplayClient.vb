' Shows a customer-facing window that plays a looping muted video and a logo, placed on a chosen
' monitor or at a remembered position. Load reads settings held on Form1 and the saved X and Y
' from the current user's registry, then sets up the media player and the picture box. Move and
' FormClosed write the position back through PoScreenClientX and PoScreenClientY, so the next Load
' reopens the window where it was left. Clicking the logo picks a new image, which is copied
' beside the executable as logo.jpg for later runs.
Imports WMPLib
Public Class DisplayClient

    Private Cm As IWMPMedia

    ''' <summary>
    ''' Every step sits in one Try with an empty Catch, so a failure at any point silently ends Load
    ''' and the later steps do not run.
    ''' </summary>
    Private Sub DisplayClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Refresh()
            Me.Invalidate()
            TextBox1.Text = ""
            TextBox1.Focus()

            ' After this check Form1.LogCashlogyX holds a numeric string, with "0" replacing
            ' anything else.
            If IsNumeric(Form1.LogCashlogyX) Then
            Else
                Form1.LogCashlogyX = "0"
            End If

            ' When dual-screen is "1", the form goes to the monitor named in Form1.logMultiScreen,
            ' but only if more than one monitor is attached; otherwise the saved coordinates are
            ' used.
            If Form1.logdualscreen = "1" Then
                If Screen.AllScreens.Length > 1 Then
                    For Each scr As Screen In Screen.AllScreens
                        If Form1.logMultiScreen = scr.DeviceName Then
                            ' The form goes to the chosen screen's corner. If no device name
                            ' matches, the form keeps its designer location.
                            Me.Location = New Point(scr.WorkingArea.Location.X, scr.WorkingArea.Location.Y)
                            Exit For
                        End If
                    Next
                End If
            Else
                ' CInt needs numeric registry text; a value such as "abc" throws here, and the
                ' outer Catch then skips the video and logo setup.
                Dim p As New Point(CInt(PoScreenClientX), CInt(PoScreenClientY))
                Me.Location = p
            End If

            ''afficher un video.mp4 si il existe

            If System.IO.File.Exists("video.gif") Then
                AxWindowsMediaPlayer1.URL = "video.gif"
                AxWindowsMediaPlayer1.settings.mute = True
                AxWindowsMediaPlayer1.settings.setMode("loop", True)
                AxWindowsMediaPlayer1.Ctlcontrols.play()
            ElseIf System.IO.File.Exists("video.mp4") Then
                AxWindowsMediaPlayer1.URL = "video.mp4"
                AxWindowsMediaPlayer1.settings.mute = True
                AxWindowsMediaPlayer1.settings.setMode("loop", True)
                AxWindowsMediaPlayer1.Ctlcontrols.play()
            End If

            ''afficher un logo si il existe logo.jpg
            If System.IO.File.Exists(System.IO.Path.Combine(Application.StartupPath, "logo.jpg")) Then
                logo.ImageLocation = System.IO.Path.Combine(Application.StartupPath, "logo.jpg")
                logo.BackgroundImage = Nothing
            Else
                logo.Image = My.Resources.Resources.CS_logo_final_02
            End If
            ' Zoom scales either image to fit the box while keeping its aspect ratio.
            logo.SizeMode = PictureBoxSizeMode.Zoom
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saved horizontal position as text; a missing value is created as "0" on first read, so the
    ''' getter never returns Nothing.
    ''' </summary>
    Friend Property PoScreenClientX As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\CashLogy", "PoScreenClientX", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PoScreenClientX", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PoScreenClientX", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PoScreenClientX", value)
        End Set
    End Property

    ''' <summary>
    ''' Same as PoScreenClientX, for the vertical position.
    ''' </summary>
    Friend Property PoScreenClientY As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\CashLogy", "PoScreenClientY", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PoScreenClientY", "0")
                Return "0"
            Else
                Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PoScreenClientY", Nothing).ToString
            End If
        End Get
        Set(value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "PoScreenClientY", value)
        End Set
    End Property


    ''' <summary>
    ''' The chosen file is shown at once and copied over logo.jpg in the startup folder so Load
    ''' shows it next time; a failed copy is ignored and only this session's display changes.
    ''' </summary>
    Private Sub logo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles logo.Click
        Dim openFile As New OpenFileDialog()
        openFile.RestoreDirectory = True
        openFile.Filter = "All Files (*.*)|*.*|Jpeg Files (*.jpeg)|*.jpg;*.jpeg|Bmp Files (*.bmp)|*.bmp"
        openFile.FilterIndex = 1
        openFile.Multiselect = False
        Dim fic As String = ""
        If openFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            fic = openFile.FileName
            If fic = "" Then
                logo.Image = My.Resources.Resources.CS_logo_final_02
            Else
                logo.ImageLocation = fic
                Try
                    System.IO.File.Copy(fic, System.IO.Path.Combine(Application.StartupPath, "logo.jpg"), True)
                Catch ex As Exception

                End Try

            End If
        End If
        openFile.Dispose()
    End Sub

    Private Sub DisplayClient_Move(sender As Object, e As System.EventArgs) Handles MyBase.Move
        ' The title bar shows the current coordinates, for example "120 40".
        Me.Text = "" & Me.Location.X & " " & Me.Location.Y
        ' Move fires on every position change, so each step writes to the registry; a minimized
        ' window's place is off screen and is not kept.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        ' The property setters receive the Integer coordinates converted to strings.
        Me.PoScreenClientX = Me.Location.X
        Me.PoScreenClientY = Me.Location.Y
    End Sub

    Private Sub DisplayClient_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub DisplayClient_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Playback stops before the position is saved; the save skips a minimized window, as in
        ' Move.
        AxWindowsMediaPlayer1.Ctlcontrols.stop()
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Me.PoScreenClientX = Me.Location.X
        Me.PoScreenClientY = Me.Location.Y
    End Sub

    ''' <summary>
    ''' Turns dual-screen off in both Form1's setting and its check box, then closes this form,
    ''' which raises FormClosed and saves the position.
    ''' </summary>
    Private Sub PictCashlogy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictCashlogy.Click
        Form1.logdualscreen = "0"
        Form1.ActiverDisplay.Checked = False
        Me.Close()
    End Sub
End Class
