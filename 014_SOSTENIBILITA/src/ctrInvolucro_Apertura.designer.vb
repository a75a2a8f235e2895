<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrInvolucro_Apertura
    Inherits System.Windows.Forms.UserControl

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        btnStruttura = New DevComponents.DotNetBar.ButtonX()
        txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Label1 = New Label()
        cmbSchermatura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem7 = New DevComponents.Editors.ComboItem()
        ComboItem1 = New DevComponents.Editors.ComboItem()
        ComboItem2 = New DevComponents.Editors.ComboItem()
        ComboItem3 = New DevComponents.Editors.ComboItem()
        ComboItem4 = New DevComponents.Editors.ComboItem()
        ComboItem5 = New DevComponents.Editors.ComboItem()
        ComboItem6 = New DevComponents.Editors.ComboItem()
        Label3 = New Label()
        Label2 = New Label()
        txtHTerra = New DevComponents.DotNetBar.Controls.TextBoxX()
        cmbSerramenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem38 = New DevComponents.Editors.ComboItem()
        ComboItem39 = New DevComponents.Editors.ComboItem()
        ComboItem40 = New DevComponents.Editors.ComboItem()
        ComboItem41 = New DevComponents.Editors.ComboItem()
        ComboItem42 = New DevComponents.Editors.ComboItem()
        Label11 = New Label()
        LinkLabel1 = New LinkLabel()
        CtrNoSelezione1 = New ctrNoSelezione()
        SuspendLayout()
        ' 
        ' btnStruttura
        ' 
        btnStruttura.AccessibleRole = AccessibleRole.PushButton
        btnStruttura.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnStruttura.AutoExpandOnClick = True
        btnStruttura.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btnStruttura.Cursor = Cursors.Hand
        btnStruttura.FocusCuesEnabled = False
        btnStruttura.Font = New Font("Segoe UI", 12F, FontStyle.Italic)
        btnStruttura.Location = New Point(21, 70)
        btnStruttura.Name = "btnStruttura"
        btnStruttura.PopupSide = DevComponents.DotNetBar.ePopupSide.Bottom
        btnStruttura.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        btnStruttura.ShowSubItems = False
        btnStruttura.Size = New Size(385, 30)
        btnStruttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        btnStruttura.TabIndex = 1
        btnStruttura.Text = "seleziona una struttura..."
        ' 
        ' txtNome
        ' 
        txtNome.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtNome.AutoSelectAll = True
        txtNome.BackColor = Color.White
        txtNome.Border.Class = "TextBoxBorder"
        txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txtNome.DisabledBackColor = Color.White
        txtNome.Font = New Font("Segoe UI", 12F)
        txtNome.ForeColor = Color.Black
        txtNome.Location = New Point(21, 24)
        txtNome.Name = "txtNome"
        txtNome.PreventEnterBeep = True
        txtNome.Size = New Size(385, 29)
        txtNome.TabIndex = 0
        txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        txtNome.WatermarkFont = New Font("Segoe UI", 12F, FontStyle.Italic)
        txtNome.WatermarkText = "Nome dell'apertura"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        Label1.ForeColor = Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label1.Location = New Point(18, 120)
        Label1.Name = "Label1"
        Label1.Size = New Size(72, 13)
        Label1.TabIndex = 10
        Label1.Text = "Schermatura"
        ' 
        ' cmbSchermatura
        ' 
        cmbSchermatura.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbSchermatura.AutoItemHeight = False
        cmbSchermatura.DisplayMember = "Text"
        cmbSchermatura.DrawMode = DrawMode.OwnerDrawFixed
        cmbSchermatura.DropDownStyle = ComboBoxStyle.DropDownList
        cmbSchermatura.Font = New Font("Segoe UI", 12F, FontStyle.Italic)
        cmbSchermatura.ForeColor = Color.Black
        cmbSchermatura.FormattingEnabled = True
        cmbSchermatura.IntegralHeight = False
        cmbSchermatura.ItemHeight = 23
        cmbSchermatura.Items.AddRange(New Object() {ComboItem7, ComboItem1, ComboItem2, ComboItem3, ComboItem4, ComboItem5, ComboItem6})
        cmbSchermatura.Location = New Point(21, 140)
        cmbSchermatura.Name = "cmbSchermatura"
        cmbSchermatura.Size = New Size(385, 29)
        cmbSchermatura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        cmbSchermatura.TabIndex = 2
        cmbSchermatura.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        cmbSchermatura.WatermarkFont = New Font("Segoe UI", 12F, FontStyle.Italic)
        cmbSchermatura.WatermarkText = "Il serramento ha una schermatura?"
        ' 
        ' ComboItem7
        ' 
        ComboItem7.FontSize = 12F
        ComboItem7.FontStyle = FontStyle.Italic
        ComboItem7.Text = "Assente"
        ' 
        ' ComboItem1
        ' 
        ComboItem1.FontSize = 12F
        ComboItem1.FontStyle = FontStyle.Italic
        ComboItem1.Text = "Persiane"
        ' 
        ' ComboItem2
        ' 
        ComboItem2.FontSize = 12F
        ComboItem2.FontStyle = FontStyle.Italic
        ComboItem2.Text = "Tapparelle"
        ' 
        ' ComboItem3
        ' 
        ComboItem3.FontSize = 12F
        ComboItem3.FontStyle = FontStyle.Italic
        ComboItem3.Text = "Frangisole"
        ' 
        ' ComboItem4
        ' 
        ComboItem4.FontSize = 12F
        ComboItem4.FontStyle = FontStyle.Italic
        ComboItem4.Text = "Tenda veneziana"
        ' 
        ' ComboItem5
        ' 
        ComboItem5.FontSize = 12F
        ComboItem5.FontStyle = FontStyle.Italic
        ComboItem5.Text = "Tenda avvolgibile"
        ' 
        ' ComboItem6
        ' 
        ComboItem6.FontSize = 12F
        ComboItem6.FontStyle = FontStyle.Italic
        ComboItem6.Text = "Tenda interna"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI", 12F)
        Label3.ForeColor = Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label3.Location = New Point(143, 274)
        Label3.Name = "Label3"
        Label3.Size = New Size(24, 21)
        Label3.TabIndex = 13
        Label3.Text = "m"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        Label2.ForeColor = Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label2.Location = New Point(18, 254)
        Label2.Name = "Label2"
        Label2.Size = New Size(87, 13)
        Label2.TabIndex = 12
        Label2.Text = "Altezza da terra"
        ' 
        ' txtHTerra
        ' 
        txtHTerra.AutoSelectAll = True
        txtHTerra.BackColor = Color.White
        txtHTerra.Border.Class = "TextBoxBorder"
        txtHTerra.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txtHTerra.DisabledBackColor = Color.White
        txtHTerra.Font = New Font("Segoe UI", 12F)
        txtHTerra.ForeColor = Color.Black
        txtHTerra.Location = New Point(21, 270)
        txtHTerra.Name = "txtHTerra"
        txtHTerra.PreventEnterBeep = True
        txtHTerra.Size = New Size(116, 29)
        txtHTerra.TabIndex = 4
        txtHTerra.TextAlign = HorizontalAlignment.Right
        txtHTerra.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        txtHTerra.WatermarkFont = New Font("Segoe UI", 12F, FontStyle.Italic)
        txtHTerra.WatermarkText = "H da terra"
        ' 
        ' cmbSerramenti
        ' 
        cmbSerramenti.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbSerramenti.AutoItemHeight = False
        cmbSerramenti.DisplayMember = "Text"
        cmbSerramenti.DrawMode = DrawMode.OwnerDrawFixed
        cmbSerramenti.DropDownStyle = ComboBoxStyle.DropDownList
        cmbSerramenti.Font = New Font("Segoe UI", 12F, FontStyle.Italic)
        cmbSerramenti.ForeColor = Color.Black
        cmbSerramenti.FormattingEnabled = True
        cmbSerramenti.ItemHeight = 23
        cmbSerramenti.Items.AddRange(New Object() {ComboItem38, ComboItem39, ComboItem40, ComboItem41, ComboItem42})
        cmbSerramenti.Location = New Point(21, 206)
        cmbSerramenti.Name = "cmbSerramenti"
        cmbSerramenti.Size = New Size(385, 29)
        cmbSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        cmbSerramenti.TabIndex = 3
        cmbSerramenti.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        cmbSerramenti.WatermarkFont = New Font("Segoe UI", 12F, FontStyle.Italic)
        cmbSerramenti.WatermarkText = "Che tipo di vetro hanno i serramenti?"
        ' 
        ' ComboItem38
        ' 
        ComboItem38.FontSize = 12F
        ComboItem38.FontStyle = FontStyle.Italic
        ComboItem38.Text = "Vetro singolo"
        ' 
        ' ComboItem39
        ' 
        ComboItem39.FontSize = 12F
        ComboItem39.FontStyle = FontStyle.Italic
        ComboItem39.Text = "Doppio vetro"
        ' 
        ' ComboItem40
        ' 
        ComboItem40.FontSize = 12F
        ComboItem40.FontStyle = FontStyle.Italic
        ComboItem40.Text = "Doppio vetro BE"
        ' 
        ' ComboItem41
        ' 
        ComboItem41.FontSize = 12F
        ComboItem41.FontStyle = FontStyle.Italic
        ComboItem41.Text = "Triplo vetro"
        ' 
        ' ComboItem42
        ' 
        ComboItem42.FontSize = 12F
        ComboItem42.FontStyle = FontStyle.Italic
        ComboItem42.Text = "Triplo vetro BE"
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.Font = New Font("Segoe UI", 8F, FontStyle.Bold)
        Label11.ForeColor = Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label11.Location = New Point(18, 189)
        Label11.Name = "Label11"
        Label11.Size = New Size(63, 13)
        Label11.TabIndex = 19
        Label11.Text = "Serramenti"
        ' 
        ' LinkLabel1
        ' 
        LinkLabel1.AutoSize = True
        LinkLabel1.Font = New Font("Segoe UI", 10F)
        LinkLabel1.ForeColor = Color.FromArgb(CByte(57), CByte(57), CByte(57))
        LinkLabel1.LinkBehavior = LinkBehavior.HoverUnderline
        LinkLabel1.LinkColor = Color.Black
        LinkLabel1.Location = New Point(17, 319)
        LinkLabel1.Name = "LinkLabel1"
        LinkLabel1.Size = New Size(123, 19)
        LinkLabel1.TabIndex = 20
        LinkLabel1.TabStop = True
        LinkLabel1.Text = "Applica a selezione"
        ' 
        ' CtrNoSelezione1
        ' 
        CtrNoSelezione1.BackColor = Color.SteelBlue
        CtrNoSelezione1.Font = New Font("Segoe UI", 8.25F)
        CtrNoSelezione1.Location = New Point(202, 305)
        CtrNoSelezione1.Name = "CtrNoSelezione1"
        CtrNoSelezione1.Size = New Size(119, 33)
        CtrNoSelezione1.TabIndex = 5
        CtrNoSelezione1.Visible = False
        ' 
        ' ctrInvolucro_Apertura
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.SteelBlue
        Controls.Add(LinkLabel1)
        Controls.Add(cmbSerramenti)
        Controls.Add(Label11)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(txtHTerra)
        Controls.Add(Label1)
        Controls.Add(cmbSchermatura)
        Controls.Add(CtrNoSelezione1)
        Controls.Add(btnStruttura)
        Controls.Add(txtNome)
        Font = New Font("Segoe UI", 8.25F)
        Name = "ctrInvolucro_Apertura"
        Size = New Size(431, 535)
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents btnStruttura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrNoSelezione1 As ctrNoSelezione
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbSchermatura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtHTerra As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbSerramenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem38 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem39 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem40 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem41 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem42 As DevComponents.Editors.ComboItem
    Friend WithEvents Label11 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
