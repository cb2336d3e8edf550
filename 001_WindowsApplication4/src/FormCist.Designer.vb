Partial Class FormCist
    Inherits System.Windows.Forms.Form

    'Overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents RTBAng As RichTextBoxHS
    Friend WithEvents RTBCes As RichTextBoxHS
    Friend WithEvents ButtonVpred As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonZpet As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonNastavZalozku As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonStop As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonPlay As System.Windows.Forms.PictureBox
    Friend WithEvents strankaAng As System.Windows.Forms.Label
    Friend WithEvents LabelPauza As System.Windows.Forms.Label
    Friend WithEvents TrackBarPauza As System.Windows.Forms.TrackBar
    Friend WithEvents ImageListZpet As System.Windows.Forms.ImageList
    Friend WithEvents ImageListVpred As System.Windows.Forms.ImageList
    Friend WithEvents ImageListCti As System.Windows.Forms.ImageList
    Friend WithEvents ImageListStop As System.Windows.Forms.ImageList
    Friend WithEvents ImageListNastavZalozku As System.Windows.Forms.ImageList
    Friend WithEvents ButtonKonec As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonHelp As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonMenu As System.Windows.Forms.PictureBox
    Friend WithEvents ImageListMenu As System.Windows.Forms.ImageList
    Friend WithEvents strankaCes As System.Windows.Forms.Label
    Friend WithEvents ImageListHelp As System.Windows.Forms.ImageList
    Friend WithEvents ImageListKonec As System.Windows.Forms.ImageList
    Friend WithEvents ToolTipCti As System.Windows.Forms.ToolTip
    Friend WithEvents ImageListOpakovat As System.Windows.Forms.ImageList
    Friend WithEvents SkrytAng As System.Windows.Forms.CheckBox
    Friend WithEvents SkrytCes As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CheckBoxPodbarveniAng As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CheckBoxZvyrazneniAng As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PocetOpakovani As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCist))
        Me.ButtonVpred = New System.Windows.Forms.PictureBox
        Me.ButtonZpet = New System.Windows.Forms.PictureBox
        Me.PocetOpakovani = New System.Windows.Forms.PictureBox
        Me.ButtonNastavZalozku = New System.Windows.Forms.PictureBox
        Me.ButtonStop = New System.Windows.Forms.PictureBox
        Me.ButtonPlay = New System.Windows.Forms.PictureBox
        Me.strankaAng = New System.Windows.Forms.Label
        Me.LabelPauza = New System.Windows.Forms.Label
        Me.TrackBarPauza = New System.Windows.Forms.TrackBar
        Me.ImageListZpet = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListVpred = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListCti = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListStop = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListNastavZalozku = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonKonec = New System.Windows.Forms.PictureBox
        Me.ButtonHelp = New System.Windows.Forms.PictureBox
        Me.ButtonMenu = New System.Windows.Forms.PictureBox
        Me.ImageListMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.strankaCes = New System.Windows.Forms.Label
        Me.ImageListHelp = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListKonec = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipCti = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageListOpakovat = New System.Windows.Forms.ImageList(Me.components)
        Me.SkrytAng = New System.Windows.Forms.CheckBox
        Me.SkrytCes = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.RTBAng = New WindowsApplication4.RichTextBoxHS
        Me.RTBCes = New WindowsApplication4.RichTextBoxHS
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel
        Me.CheckBoxZvyrazneniAng = New System.Windows.Forms.CheckBox
        Me.CheckBoxPodbarveniAng = New System.Windows.Forms.CheckBox
        CType(Me.ButtonVpred, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonZpet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PocetOpakovani, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonNastavZalozku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarPauza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonKonec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonVpred
        '
        Me.ButtonVpred.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonVpred.Image = CType(resources.GetObject("ButtonVpred.Image"), System.Drawing.Image)
        Me.ButtonVpred.Location = New System.Drawing.Point(46, 7)
        Me.ButtonVpred.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ButtonVpred.Name = "ButtonVpred"
        Me.ButtonVpred.Size = New System.Drawing.Size(46, 37)
        Me.ButtonVpred.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonVpred.TabIndex = 31
        Me.ButtonVpred.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonVpred, "O jedno stránku vpřed")
        '
        'ButtonZpet
        '
        Me.ButtonZpet.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonZpet.Image = CType(resources.GetObject("ButtonZpet.Image"), System.Drawing.Image)
        Me.ButtonZpet.Location = New System.Drawing.Point(0, 7)
        Me.ButtonZpet.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.ButtonZpet.Name = "ButtonZpet"
        Me.ButtonZpet.Size = New System.Drawing.Size(41, 36)
        Me.ButtonZpet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonZpet.TabIndex = 30
        Me.ButtonZpet.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonZpet, "O jednu stránku zpět")
        '
        'PocetOpakovani
        '
        Me.PocetOpakovani.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PocetOpakovani.Image = CType(resources.GetObject("PocetOpakovani.Image"), System.Drawing.Image)
        Me.PocetOpakovani.Location = New System.Drawing.Point(195, 8)
        Me.PocetOpakovani.Name = "PocetOpakovani"
        Me.PocetOpakovani.Size = New System.Drawing.Size(35, 35)
        Me.PocetOpakovani.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PocetOpakovani.TabIndex = 71
        Me.PocetOpakovani.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.PocetOpakovani, "Počet opakování věty")
        '
        'ButtonNastavZalozku
        '
        Me.ButtonNastavZalozku.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonNastavZalozku.Image = CType(resources.GetObject("ButtonNastavZalozku.Image"), System.Drawing.Image)
        Me.ButtonNastavZalozku.Location = New System.Drawing.Point(235, 7)
        Me.ButtonNastavZalozku.Margin = New System.Windows.Forms.Padding(2, 3, 1, 3)
        Me.ButtonNastavZalozku.Name = "ButtonNastavZalozku"
        Me.ButtonNastavZalozku.Size = New System.Drawing.Size(42, 36)
        Me.ButtonNastavZalozku.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonNastavZalozku.TabIndex = 70
        Me.ButtonNastavZalozku.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonNastavZalozku, "Vložit záložku do knihy")
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonStop.Image = CType(resources.GetObject("ButtonStop.Image"), System.Drawing.Image)
        Me.ButtonStop.Location = New System.Drawing.Point(148, 7)
        Me.ButtonStop.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(42, 36)
        Me.ButtonStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonStop.TabIndex = 68
        Me.ButtonStop.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonStop, "Zastavit čtení")
        '
        'ButtonPlay
        '
        Me.ButtonPlay.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPlay.Image = CType(resources.GetObject("ButtonPlay.Image"), System.Drawing.Image)
        Me.ButtonPlay.Location = New System.Drawing.Point(96, 5)
        Me.ButtonPlay.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ButtonPlay.Name = "ButtonPlay"
        Me.ButtonPlay.Size = New System.Drawing.Size(48, 40)
        Me.ButtonPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonPlay.TabIndex = 67
        Me.ButtonPlay.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonPlay, "Spustit čtení")
        '
        'strankaAng
        '
        Me.strankaAng.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strankaAng.BackColor = System.Drawing.Color.Transparent
        Me.strankaAng.Location = New System.Drawing.Point(304, 539)
        Me.strankaAng.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.strankaAng.Name = "strankaAng"
        Me.strankaAng.Size = New System.Drawing.Size(112, 22)
        Me.strankaAng.TabIndex = 72
        Me.strankaAng.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelPauza
        '
        Me.LabelPauza.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelPauza.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.LabelPauza.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LabelPauza.ForeColor = System.Drawing.Color.Firebrick
        Me.LabelPauza.Location = New System.Drawing.Point(409, 13)
        Me.LabelPauza.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.LabelPauza.Name = "LabelPauza"
        Me.LabelPauza.Size = New System.Drawing.Size(40, 24)
        Me.LabelPauza.TabIndex = 74
        '
        'TrackBarPauza
        '
        Me.TrackBarPauza.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TrackBarPauza.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.TrackBarPauza.Location = New System.Drawing.Point(281, 3)
        Me.TrackBarPauza.Minimum = 1
        Me.TrackBarPauza.Name = "TrackBarPauza"
        Me.TrackBarPauza.Size = New System.Drawing.Size(123, 45)
        Me.TrackBarPauza.TabIndex = 73
        Me.ToolTipCti.SetToolTip(Me.TrackBarPauza, "Nastavení mezery mezi jednotlivými větami při čtení knihy")
        Me.TrackBarPauza.Value = 1
        '
        'ImageListZpet
        '
        Me.ImageListZpet.ImageStream = CType(resources.GetObject("ImageListZpet.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListZpet.TransparentColor = System.Drawing.Color.Black
        Me.ImageListZpet.Images.SetKeyName(0, "")
        Me.ImageListZpet.Images.SetKeyName(1, "")
        Me.ImageListZpet.Images.SetKeyName(2, "")
        '
        'ImageListVpred
        '
        Me.ImageListVpred.ImageStream = CType(resources.GetObject("ImageListVpred.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListVpred.TransparentColor = System.Drawing.Color.Black
        Me.ImageListVpred.Images.SetKeyName(0, "")
        Me.ImageListVpred.Images.SetKeyName(1, "")
        Me.ImageListVpred.Images.SetKeyName(2, "")
        '
        'ImageListCti
        '
        Me.ImageListCti.ImageStream = CType(resources.GetObject("ImageListCti.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListCti.TransparentColor = System.Drawing.Color.Black
        Me.ImageListCti.Images.SetKeyName(0, "")
        Me.ImageListCti.Images.SetKeyName(1, "")
        Me.ImageListCti.Images.SetKeyName(2, "")
        '
        'ImageListStop
        '
        Me.ImageListStop.ImageStream = CType(resources.GetObject("ImageListStop.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListStop.TransparentColor = System.Drawing.Color.Black
        Me.ImageListStop.Images.SetKeyName(0, "")
        Me.ImageListStop.Images.SetKeyName(1, "")
        Me.ImageListStop.Images.SetKeyName(2, "")
        '
        'ImageListNastavZalozku
        '
        Me.ImageListNastavZalozku.ImageStream = CType(resources.GetObject("ImageListNastavZalozku.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListNastavZalozku.TransparentColor = System.Drawing.Color.Black
        Me.ImageListNastavZalozku.Images.SetKeyName(0, "")
        Me.ImageListNastavZalozku.Images.SetKeyName(1, "")
        Me.ImageListNastavZalozku.Images.SetKeyName(2, "")
        '
        'ButtonKonec
        '
        Me.ButtonKonec.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonKonec.Image = CType(resources.GetObject("ButtonKonec.Image"), System.Drawing.Image)
        Me.ButtonKonec.Location = New System.Drawing.Point(85, 10)
        Me.ButtonKonec.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.ButtonKonec.Name = "ButtonKonec"
        Me.ButtonKonec.Size = New System.Drawing.Size(33, 37)
        Me.ButtonKonec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonKonec.TabIndex = 106
        Me.ButtonKonec.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonKonec, "Konec")
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonHelp.Image = CType(resources.GetObject("ButtonHelp.Image"), System.Drawing.Image)
        Me.ButtonHelp.Location = New System.Drawing.Point(51, 10)
        Me.ButtonHelp.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(28, 37)
        Me.ButtonHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonHelp.TabIndex = 105
        Me.ButtonHelp.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonHelp, "Nápověda")
        '
        'ButtonMenu
        '
        Me.ButtonMenu.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonMenu.Image = CType(resources.GetObject("ButtonMenu.Image"), System.Drawing.Image)
        Me.ButtonMenu.Location = New System.Drawing.Point(5, 10)
        Me.ButtonMenu.Margin = New System.Windows.Forms.Padding(5, 10, 3, 3)
        Me.ButtonMenu.Name = "ButtonMenu"
        Me.ButtonMenu.Size = New System.Drawing.Size(40, 37)
        Me.ButtonMenu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ButtonMenu.TabIndex = 107
        Me.ButtonMenu.TabStop = False
        Me.ToolTipCti.SetToolTip(Me.ButtonMenu, "Návrat na hlavní menu")
        '
        'ImageListMenu
        '
        Me.ImageListMenu.ImageStream = CType(resources.GetObject("ImageListMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMenu.TransparentColor = System.Drawing.Color.Black
        Me.ImageListMenu.Images.SetKeyName(0, "")
        Me.ImageListMenu.Images.SetKeyName(1, "")
        Me.ImageListMenu.Images.SetKeyName(2, "")
        '
        'strankaCes
        '
        Me.strankaCes.BackColor = System.Drawing.Color.Transparent
        Me.strankaCes.Location = New System.Drawing.Point(477, 539)
        Me.strankaCes.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.strankaCes.Name = "strankaCes"
        Me.strankaCes.Size = New System.Drawing.Size(120, 22)
        Me.strankaCes.TabIndex = 108
        '
        'ImageListHelp
        '
        Me.ImageListHelp.ImageStream = CType(resources.GetObject("ImageListHelp.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListHelp.TransparentColor = System.Drawing.Color.Black
        Me.ImageListHelp.Images.SetKeyName(0, "")
        Me.ImageListHelp.Images.SetKeyName(1, "")
        Me.ImageListHelp.Images.SetKeyName(2, "")
        '
        'ImageListKonec
        '
        Me.ImageListKonec.ImageStream = CType(resources.GetObject("ImageListKonec.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListKonec.TransparentColor = System.Drawing.Color.Black
        Me.ImageListKonec.Images.SetKeyName(0, "")
        Me.ImageListKonec.Images.SetKeyName(1, "")
        Me.ImageListKonec.Images.SetKeyName(2, "")
        '
        'ImageListOpakovat
        '
        Me.ImageListOpakovat.ImageStream = CType(resources.GetObject("ImageListOpakovat.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListOpakovat.TransparentColor = System.Drawing.Color.Black
        Me.ImageListOpakovat.Images.SetKeyName(0, "")
        Me.ImageListOpakovat.Images.SetKeyName(1, "")
        Me.ImageListOpakovat.Images.SetKeyName(2, "")
        Me.ImageListOpakovat.Images.SetKeyName(3, "")
        Me.ImageListOpakovat.Images.SetKeyName(4, "")
        Me.ImageListOpakovat.Images.SetKeyName(5, "")
        '
        'SkrytAng
        '
        Me.SkrytAng.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SkrytAng.AutoSize = True
        Me.SkrytAng.BackColor = System.Drawing.Color.Transparent
        Me.SkrytAng.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SkrytAng.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.SkrytAng.ForeColor = System.Drawing.Color.Gray
        Me.SkrytAng.Location = New System.Drawing.Point(70, 20)
        Me.SkrytAng.Name = "SkrytAng"
        Me.SkrytAng.Size = New System.Drawing.Size(87, 18)
        Me.SkrytAng.TabIndex = 113
        Me.SkrytAng.Text = "Skrýt text"
        Me.SkrytAng.UseVisualStyleBackColor = False
        '
        'SkrytCes
        '
        Me.SkrytCes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SkrytCes.AutoSize = True
        Me.SkrytCes.BackColor = System.Drawing.Color.Transparent
        Me.SkrytCes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SkrytCes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.SkrytCes.ForeColor = System.Drawing.Color.Gray
        Me.SkrytCes.Location = New System.Drawing.Point(737, 20)
        Me.SkrytCes.Name = "SkrytCes"
        Me.SkrytCes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SkrytCes.Size = New System.Drawing.Size(87, 18)
        Me.SkrytCes.TabIndex = 114
        Me.SkrytCes.Text = "Skrýt text"
        Me.SkrytCes.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(892, 641)
        Me.TableLayoutPanel1.TabIndex = 115
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackgroundImage = CType(resources.GetObject("TableLayoutPanel2.BackgroundImage"), System.Drawing.Image)
        Me.TableLayoutPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.57874!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.4685!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.200788!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.56693!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.042731!))
        Me.TableLayoutPanel2.Controls.Add(Me.SkrytAng, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.strankaCes, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.SkrytCes, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.strankaAng, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.RTBAng, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.RTBCes, 3, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 55)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.153502!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 84.55882!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.382353!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(892, 586)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'RTBAng
        '
        Me.RTBAng.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.RTBAng.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RTBAng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RTBAng.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBAng.Location = New System.Drawing.Point(70, 44)
        Me.RTBAng.Name = "RTBAng"
        Me.RTBAng.ReadOnly = True
        Me.RTBAng.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RTBAng.Size = New System.Drawing.Size(346, 489)
        Me.RTBAng.TabIndex = 11
        Me.RTBAng.Text = ""
        '
        'RTBCes
        '
        Me.RTBCes.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.RTBCes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RTBCes.Cursor = System.Windows.Forms.Cursors.No
        Me.RTBCes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBCes.Location = New System.Drawing.Point(477, 44)
        Me.RTBCes.Name = "RTBCes"
        Me.RTBCes.ReadOnly = True
        Me.RTBCes.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RTBCes.Size = New System.Drawing.Size(347, 489)
        Me.RTBCes.TabIndex = 12
        Me.RTBCes.Text = ""
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.96629!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.03371!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 197.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel2, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel3, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(892, 55)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.FlowLayoutPanel2.Controls.Add(Me.ButtonZpet)
        Me.FlowLayoutPanel2.Controls.Add(Me.ButtonVpred)
        Me.FlowLayoutPanel2.Controls.Add(Me.ButtonPlay)
        Me.FlowLayoutPanel2.Controls.Add(Me.ButtonStop)
        Me.FlowLayoutPanel2.Controls.Add(Me.PocetOpakovani)
        Me.FlowLayoutPanel2.Controls.Add(Me.ButtonNastavZalozku)
        Me.FlowLayoutPanel2.Controls.Add(Me.TrackBarPauza)
        Me.FlowLayoutPanel2.Controls.Add(Me.LabelPauza)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(187, 3)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(507, 52)
        Me.FlowLayoutPanel2.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonMenu)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonHelp)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonKonec)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(694, 3)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(198, 52)
        Me.FlowLayoutPanel1.TabIndex = 113
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.CheckBoxZvyrazneniAng)
        Me.FlowLayoutPanel3.Controls.Add(Me.CheckBoxPodbarveniAng)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.BottomUp
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(187, 55)
        Me.FlowLayoutPanel3.TabIndex = 114
        '
        'CheckBoxZvyrazneniAng
        '
        Me.CheckBoxZvyrazneniAng.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxZvyrazneniAng.AutoSize = True
        Me.CheckBoxZvyrazneniAng.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.CheckBoxZvyrazneniAng.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxZvyrazneniAng.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBoxZvyrazneniAng.ForeColor = System.Drawing.Color.Gray
        Me.CheckBoxZvyrazneniAng.Location = New System.Drawing.Point(25, 36)
        Me.CheckBoxZvyrazneniAng.Margin = New System.Windows.Forms.Padding(25, 3, 1, 1)
        Me.CheckBoxZvyrazneniAng.Name = "CheckBoxZvyrazneniAng"
        Me.CheckBoxZvyrazneniAng.Size = New System.Drawing.Size(144, 18)
        Me.CheckBoxZvyrazneniAng.TabIndex = 114
        Me.CheckBoxZvyrazneniAng.Text = "Zobraz podtrhávání"
        Me.CheckBoxZvyrazneniAng.UseVisualStyleBackColor = False
        '
        'CheckBoxPodbarveniAng
        '
        Me.CheckBoxPodbarveniAng.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxPodbarveniAng.AutoSize = True
        Me.CheckBoxPodbarveniAng.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.CheckBoxPodbarveniAng.Checked = True
        Me.CheckBoxPodbarveniAng.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPodbarveniAng.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxPodbarveniAng.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBoxPodbarveniAng.ForeColor = System.Drawing.Color.Gray
        Me.CheckBoxPodbarveniAng.Location = New System.Drawing.Point(25, 12)
        Me.CheckBoxPodbarveniAng.Margin = New System.Windows.Forms.Padding(25, 2, 1, 3)
        Me.CheckBoxPodbarveniAng.Name = "CheckBoxPodbarveniAng"
        Me.CheckBoxPodbarveniAng.Size = New System.Drawing.Size(138, 18)
        Me.CheckBoxPodbarveniAng.TabIndex = 112
        Me.CheckBoxPodbarveniAng.Text = "Zobraz podbarveni"
        Me.CheckBoxPodbarveniAng.UseVisualStyleBackColor = False
        '
        'FormCist
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(892, 641)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FormCist"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Poslechová kniha Holmes_1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ButtonVpred, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonZpet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PocetOpakovani, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonNastavZalozku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarPauza, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonKonec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
