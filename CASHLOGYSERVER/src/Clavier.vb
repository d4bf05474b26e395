''' <summary>
''' Numeric keypad form: the listed buttons append their captions to Valeur, Button11 clears it,
''' PictureBox1 closes without output, and PictureBox14 copies the text to Form1.TextBox2 and closes
''' only when IsNumeric accepts it.
''' </summary>
Public Class Clavier

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button10.Click, Button4.Click, _
    Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button2.Click, Button3.Click, Button12.Click


        ' Late-bound sender.text appends the caption of whichever button was pressed, so one
        ' handler serves every key.
        Valeur.Text = Valeur.Text & sender.text

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Valeur.Text = ""
    End Sub

    Private Sub Clavier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Valeur.Text = ""
        Me.Invalidate()
        Refresh()
        Refresh()
        Me.Invalidate()

    End Sub

    Private Sub PictureBox14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox14.Click
        ' Empty text fails IsNumeric, so confirming with nothing typed shows the error and the
        ' form stays open.
        If IsNumeric(Valeur.Text) Then
            Form1.TextBox2.Text = Valeur.Text
            Me.Close()
        Else
            MsgBox("Erreur " & Valeur.Text)
        End If
    End Sub

    Private Sub Clavier_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
    End Sub
End Class
