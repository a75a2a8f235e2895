<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValvolaTermostatica
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmValvolaTermostatica))
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Checkprf = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtKv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkPreregolazione = New System.Windows.Forms.CheckBox()
        Me.txtMaxDeltaP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridKv = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungi = New System.Windows.Forms.ToolStripDropDownButton()
        Me.PrimaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DopoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMArca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtModello = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTipo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCapitolato = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CtrGraficoPerditePortate1 = New ctrGraficoPerditePortate()
        Me.CtrImage1 = New ctrImage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbDiametro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.gridKv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'Checkprf
        '
        resources.ApplyResources(Me.Checkprf, "Checkprf")
        Me.Checkprf.BackColor = System.Drawing.Color.Transparent
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkprf.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Checkprf.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Image = My.Resources.FavoriteStar_16x16
        Me.Checkprf.Name = "Checkprf"
        Me.Checkprf.UseVisualStyleBackColor = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtKv
        '
        '
        '
        '
        Me.txtKv.Border.Class = "TextBoxBorder"
        Me.txtKv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtKv, "txtKv")
        Me.txtKv.Name = "txtKv"
        Me.ToolTip1.SetToolTip(Me.txtKv, resources.GetString("txtKv.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'chkPreregolazione
        '
        resources.ApplyResources(Me.chkPreregolazione, "chkPreregolazione")
        Me.chkPreregolazione.Checked = True
        Me.chkPreregolazione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreregolazione.Name = "chkPreregolazione"
        Me.chkPreregolazione.UseVisualStyleBackColor = True
        '
        'txtMaxDeltaP
        '
        '
        '
        '
        Me.txtMaxDeltaP.Border.Class = "TextBoxBorder"
        Me.txtMaxDeltaP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtMaxDeltaP, "txtMaxDeltaP")
        Me.txtMaxDeltaP.Name = "txtMaxDeltaP"
        Me.ToolTip1.SetToolTip(Me.txtMaxDeltaP, resources.GetString("txtMaxDeltaP.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'gridKv
        '
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridKv.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridKv.ColCount = 2
        Me.gridKv.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridKv, "gridKv")
        Me.gridKv.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridKv.Name = "gridKv"
        Me.gridKv.RowCount = 5
        Me.gridKv.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridKv.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridKv.ShowDisabledGridAsGray = True
        Me.gridKv.SmartSizeBox = False
        Me.gridKv.UseRightToLeftCompatibleTextBox = True
        Me.gridKv.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gridKv)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnAggiungi, Me.btnElimina})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Image = My.Resources.nuovo_
        Me.btnNuovo.Name = "btnNuovo"
        '
        'btnAggiungi
        '
        Me.btnAggiungi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAggiungi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrimaToolStripMenuItem, Me.DopoToolStripMenuItem})
        resources.ApplyResources(Me.btnAggiungi, "btnAggiungi")
        Me.btnAggiungi.Image = My.Resources.Edit_16x16_72
        Me.btnAggiungi.Name = "btnAggiungi"
        '
        'PrimaToolStripMenuItem
        '
        Me.PrimaToolStripMenuItem.Name = "PrimaToolStripMenuItem"
        resources.ApplyResources(Me.PrimaToolStripMenuItem, "PrimaToolStripMenuItem")
        '
        'DopoToolStripMenuItem
        '
        Me.DopoToolStripMenuItem.Name = "DopoToolStripMenuItem"
        resources.ApplyResources(Me.DopoToolStripMenuItem, "DopoToolStripMenuItem")
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnElimina.Image = My.Resources.elimina_16
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtMArca
        '
        resources.ApplyResources(Me.txtMArca, "txtMArca")
        Me.txtMArca.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtMArca.AutoCompleteCustomSource"), resources.GetString("txtMArca.AutoCompleteCustomSource1"), resources.GetString("txtMArca.AutoCompleteCustomSource2"), resources.GetString("txtMArca.AutoCompleteCustomSource3"), resources.GetString("txtMArca.AutoCompleteCustomSource4"), resources.GetString("txtMArca.AutoCompleteCustomSource5"), resources.GetString("txtMArca.AutoCompleteCustomSource6"), resources.GetString("txtMArca.AutoCompleteCustomSource7"), resources.GetString("txtMArca.AutoCompleteCustomSource8"), resources.GetString("txtMArca.AutoCompleteCustomSource9"), resources.GetString("txtMArca.AutoCompleteCustomSource10"), resources.GetString("txtMArca.AutoCompleteCustomSource11"), resources.GetString("txtMArca.AutoCompleteCustomSource12"), resources.GetString("txtMArca.AutoCompleteCustomSource13"), resources.GetString("txtMArca.AutoCompleteCustomSource14"), resources.GetString("txtMArca.AutoCompleteCustomSource15")})
        Me.txtMArca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMArca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtMArca.Border.Class = "TextBoxBorder"
        Me.txtMArca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMArca.Name = "txtMArca"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        '
        '
        '
        Me.txtModello.Border.Class = "TextBoxBorder"
        Me.txtModello.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtModello.Name = "txtModello"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'txtCodice
        '
        '
        '
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        '
        'txtTipo
        '
        '
        '
        '
        Me.txtTipo.Border.Class = "TextBoxBorder"
        Me.txtTipo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtTipo, "txtTipo")
        Me.txtTipo.Name = "txtTipo"
        '
        'txtCapitolato
        '
        resources.ApplyResources(Me.txtCapitolato, "txtCapitolato")
        '
        '
        '
        Me.txtCapitolato.Border.Class = "TextBoxBorder"
        Me.txtCapitolato.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCapitolato.Name = "txtCapitolato"
        Me.txtCapitolato.PreventEnterBeep = True
        '
        'CtrGraficoPerditePortate1
        '
        Me.CtrGraficoPerditePortate1.Csi = Nothing
        Me.CtrGraficoPerditePortate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrGraficoPerditePortate1.formatoPerdite = "0"
        Me.CtrGraficoPerditePortate1.formatoPortate = "0"
        Me.CtrGraficoPerditePortate1.Kv001 = Nothing
        resources.ApplyResources(Me.CtrGraficoPerditePortate1, "CtrGraficoPerditePortate1")
        Me.CtrGraficoPerditePortate1.Modificato = False
        Me.CtrGraficoPerditePortate1.Name = "CtrGraficoPerditePortate1"
        Me.CtrGraficoPerditePortate1.PortataMassima = 2000.0R
        Me.CtrGraficoPerditePortate1.PortataMinima = 10.0R
        Me.CtrGraficoPerditePortate1.Portate = Nothing
        Me.CtrGraficoPerditePortate1.Regolazione = Nothing
        Me.CtrGraficoPerditePortate1.velocitaMassima = 10.0R
        Me.CtrGraficoPerditePortate1.velocitaMinima = 0.1R
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'cmbDiametro
        '
        Me.cmbDiametro.DisplayMember = "Text"
        Me.cmbDiametro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiametro.ForeColor = System.Drawing.Color.Black
        Me.cmbDiametro.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDiametro, "cmbDiametro")
        Me.cmbDiametro.Name = "cmbDiametro"
        Me.cmbDiametro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'frmValvolaTermostatica
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.cmbDiametro)
        Me.Controls.Add(Me.txtCapitolato)
        Me.Controls.Add(Me.txtTipo)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.txtMArca)
        Me.Controls.Add(Me.txtModello)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.CtrGraficoPerditePortate1)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtMaxDeltaP)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkPreregolazione)
        Me.Controls.Add(Me.txtKv)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Checkprf)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmValvolaTermostatica"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.gridKv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents Checkprf As System.Windows.Forms.CheckBox
    Friend WithEvents CtrImage1 As ctrImage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkPreregolazione As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaxDeltaP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gridKv As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAggiungi As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents PrimaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DopoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CtrGraficoPerditePortate1 As ctrGraficoPerditePortate
    Friend WithEvents txtMArca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtModello As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTipo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCapitolato As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbDiametro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
