<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrInvolucro_Soffitto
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
        Me.chkTettoGiardino = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCambiaColore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCAM = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPosIsolante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIsolante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.CtrNoSelezione1 = New ctrNoSelezione()
        Me.btnStruttura = New DevComponents.DotNetBar.ButtonX()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbSubStrato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTettoVerde = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.cmbVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        'chkTettoGiardino
        Me.chkTettoGiardino.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTettoGiardino.EnableMarkup = False
        Me.chkTettoGiardino.FocusCuesEnabled = False
        Me.chkTettoGiardino.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkTettoGiardino.Location = New System.Drawing.Point(19, 411)
        Me.chkTettoGiardino.Name = "chkTettoGiardino"
        Me.chkTettoGiardino.Size = New System.Drawing.Size(141, 35)
        Me.chkTettoGiardino.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkTettoGiardino.TabIndex = 8
        Me.chkTettoGiardino.Text = "Tetto giardino      "
        Me.chkTettoGiardino.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Isolamento a cappotto"
        'chkCambiaColore
        Me.chkCambiaColore.AutoSize = True
        Me.chkCambiaColore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCambiaColore.Enabled = False
        Me.chkCambiaColore.EnableMarkup = False
        Me.chkCambiaColore.FocusCuesEnabled = False
        Me.chkCambiaColore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkCambiaColore.Location = New System.Drawing.Point(19, 317)
        Me.chkCambiaColore.Name = "chkCambiaColore"
        Me.chkCambiaColore.Size = New System.Drawing.Size(292, 24)
        Me.chkCambiaColore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkCambiaColore.TabIndex = 6
        Me.chkCambiaColore.Text = "Cambia il colore della finitura esterna? " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkCambiaColore.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        'chkCAM
        Me.chkCAM.AutoSize = True
        Me.chkCAM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCAM.Enabled = False
        Me.chkCAM.EnableMarkup = False
        Me.chkCAM.FocusCuesEnabled = False
        Me.chkCAM.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkCAM.Location = New System.Drawing.Point(19, 280)
        Me.chkCAM.Name = "chkCAM"
        Me.chkCAM.Size = New System.Drawing.Size(273, 24)
        Me.chkCAM.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkCAM.TabIndex = 5
        Me.chkCAM.Text = "Il materiale rispetta i requisiti CAM? " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkCAM.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        'cmbColore
        Me.cmbColore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbColore.AutoItemHeight = False
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.Enabled = False
        Me.cmbColore.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        Me.cmbColore.IntegralHeight = False
        Me.cmbColore.ItemHeight = 23
        Me.cmbColore.Location = New System.Drawing.Point(19, 358)
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Size = New System.Drawing.Size(459, 29)
        Me.cmbColore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbColore.TabIndex = 7
        Me.cmbColore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.cmbColore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbColore.WatermarkText = "Colore del tetto"
        'cmbPosIsolante
        Me.cmbPosIsolante.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPosIsolante.AutoItemHeight = False
        Me.cmbPosIsolante.DisplayMember = "Text"
        Me.cmbPosIsolante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosIsolante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosIsolante.Enabled = False
        Me.cmbPosIsolante.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbPosIsolante.ForeColor = System.Drawing.Color.Black
        Me.cmbPosIsolante.FormattingEnabled = True
        Me.cmbPosIsolante.IntegralHeight = False
        Me.cmbPosIsolante.ItemHeight = 23
        Me.cmbPosIsolante.Location = New System.Drawing.Point(19, 234)
        Me.cmbPosIsolante.Name = "cmbPosIsolante"
        Me.cmbPosIsolante.Size = New System.Drawing.Size(459, 29)
        Me.cmbPosIsolante.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbPosIsolante.TabIndex = 4
        Me.cmbPosIsolante.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.cmbPosIsolante.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbPosIsolante.WatermarkText = "In quale posizione è l'isolante?"
        'cmbIsolante
        Me.cmbIsolante.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbIsolante.AutoItemHeight = False
        Me.cmbIsolante.DisplayMember = "Text"
        Me.cmbIsolante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsolante.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbIsolante.ForeColor = System.Drawing.Color.Black
        Me.cmbIsolante.FormattingEnabled = True
        Me.cmbIsolante.IntegralHeight = False
        Me.cmbIsolante.ItemHeight = 23
        Me.cmbIsolante.Location = New System.Drawing.Point(19, 188)
        Me.cmbIsolante.Name = "cmbIsolante"
        Me.cmbIsolante.Size = New System.Drawing.Size(459, 29)
        Me.cmbIsolante.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbIsolante.TabIndex = 3
        Me.cmbIsolante.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.cmbIsolante.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbIsolante.WatermarkText = "Il tetto ha un cappotto applicato?"
        'CtrNoSelezione1
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(189, 548)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(119, 33)
        Me.CtrNoSelezione1.TabIndex = 18
        Me.CtrNoSelezione1.Visible = False
        'btnStruttura
        Me.btnStruttura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStruttura.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStruttura.AutoExpandOnClick = True
        Me.btnStruttura.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnStruttura.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStruttura.FocusCuesEnabled = False
        Me.btnStruttura.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.btnStruttura.Location = New System.Drawing.Point(19, 67)
        Me.btnStruttura.Name = "btnStruttura"
        Me.btnStruttura.PopupSide = DevComponents.DotNetBar.ePopupSide.Bottom
        Me.btnStruttura.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.btnStruttura.ShowSubItems = False
        Me.btnStruttura.Size = New System.Drawing.Size(459, 30)
        Me.btnStruttura.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnStruttura.TabIndex = 1
        Me.btnStruttura.Text = "seleziona una struttura..."
        'txtNome
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.AutoSelectAll = True
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(19, 21)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(459, 29)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome del tetto"
        'cmbSubStrato
        Me.cmbSubStrato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSubStrato.AutoItemHeight = False
        Me.cmbSubStrato.DisplayMember = "Text"
        Me.cmbSubStrato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSubStrato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubStrato.Enabled = False
        Me.cmbSubStrato.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbSubStrato.ForeColor = System.Drawing.Color.Black
        Me.cmbSubStrato.FormattingEnabled = True
        Me.cmbSubStrato.IntegralHeight = False
        Me.cmbSubStrato.ItemHeight = 23
        Me.cmbSubStrato.Location = New System.Drawing.Point(19, 500)
        Me.cmbSubStrato.Name = "cmbSubStrato"
        Me.cmbSubStrato.Size = New System.Drawing.Size(459, 29)
        Me.cmbSubStrato.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbSubStrato.TabIndex = 10
        Me.cmbSubStrato.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.cmbSubStrato.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbSubStrato.WatermarkText = "Substrato"
        'cmbTettoVerde
        Me.cmbTettoVerde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTettoVerde.AutoItemHeight = False
        Me.cmbTettoVerde.DisplayMember = "Text"
        Me.cmbTettoVerde.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTettoVerde.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTettoVerde.Enabled = False
        Me.cmbTettoVerde.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTettoVerde.ForeColor = System.Drawing.Color.Black
        Me.cmbTettoVerde.FormattingEnabled = True
        Me.cmbTettoVerde.IntegralHeight = False
        Me.cmbTettoVerde.ItemHeight = 23
        Me.cmbTettoVerde.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbTettoVerde.Location = New System.Drawing.Point(19, 455)
        Me.cmbTettoVerde.Name = "cmbTettoVerde"
        Me.cmbTettoVerde.Size = New System.Drawing.Size(459, 29)
        Me.cmbTettoVerde.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTettoVerde.TabIndex = 9
        Me.cmbTettoVerde.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.cmbTettoVerde.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTettoVerde.WatermarkText = "Come è realizzato il tetto verde?"
        'ComboItem1
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem1.Text = "Intensivo"
        'ComboItem2
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem2.Text = "Estensivo"
        'cmbVerso
        Me.cmbVerso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVerso.AutoItemHeight = False
        Me.cmbVerso.DisplayMember = "Text"
        Me.cmbVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbVerso.FormattingEnabled = True
        Me.cmbVerso.IntegralHeight = False
        Me.cmbVerso.ItemHeight = 23
        Me.cmbVerso.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4, Me.ComboItem5})
        Me.cmbVerso.Location = New System.Drawing.Point(19, 116)
        Me.cmbVerso.Name = "cmbVerso"
        Me.cmbVerso.Size = New System.Drawing.Size(459, 29)
        Me.cmbVerso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbVerso.TabIndex = 2
        Me.cmbVerso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.cmbVerso.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbVerso.WatermarkText = "Dove disperde?"
        'ComboItem3
        Me.ComboItem3.FontName = "Segoe ui"
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.Text = "Esterno"
        'ComboItem4
        Me.ComboItem4.FontName = "Segoe ui"
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.Text = "Ambiente non climatizzato"
        'ComboItem5
        Me.ComboItem5.FontName = "Segoe ui"
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.Text = "Interno"
        'LinkLabel1
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(17, 548)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(123, 19)
        Me.LinkLabel1.TabIndex = 25
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Applica a selezione"
        'ctrInvolucro_Soffitto
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.cmbVerso)
        Me.Controls.Add(Me.cmbTettoVerde)
        Me.Controls.Add(Me.cmbSubStrato)
        Me.Controls.Add(Me.chkTettoGiardino)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkCambiaColore)
        Me.Controls.Add(Me.chkCAM)
        Me.Controls.Add(Me.cmbColore)
        Me.Controls.Add(Me.cmbPosIsolante)
        Me.Controls.Add(Me.cmbIsolante)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Controls.Add(Me.btnStruttura)
        Me.Controls.Add(Me.txtNome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrInvolucro_Soffitto"
        Me.Size = New System.Drawing.Size(499, 590)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkTettoGiardino As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCambiaColore As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCAM As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbColore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPosIsolante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIsolante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CtrNoSelezione1 As ctrNoSelezione
    Friend WithEvents btnStruttura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbSubStrato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTettoVerde As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

End Class
