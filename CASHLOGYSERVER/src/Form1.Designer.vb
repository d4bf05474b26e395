<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopForcePaiementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ModeExpress = New System.Windows.Forms.CheckBox()
        Me.ScanFileAuto = New System.Windows.Forms.CheckBox()
        Me.ActiverDisplay = New System.Windows.Forms.CheckBox()
        Me.MultiScreen = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CashlogyX = New System.Windows.Forms.TextBox()
        Me.STATUT = New System.Windows.Forms.Label()
        Me.STATUT2 = New System.Windows.Forms.Label()
        Me.ResponsePay = New System.Windows.Forms.TextBox()
        Me.Datetimes = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ip_txt = New System.Windows.Forms.TextBox()
        Me.port_txt = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolStripMenuItem, Me.LicenceToolStripMenuItem, Me.PrinterToolStripMenuItem, Me.UpdateToolStripMenuItem, Me.StopForcePaiementToolStripMenuItem, Me.ContactToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        Me.MenuToolStripMenuItem.Text = "CLOSE"
        Me.LicenceToolStripMenuItem.Name = "LicenceToolStripMenuItem"
        Me.LicenceToolStripMenuItem.Text = "LICENCE"
        Me.PrinterToolStripMenuItem.Name = "PrinterToolStripMenuItem"
        Me.PrinterToolStripMenuItem.Text = "PRINTER"
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Text = "UPDATE"
        Me.StopForcePaiementToolStripMenuItem.Name = "StopForcePaiementToolStripMenuItem"
        Me.StopForcePaiementToolStripMenuItem.Text = "STOP FORCE PAIEMENT"
        Me.ContactToolStripMenuItem1.Name = "ContactToolStripMenuItem1"
        Me.ContactToolStripMenuItem1.Text = "CONTACT"
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "ABOUT"
        '
        'SplitContainer1: the amount keys (Panel1, folded by Button29) beside the main screen
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button26)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button27)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button28)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button18)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button29)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button17)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ModeExpress)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ScanFileAuto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ActiverDisplay)
        Me.SplitContainer1.Panel2.Controls.Add(Me.MultiScreen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label11)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CashlogyX)
        Me.SplitContainer1.Panel2.Controls.Add(Me.STATUT)
        Me.SplitContainer1.Panel2.Controls.Add(Me.STATUT2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ResponsePay)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Datetimes)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label12)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ip_txt)
        Me.SplitContainer1.Panel2.Controls.Add(Me.port_txt)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button15)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadioButton1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadioButton2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button13)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button14)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button7)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 676)
        Me.SplitContainer1.SplitterDistance = 110
        Me.SplitContainer1.TabIndex = 1
        '
        'Button26, Button27, Button28: keys that append their caption to the amount; Button18 clears it
        '
        Me.Button26.Location = New System.Drawing.Point(10, 10)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(90, 60)
        Me.Button26.Text = "0"
        Me.Button27.Location = New System.Drawing.Point(10, 80)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(90, 60)
        Me.Button27.Text = "00"
        Me.Button28.Location = New System.Drawing.Point(10, 150)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(90, 60)
        Me.Button28.Text = "."
        Me.Button18.Location = New System.Drawing.Point(10, 220)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(90, 60)
        Me.Button18.Text = "C"
        '
        'Panel1: the payment, amount to pay (TextBox2) and the amounts to pay, received and to give back
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.TextBox5)
        Me.Panel1.Controls.Add(Me.TextBox6)
        Me.Panel1.Controls.Add(Me.TextBox7)
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Location = New System.Drawing.Point(10, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 250)
        Me.Label10.Location = New System.Drawing.Point(10, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(540, 20)
        Me.Label10.Text = "TOTAL                         A PAYER              RECU                 A RENDRE"
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox2.Location = New System.Drawing.Point(10, 35)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(150, 32)
        Me.TextBox5.Location = New System.Drawing.Point(190, 35)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(110, 20)
        Me.TextBox5.Text = "0"
        Me.TextBox6.Location = New System.Drawing.Point(310, 35)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(110, 20)
        Me.TextBox6.Text = "0"
        Me.TextBox7.Location = New System.Drawing.Point(430, 35)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(110, 20)
        Me.TextBox7.Text = "0"
        Me.Button12.BackColor = System.Drawing.Color.Green
        Me.Button12.ForeColor = System.Drawing.Color.White
        Me.Button12.Location = New System.Drawing.Point(10, 90)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(260, 70)
        Me.Button12.Text = "START PAIEMENT"
        Me.Button12.UseVisualStyleBackColor = False
        Me.Button5.Location = New System.Drawing.Point(280, 90)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(260, 70)
        Me.Button5.Text = "VENTE EXPRESS"
        Me.Button11.BackColor = System.Drawing.Color.Maroon
        Me.Button11.ForeColor = System.Drawing.Color.White
        Me.Button11.Location = New System.Drawing.Point(10, 170)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(260, 70)
        Me.Button11.Text = "ANNULER PAIEMENT"
        Me.Button11.UseVisualStyleBackColor = False
        Me.Button10.Location = New System.Drawing.Point(280, 170)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(260, 70)
        Me.Button10.Text = "REMBOURSEMENT"
        '
        'The payment options: counter, express mode, amount file, customer display
        '
        Me.Button29.Location = New System.Drawing.Point(10, 5)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(100, 28)
        Me.Button29.Text = "CLAVIER"
        Me.Button17.Location = New System.Drawing.Point(120, 5)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(100, 28)
        Me.Button17.Text = "CLAVIER.BAT"
        Me.ListBox1.Items.AddRange(New Object() {"GUICHET 1", "GUICHET 2", "GUICHET 3", "GUICHET 4"})
        Me.ListBox1.Location = New System.Drawing.Point(580, 40)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 69)
        Me.ModeExpress.Location = New System.Drawing.Point(580, 120)
        Me.ModeExpress.Name = "ModeExpress"
        Me.ModeExpress.Size = New System.Drawing.Size(200, 20)
        Me.ModeExpress.Text = "MODE EXPRESS"
        Me.ScanFileAuto.Location = New System.Drawing.Point(580, 145)
        Me.ScanFileAuto.Name = "ScanFileAuto"
        Me.ScanFileAuto.Size = New System.Drawing.Size(200, 20)
        Me.ScanFileAuto.Text = "SCAN AMOUNT.TXT"
        Me.ActiverDisplay.Location = New System.Drawing.Point(580, 170)
        Me.ActiverDisplay.Name = "ActiverDisplay"
        Me.ActiverDisplay.Size = New System.Drawing.Size(200, 20)
        Me.ActiverDisplay.Text = "AFFICHEUR CLIENT"
        Me.MultiScreen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MultiScreen.Location = New System.Drawing.Point(580, 195)
        Me.MultiScreen.Name = "MultiScreen"
        Me.MultiScreen.Size = New System.Drawing.Size(200, 21)
        Me.Label11.Location = New System.Drawing.Point(580, 225)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 20)
        Me.Label11.Text = "CASHLOGY X"
        Me.CashlogyX.Location = New System.Drawing.Point(680, 225)
        Me.CashlogyX.Name = "CashlogyX"
        Me.CashlogyX.Size = New System.Drawing.Size(100, 20)
        '
        'Status: machine state, last reply, date, VAT number, logos
        '
        Me.STATUT.BackColor = System.Drawing.Color.RoyalBlue
        Me.STATUT.Font = New System.Drawing.Font("Arial", 20.0!, System.Drawing.FontStyle.Bold)
        Me.STATUT.ForeColor = System.Drawing.Color.White
        Me.STATUT.Location = New System.Drawing.Point(10, 300)
        Me.STATUT.Name = "STATUT"
        Me.STATUT.Size = New System.Drawing.Size(560, 40)
        Me.STATUT.Text = "          DISPONIBLE"
        Me.STATUT2.Location = New System.Drawing.Point(10, 345)
        Me.STATUT2.Name = "STATUT2"
        Me.STATUT2.Size = New System.Drawing.Size(560, 20)
        Me.ResponsePay.Location = New System.Drawing.Point(10, 370)
        Me.ResponsePay.Name = "ResponsePay"
        Me.ResponsePay.ReadOnly = True
        Me.ResponsePay.Size = New System.Drawing.Size(560, 20)
        Me.Datetimes.Location = New System.Drawing.Point(580, 5)
        Me.Datetimes.Name = "Datetimes"
        Me.Datetimes.Size = New System.Drawing.Size(150, 20)
        Me.Label12.Location = New System.Drawing.Point(740, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(140, 20)
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.logocashlogy
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(790, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(90, 70)
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.CSlogo
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(790, 120)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(90, 70)
        '
        'The machine: address (unlocked after login), connection, raw command and its reply
        '
        Me.ip_txt.Location = New System.Drawing.Point(10, 410)
        Me.ip_txt.Name = "ip_txt"
        Me.ip_txt.ReadOnly = True
        Me.ip_txt.Size = New System.Drawing.Size(120, 20)
        Me.ip_txt.Text = "127.0.0.1"
        Me.port_txt.Location = New System.Drawing.Point(140, 410)
        Me.port_txt.Name = "port_txt"
        Me.port_txt.ReadOnly = True
        Me.port_txt.Size = New System.Drawing.Size(60, 20)
        Me.port_txt.Text = "8092"
        Me.Button1.Location = New System.Drawing.Point(210, 408)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 24)
        Me.Button1.Text = "CONNEXION"
        Me.Button15.Location = New System.Drawing.Point(330, 408)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(160, 24)
        Me.Button15.Text = "SAVE AND RESTART"
        Me.TextBox3.Location = New System.Drawing.Point(10, 440)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(120, 20)
        Me.TextBox3.Text = "#I#"
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(140, 440)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "INIT"
        Me.RadioButton2.Location = New System.Drawing.Point(200, 440)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton2.Text = "END"
        Me.Button2.Location = New System.Drawing.Point(270, 438)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 24)
        Me.Button2.Text = "SEND"
        Me.TextBox4.Location = New System.Drawing.Point(390, 440)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(180, 20)
        '
        'The machine program: path, choose, start, running or not
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 470)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(250, 20)
        Me.Button3.Location = New System.Drawing.Point(270, 468)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 24)
        Me.Button3.Text = "CHOOSE EXE"
        Me.Button6.Location = New System.Drawing.Point(370, 468)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 24)
        Me.Button6.Text = "START EXE"
        Me.Button4.Location = New System.Drawing.Point(470, 468)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 24)
        Me.Button4.Text = "EXE RUNNING?"
        '
        'Back office, accounting, till server settings and its state, shut down
        '
        Me.Button8.Location = New System.Drawing.Point(10, 510)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(130, 40)
        Me.Button8.Text = "BACK OFFICE"
        Me.Button13.Location = New System.Drawing.Point(150, 510)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(130, 40)
        Me.Button13.Text = "COMPTABILITE"
        Me.Button14.Location = New System.Drawing.Point(290, 510)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(130, 40)
        Me.Button14.Text = "SERVEUR CAISSES"
        Me.Label3.Location = New System.Drawing.Point(430, 520)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 20)
        Me.Label3.Text = "OFF"
        Me.Button7.BackColor = System.Drawing.Color.Black
        Me.Button7.ForeColor = System.Drawing.Color.White
        Me.Button7.Location = New System.Drawing.Point(490, 510)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 40)
        Me.Button7.Text = "FERMER"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Timer1: the status refresh; Timer2: the amount file
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        Me.Timer2.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CASHLOGY SERVER"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
End Class
