<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplayClient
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisplayClient))
        Me.Label_Timer = New System.Windows.Forms.Label()
        Me.RESTEtxt = New System.Windows.Forms.TextBox()
        Me.RECUtxt = New System.Windows.Forms.TextBox()
        Me.TOTALtxt = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictCashlogy = New System.Windows.Forms.PictureBox()
        Me.PicCashlogy = New System.Windows.Forms.PictureBox()
        Me.PicGlory = New System.Windows.Forms.PictureBox()
        Me.logo = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.Panel1.SuspendLayout()
        CType(Me.PictCashlogy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCashlogy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicGlory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Timer
        '
        Me.Label_Timer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label_Timer.BackColor = System.Drawing.Color.Transparent
        Me.Label_Timer.Font = New System.Drawing.Font("Times New Roman", 18.0!)
        Me.Label_Timer.ForeColor = System.Drawing.Color.White
        Me.Label_Timer.Location = New System.Drawing.Point(358, 2)
        Me.Label_Timer.Name = "Label_Timer"
        Me.Label_Timer.Size = New System.Drawing.Size(311, 43)
        Me.Label_Timer.TabIndex = 475
        Me.Label_Timer.Text = "Timer"
        Me.Label_Timer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RESTEtxt
        '
        Me.RESTEtxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RESTEtxt.BackColor = System.Drawing.Color.White
        Me.RESTEtxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RESTEtxt.Cursor = System.Windows.Forms.Cursors.No
        Me.RESTEtxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RESTEtxt.ForeColor = System.Drawing.Color.Red
        Me.RESTEtxt.Location = New System.Drawing.Point(693, 129)
        Me.RESTEtxt.Name = "RESTEtxt"
        Me.RESTEtxt.ReadOnly = True
        Me.RESTEtxt.Size = New System.Drawing.Size(301, 46)
        Me.RESTEtxt.TabIndex = 470
        Me.RESTEtxt.Text = "0.00"
        Me.RESTEtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RECUtxt
        '
        Me.RECUtxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RECUtxt.BackColor = System.Drawing.Color.White
        Me.RECUtxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RECUtxt.Cursor = System.Windows.Forms.Cursors.No
        Me.RECUtxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RECUtxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RECUtxt.Location = New System.Drawing.Point(363, 130)
        Me.RECUtxt.Name = "RECUtxt"
        Me.RECUtxt.ReadOnly = True
        Me.RECUtxt.Size = New System.Drawing.Size(291, 46)
        Me.RECUtxt.TabIndex = 469
        Me.RECUtxt.Text = "0.00"
        Me.RECUtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TOTALtxt
        '
        Me.TOTALtxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TOTALtxt.BackColor = System.Drawing.Color.White
        Me.TOTALtxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TOTALtxt.Cursor = System.Windows.Forms.Cursors.No
        Me.TOTALtxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TOTALtxt.ForeColor = System.Drawing.Color.Black
        Me.TOTALtxt.Location = New System.Drawing.Point(31, 130)
        Me.TOTALtxt.Name = "TOTALtxt"
        Me.TOTALtxt.ReadOnly = True
        Me.TOTALtxt.Size = New System.Drawing.Size(290, 46)
        Me.TOTALtxt.TabIndex = 468
        Me.TOTALtxt.Text = "0.00"
        Me.TOTALtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Panel1.Location = New System.Drawing.Point(363, 200)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(631, 461)
        Me.Panel1.TabIndex = 481
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.No
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(22, 491)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(290, 46)
        Me.TextBox1.TabIndex = 482
        Me.TextBox1.Text = "0.00"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Khaki
        Me.Label4.Location = New System.Drawing.Point(0, 643)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(363, 18)
        Me.Label4.TabIndex = 484
        Me.Label4.Text = "Copyright MitaRel.eu ©"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictCashlogy
        '
        Me.PictCashlogy.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictCashlogy.BackColor = System.Drawing.Color.Transparent
        Me.PictCashlogy.BackgroundImage = My.Resources.Resources.beneficios_frontal_1
        Me.PictCashlogy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictCashlogy.Location = New System.Drawing.Point(11, 472)
        Me.PictCashlogy.Name = "PictCashlogy"
        Me.PictCashlogy.Size = New System.Drawing.Size(329, 165)
        Me.PictCashlogy.TabIndex = 483
        Me.PictCashlogy.TabStop = False
        '
        'PicCashlogy
        '
        Me.PicCashlogy.BackColor = System.Drawing.Color.Black
        Me.PicCashlogy.BackgroundImage = My.Resources.Resources.logocashlogy
        Me.PicCashlogy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicCashlogy.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicCashlogy.Location = New System.Drawing.Point(0, 0)
        Me.PicCashlogy.Name = "PicCashlogy"
        Me.PicCashlogy.Size = New System.Drawing.Size(1026, 65)
        Me.PicCashlogy.TabIndex = 478
        Me.PicCashlogy.TabStop = False
        '
        'PicGlory
        '
        Me.PicGlory.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PicGlory.BackColor = System.Drawing.Color.DarkBlue
        Me.PicGlory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicGlory.Location = New System.Drawing.Point(0, -1)
        Me.PicGlory.Name = "PicGlory"
        Me.PicGlory.Size = New System.Drawing.Size(1024, 65)
        Me.PicGlory.TabIndex = 476
        Me.PicGlory.TabStop = False
        '
        'logo
        '
        Me.logo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.logo.BackColor = System.Drawing.Color.White
        Me.logo.BackgroundImage = My.Resources.Resources.CS_logo_final_02
        Me.logo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.logo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.logo.ImageLocation = ""
        Me.logo.InitialImage = Nothing
        Me.logo.Location = New System.Drawing.Point(22, 218)
        Me.logo.Name = "logo"
        Me.logo.Size = New System.Drawing.Size(306, 164)
        Me.logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.logo.TabIndex = 466
        Me.logo.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Image = My.Resources.Resources.cashdropic
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(0, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1024, 662)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 464
        Me.PictureBox1.TabStop = False
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(0, 0)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(631, 461)
        Me.AxWindowsMediaPlayer1.TabIndex = 481
        '
        'DisplayClient
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1026, 661)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictCashlogy)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PicCashlogy)
        Me.Controls.Add(Me.PicGlory)
        Me.Controls.Add(Me.Label_Timer)
        Me.Controls.Add(Me.RESTEtxt)
        Me.Controls.Add(Me.RECUtxt)
        Me.Controls.Add(Me.TOTALtxt)
        Me.Controls.Add(Me.logo)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DisplayClient"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Display"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictCashlogy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCashlogy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicGlory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicCashlogy As System.Windows.Forms.PictureBox
    Friend WithEvents PicGlory As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Timer As System.Windows.Forms.Label
    Friend WithEvents RESTEtxt As System.Windows.Forms.TextBox
    Friend WithEvents RECUtxt As System.Windows.Forms.TextBox
    Friend WithEvents TOTALtxt As System.Windows.Forms.TextBox
    Friend WithEvents logo As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictCashlogy As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
