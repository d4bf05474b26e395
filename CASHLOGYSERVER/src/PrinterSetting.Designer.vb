<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrinterSetting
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
        Me.Printer1 = New System.Windows.Forms.TextBox()
        Me.escpos = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PRINTRESTOINFO = New System.Windows.Forms.CheckBox()
        Me.Shop = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.siretTicket = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tvaTicket = New System.Windows.Forms.TextBox()
        Me.telTicket = New System.Windows.Forms.TextBox()
        Me.msginfoTicket = New System.Windows.Forms.TextBox()
        Me.villTicket = New System.Windows.Forms.TextBox()
        Me.adrssTicket = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TestPrint = New System.Windows.Forms.Button()
        Me.ActiveTicket = New System.Windows.Forms.CheckBox()
        Me.OptGuichet = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Printer1
        '
        Me.Printer1.BackColor = System.Drawing.Color.White
        Me.Printer1.Location = New System.Drawing.Point(16, 332)
        Me.Printer1.Name = "Printer1"
        Me.Printer1.Size = New System.Drawing.Size(262, 20)
        Me.Printer1.TabIndex = 302
        '
        'escpos
        '
        Me.escpos.AutoSize = True
        Me.escpos.Checked = True
        Me.escpos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.escpos.Enabled = False
        Me.escpos.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.escpos.ForeColor = System.Drawing.Color.White
        Me.escpos.Location = New System.Drawing.Point(101, 307)
        Me.escpos.Name = "escpos"
        Me.escpos.Size = New System.Drawing.Size(119, 19)
        Me.escpos.TabIndex = 344
        Me.escpos.Text = "Printer ESC-POS"
        Me.escpos.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.imprimer_ticket
        Me.PictureBox1.Location = New System.Drawing.Point(16, 262)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(74, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 301
        Me.PictureBox1.TabStop = False
        '
        'PRINTRESTOINFO
        '
        Me.PRINTRESTOINFO.Checked = True
        Me.PRINTRESTOINFO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PRINTRESTOINFO.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.PRINTRESTOINFO.ForeColor = System.Drawing.Color.Yellow
        Me.PRINTRESTOINFO.Location = New System.Drawing.Point(320, 224)
        Me.PRINTRESTOINFO.Name = "PRINTRESTOINFO"
        Me.PRINTRESTOINFO.Size = New System.Drawing.Size(140, 19)
        Me.PRINTRESTOINFO.TabIndex = 491
        Me.PRINTRESTOINFO.Text = "PRINT INFO TICKET"
        Me.PRINTRESTOINFO.UseVisualStyleBackColor = True
        '
        'Shop
        '
        Me.Shop.Location = New System.Drawing.Point(84, 38)
        Me.Shop.Name = "Shop"
        Me.Shop.Size = New System.Drawing.Size(190, 20)
        Me.Shop.TabIndex = 476
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(39, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 16)
        Me.Label5.TabIndex = 485
        Me.Label5.Text = "Tva"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(37, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 484
        Me.Label4.Text = "Tel."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(13, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 16)
        Me.Label3.TabIndex = 483
        Me.Label3.Text = "CP / Ville"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'siretTicket
        '
        Me.siretTicket.Location = New System.Drawing.Point(84, 198)
        Me.siretTicket.MaxLength = 100
        Me.siretTicket.Name = "siretTicket"
        Me.siretTicket.Size = New System.Drawing.Size(190, 20)
        Me.siretTicket.TabIndex = 488
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(10, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 482
        Me.Label2.Text = "Adresse"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(19, 198)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(59, 20)
        Me.Label23.TabIndex = 489
        Me.Label23.Text = "Siret Naf"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(340, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 18)
        Me.Label6.TabIndex = 486
        Me.Label6.Text = "Remerciement"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tvaTicket
        '
        Me.tvaTicket.Location = New System.Drawing.Point(84, 169)
        Me.tvaTicket.MaxLength = 15
        Me.tvaTicket.Name = "tvaTicket"
        Me.tvaTicket.Size = New System.Drawing.Size(190, 20)
        Me.tvaTicket.TabIndex = 480
        '
        'telTicket
        '
        Me.telTicket.Location = New System.Drawing.Point(84, 135)
        Me.telTicket.Name = "telTicket"
        Me.telTicket.Size = New System.Drawing.Size(190, 20)
        Me.telTicket.TabIndex = 479
        '
        'msginfoTicket
        '
        Me.msginfoTicket.Location = New System.Drawing.Point(296, 38)
        Me.msginfoTicket.Multiline = True
        Me.msginfoTicket.Name = "msginfoTicket"
        Me.msginfoTicket.Size = New System.Drawing.Size(190, 180)
        Me.msginfoTicket.TabIndex = 487
        Me.msginfoTicket.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'villTicket
        '
        Me.villTicket.Location = New System.Drawing.Point(84, 103)
        Me.villTicket.Name = "villTicket"
        Me.villTicket.Size = New System.Drawing.Size(190, 20)
        Me.villTicket.TabIndex = 478
        '
        'adrssTicket
        '
        Me.adrssTicket.Location = New System.Drawing.Point(84, 70)
        Me.adrssTicket.Name = "adrssTicket"
        Me.adrssTicket.Size = New System.Drawing.Size(190, 20)
        Me.adrssTicket.TabIndex = 477
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(81, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 16)
        Me.Label1.TabIndex = 481
        Me.Label1.Text = "Nom de l'etablissement"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.BackgroundImage = My.Resources.Resources.valider
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.ImageKey = "(none)"
        Me.Button2.Location = New System.Drawing.Point(299, 291)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 61)
        Me.Button2.TabIndex = 492
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.BackgroundImage = My.Resources.Resources.sortir1
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button6.ImageKey = "quitter.jpg"
        Me.Button6.Location = New System.Drawing.Point(407, 291)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 61)
        Me.Button6.TabIndex = 493
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button6.UseVisualStyleBackColor = False
        '
        'TestPrint
        '
        Me.TestPrint.Location = New System.Drawing.Point(16, 238)
        Me.TestPrint.Name = "TestPrint"
        Me.TestPrint.Size = New System.Drawing.Size(74, 23)
        Me.TestPrint.TabIndex = 494
        Me.TestPrint.Text = "TestPrint"
        Me.TestPrint.UseVisualStyleBackColor = True
        '
        'ActiveTicket
        '
        Me.ActiveTicket.Checked = True
        Me.ActiveTicket.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ActiveTicket.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ActiveTicket.ForeColor = System.Drawing.Color.Yellow
        Me.ActiveTicket.Location = New System.Drawing.Point(101, 278)
        Me.ActiveTicket.Name = "ActiveTicket"
        Me.ActiveTicket.Size = New System.Drawing.Size(181, 19)
        Me.ActiveTicket.TabIndex = 495
        Me.ActiveTicket.Text = "ACTIVER PRINT TICKET"
        Me.ActiveTicket.UseVisualStyleBackColor = True
        '
        'OptGuichet
        '
        Me.OptGuichet.Checked = True
        Me.OptGuichet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptGuichet.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.OptGuichet.ForeColor = System.Drawing.Color.White
        Me.OptGuichet.Location = New System.Drawing.Point(101, 250)
        Me.OptGuichet.Name = "OptGuichet"
        Me.OptGuichet.Size = New System.Drawing.Size(182, 19)
        Me.OptGuichet.TabIndex = 496
        Me.OptGuichet.Text = "AFFICHER GUICHET"
        Me.OptGuichet.UseVisualStyleBackColor = True
        '
        'PrinterSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.ClientSize = New System.Drawing.Size(508, 363)
        Me.Controls.Add(Me.OptGuichet)
        Me.Controls.Add(Me.ActiveTicket)
        Me.Controls.Add(Me.TestPrint)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.PRINTRESTOINFO)
        Me.Controls.Add(Me.Shop)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.siretTicket)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tvaTicket)
        Me.Controls.Add(Me.telTicket)
        Me.Controls.Add(Me.msginfoTicket)
        Me.Controls.Add(Me.villTicket)
        Me.Controls.Add(Me.adrssTicket)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.escpos)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Printer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrinterSetting"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Printer Setting"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Printer1 As System.Windows.Forms.TextBox
    Friend WithEvents escpos As System.Windows.Forms.CheckBox
    Friend WithEvents PRINTRESTOINFO As System.Windows.Forms.CheckBox
    Friend WithEvents Shop As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents siretTicket As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tvaTicket As System.Windows.Forms.TextBox
    Friend WithEvents telTicket As System.Windows.Forms.TextBox
    Friend WithEvents msginfoTicket As System.Windows.Forms.TextBox
    Friend WithEvents villTicket As System.Windows.Forms.TextBox
    Friend WithEvents adrssTicket As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TestPrint As System.Windows.Forms.Button
    Friend WithEvents ActiveTicket As System.Windows.Forms.CheckBox
    Friend WithEvents OptGuichet As System.Windows.Forms.CheckBox

End Class
