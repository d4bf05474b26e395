''' <summary>
''' The admin login: Acces is True when the password typed equals Form1.AdminLOGIN, False otherwise.
''' </summary>
Public Class LoginPSW
    Friend Acces As Boolean = False

    Private Sub LoginPSW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = ""
        TextBox1.Focus()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Acces = (TextBox1.Text = Form1.AdminLOGIN)
        Me.Close()
    End Sub
End Class
