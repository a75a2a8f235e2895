<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRipristino
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Disposeper pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRipristino))
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonOrdinamento = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonAggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelFiltri = New System.Windows.Forms.Panel()
        Me.PanelFindOrdina = New System.Windows.Forms.Panel()
        Me.btnSalvaConNome = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnRecupera = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.PanelGruppi = New System.Windows.Forms.Panel()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        Me.AdvTreeElementi = New DevComponents.AdvTree.AdvTree()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.PanelFooter = New System.Windows.Forms.Panel()
        Me.PanelFiltri.SuspendLayout()
        Me.PanelFindOrdina.SuspendLayout()
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Tag = "3"
        Me.ButtonItem4.Text = "Nome ↑"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Tag = "2"
        Me.ButtonItem3.Text = "Nome ↓"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Tag = "1"
        Me.ButtonItem2.Text = "Data modifica ↑"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Tag = "0"
        Me.ButtonItem1.Text = "Data modifica ↓"
        '
        'btnFiltro
        '
        Me.btnFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFiltro.AutoExpandOnClick = True
        Me.btnFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnFiltro.Location = New System.Drawing.Point(826, 14)
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.ShowSubItems = False
        Me.btnFiltro.Size = New System.Drawing.Size(24, 26)
        Me.btnFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnFiltro.TabIndex = 2
        Me.btnFiltro.TextColor = System.Drawing.Color.Black
        Me.btnFiltro.Tooltip = "Filtra gli elementi"
        Me.btnFiltro.Visible = False
        '
        'txtCerca
        '
        Me.txtCerca.AutoSelectAll = True
        Me.txtCerca.BackColor = System.Drawing.Color.White
        Me.txtCerca.Border.Class = "TextBoxBorder"
        Me.txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtCerca.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCerca.ForeColor = System.Drawing.Color.Black
        Me.txtCerca.Location = New System.Drawing.Point(230, 9)
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = True
        Me.txtCerca.Size = New System.Drawing.Size(419, 33)
        Me.txtCerca.TabIndex = 3
        Me.txtCerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCerca.WatermarkFont = New System.Drawing.Font("Arial", 9.75!)
        Me.txtCerca.WatermarkImage = CType(resources.GetObject("txtCerca.WatermarkImage"), System.Drawing.Image)
        Me.txtCerca.WatermarkText = "   Cerca negli elementi"
        '
        'btnRefresh
        '
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefresh.Location = New System.Drawing.Point(631, 15)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(31, 21)
        Me.btnRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.TextColor = System.Drawing.Color.Black
        Me.btnRefresh.Tooltip = "Aggiorna l’elenco dei file"
        Me.btnRefresh.Visible = False
        '
        'ButtonOrdinamento
        '
        Me.ButtonOrdinamento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonOrdinamento.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOrdinamento.AutoExpandOnClick = True
        Me.ButtonOrdinamento.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonOrdinamento.Location = New System.Drawing.Point(866, 12)
        Me.ButtonOrdinamento.Name = "ButtonOrdinamento"
        Me.ButtonOrdinamento.ShowSubItems = False
        Me.ButtonOrdinamento.Size = New System.Drawing.Size(29, 24)
        Me.ButtonOrdinamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ButtonOrdinamento.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonAggiorna})
        Me.ButtonOrdinamento.TabIndex = 1
        Me.ButtonOrdinamento.Tag = "0"
        Me.ButtonOrdinamento.TextColor = System.Drawing.Color.Black
        Me.ButtonOrdinamento.Tooltip = "Ordina gli elementi"
        '
        'ButtonAggiorna
        '
        Me.ButtonAggiorna.Name = "ButtonAggiorna"
        Me.ButtonAggiorna.Tag = "99"
        Me.ButtonAggiorna.Text = "Aggiorna"
        '
        'PanelFiltri
        '
        Me.PanelFiltri.BackColor = System.Drawing.Color.White
        Me.PanelFiltri.Controls.Add(Me.PanelFindOrdina)
        Me.PanelFiltri.Controls.Add(Me.PanelGruppi)
        Me.PanelFiltri.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFiltri.Location = New System.Drawing.Point(0, 0)
        Me.PanelFiltri.Name = "PanelFiltri"
        Me.PanelFiltri.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.PanelFiltri.Size = New System.Drawing.Size(900, 70)
        Me.PanelFiltri.TabIndex = 17
        '
        'PanelFindOrdina
        '
        Me.PanelFindOrdina.AutoSize = True
        Me.PanelFindOrdina.BackColor = System.Drawing.Color.Transparent
        Me.PanelFindOrdina.Controls.Add(Me.btnSalvaConNome)
        Me.PanelFindOrdina.Controls.Add(Me.btnElimina)
        Me.PanelFindOrdina.Controls.Add(Me.btnRecupera)
        Me.PanelFindOrdina.Controls.Add(Me.LabelX1)
        Me.PanelFindOrdina.Controls.Add(Me.btnFiltro)
        Me.PanelFindOrdina.Controls.Add(Me.txtCerca)
        Me.PanelFindOrdina.Controls.Add(Me.btnRefresh)
        Me.PanelFindOrdina.Controls.Add(Me.ButtonOrdinamento)
        Me.PanelFindOrdina.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFindOrdina.Location = New System.Drawing.Point(0, 0)
        Me.PanelFindOrdina.Name = "PanelFindOrdina"
        Me.PanelFindOrdina.Size = New System.Drawing.Size(900, 69)
        Me.PanelFindOrdina.TabIndex = 0
        '
        'btnSalvaConNome
        '
        Me.btnSalvaConNome.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnSalvaConNome.Enabled = False
        Me.btnSalvaConNome.Image = My.Resources.Resources._112_UpArrowLong_Grey_16x16_72
        Me.btnSalvaConNome.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSalvaConNome.Location = New System.Drawing.Point(687, 12)
        Me.btnSalvaConNome.Name = "btnSalvaConNome"
        Me.btnSalvaConNome.Size = New System.Drawing.Size(24, 26)
        Me.btnSalvaConNome.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnSalvaConNome.TabIndex = 19
        Me.btnSalvaConNome.TextColor = System.Drawing.Color.Black
        Me.btnSalvaConNome.Tooltip = "Salva con nome"
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnElimina.Enabled = False
        Me.btnElimina.Image = My.Resources.Resources.elimina_16
        Me.btnElimina.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnElimina.Location = New System.Drawing.Point(717, 12)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(24, 26)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnElimina.TabIndex = 18
        Me.btnElimina.TextColor = System.Drawing.Color.Black
        Me.btnElimina.Tooltip = "Elimina file"
        '
        'btnRecupera
        '
        Me.btnRecupera.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRecupera.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnRecupera.Enabled = False
        Me.btnRecupera.Image = My.Resources.Resources._112_UpArrowLong_Grey_16x16_72
        Me.btnRecupera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRecupera.Location = New System.Drawing.Point(657, 12)
        Me.btnRecupera.Name = "btnRecupera"
        Me.btnRecupera.Size = New System.Drawing.Size(24, 26)
        Me.btnRecupera.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnRecupera.TabIndex = 17
        Me.btnRecupera.TextColor = System.Drawing.Color.Black
        Me.btnRecupera.Tooltip = "Recupera file"
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX1.Location = New System.Drawing.Point(0, 46)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(900, 23)
        Me.LabelX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.LabelX1.TabIndex = 16
        Me.LabelX1.Text = "TERMOLOG ha ripristinato i seguenti file. Apri e salva i file desiderati "
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'PanelGruppi
        '
        Me.PanelGruppi.AutoSize = True
        Me.PanelGruppi.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelGruppi.Location = New System.Drawing.Point(0, 0)
        Me.PanelGruppi.Name = "PanelGruppi"
        Me.PanelGruppi.Size = New System.Drawing.Size(0, 69)
        Me.PanelGruppi.TabIndex = 17
        Me.PanelGruppi.Visible = False
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        Me.NodeConnector1.LineWidth = 0
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 130
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 65
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.StretchToFill = True
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCaricamento.Location = New System.Drawing.Point(327, 242)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(247, 37)
        Me.lblCaricamento.TabIndex = 15
        Me.lblCaricamento.Text = "Caricamento progetti..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AdvTreeElementi
        '
        Me.AdvTreeElementi.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeElementi.AllowDrop = True
        Me.AdvTreeElementi.BackColor = System.Drawing.SystemColors.Window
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
        Me.AdvTreeElementi.Location = New System.Drawing.Point(0, 70)
        Me.AdvTreeElementi.MultiSelect = True
        Me.AdvTreeElementi.Name = "AdvTreeElementi"
        Me.AdvTreeElementi.NodesConnector = Me.NodeConnector1
        Me.AdvTreeElementi.NodeStyle = Me.ElementStyle1
        Me.AdvTreeElementi.PathSeparator = ";"
        Me.AdvTreeElementi.SelectionBox = False
        Me.AdvTreeElementi.Size = New System.Drawing.Size(900, 412)
        Me.AdvTreeElementi.Styles.Add(Me.ElementStyle1)
        Me.AdvTreeElementi.TabIndex = 2
        Me.AdvTreeElementi.Text = "AdvTree1"
        Me.AdvTreeElementi.TileGroupLineColor = System.Drawing.Color.White
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'btnSeleziona
        '
        Me.btnSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSeleziona.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSeleziona.Location = New System.Drawing.Point(734, 8)
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Size = New System.Drawing.Size(75, 23)
        Me.btnSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnSeleziona.TabIndex = 0
        Me.btnSeleziona.Text = "Seleziona"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAnnulla.Location = New System.Drawing.Point(815, 8)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnAnnulla.TabIndex = 1
        Me.btnAnnulla.Text = "Annulla"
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
        Me.PanelFooter.TabIndex = 3
        Me.PanelFooter.Visible = False
        '
        'ctrRipristino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AdvTreeElementi)
        Me.Controls.Add(Me.PanelFiltri)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.PanelFooter)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRipristino"
        Me.Size = New System.Drawing.Size(900, 520)
        Me.PanelFiltri.ResumeLayout(False)
        Me.PanelFiltri.PerformLayout()
        Me.PanelFindOrdina.ResumeLayout(False)
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonOrdinamento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelFiltri As System.Windows.Forms.Panel
    Friend WithEvents PanelFindOrdina As System.Windows.Forms.Panel
    Friend WithEvents PanelGruppi As System.Windows.Forms.Panel
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents lblCaricamento As System.Windows.Forms.Label
    Friend WithEvents AdvTreeElementi As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelFooter As System.Windows.Forms.Panel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRecupera As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalvaConNome As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonAggiorna As DevComponents.DotNetBar.ButtonItem
End Class
