<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFoto_Collezione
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

    'Richiesta da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrFoto_Collezione))
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerRelazioneFoto = New System.Windows.Forms.SplitContainer()
        Me.AdvTreeCapitoli = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelToolbarRelazione = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.btnComprimi = New DevComponents.DotNetBar.ButtonX()
        Me.btnEspandi = New DevComponents.DotNetBar.ButtonX()
        Me.btnAggiornaStruttura = New DevComponents.DotNetBar.ButtonX()
        Me.ListViewFoto = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelToolbarFotografie = New System.Windows.Forms.Panel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.btnAggiungiImmagine = New DevComponents.DotNetBar.ButtonX()
        Me.btnEliminaTutteLeImmagini = New DevComponents.DotNetBar.ButtonX()
        Me.btnEliminaImmagineSelezionata = New DevComponents.DotNetBar.ButtonX()
        Me.btnRefreshImmagini = New DevComponents.DotNetBar.ButtonX()
        Me.CtrFoto_Pagina1 = New PDC.ctrFoto_Pagina()
        Me.PanelCapitoloParagrafo = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.CtrFoto_Capitolo1 = New PDC.ctrFoto_Capitolo()
        Me.CtrFoto_Paragrafo1 = New PDC.ctrFoto_Paragrafo()
        Me.PanelBottoni = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainerRelazioneFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRelazioneFoto.Panel1.SuspendLayout()
        Me.SplitContainerRelazioneFoto.Panel2.SuspendLayout()
        Me.SplitContainerRelazioneFoto.SuspendLayout()
        CType(Me.AdvTreeCapitoli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolbarRelazione.SuspendLayout()
        Me.PanelToolbarFotografie.SuspendLayout()
        Me.PanelCapitoloParagrafo.SuspendLayout()
        Me.PanelBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.AllowDrop = True
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.AllowDrop = True
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainerRelazioneFoto)
        Me.SplitContainerMain.Panel1.Padding = New System.Windows.Forms.Padding(10)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.AllowDrop = True
        Me.SplitContainerMain.Panel2.Controls.Add(Me.CtrFoto_Pagina1)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelCapitoloParagrafo)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelBottoni)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1077, 606)
        Me.SplitContainerMain.SplitterDistance = 430
        Me.SplitContainerMain.TabIndex = 0
        '
        'SplitContainerRelazioneFoto
        '
        Me.SplitContainerRelazioneFoto.AllowDrop = True
        Me.SplitContainerRelazioneFoto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerRelazioneFoto.Location = New System.Drawing.Point(10, 10)
        Me.SplitContainerRelazioneFoto.Name = "SplitContainerRelazioneFoto"
        Me.SplitContainerRelazioneFoto.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerRelazioneFoto.Panel1
        '
        Me.SplitContainerRelazioneFoto.Panel1.AllowDrop = True
        Me.SplitContainerRelazioneFoto.Panel1.Controls.Add(Me.AdvTreeCapitoli)
        Me.SplitContainerRelazioneFoto.Panel1.Controls.Add(Me.PanelToolbarRelazione)
        Me.SplitContainerRelazioneFoto.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        '
        'SplitContainerRelazioneFoto.Panel2
        '
        Me.SplitContainerRelazioneFoto.Panel2.AllowDrop = True
        Me.SplitContainerRelazioneFoto.Panel2.Controls.Add(Me.ListViewFoto)
        Me.SplitContainerRelazioneFoto.Panel2.Controls.Add(Me.PanelToolbarFotografie)
        Me.SplitContainerRelazioneFoto.Size = New System.Drawing.Size(410, 586)
        Me.SplitContainerRelazioneFoto.SplitterDistance = 294
        Me.SplitContainerRelazioneFoto.TabIndex = 0
        '
        'AdvTreeCapitoli
        '
        Me.AdvTreeCapitoli.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeCapitoli.AllowDrop = True
        Me.AdvTreeCapitoli.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AdvTreeCapitoli.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeCapitoli.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeCapitoli.ColumnsVisible = False
        Me.AdvTreeCapitoli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTreeCapitoli.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        '
        '
        '
        Me.AdvTreeCapitoli.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeCapitoli.Location = New System.Drawing.Point(0, 30)
        Me.AdvTreeCapitoli.Name = "AdvTreeCapitoli"
        Me.AdvTreeCapitoli.NodesConnector = Me.NodeConnector2
        Me.AdvTreeCapitoli.NodeStyle = Me.ElementStyle2
        Me.AdvTreeCapitoli.PathSeparator = ";"
        Me.AdvTreeCapitoli.Size = New System.Drawing.Size(410, 259)
        Me.AdvTreeCapitoli.Styles.Add(Me.ElementStyle2)
        Me.AdvTreeCapitoli.TabIndex = 4
        Me.AdvTreeCapitoli.Text = "AdvTree2"
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelToolbarRelazione
        '
        Me.PanelToolbarRelazione.Controls.Add(Me.LabelX1)
        Me.PanelToolbarRelazione.Controls.Add(Me.btnComprimi)
        Me.PanelToolbarRelazione.Controls.Add(Me.btnEspandi)
        Me.PanelToolbarRelazione.Controls.Add(Me.btnAggiornaStruttura)
        Me.PanelToolbarRelazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbarRelazione.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolbarRelazione.Name = "PanelToolbarRelazione"
        Me.PanelToolbarRelazione.Size = New System.Drawing.Size(410, 30)
        Me.PanelToolbarRelazione.TabIndex = 1
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(0, 0)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(314, 30)
        Me.LabelX1.TabIndex = 5
        Me.LabelX1.Text = "<font size=""10"">INDICE</font><br></br>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<i>Se" & _
    "leziona una voce per inserire le immagini</i>"
        '
        'btnComprimi
        '
        Me.btnComprimi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComprimi.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnComprimi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnComprimi.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnComprimi.FocusCuesEnabled = False
        Me.btnComprimi.Location = New System.Drawing.Point(314, 0)
        Me.btnComprimi.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnComprimi.Name = "btnComprimi"
        Me.btnComprimi.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnComprimi.Size = New System.Drawing.Size(32, 30)
        Me.btnComprimi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnComprimi.Symbol = "58838"
        Me.btnComprimi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnComprimi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnComprimi.SymbolSize = 18.0!
        Me.btnComprimi.TabIndex = 2
        '
        'btnEspandi
        '
        Me.btnEspandi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEspandi.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnEspandi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEspandi.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEspandi.FocusCuesEnabled = False
        Me.btnEspandi.Location = New System.Drawing.Point(346, 0)
        Me.btnEspandi.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnEspandi.Name = "btnEspandi"
        Me.btnEspandi.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnEspandi.Size = New System.Drawing.Size(32, 30)
        Me.btnEspandi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEspandi.Symbol = "58839"
        Me.btnEspandi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEspandi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEspandi.SymbolSize = 18.0!
        Me.btnEspandi.TabIndex = 1
        '
        'btnAggiornaStruttura
        '
        Me.btnAggiornaStruttura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiornaStruttura.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnAggiornaStruttura.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAggiornaStruttura.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAggiornaStruttura.FocusCuesEnabled = False
        Me.btnAggiornaStruttura.Location = New System.Drawing.Point(378, 0)
        Me.btnAggiornaStruttura.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnAggiornaStruttura.Name = "btnAggiornaStruttura"
        Me.btnAggiornaStruttura.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnAggiornaStruttura.Size = New System.Drawing.Size(32, 30)
        Me.btnAggiornaStruttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAggiornaStruttura.Symbol = "57410"
        Me.btnAggiornaStruttura.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAggiornaStruttura.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAggiornaStruttura.SymbolSize = 18.0!
        Me.btnAggiornaStruttura.TabIndex = 4
        '
        'ListViewFoto
        '
        Me.ListViewFoto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewFoto.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ListViewFoto.FullRowSelect = True
        Me.ListViewFoto.HideSelection = False
        Me.ListViewFoto.LargeImageList = Me.ImageList1
        Me.ListViewFoto.Location = New System.Drawing.Point(0, 30)
        Me.ListViewFoto.Name = "ListViewFoto"
        Me.ListViewFoto.Size = New System.Drawing.Size(410, 258)
        Me.ListViewFoto.SmallImageList = Me.ImageList1
        Me.ListViewFoto.TabIndex = 3
        Me.ListViewFoto.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'PanelToolbarFotografie
        '
        Me.PanelToolbarFotografie.Controls.Add(Me.LabelX2)
        Me.PanelToolbarFotografie.Controls.Add(Me.btnAggiungiImmagine)
        Me.PanelToolbarFotografie.Controls.Add(Me.btnEliminaTutteLeImmagini)
        Me.PanelToolbarFotografie.Controls.Add(Me.btnEliminaImmagineSelezionata)
        Me.PanelToolbarFotografie.Controls.Add(Me.btnRefreshImmagini)
        Me.PanelToolbarFotografie.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbarFotografie.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolbarFotografie.Name = "PanelToolbarFotografie"
        Me.PanelToolbarFotografie.Size = New System.Drawing.Size(410, 30)
        Me.PanelToolbarFotografie.TabIndex = 2
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.Location = New System.Drawing.Point(0, 0)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(282, 30)
        Me.LabelX2.TabIndex = 6
        Me.LabelX2.Text = "Elenco delle immagini"
        '
        'btnAggiungiImmagine
        '
        Me.btnAggiungiImmagine.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiungiImmagine.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnAggiungiImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAggiungiImmagine.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAggiungiImmagine.FocusCuesEnabled = False
        Me.btnAggiungiImmagine.Location = New System.Drawing.Point(282, 0)
        Me.btnAggiungiImmagine.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnAggiungiImmagine.Name = "btnAggiungiImmagine"
        Me.btnAggiungiImmagine.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnAggiungiImmagine.Size = New System.Drawing.Size(32, 30)
        Me.btnAggiungiImmagine.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAggiungiImmagine.Symbol = "57669"
        Me.btnAggiungiImmagine.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAggiungiImmagine.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAggiungiImmagine.SymbolSize = 18.0!
        Me.btnAggiungiImmagine.TabIndex = 0
        '
        'btnEliminaTutteLeImmagini
        '
        Me.btnEliminaTutteLeImmagini.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEliminaTutteLeImmagini.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnEliminaTutteLeImmagini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEliminaTutteLeImmagini.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEliminaTutteLeImmagini.FocusCuesEnabled = False
        Me.btnEliminaTutteLeImmagini.Location = New System.Drawing.Point(314, 0)
        Me.btnEliminaTutteLeImmagini.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnEliminaTutteLeImmagini.Name = "btnEliminaTutteLeImmagini"
        Me.btnEliminaTutteLeImmagini.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnEliminaTutteLeImmagini.Size = New System.Drawing.Size(32, 30)
        Me.btnEliminaTutteLeImmagini.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEliminaTutteLeImmagini.Symbol = "57933"
        Me.btnEliminaTutteLeImmagini.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEliminaTutteLeImmagini.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEliminaTutteLeImmagini.SymbolSize = 18.0!
        Me.btnEliminaTutteLeImmagini.TabIndex = 2
        '
        'btnEliminaImmagineSelezionata
        '
        Me.btnEliminaImmagineSelezionata.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEliminaImmagineSelezionata.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnEliminaImmagineSelezionata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEliminaImmagineSelezionata.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEliminaImmagineSelezionata.FocusCuesEnabled = False
        Me.btnEliminaImmagineSelezionata.Location = New System.Drawing.Point(346, 0)
        Me.btnEliminaImmagineSelezionata.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnEliminaImmagineSelezionata.Name = "btnEliminaImmagineSelezionata"
        Me.btnEliminaImmagineSelezionata.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnEliminaImmagineSelezionata.Size = New System.Drawing.Size(32, 30)
        Me.btnEliminaImmagineSelezionata.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEliminaImmagineSelezionata.Symbol = "57676"
        Me.btnEliminaImmagineSelezionata.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEliminaImmagineSelezionata.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEliminaImmagineSelezionata.SymbolSize = 18.0!
        Me.btnEliminaImmagineSelezionata.TabIndex = 1
        '
        'btnRefreshImmagini
        '
        Me.btnRefreshImmagini.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRefreshImmagini.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnRefreshImmagini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefreshImmagini.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefreshImmagini.FocusCuesEnabled = False
        Me.btnRefreshImmagini.Location = New System.Drawing.Point(378, 0)
        Me.btnRefreshImmagini.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnRefreshImmagini.Name = "btnRefreshImmagini"
        Me.btnRefreshImmagini.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnRefreshImmagini.Size = New System.Drawing.Size(32, 30)
        Me.btnRefreshImmagini.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRefreshImmagini.Symbol = "57410"
        Me.btnRefreshImmagini.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRefreshImmagini.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRefreshImmagini.SymbolSize = 18.0!
        Me.btnRefreshImmagini.TabIndex = 3
        '
        'CtrFoto_Pagina1
        '
        Me.CtrFoto_Pagina1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFoto_Pagina1.Location = New System.Drawing.Point(0, 133)
        Me.CtrFoto_Pagina1.Name = "CtrFoto_Pagina1"
        Me.CtrFoto_Pagina1.Size = New System.Drawing.Size(643, 422)
        Me.CtrFoto_Pagina1.TabIndex = 0
        '
        'PanelCapitoloParagrafo
        '
        Me.PanelCapitoloParagrafo.Controls.Add(Me.Line1)
        Me.PanelCapitoloParagrafo.Controls.Add(Me.CtrFoto_Capitolo1)
        Me.PanelCapitoloParagrafo.Controls.Add(Me.CtrFoto_Paragrafo1)
        Me.PanelCapitoloParagrafo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCapitoloParagrafo.Enabled = False
        Me.PanelCapitoloParagrafo.Location = New System.Drawing.Point(0, 0)
        Me.PanelCapitoloParagrafo.Name = "PanelCapitoloParagrafo"
        Me.PanelCapitoloParagrafo.Size = New System.Drawing.Size(643, 133)
        Me.PanelCapitoloParagrafo.TabIndex = 2
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 131)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(643, 2)
        Me.Line1.TabIndex = 3
        Me.Line1.Text = "Line1"
        '
        'CtrFoto_Capitolo1
        '
        Me.CtrFoto_Capitolo1.BackColor = System.Drawing.Color.White
        Me.CtrFoto_Capitolo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFoto_Capitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrFoto_Capitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrFoto_Capitolo1.Name = "CtrFoto_Capitolo1"
        Me.CtrFoto_Capitolo1.Padding = New System.Windows.Forms.Padding(40, 5, 40, 5)
        Me.CtrFoto_Capitolo1.Size = New System.Drawing.Size(643, 133)
        Me.CtrFoto_Capitolo1.TabIndex = 1
        '
        'CtrFoto_Paragrafo1
        '
        Me.CtrFoto_Paragrafo1.BackColor = System.Drawing.Color.White
        Me.CtrFoto_Paragrafo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFoto_Paragrafo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrFoto_Paragrafo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrFoto_Paragrafo1.Name = "CtrFoto_Paragrafo1"
        Me.CtrFoto_Paragrafo1.Padding = New System.Windows.Forms.Padding(40, 5, 40, 5)
        Me.CtrFoto_Paragrafo1.Size = New System.Drawing.Size(643, 133)
        Me.CtrFoto_Paragrafo1.TabIndex = 2
        '
        'PanelBottoni
        '
        Me.PanelBottoni.Controls.Add(Me.ButtonX1)
        Me.PanelBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottoni.Location = New System.Drawing.Point(0, 555)
        Me.PanelBottoni.Name = "PanelBottoni"
        Me.PanelBottoni.Size = New System.Drawing.Size(643, 51)
        Me.PanelBottoni.TabIndex = 1
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(525, 8)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.ButtonX1.Size = New System.Drawing.Size(102, 34)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 0
        Me.ButtonX1.Text = "Stampa"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "pallino.png")
        Me.ImageList2.Images.SetKeyName(1, "pointer_verde.png")
        Me.ImageList2.Images.SetKeyName(2, "generica_TV_2.png")
        Me.ImageList2.Images.SetKeyName(3, "anteprima4_16.png")
        '
        'ctrFoto_Collezione
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrFoto_Collezione"
        Me.Size = New System.Drawing.Size(1077, 606)
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainerRelazioneFoto.Panel1.ResumeLayout(False)
        Me.SplitContainerRelazioneFoto.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRelazioneFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRelazioneFoto.ResumeLayout(False)
        CType(Me.AdvTreeCapitoli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolbarRelazione.ResumeLayout(False)
        Me.PanelToolbarFotografie.ResumeLayout(False)
        Me.PanelCapitoloParagrafo.ResumeLayout(False)
        Me.PanelBottoni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerMain As SplitContainer
    Friend WithEvents SplitContainerRelazioneFoto As SplitContainer
    Friend WithEvents PanelToolbarRelazione As Panel
    Friend WithEvents PanelToolbarFotografie As Panel
    Friend WithEvents btnAggiungiImmagine As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ListViewFoto As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CtrFoto_Pagina1 As ctrFoto_Pagina
    Friend WithEvents btnRefreshImmagini As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEliminaTutteLeImmagini As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEliminaImmagineSelezionata As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents btnComprimi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEspandi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAggiornaStruttura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelBottoni As System.Windows.Forms.Panel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelCapitoloParagrafo As System.Windows.Forms.Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents CtrFoto_Capitolo1 As ctrFoto_Capitolo
    Friend WithEvents CtrFoto_Paragrafo1 As ctrFoto_Paragrafo
    Friend WithEvents AdvTreeCapitoli As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
End Class
