Partial Class FormStavZpracovaniCD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents ButtonStorno As System.Windows.Forms.Button
    Friend WithEvents LabelStav As System.Windows.Forms.Label
    Friend WithEvents LabelLekce As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StavZpracovani As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolTipZprac As System.Windows.Forms.ToolTip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LabelUkoncit As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormStavZpracovaniCD))
        Me.ButtonStorno = New System.Windows.Forms.Button
        Me.LabelStav = New System.Windows.Forms.Label
        Me.LabelLekce = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolTipZprac = New System.Windows.Forms.ToolTip(Me.components)
        Me.StavZpracovani = New System.Windows.Forms.ProgressBar
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.LabelUkoncit = New System.Windows.Forms.Label
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'ButtonStorno
        '
        Me.ButtonStorno.BackColor = System.Drawing.Color.Transparent
        Me.ButtonStorno.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonStorno.Location = New System.Drawing.Point(201, 80)
        Me.ButtonStorno.Name = "ButtonStorno"
        Me.ButtonStorno.Size = New System.Drawing.Size(80, 24)
        Me.ButtonStorno.TabIndex = 2
        Me.ButtonStorno.Text = "Storno"
        Me.ButtonStorno.UseVisualStyleBackColor = False
        '
        'LabelStav
        '
        Me.LabelStav.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.LabelStav.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelStav.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LabelStav.ForeColor = System.Drawing.Color.Firebrick
        Me.LabelStav.Location = New System.Drawing.Point(97, 80)
        Me.LabelStav.Name = "LabelStav"
        Me.LabelStav.Size = New System.Drawing.Size(72, 16)
        Me.LabelStav.TabIndex = 3
        Me.LabelStav.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelLekce
        '
        Me.LabelLekce.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.LabelLekce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelLekce.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LabelLekce.ForeColor = System.Drawing.Color.Firebrick
        Me.LabelLekce.Location = New System.Drawing.Point(23, 80)
        Me.LabelLekce.Name = "LabelLekce"
        Me.LabelLekce.Size = New System.Drawing.Size(48, 16)
        Me.LabelLekce.TabIndex = 4
        Me.LabelLekce.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(23, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Lekce"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(110, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Slovíčko"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StavZpracovani
        '
        Me.StavZpracovani.Location = New System.Drawing.Point(23, 12)
        Me.StavZpracovani.Name = "StavZpracovani"
        Me.StavZpracovani.Size = New System.Drawing.Size(258, 23)
        Me.StavZpracovani.TabIndex = 7
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'LabelUkoncit
        '
        Me.LabelUkoncit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LabelUkoncit.ForeColor = System.Drawing.Color.Firebrick
        Me.LabelUkoncit.Location = New System.Drawing.Point(25, 38)
        Me.LabelUkoncit.Name = "LabelUkoncit"
        Me.LabelUkoncit.Size = New System.Drawing.Size(256, 18)
        Me.LabelUkoncit.TabIndex = 8
        Me.LabelUkoncit.Text = "Dokončuji aktuální lekci"
        Me.LabelUkoncit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelUkoncit.Visible = False
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerReportsProgress = True
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'FormStavZpracovaniCD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.CancelButton = Me.ButtonStorno
        Me.ClientSize = New System.Drawing.Size(302, 112)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelUkoncit)
        Me.Controls.Add(Me.StavZpracovani)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelLekce)
        Me.Controls.Add(Me.LabelStav)
        Me.Controls.Add(Me.ButtonStorno)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(308, 144)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(308, 144)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(308, 144)
        Me.Name = "FormStavZpracovaniCD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pracuji"
        Me.ResumeLayout(False)

    End Sub

End Class
