Partial Class FormCD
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxLekce As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCesta As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCesta As System.Windows.Forms.Button
    Friend WithEvents RadioButtonWav As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMp3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownAng As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownCes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownMeziSlovicky As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownMeziDvojici As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonVytvorit As System.Windows.Forms.Button
    Friend WithEvents ButtonZpet As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialogCesta As System.Windows.Forms.FolderBrowserDialog

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckedListBoxLekce = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxCesta = New System.Windows.Forms.TextBox
        Me.ButtonCesta = New System.Windows.Forms.Button
        Me.RadioButtonWav = New System.Windows.Forms.RadioButton
        Me.RadioButtonMp3 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumericUpDownAng = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.NumericUpDownCes = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumericUpDownMeziSlovicky = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDownMeziDvojici = New System.Windows.Forms.NumericUpDown
        Me.ButtonVytvorit = New System.Windows.Forms.Button
        Me.ButtonZpet = New System.Windows.Forms.Button
        Me.FolderBrowserDialogCesta = New System.Windows.Forms.FolderBrowserDialog
        CType(Me.NumericUpDownAng, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMeziSlovicky, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMeziDvojici, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lekce (strana - kapitola):"
        '
        'CheckedListBoxLekce
        '
        Me.CheckedListBoxLekce.CheckOnClick = True
        Me.CheckedListBoxLekce.Location = New System.Drawing.Point(12, 28)
        Me.CheckedListBoxLekce.Name = "CheckedListBoxLekce"
        Me.CheckedListBoxLekce.Size = New System.Drawing.Size(300, 94)
        Me.CheckedListBoxLekce.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Cílový adresář:"
        '
        'TextBoxCesta
        '
        Me.TextBoxCesta.Location = New System.Drawing.Point(12, 148)
        Me.TextBoxCesta.Name = "TextBoxCesta"
        Me.TextBoxCesta.Size = New System.Drawing.Size(266, 20)
        Me.TextBoxCesta.TabIndex = 3
        '
        'ButtonCesta
        '
        Me.ButtonCesta.Location = New System.Drawing.Point(284, 147)
        Me.ButtonCesta.Name = "ButtonCesta"
        Me.ButtonCesta.Size = New System.Drawing.Size(28, 22)
        Me.ButtonCesta.TabIndex = 4
        Me.ButtonCesta.Text = "..."
        '
        'RadioButtonWav
        '
        Me.RadioButtonWav.Checked = True
        Me.RadioButtonWav.Location = New System.Drawing.Point(12, 176)
        Me.RadioButtonWav.Name = "RadioButtonWav"
        Me.RadioButtonWav.Size = New System.Drawing.Size(60, 20)
        Me.RadioButtonWav.TabIndex = 5
        Me.RadioButtonWav.TabStop = True
        Me.RadioButtonWav.Text = "WAV"
        '
        'RadioButtonMp3
        '
        Me.RadioButtonMp3.Location = New System.Drawing.Point(80, 176)
        Me.RadioButtonMp3.Name = "RadioButtonMp3"
        Me.RadioButtonMp3.Size = New System.Drawing.Size(60, 20)
        Me.RadioButtonMp3.TabIndex = 6
        Me.RadioButtonMp3.Text = "MP3"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Opakovat anglickou větu:"
        '
        'NumericUpDownAng
        '
        Me.NumericUpDownAng.Location = New System.Drawing.Point(252, 204)
        Me.NumericUpDownAng.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownAng.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownAng.Name = "NumericUpDownAng"
        Me.NumericUpDownAng.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownAng.TabIndex = 8
        Me.NumericUpDownAng.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Opakovat českou větu:"
        '
        'NumericUpDownCes
        '
        Me.NumericUpDownCes.Location = New System.Drawing.Point(252, 230)
        Me.NumericUpDownCes.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownCes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownCes.Name = "NumericUpDownCes"
        Me.NumericUpDownCes.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownCes.TabIndex = 10
        Me.NumericUpDownCes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 258)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Mezera mezi slovíčky (s):"
        '
        'NumericUpDownMeziSlovicky
        '
        Me.NumericUpDownMeziSlovicky.DecimalPlaces = 1
        Me.NumericUpDownMeziSlovicky.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownMeziSlovicky.Location = New System.Drawing.Point(252, 256)
        Me.NumericUpDownMeziSlovicky.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownMeziSlovicky.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownMeziSlovicky.Name = "NumericUpDownMeziSlovicky"
        Me.NumericUpDownMeziSlovicky.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownMeziSlovicky.TabIndex = 12
        Me.NumericUpDownMeziSlovicky.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 284)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Mezera mezi dvojicemi (s):"
        '
        'NumericUpDownMeziDvojici
        '
        Me.NumericUpDownMeziDvojici.DecimalPlaces = 1
        Me.NumericUpDownMeziDvojici.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownMeziDvojici.Location = New System.Drawing.Point(252, 282)
        Me.NumericUpDownMeziDvojici.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownMeziDvojici.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownMeziDvojici.Name = "NumericUpDownMeziDvojici"
        Me.NumericUpDownMeziDvojici.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownMeziDvojici.TabIndex = 14
        Me.NumericUpDownMeziDvojici.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'ButtonVytvorit
        '
        Me.ButtonVytvorit.Location = New System.Drawing.Point(146, 316)
        Me.ButtonVytvorit.Name = "ButtonVytvorit"
        Me.ButtonVytvorit.Size = New System.Drawing.Size(80, 24)
        Me.ButtonVytvorit.TabIndex = 15
        Me.ButtonVytvorit.Text = "Vytvořit"
        '
        'ButtonZpet
        '
        Me.ButtonZpet.Location = New System.Drawing.Point(232, 316)
        Me.ButtonZpet.Name = "ButtonZpet"
        Me.ButtonZpet.Size = New System.Drawing.Size(80, 24)
        Me.ButtonZpet.TabIndex = 16
        Me.ButtonZpet.Text = "Zpět"
        '
        'FormCD
        '
        Me.AcceptButton = Me.ButtonVytvorit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(324, 352)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckedListBoxLekce)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxCesta)
        Me.Controls.Add(Me.ButtonCesta)
        Me.Controls.Add(Me.RadioButtonWav)
        Me.Controls.Add(Me.RadioButtonMp3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDownAng)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDownCes)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NumericUpDownMeziSlovicky)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NumericUpDownMeziDvojici)
        Me.Controls.Add(Me.ButtonVytvorit)
        Me.Controls.Add(Me.ButtonZpet)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vytvoření zvukových souborů"
        CType(Me.NumericUpDownAng, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMeziSlovicky, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMeziDvojici, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
