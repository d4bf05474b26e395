''' <summary>
''' Waiting window kept at Form1's position, and on closing it resets the client and log state it
''' shares with Form1 and ServerSocket.
''' </summary>
Public Class ProcessWaiting

    Private Sub ProcessWaiting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Invalidate()
        Me.Refresh()
        Me.Refresh()
        Me.Invalidate()
        Me.Location = Form1.Location
    End Sub


    Private Sub ProcessWaiting_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' This is re-applied on every paint, so the window follows Form1 if Form1 moves after
        ' load.
        Me.Location = Form1.Location

    End Sub

    Private Sub ProcessWaiting_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing puts both client fields back to "0" and both ServerSocket logs to "#J#".
        Form1.logAPAYERclient = "0"
        Form1.APAYERclient = "0"
        ServerSocket.LogCashlogyResponse = "#J#"
        ServerSocket.LogNetwork = "#J#"
        Form1.logAPAYERclient = "0"
        Form1.APAYERclient = "0"
        Form1.TextBox2.Text = ""
    End Sub

End Class
