Partial Class FormUvod

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents VypalCD As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonZalozka As System.Windows.Forms.PictureBox
    Friend WithEvents ImageListZalozka As System.Windows.Forms.ImageList
    Friend WithEvents ImageListTisk As System.Windows.Forms.ImageList
    Friend WithEvents ImageListCD As System.Windows.Forms.ImageList
    Friend WithEvents ButtonHelp As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonKonec As System.Windows.Forms.PictureBox
    Friend WithEvents ImageListKonec As System.Windows.Forms.ImageList
    Friend WithEvents ImageListHelp As System.Windows.Forms.ImageList
    Friend WithEvents Registrace As System.Windows.Forms.PictureBox
    Friend WithEvents ImageListRegistrace As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBoxTutorial As System.Windows.Forms.PictureBox
    Friend WithEvents ImageListTutorial As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipUvod As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUvod))
        Me.VypalCD = New System.Windows.Forms.PictureBox()
        Me.ButtonZalozka = New System.Windows.Forms.PictureBox()
        Me.ImageListZalozka = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListTisk = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListCD = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonHelp = New System.Windows.Forms.PictureBox()
        Me.ButtonKonec = New System.Windows.Forms.PictureBox()
        Me.ImageListKonec = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListHelp = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipUvod = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBoxTutorial = New System.Windows.Forms.PictureBox()
        Me.Registrace = New System.Windows.Forms.PictureBox()
        Me.ImageListRegistrace = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ImageListTutorial = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.VypalCD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonZalozka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonKonec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxTutorial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Registrace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VypalCD
        '
        Me.VypalCD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VypalCD.Image = CType(resources.GetObject("VypalCD.Image"), System.Drawing.Image)
        Me.VypalCD.Location = New System.Drawing.Point(3, 3)
        Me.VypalCD.Name = "VypalCD"
        Me.VypalCD.Size = New System.Drawing.Size(42, 39)
        Me.VypalCD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.VypalCD.TabIndex = 32
        Me.VypalCD.TabStop = False
        Me.ToolTipUvod.SetToolTip(Me.VypalCD, "Vytvoření zvukových souborů ve formátu wav dle zadaných kritérií")
        '
        'ButtonZalozka
        '
        Me.ButtonZalozka.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonZalozka.Image = CType(resources.GetObject("ButtonZalozka.Image"), System.Drawing.Image)
        Me.ButtonZalozka.Location = New System.Drawing.Point(51, 3)
        Me.ButtonZalozka.Name = "ButtonZalozka"
        Me.ButtonZalozka.Size = New System.Drawing.Size(49, 39)
        Me.ButtonZalozka.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ButtonZalozka.TabIndex = 70
        Me.ButtonZalozka.TabStop = False
        Me.ToolTipUvod.SetToolTip(Me.ButtonZalozka, "Otevře knihu na nastavené záložce")
        '
        'ImageListZalozka
        '
        Me.ImageListZalozka.ImageStream = CType(resources.GetObject("ImageListZalozka.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListZalozka.TransparentColor = System.Drawing.Color.Black
        Me.ImageListZalozka.Images.SetKeyName(0, "")
        Me.ImageListZalozka.Images.SetKeyName(1, "")
        Me.ImageListZalozka.Images.SetKeyName(2, "")
        '
        'ImageListTisk
        '
        Me.ImageListTisk.ImageStream = CType(resources.GetObject("ImageListTisk.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTisk.TransparentColor = System.Drawing.Color.Black
        Me.ImageListTisk.Images.SetKeyName(0, "")
        Me.ImageListTisk.Images.SetKeyName(1, "")
        Me.ImageListTisk.Images.SetKeyName(2, "")
        '
        'ImageListCD
        '
        Me.ImageListCD.ImageStream = CType(resources.GetObject("ImageListCD.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListCD.TransparentColor = System.Drawing.Color.Black
        Me.ImageListCD.Images.SetKeyName(0, "")
        Me.ImageListCD.Images.SetKeyName(1, "")
        Me.ImageListCD.Images.SetKeyName(2, "")
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHelp.Image = CType(resources.GetObject("ButtonHelp.Image"), System.Drawing.Image)
        Me.ButtonHelp.Location = New System.Drawing.Point(98, 3)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(34, 39)
        Me.ButtonHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ButtonHelp.TabIndex = 71
        Me.ButtonHelp.TabStop = False
        Me.ToolTipUvod.SetToolTip(Me.ButtonHelp, "Nápověda")
        '
        'ButtonKonec
        '
        Me.ButtonKonec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKonec.Image = CType(resources.GetObject("ButtonKonec.Image"), System.Drawing.Image)
        Me.ButtonKonec.Location = New System.Drawing.Point(138, 3)
        Me.ButtonKonec.Name = "ButtonKonec"
        Me.ButtonKonec.Size = New System.Drawing.Size(37, 39)
        Me.ButtonKonec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ButtonKonec.TabIndex = 72
        Me.ButtonKonec.TabStop = False
        Me.ToolTipUvod.SetToolTip(Me.ButtonKonec, "Konec")
        '
        'ImageListKonec
        '
        Me.ImageListKonec.ImageStream = CType(resources.GetObject("ImageListKonec.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListKonec.TransparentColor = System.Drawing.Color.Black
        Me.ImageListKonec.Images.SetKeyName(0, "")
        Me.ImageListKonec.Images.SetKeyName(1, "")
        Me.ImageListKonec.Images.SetKeyName(2, "")
        '
        'ImageListHelp
        '
        Me.ImageListHelp.ImageStream = CType(resources.GetObject("ImageListHelp.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListHelp.TransparentColor = System.Drawing.Color.Black
        Me.ImageListHelp.Images.SetKeyName(0, "")
        Me.ImageListHelp.Images.SetKeyName(1, "")
        Me.ImageListHelp.Images.SetKeyName(2, "")
        '
        'PictureBoxTutorial
        '
        Me.PictureBoxTutorial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxTutorial.Image = CType(resources.GetObject("PictureBoxTutorial.Image"), System.Drawing.Image)
        Me.PictureBoxTutorial.Location = New System.Drawing.Point(3, 3)
        Me.PictureBoxTutorial.Name = "PictureBoxTutorial"
        Me.PictureBoxTutorial.Size = New System.Drawing.Size(42, 39)
        Me.PictureBoxTutorial.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxTutorial.TabIndex = 75
        Me.PictureBoxTutorial.TabStop = False
        Me.ToolTipUvod.SetToolTip(Me.PictureBoxTutorial, "Tutorial")
        '
        'Registrace
        '
        Me.Registrace.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Registrace.Image = CType(resources.GetObject("Registrace.Image"), System.Drawing.Image)
        Me.Registrace.Location = New System.Drawing.Point(3, 7)
        Me.Registrace.Name = "Registrace"
        Me.Registrace.Size = New System.Drawing.Size(89, 31)
        Me.Registrace.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Registrace.TabIndex = 73
        Me.Registrace.TabStop = False
        '
        'ImageListRegistrace
        '
        Me.ImageListRegistrace.ImageStream = CType(resources.GetObject("ImageListRegistrace.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListRegistrace.TransparentColor = System.Drawing.Color.Black
        Me.ImageListRegistrace.Images.SetKeyName(0, "")
        Me.ImageListRegistrace.Images.SetKeyName(1, "")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackgroundImage = CType(resources.GetObject("TableLayoutPanel1.BackgroundImage"), System.Drawing.Image)
        Me.TableLayoutPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.38189!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.4685!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.200788!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.37008!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.480315!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.08174!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.858311!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75.74932!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.583106!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(892, 641)
        Me.TableLayoutPanel1.TabIndex = 74
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.93258!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.03371!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.5955!))
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonKonec, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Registrace, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonHelp, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(642, 11)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(178, 45)
        Me.TableLayoutPanel2.TabIndex = 73
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.57281!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.42719!))
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonZalozka, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.VypalCD, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(68, 11)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 8)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(103, 45)
        Me.TableLayoutPanel3.TabIndex = 74
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBoxTutorial, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(826, 11)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 8)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(48, 45)
        Me.TableLayoutPanel4.TabIndex = 76
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.LinkLabel1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LinkLabel2, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.PictureBox1, 0, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(68, 104)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.832636!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.995816!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 81.38075!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(346, 478)
        Me.TableLayoutPanel5.TabIndex = 77
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.Gray
        Me.LinkLabel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.Silver
        Me.LinkLabel1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(89, 13)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(168, 19)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Scandal in Bohemia"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabel2
        '
        Me.LinkLabel2.ActiveLinkColor = System.Drawing.Color.Gray
        Me.LinkLabel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.DisabledLinkColor = System.Drawing.Color.Silver
        Me.LinkLabel2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(103, 57)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(139, 19)
        Me.LinkLabel2.TabIndex = 2
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Case of Identity"
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.Black
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(3, 91)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(340, 384)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.PictureBox2, 0, 2)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(475, 104)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.623431!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.368201!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 82.00837!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(345, 478)
        Me.TableLayoutPanel6.TabIndex = 78
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(92, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Skandál v Čechách"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(107, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Případ identity"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(3, 89)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(339, 386)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'ImageListTutorial
        '
        Me.ImageListTutorial.ImageStream = CType(resources.GetObject("ImageListTutorial.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTutorial.TransparentColor = System.Drawing.Color.Black
        Me.ImageListTutorial.Images.SetKeyName(0, "tut1_03.jpg")
        Me.ImageListTutorial.Images.SetKeyName(1, "tut2_03.jpg")
        Me.ImageListTutorial.Images.SetKeyName(2, "tut3_03.jpg")
        '
        'FormUvod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(892, 641)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FormUvod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Poslechová kniha Holmes_1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.VypalCD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonZalozka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonKonec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxTutorial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Registrace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
