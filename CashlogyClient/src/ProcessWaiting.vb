''' <summary>
''' A waiting window that stays over Form1 and hides its stop button while open; closing it restores
''' the button, writes zero to amount.txt and clears TextBox2.
''' </summary>
Public Class ProcessWaiting

    Private Sub ProcessWaiting_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Invalidate()
        Refresh()
        Refresh()
        Invalidate()
        Me.Location = Form1.Location
        Form1.BtSTOP.Visible = False
    End Sub

    Private Sub ProcessWaiting_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Form1.BtSTOP.Visible = True
        ' Overwrites any earlier contents of amount.txt with a formatted zero.
        IO.File.WriteAllText(Application.StartupPath + "\\" + "amount.txt", FormatNumber(0))
        If Form1.logLockKeyboard = "1" Then Me.WindowState = FormWindowState.Minimized
        Form1.TextBox2.Text = ""
        Me.Location = Form1.Location
    End Sub

    Private Sub ProcessWaiting_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Repositioning on every paint keeps this window over Form1 even after Form1 moves.
        Me.Location = Form1.Location
    End Sub
End Class
