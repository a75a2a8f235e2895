Namespace TERMOLOG.Computi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrSelezionaComputo
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSelezionaComputo))
        Me.PanelFooter = New System.Windows.Forms.Panel
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonX
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX
        Me.lblCaricamento = New System.Windows.Forms.Label
        Me.AdvTreeElementi = New DevComponents.AdvTree.AdvTree
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.PanelFiltri = New System.Windows.Forms.Panel
        Me.PanelFindOrdina = New System.Windows.Forms.Panel
        Me.lblRagg = New System.Windows.Forms.Label
        Me.cmbRaggruppatori = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.btnFiltro = New DevComponents.DotNetBar.ButtonX
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.ButtonOrdinamento = New DevComponents.DotNetBar.ButtonX
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem
        Me.BtnIndietro = New DevComponents.DotNetBar.ButtonX
        Me.PanelGruppi = New System.Windows.Forms.Panel
        Me.PanelUtente2 = New System.Windows.Forms.Panel
        Me.pctUtente = New System.Windows.Forms.PictureBox
        Me.AdvTreeSomme = New DevComponents.AdvTree.AdvTree
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle
        Me.btnOkSomma = New DevComponents.DotNetBar.ButtonX
        Me.PanelFooter.SuspendLayout()
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFiltri.SuspendLayout()
        Me.PanelFindOrdina.SuspendLayout()
        Me.PanelUtente2.SuspendLayout()
        CType(Me.pctUtente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdvTreeSomme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelFooter
        '
        Me.PanelFooter.BackColor = System.Drawing.Color.White
        Me.PanelFooter.Controls.Add(Me.btnSeleziona)
        Me.PanelFooter.Controls.Add(Me.btnAnnulla)
        Me.PanelFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelFooter.Location = New System.Drawing.Point(0, 482)
        Me.PanelFooter.Name = "PanelFooter"
        Me.PanelFooter.Size = New System.Drawing.Size(900, 38)
        Me.PanelFooter.TabIndex = 1
        Me.PanelFooter.Visible = False
        '
        'btnSeleziona
        '
        Me.btnSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSeleziona.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnSeleziona.Location = New System.Drawing.Point(734, 8)
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Size = New System.Drawing.Size(75, 23)
        Me.btnSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnSeleziona.TabIndex = 1
        Me.btnSeleziona.Text = "Seleziona"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnAnnulla.Location = New System.Drawing.Point(815, 8)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnAnnulla.TabIndex = 0
        Me.btnAnnulla.Text = "Annulla"
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCaricamento.Location = New System.Drawing.Point(327, 242)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(247, 37)
        Me.lblCaricamento.TabIndex = 11
        Me.lblCaricamento.Text = "Caricamento progetti..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AdvTreeElementi
        '
        Me.AdvTreeElementi.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeElementi.AllowDrop = True
        Me.AdvTreeElementi.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeElementi.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTreeElementi.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTreeElementi.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeElementi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeElementi.Columns.Add(Me.ColumnHeader1)
        Me.AdvTreeElementi.Columns.Add(Me.ColumnHeader2)
        Me.AdvTreeElementi.Columns.Add(Me.ColumnHeader3)
        Me.AdvTreeElementi.ColumnsVisible = False
        Me.AdvTreeElementi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTreeElementi.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeElementi.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.AdvTreeElementi.GridColumnLines = False
        Me.AdvTreeElementi.HotTracking = True
        Me.AdvTreeElementi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeElementi.Location = New System.Drawing.Point(0, 45)
        Me.AdvTreeElementi.Name = "AdvTreeElementi"
        Me.AdvTreeElementi.NodesConnector = Me.NodeConnector1
        Me.AdvTreeElementi.NodeStyle = Me.ElementStyle1
        Me.AdvTreeElementi.PathSeparator = ";"
        Me.AdvTreeElementi.SelectionBox = False
        Me.AdvTreeElementi.Size = New System.Drawing.Size(900, 437)
        Me.AdvTreeElementi.Styles.Add(Me.ElementStyle1)
        Me.AdvTreeElementi.TabIndex = 12
        Me.AdvTreeElementi.Text = "AdvTree1"
        Me.AdvTreeElementi.TileGroupLineColor = System.Drawing.Color.White
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.StretchToFill = True
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 65
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 65
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        Me.NodeConnector1.LineWidth = 0
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelFiltri
        '
        Me.PanelFiltri.BackColor = System.Drawing.Color.White
        Me.PanelFiltri.Controls.Add(Me.PanelFindOrdina)
        Me.PanelFiltri.Controls.Add(Me.PanelGruppi)
        Me.PanelFiltri.Controls.Add(Me.PanelUtente2)
        Me.PanelFiltri.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFiltri.Location = New System.Drawing.Point(0, 0)
        Me.PanelFiltri.Name = "PanelFiltri"
        Me.PanelFiltri.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.PanelFiltri.Size = New System.Drawing.Size(900, 45)
        Me.PanelFiltri.TabIndex = 13
        '
        'PanelFindOrdina
        '
        Me.PanelFindOrdina.AutoSize = True
        Me.PanelFindOrdina.BackColor = System.Drawing.Color.Transparent
        Me.PanelFindOrdina.Controls.Add(Me.btnOkSomma)
        Me.PanelFindOrdina.Controls.Add(Me.lblRagg)
        Me.PanelFindOrdina.Controls.Add(Me.cmbRaggruppatori)
        Me.PanelFindOrdina.Controls.Add(Me.btnFiltro)
        Me.PanelFindOrdina.Controls.Add(Me.txtCerca)
        Me.PanelFindOrdina.Controls.Add(Me.btnRefresh)
        Me.PanelFindOrdina.Controls.Add(Me.ButtonOrdinamento)
        Me.PanelFindOrdina.Controls.Add(Me.BtnIndietro)
        Me.PanelFindOrdina.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFindOrdina.Location = New System.Drawing.Point(0, 0)
        Me.PanelFindOrdina.Name = "PanelFindOrdina"
        Me.PanelFindOrdina.Size = New System.Drawing.Size(856, 44)
        Me.PanelFindOrdina.TabIndex = 14
        '
        'lblRagg
        '
        Me.lblRagg.AutoSize = True
        Me.lblRagg.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblRagg.Location = New System.Drawing.Point(115, 12)
        Me.lblRagg.Name = "lblRagg"
        Me.lblRagg.Size = New System.Drawing.Size(178, 19)
        Me.lblRagg.TabIndex = 18
        Me.lblRagg.Text = "Seleziona un raggruppatore"
        Me.lblRagg.Visible = False
        '
        'cmbRaggruppatori
        '
        Me.cmbRaggruppatori.DisplayMember = "Text"
        Me.cmbRaggruppatori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaggruppatori.FormattingEnabled = True
        Me.cmbRaggruppatori.ItemHeight = 16
        Me.cmbRaggruppatori.Location = New System.Drawing.Point(299, 11)
        Me.cmbRaggruppatori.Name = "cmbRaggruppatori"
        Me.cmbRaggruppatori.Size = New System.Drawing.Size(121, 22)
        Me.cmbRaggruppatori.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbRaggruppatori.TabIndex = 17
        Me.cmbRaggruppatori.Visible = False
        '
        'btnFiltro
        '
        Me.btnFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFiltro.AutoExpandOnClick = True
        Me.btnFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFiltro.Image = My.Resources.Resources.filtra
        Me.btnFiltro.Location = New System.Drawing.Point(80, 9)
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.ShowSubItems = False
        Me.btnFiltro.Size = New System.Drawing.Size(29, 24)
        Me.btnFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnFiltro.TabIndex = 15
        Me.btnFiltro.Tooltip = "Filtra gli elementi"
        Me.btnFiltro.Visible = False
        '
        'txtCerca
        '
        Me.txtCerca.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtCerca.AutoSelectAll = True
        '
        '
        '
        Me.txtCerca.Border.Class = "TextBoxBorder"
        Me.txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCerca.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCerca.Location = New System.Drawing.Point(208, 7)
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = True
        Me.txtCerca.Size = New System.Drawing.Size(441, 33)
        Me.txtCerca.TabIndex = 14
        Me.txtCerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCerca.WatermarkFont = New System.Drawing.Font("Arial", 9.75!)
        Me.txtCerca.WatermarkImage = CType(resources.GetObject("txtCerca.WatermarkImage"), System.Drawing.Image)
        Me.txtCerca.WatermarkText = "   Cerca negli elementi"
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRefresh.FlatAppearance.BorderSize = 0
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = My.Resources.Resources.aggiorna_24
        Me.btnRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefresh.Location = New System.Drawing.Point(8, 11)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(31, 21)
        Me.btnRefresh.TabIndex = 13
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'ButtonOrdinamento
        '
        Me.ButtonOrdinamento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonOrdinamento.AutoExpandOnClick = True
        Me.ButtonOrdinamento.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonOrdinamento.Image = My.Resources.Resources.punti
        Me.ButtonOrdinamento.Location = New System.Drawing.Point(45, 9)
        Me.ButtonOrdinamento.Name = "ButtonOrdinamento"
        Me.ButtonOrdinamento.ShowSubItems = False
        Me.ButtonOrdinamento.Size = New System.Drawing.Size(29, 24)
        Me.ButtonOrdinamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ButtonOrdinamento.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4})
        Me.ButtonOrdinamento.TabIndex = 0
        Me.ButtonOrdinamento.Tag = "0"
        Me.ButtonOrdinamento.TextColor = System.Drawing.Color.Black
        Me.ButtonOrdinamento.Tooltip = "Ordina gli elementi"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Tag = "0"
        Me.ButtonItem1.Text = "Data modifica ↓"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Tag = "1"
        Me.ButtonItem2.Text = "Data modifica ↑"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Tag = "2"
        Me.ButtonItem3.Text = "Nome ↓"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Tag = "3"
        Me.ButtonItem4.Text = "Nome ↑"
        '
        'BtnIndietro
        '
        Me.BtnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnIndietro.AutoExpandOnClick = True
        Me.BtnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.BtnIndietro.Location = New System.Drawing.Point(10, 9)
        Me.BtnIndietro.Name = "BtnIndietro"
        Me.BtnIndietro.ShowSubItems = False
        Me.BtnIndietro.Size = New System.Drawing.Size(29, 24)
        Me.BtnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.BtnIndietro.TabIndex = 16
        Me.BtnIndietro.Text = "<"
        Me.BtnIndietro.Tooltip = "Filtra gli elementi"
        Me.BtnIndietro.Visible = False
        '
        'PanelGruppi
        '
        Me.PanelGruppi.AutoSize = True
        Me.PanelGruppi.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelGruppi.Location = New System.Drawing.Point(0, 0)
        Me.PanelGruppi.Name = "PanelGruppi"
        Me.PanelGruppi.Size = New System.Drawing.Size(0, 44)
        Me.PanelGruppi.TabIndex = 17
        Me.PanelGruppi.Visible = False
        '
        'PanelUtente2
        '
        Me.PanelUtente2.Controls.Add(Me.pctUtente)
        Me.PanelUtente2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelUtente2.Location = New System.Drawing.Point(856, 0)
        Me.PanelUtente2.Name = "PanelUtente2"
        Me.PanelUtente2.Size = New System.Drawing.Size(44, 44)
        Me.PanelUtente2.TabIndex = 16
        '
        'pctUtente
        '
        Me.pctUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctUtente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pctUtente.Location = New System.Drawing.Point(6, 7)
        Me.pctUtente.Name = "pctUtente"
        Me.pctUtente.Size = New System.Drawing.Size(30, 30)
        Me.pctUtente.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctUtente.TabIndex = 15
        Me.pctUtente.TabStop = False
        '
        'AdvTreeSomme
        '
        Me.AdvTreeSomme.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeSomme.AllowDrop = True
        Me.AdvTreeSomme.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeSomme.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTreeSomme.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTreeSomme.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeSomme.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeSomme.Columns.Add(Me.ColumnHeader4)
        Me.AdvTreeSomme.Columns.Add(Me.ColumnHeader5)
        Me.AdvTreeSomme.Columns.Add(Me.ColumnHeader6)
        Me.AdvTreeSomme.ColumnsVisible = False
        Me.AdvTreeSomme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTreeSomme.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeSomme.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.AdvTreeSomme.GridColumnLines = False
        Me.AdvTreeSomme.HotTracking = True
        Me.AdvTreeSomme.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeSomme.Location = New System.Drawing.Point(0, 45)
        Me.AdvTreeSomme.Name = "AdvTreeSomme"
        Me.AdvTreeSomme.NodesConnector = Me.NodeConnector2
        Me.AdvTreeSomme.NodeStyle = Me.ElementStyle2
        Me.AdvTreeSomme.PathSeparator = ";"
        Me.AdvTreeSomme.SelectionBox = False
        Me.AdvTreeSomme.Size = New System.Drawing.Size(900, 437)
        Me.AdvTreeSomme.Styles.Add(Me.ElementStyle2)
        Me.AdvTreeSomme.TabIndex = 13
        Me.AdvTreeSomme.Text = "AdvTree1"
        Me.AdvTreeSomme.TileGroupLineColor = System.Drawing.Color.White
        Me.AdvTreeSomme.Visible = False
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.StretchToFill = True
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.Text = "Column"
        Me.ColumnHeader5.Width.Absolute = 65
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.Text = "Column"
        Me.ColumnHeader6.Width.Absolute = 65
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        Me.NodeConnector2.LineWidth = 0
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'btnOkSomma
        '
        Me.btnOkSomma.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOkSomma.AutoExpandOnClick = True
        Me.btnOkSomma.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOkSomma.Location = New System.Drawing.Point(806, 9)
        Me.btnOkSomma.Name = "btnOkSomma"
        Me.btnOkSomma.ShowSubItems = False
        Me.btnOkSomma.Size = New System.Drawing.Size(31, 24)
        Me.btnOkSomma.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnOkSomma.TabIndex = 19
        Me.btnOkSomma.Text = "OK"
        Me.btnOkSomma.Tooltip = "Filtra gli elementi"
        Me.btnOkSomma.Visible = False
        '
        'ctrSelezionaComputo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AdvTreeSomme)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.AdvTreeElementi)
        Me.Controls.Add(Me.PanelFooter)
        Me.Controls.Add(Me.PanelFiltri)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrSelezionaComputo"
        Me.Size = New System.Drawing.Size(900, 520)
        Me.PanelFooter.ResumeLayout(False)
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFiltri.ResumeLayout(False)
        Me.PanelFiltri.PerformLayout()
        Me.PanelFindOrdina.ResumeLayout(False)
        Me.PanelFindOrdina.PerformLayout()
        Me.PanelUtente2.ResumeLayout(False)
        CType(Me.pctUtente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdvTreeSomme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFooter As System.Windows.Forms.Panel
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblCaricamento As System.Windows.Forms.Label
    Friend WithEvents AdvTreeElementi As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelFiltri As System.Windows.Forms.Panel
    Friend WithEvents PanelFindOrdina As System.Windows.Forms.Panel
    Friend WithEvents btnFiltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents ButtonOrdinamento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelGruppi As System.Windows.Forms.Panel
    Friend WithEvents PanelUtente2 As System.Windows.Forms.Panel
    Friend WithEvents pctUtente As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents BtnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents AdvTreeSomme As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents cmbRaggruppatori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblRagg As System.Windows.Forms.Label
    Friend WithEvents btnOkSomma As DevComponents.DotNetBar.ButtonX

End Class
End Namespace
