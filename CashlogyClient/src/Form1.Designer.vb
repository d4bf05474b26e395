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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BTConnexion = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTclose = New System.Windows.Forms.Button()
        Me.Datetimes = New System.Windows.Forms.Label()
        Me.PicCashlogy = New System.Windows.Forms.PictureBox()
        Me.infor = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.BtSTART = New System.Windows.Forms.Button()
        Me.BtSTOP = New System.Windows.Forms.Button()
        Me.STATUT = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ResponsePay = New System.Windows.Forms.TextBox()
        Me.GroupConfig = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.port_txt = New System.Windows.Forms.TextBox()
        Me.ip_txt = New System.Windows.Forms.TextBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.posBusy = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.STATUT2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PicCashlogy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupConfig.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BTConnexion
        '
        Me.BTConnexion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTConnexion.BackColor = System.Drawing.Color.RoyalBlue
        Me.BTConnexion.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BTConnexion.ForeColor = System.Drawing.Color.White
        Me.BTConnexion.Location = New System.Drawing.Point(596, 393)
        Me.BTConnexion.Name = "BTConnexion"
        Me.BTConnexion.Size = New System.Drawing.Size(115, 42)
        Me.BTConnexion.TabIndex = 14
        Me.BTConnexion.Text = "CONNEXION"
        Me.BTConnexion.UseVisualStyleBackColor = False
        Me.BTConnexion.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.BTclose)
        Me.Panel1.Controls.Add(Me.Datetimes)
        Me.Panel1.Controls.Add(Me.PicCashlogy)
        Me.Panel1.Controls.Add(Me.infor)
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.STATUT)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ResponsePay)
        Me.Panel1.Controls.Add(Me.GroupConfig)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.posBusy)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.BTConnexion)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.TextBox6)
        Me.Panel1.Controls.Add(Me.TextBox5)
        Me.Panel1.Controls.Add(Me.TextBox7)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 600)
        Me.Panel1.TabIndex = 43
        '
        'BTclose
        '
        Me.BTclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTclose.BackColor = System.Drawing.Color.White
        Me.BTclose.BackgroundImage = My.Resources.Resources.exitsoft
        Me.BTclose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BTclose.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.BTclose.ForeColor = System.Drawing.Color.White
        Me.BTclose.Location = New System.Drawing.Point(729, 7)
        Me.BTclose.Name = "BTclose"
        Me.BTclose.Size = New System.Drawing.Size(66, 50)
        Me.BTclose.TabIndex = 487
        Me.BTclose.UseVisualStyleBackColor = False
        '
        'Datetimes
        '
        Me.Datetimes.BackColor = System.Drawing.Color.Black
        Me.Datetimes.Font = New System.Drawing.Font("Cambria", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Datetimes.ForeColor = System.Drawing.Color.White
        Me.Datetimes.Location = New System.Drawing.Point(31, 9)
        Me.Datetimes.Name = "Datetimes"
        Me.Datetimes.Size = New System.Drawing.Size(244, 48)
        Me.Datetimes.TabIndex = 494
        Me.Datetimes.Text = "18/04/2020"
        Me.Datetimes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicCashlogy
        '
        Me.PicCashlogy.BackColor = System.Drawing.Color.Black
        Me.PicCashlogy.BackgroundImage = My.Resources.Resources.logocashlogy
        Me.PicCashlogy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicCashlogy.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicCashlogy.Location = New System.Drawing.Point(0, 0)
        Me.PicCashlogy.Name = "PicCashlogy"
        Me.PicCashlogy.Size = New System.Drawing.Size(800, 65)
        Me.PicCashlogy.TabIndex = 492
        Me.PicCashlogy.TabStop = False
        '
        'infor
        '
        Me.infor.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.infor.AutoSize = True
        Me.infor.BackColor = System.Drawing.Color.Black
        Me.infor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.infor.ForeColor = System.Drawing.Color.White
        Me.infor.Location = New System.Drawing.Point(605, 374)
        Me.infor.Name = "infor"
        Me.infor.Size = New System.Drawing.Size(32, 15)
        Me.infor.TabIndex = 489
        Me.infor.Text = "POS"
        Me.infor.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(23, 297)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.BtSTART)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.BtSTOP)
        Me.SplitContainer1.Size = New System.Drawing.Size(155, 198)
        Me.SplitContainer1.SplitterDistance = 92
        Me.SplitContainer1.TabIndex = 492
        '
        'BtSTART
        '
        Me.BtSTART.BackColor = System.Drawing.Color.Green
        Me.BtSTART.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtSTART.Enabled = False
        Me.BtSTART.Font = New System.Drawing.Font("Cambria", 16.0!, System.Drawing.FontStyle.Bold)
        Me.BtSTART.ForeColor = System.Drawing.Color.White
        Me.BtSTART.Location = New System.Drawing.Point(0, 0)
        Me.BtSTART.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtSTART.Name = "BtSTART"
        Me.BtSTART.Size = New System.Drawing.Size(155, 92)
        Me.BtSTART.TabIndex = 46
        Me.BtSTART.Text = "START PAIEMENT"
        Me.BtSTART.UseVisualStyleBackColor = False
        '
        'BtSTOP
        '
        Me.BtSTOP.BackColor = System.Drawing.Color.DarkRed
        Me.BtSTOP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtSTOP.Enabled = False
        Me.BtSTOP.Font = New System.Drawing.Font("Cambria", 16.0!, System.Drawing.FontStyle.Bold)
        Me.BtSTOP.ForeColor = System.Drawing.Color.White
        Me.BtSTOP.Location = New System.Drawing.Point(0, 0)
        Me.BtSTOP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtSTOP.Name = "BtSTOP"
        Me.BtSTOP.Size = New System.Drawing.Size(155, 102)
        Me.BtSTOP.TabIndex = 48
        Me.BtSTOP.Text = "STOP PAIEMENT"
        Me.BtSTOP.UseVisualStyleBackColor = False
        '
        'STATUT
        '
        Me.STATUT.BackColor = System.Drawing.Color.RoyalBlue
        Me.STATUT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.STATUT.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.STATUT.Font = New System.Drawing.Font("Cambria", 30.0!)
        Me.STATUT.ForeColor = System.Drawing.Color.White
        Me.STATUT.Location = New System.Drawing.Point(0, 520)
        Me.STATUT.Name = "STATUT"
        Me.STATUT.Size = New System.Drawing.Size(800, 80)
        Me.STATUT.TabIndex = 1
        Me.STATUT.Text = "DISPONIBLE"
        Me.STATUT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Cambria", 20.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(356, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 32)
        Me.Label4.TabIndex = 490
        Me.Label4.Text = "RECU"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Cambria", 20.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(559, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 32)
        Me.Label3.TabIndex = 489
        Me.Label3.Text = "RESTE A PAYER"
        '
        'ResponsePay
        '
        Me.ResponsePay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ResponsePay.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ResponsePay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ResponsePay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResponsePay.Location = New System.Drawing.Point(233, 498)
        Me.ResponsePay.Name = "ResponsePay"
        Me.ResponsePay.Size = New System.Drawing.Size(329, 13)
        Me.ResponsePay.TabIndex = 486
        Me.ResponsePay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ResponsePay.Visible = False
        '
        'GroupConfig
        '
        Me.GroupConfig.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupConfig.Controls.Add(Me.Label1)
        Me.GroupConfig.Controls.Add(Me.Button1)
        Me.GroupConfig.Controls.Add(Me.port_txt)
        Me.GroupConfig.Controls.Add(Me.ip_txt)
        Me.GroupConfig.Controls.Add(Me.Button17)
        Me.GroupConfig.Location = New System.Drawing.Point(585, 209)
        Me.GroupConfig.Name = "GroupConfig"
        Me.GroupConfig.Size = New System.Drawing.Size(134, 154)
        Me.GroupConfig.TabIndex = 491
        Me.GroupConfig.TabStop = False
        Me.GroupConfig.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 15)
        Me.Label1.TabIndex = 488
        Me.Label1.Text = "IP SERVER"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Green
        Me.Button1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(75, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(134, 51)
        Me.Button1.TabIndex = 103
        Me.Button1.Text = "SAVE IP SERVER AND RESTART"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'port_txt
        '
        Me.port_txt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.port_txt.BackColor = System.Drawing.Color.White
        Me.port_txt.Enabled = False
        Me.port_txt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.port_txt.Location = New System.Drawing.Point(147, 112)
        Me.port_txt.Name = "port_txt"
        Me.port_txt.ReadOnly = True
        Me.port_txt.Size = New System.Drawing.Size(52, 21)
        Me.port_txt.TabIndex = 482
        Me.port_txt.Text = "1000"
        Me.port_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.port_txt.Visible = False
        '
        'ip_txt
        '
        Me.ip_txt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ip_txt.BackColor = System.Drawing.Color.Black
        Me.ip_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ip_txt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ip_txt.ForeColor = System.Drawing.Color.White
        Me.ip_txt.Location = New System.Drawing.Point(11, 112)
        Me.ip_txt.Name = "ip_txt"
        Me.ip_txt.Size = New System.Drawing.Size(98, 21)
        Me.ip_txt.TabIndex = 483
        Me.ip_txt.Text = "127.0.0.1"
        '
        'Button17
        '
        Me.Button17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.BackgroundImage = My.Resources.Resources.clavier
        Me.Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.ImageKey = "clavier.jpg"
        Me.Button17.Location = New System.Drawing.Point(11, 19)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(61, 52)
        Me.Button17.TabIndex = 244
        Me.Button17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Cambria", 20.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(80, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 32)
        Me.Label2.TabIndex = 488
        Me.Label2.Text = "A PAYER"
        '
        'posBusy
        '
        Me.posBusy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.posBusy.BackColor = System.Drawing.Color.RoyalBlue
        Me.posBusy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.posBusy.Font = New System.Drawing.Font("Cambria", 16.0!, System.Drawing.FontStyle.Bold)
        Me.posBusy.ForeColor = System.Drawing.Color.Yellow
        Me.posBusy.Location = New System.Drawing.Point(303, 452)
        Me.posBusy.Name = "posBusy"
        Me.posBusy.Size = New System.Drawing.Size(259, 43)
        Me.posBusy.TabIndex = 245
        Me.posBusy.Text = "......"
        Me.posBusy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Cambria", 22.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(21, 219)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 36)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Total"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox2.BackColor = System.Drawing.Color.RoyalBlue
        Me.TextBox2.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox2.ForeColor = System.Drawing.Color.White
        Me.TextBox2.Location = New System.Drawing.Point(23, 259)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(155, 31)
        Me.TextBox2.TabIndex = 24
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.cashlogy
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(303, 276)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(259, 159)
        Me.PictureBox1.TabIndex = 485
        Me.PictureBox1.TabStop = False
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox6.Font = New System.Drawing.Font("Cambria", 22.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox6.ForeColor = System.Drawing.Color.Green
        Me.TextBox6.Location = New System.Drawing.Point(282, 127)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(229, 35)
        Me.TextBox6.TabIndex = 28
        Me.TextBox6.Text = "0"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Font = New System.Drawing.Font("Cambria", 22.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox5.ForeColor = System.Drawing.Color.Blue
        Me.TextBox5.Location = New System.Drawing.Point(27, 127)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(222, 35)
        Me.TextBox5.TabIndex = 26
        Me.TextBox5.Text = "0"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox7.Font = New System.Drawing.Font("Cambria", 22.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox7.ForeColor = System.Drawing.Color.Maroon
        Me.TextBox7.Location = New System.Drawing.Point(540, 127)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(235, 35)
        Me.TextBox7.TabIndex = 30
        Me.TextBox7.Text = "0"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(3, 71)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(792, 446)
        Me.PictureBox2.TabIndex = 23
        Me.PictureBox2.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1500
        '
        'STATUT2
        '
        Me.STATUT2.BackColor = System.Drawing.Color.Black
        Me.STATUT2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.STATUT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STATUT2.ForeColor = System.Drawing.Color.White
        Me.STATUT2.Location = New System.Drawing.Point(0, 583)
        Me.STATUT2.Name = "STATUT2"
        Me.STATUT2.Size = New System.Drawing.Size(800, 17)
        Me.STATUT2.TabIndex = 497
        Me.STATUT2.Text = "......."
        Me.STATUT2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.STATUT2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MITAREL - CASHLOGY CLIENT"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PicCashlogy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupConfig.ResumeLayout(False)
        Me.GroupConfig.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BTConnexion As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents STATUT As System.Windows.Forms.Label
    Friend WithEvents BtSTART As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents posBusy As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents port_txt As System.Windows.Forms.TextBox
    Friend WithEvents ip_txt As System.Windows.Forms.TextBox
    Friend WithEvents BtSTOP As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents ResponsePay As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BTclose As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents infor As System.Windows.Forms.Label
    Friend WithEvents GroupConfig As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Datetimes As System.Windows.Forms.Label
    Friend WithEvents PicCashlogy As System.Windows.Forms.PictureBox
    Friend WithEvents STATUT2 As System.Windows.Forms.Label

End Class
