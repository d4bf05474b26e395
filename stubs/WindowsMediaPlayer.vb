' Stand-in for Windows Media Player's ActiveX control (AxWMPLib, WMPLib), a renderer that can't be
' had here: a plain control that keeps the URL it is given and whether it plays, and shows nothing.
Namespace Global.AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As System.Windows.Forms.AxHost.State
        Public Property URL As String = ""
        Public ReadOnly Property settings As New PlayerSettings
        Public ReadOnly Property Ctlcontrols As New PlayerControls

        Public Class PlayerSettings
            Public Property mute As Boolean
            Public ReadOnly Modes As New Dictionary(Of String, Boolean)

            Public Sub setMode(mode As String, value As Boolean)
                Modes(mode) = value
            End Sub
        End Class

        Public Class PlayerControls
            Public Property Playing As Boolean

            Public Sub play()
                Playing = True
            End Sub

            Public Sub [stop]()
                Playing = False
            End Sub
        End Class

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Global.WMPLib
    Public Interface IWMPMedia
    End Interface
End Namespace
