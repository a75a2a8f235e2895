<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrUtilizzatore_Illuminazione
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkFoto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbStato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPotenza = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNumero = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkRelamping = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.chkControlloAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CtrNoSelezione1 = New ctrNoSelezione()
        Me.SuspendLayout()
        '
        'chkFoto
        '
        '
        '
        '
        Me.chkFoto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFoto.EnableMarkup = False
        Me.chkFoto.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkFoto.Location = New System.Drawing.Point(27, 367)
        Me.chkFoto.Name = "chkFoto"
        Me.chkFoto.Size = New System.Drawing.Size(318, 30)
        Me.chkFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkFoto.TabIndex = 5
        Me.chkFoto.Text = "Collegato al fotovoltaico"
        Me.chkFoto.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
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
        Me.cmbStato.Location = New System.Drawing.Point(30, 397)
        Me.cmbStato.Name = "cmbStato"
        Me.cmbStato.Size = New System.Drawing.Size(353, 29)
        Me.cmbStato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStato.TabIndex = 2
        Me.cmbStato.Visible = False
        Me.cmbStato.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(149, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 21)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "W"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(27, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Potenza"
        '
        'txtPotenza
        '
        Me.txtPotenza.AutoSelectAll = True
        Me.txtPotenza.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPotenza.Border.Class = "TextBoxBorder"
        Me.txtPotenza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenza.DisabledBackColor = System.Drawing.Color.White
        Me.txtPotenza.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenza.ForeColor = System.Drawing.Color.Black
        Me.txtPotenza.Location = New System.Drawing.Point(27, 94)
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.PreventEnterBeep = True
        Me.txtPotenza.Size = New System.Drawing.Size(116, 29)
        Me.txtPotenza.TabIndex = 3
        Me.txtPotenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenza.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtPotenza.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtPotenza.WatermarkText = "Potenza"
        '
        'cmbTipologia
        '
        Me.cmbTipologia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipologia.AutoItemHeight = False
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia.Enabled = False
        Me.cmbTipologia.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.IntegralHeight = False
        Me.cmbTipologia.ItemHeight = 23
        Me.cmbTipologia.Location = New System.Drawing.Point(27, 259)
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Size = New System.Drawing.Size(353, 29)
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipologia.TabIndex = 1
        Me.cmbTipologia.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbTipologia.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipologia.WatermarkText = "Relamping"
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
        Me.txtNome.Size = New System.Drawing.Size(353, 29)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome punto luce"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(27, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Numero"
        '
        'txtNumero
        '
        Me.txtNumero.AutoSelectAll = True
        Me.txtNumero.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNumero.Border.Class = "TextBoxBorder"
        Me.txtNumero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNumero.DisabledBackColor = System.Drawing.Color.White
        Me.txtNumero.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtNumero.ForeColor = System.Drawing.Color.Black
        Me.txtNumero.Location = New System.Drawing.Point(27, 162)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.PreventEnterBeep = True
        Me.txtNumero.Size = New System.Drawing.Size(116, 29)
        Me.txtNumero.TabIndex = 4
        Me.txtNumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumero.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtNumero.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNumero.WatermarkText = "Numero"
        '
        'chkRelamping
        '
        '
        '
        '
        Me.chkRelamping.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelamping.EnableMarkup = False
        Me.chkRelamping.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkRelamping.Location = New System.Drawing.Point(27, 223)
        Me.chkRelamping.Name = "chkRelamping"
        Me.chkRelamping.Size = New System.Drawing.Size(318, 30)
        Me.chkRelamping.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRelamping.TabIndex = 33
        Me.chkRelamping.Text = "Relamping"
        Me.chkRelamping.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(27, 452)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(123, 19)
        Me.LinkLabel1.TabIndex = 34
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Applica a selezione"
        '
        'chkControlloAuto
        '
        '
        '
        '
        Me.chkControlloAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkControlloAuto.EnableMarkup = False
        Me.chkControlloAuto.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkControlloAuto.Location = New System.Drawing.Point(27, 304)
        Me.chkControlloAuto.Name = "chkControlloAuto"
        Me.chkControlloAuto.Size = New System.Drawing.Size(318, 30)
        Me.chkControlloAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkControlloAuto.TabIndex = 35
        Me.chkControlloAuto.Text = "Sistema di controllo automatico"
        Me.chkControlloAuto.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'CtrNoSelezione1
        '
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(198, 470)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(119, 96)
        Me.CtrNoSelezione1.TabIndex = 22
        Me.CtrNoSelezione1.Visible = False
        '
        'ctrUtilizzatore_Illuminazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkControlloAuto)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.chkRelamping)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNumero)
        Me.Controls.Add(Me.chkFoto)
        Me.Controls.Add(Me.cmbStato)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPotenza)
        Me.Controls.Add(Me.cmbTipologia)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Controls.Add(Me.txtNome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrUtilizzatore_Illuminazione"
        Me.Size = New System.Drawing.Size(420, 620)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkFoto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbStato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPotenza As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CtrNoSelezione1 As ctrNoSelezione
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkRelamping As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents chkControlloAuto As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
