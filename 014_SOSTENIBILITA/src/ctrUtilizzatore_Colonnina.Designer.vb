<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrUtilizzatore_Colonnina
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbTipoRicarica = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCapacita = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAutonomia = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMedia = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CtrNoSelezione1 = New SOSTENIBILITA.ctrNoSelezione()
        Me.cmbStato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.chkFoto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNome
        '
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.AutoSelectAll = True
        Me.txtNome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(30, 28)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(382, 29)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome colonnina"
        '
        'cmbTipoRicarica
        '
        Me.cmbTipoRicarica.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoRicarica.AutoItemHeight = False
        Me.cmbTipoRicarica.DisplayMember = "Text"
        Me.cmbTipoRicarica.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoRicarica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoRicarica.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoRicarica.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoRicarica.FormattingEnabled = True
        Me.cmbTipoRicarica.IntegralHeight = False
        Me.cmbTipoRicarica.ItemHeight = 23
        Me.cmbTipoRicarica.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbTipoRicarica.Location = New System.Drawing.Point(30, 83)
        Me.cmbTipoRicarica.Name = "cmbTipoRicarica"
        Me.cmbTipoRicarica.Size = New System.Drawing.Size(382, 29)
        Me.cmbTipoRicarica.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoRicarica.TabIndex = 1
        Me.cmbTipoRicarica.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTipoRicarica.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoRicarica.WatermarkText = "Tipologia di ricarica"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Presa elettrica casalinga"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Wall box"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Stazione di ricarica rapida"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Stazione di ricarica ultrarapida"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(149, 216)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 21)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "kWh"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(27, 196)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Capacità batteria"
        '
        'txtCapacita
        '
        Me.txtCapacita.AutoSelectAll = True
        Me.txtCapacita.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCapacita.Border.Class = "TextBoxBorder"
        Me.txtCapacita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCapacita.DisabledBackColor = System.Drawing.Color.White
        Me.txtCapacita.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCapacita.ForeColor = System.Drawing.Color.Black
        Me.txtCapacita.Location = New System.Drawing.Point(27, 212)
        Me.txtCapacita.Name = "txtCapacita"
        Me.txtCapacita.PreventEnterBeep = True
        Me.txtCapacita.Size = New System.Drawing.Size(116, 29)
        Me.txtCapacita.TabIndex = 3
        Me.txtCapacita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCapacita.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCapacita.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtCapacita.WatermarkText = "Capacità"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(149, 282)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 21)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "km"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(27, 262)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Autonomia"
        '
        'txtAutonomia
        '
        Me.txtAutonomia.AutoSelectAll = True
        Me.txtAutonomia.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAutonomia.Border.Class = "TextBoxBorder"
        Me.txtAutonomia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAutonomia.DisabledBackColor = System.Drawing.Color.White
        Me.txtAutonomia.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtAutonomia.ForeColor = System.Drawing.Color.Black
        Me.txtAutonomia.Location = New System.Drawing.Point(27, 278)
        Me.txtAutonomia.Name = "txtAutonomia"
        Me.txtAutonomia.PreventEnterBeep = True
        Me.txtAutonomia.Size = New System.Drawing.Size(116, 29)
        Me.txtAutonomia.TabIndex = 4
        Me.txtAutonomia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAutonomia.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtAutonomia.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtAutonomia.WatermarkText = "Autonomia"
        '
        'txtMedia
        '
        Me.txtMedia.AutoSelectAll = True
        Me.txtMedia.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtMedia.Border.Class = "TextBoxBorder"
        Me.txtMedia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMedia.DisabledBackColor = System.Drawing.Color.White
        Me.txtMedia.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtMedia.ForeColor = System.Drawing.Color.Black
        Me.txtMedia.Location = New System.Drawing.Point(27, 344)
        Me.txtMedia.Name = "txtMedia"
        Me.txtMedia.PreventEnterBeep = True
        Me.txtMedia.Size = New System.Drawing.Size(116, 29)
        Me.txtMedia.TabIndex = 5
        Me.txtMedia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMedia.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtMedia.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtMedia.WatermarkText = "Media giorno"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(27, 328)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Media giornaliera"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(149, 348)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 21)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "km"
        '
        'CtrNoSelezione1
        '
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(293, 216)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(119, 96)
        Me.CtrNoSelezione1.TabIndex = 4
        Me.CtrNoSelezione1.Visible = False
        '
        'cmbStato
        '
        Me.cmbStato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStato.AutoItemHeight = False
        Me.cmbStato.DisplayMember = "Text"
        Me.cmbStato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStato.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbStato.ForeColor = System.Drawing.Color.Black
        Me.cmbStato.FormattingEnabled = True
        Me.cmbStato.IntegralHeight = False
        Me.cmbStato.ItemHeight = 23
        Me.cmbStato.Items.AddRange(New Object() {Me.ComboItem34, Me.ComboItem35, Me.ComboItem36})
        Me.cmbStato.Location = New System.Drawing.Point(30, 138)
        Me.cmbStato.Name = "cmbStato"
        Me.cmbStato.Size = New System.Drawing.Size(382, 29)
        Me.cmbStato.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbStato.TabIndex = 2
        Me.cmbStato.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbStato.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbStato.WatermarkText = "E' un nuovo elemento o era già presente?"
        '
        'ComboItem34
        '
        Me.ComboItem34.FontSize = 12.0!
        Me.ComboItem34.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem34.Text = "Esistente"
        '
        'ComboItem35
        '
        Me.ComboItem35.FontSize = 12.0!
        Me.ComboItem35.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem35.Text = "Nuovo"
        '
        'ComboItem36
        '
        Me.ComboItem36.FontSize = 12.0!
        Me.ComboItem36.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem36.Text = "Esistente e conservato"
        '
        'chkFoto
        '
        Me.chkFoto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFoto.EnableMarkup = False
        Me.chkFoto.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkFoto.Location = New System.Drawing.Point(30, 473)
        Me.chkFoto.Name = "chkFoto"
        Me.chkFoto.Size = New System.Drawing.Size(318, 30)
        Me.chkFoto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkFoto.TabIndex = 6
        Me.chkFoto.Text = "Collegato al fotovoltaico"
        Me.chkFoto.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(27, 520)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(105, 13)
        Me.LinkLabel1.TabIndex = 7
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Applica a selezione"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(24, 394)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Angolo rotazione"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.NumericUpDown1.Location = New System.Drawing.Point(27, 410)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(96, 29)
        Me.NumericUpDown1.TabIndex = 6
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrUtilizzatore_Colonnina
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.chkFoto)
        Me.Controls.Add(Me.cmbStato)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMedia)
        Me.Controls.Add(Me.txtAutonomia)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCapacita)
        Me.Controls.Add(Me.cmbTipoRicarica)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Controls.Add(Me.txtNome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrUtilizzatore_Colonnina"
        Me.Size = New System.Drawing.Size(449, 565)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtrNoSelezione1 As SOSTENIBILITA.ctrNoSelezione
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbTipoRicarica As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCapacita As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAutonomia As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtMedia As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbStato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents chkFoto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

End Class
