<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchivioTestiNew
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchivioTestiNew))
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.lblPreTitolo = New System.Windows.Forms.Label()
        Me.btnFiltraPreferiti = New DevComponents.DotNetBar.ButtonX()
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNuovaFrase = New DevComponents.DotNetBar.ButtonX()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelAnteprima = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.txtTesto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ELiminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelHeader.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAnteprima.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.White
        Me.PanelHeader.Controls.Add(Me.lblTitolo)
        Me.PanelHeader.Controls.Add(Me.lblPreTitolo)
        Me.PanelHeader.Controls.Add(Me.btnFiltraPreferiti)
        Me.PanelHeader.Controls.Add(Me.btnSeleziona)
        Me.PanelHeader.Controls.Add(Me.btnElimina)
        Me.PanelHeader.Controls.Add(Me.btnNuovo)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(1008, 41)
        Me.PanelHeader.TabIndex = 0
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblTitolo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitolo.Location = New System.Drawing.Point(522, 11)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(40, 21)
        Me.lblTitolo.TabIndex = 9
        Me.lblTitolo.Text = "Testi"
        '
        'lblPreTitolo
        '
        Me.lblPreTitolo.AutoSize = True
        Me.lblPreTitolo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblPreTitolo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPreTitolo.Location = New System.Drawing.Point(446, 11)
        Me.lblPreTitolo.Name = "lblPreTitolo"
        Me.lblPreTitolo.Size = New System.Drawing.Size(70, 21)
        Me.lblPreTitolo.TabIndex = 10
        Me.lblPreTitolo.Text = "Archivio:"
        '
        'btnFiltraPreferiti
        '
        Me.btnFiltraPreferiti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFiltraPreferiti.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnFiltraPreferiti.Image = My.Resources.Resources.FavoriteStar_24
        Me.btnFiltraPreferiti.Location = New System.Drawing.Point(84, 9)
        Me.btnFiltraPreferiti.Name = "btnFiltraPreferiti"
        Me.btnFiltraPreferiti.Size = New System.Drawing.Size(30, 25)
        Me.btnFiltraPreferiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFiltraPreferiti.TabIndex = 4
        Me.btnFiltraPreferiti.Tooltip = "Mostra solo le frasi preferite"
        Me.btnFiltraPreferiti.Visible = False
        '
        'btnSeleziona
        '
        Me.btnSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnSeleziona.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSeleziona.Image = My.Resources.Resources.esporta_24
        Me.btnSeleziona.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnSeleziona.Location = New System.Drawing.Point(853, 9)
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Size = New System.Drawing.Size(143, 23)
        Me.btnSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSeleziona.TabIndex = 4
        Me.btnSeleziona.Text = "Seleziona frase"
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnElimina.Image = My.Resources.Resources.elimina_24
        Me.btnElimina.Location = New System.Drawing.Point(48, 9)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(30, 25)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnElimina.TabIndex = 3
        Me.btnElimina.Tooltip = "Cancella la frase selezionata"
        Me.btnElimina.Visible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnNuovo.Image = My.Resources.Resources.nuovo_24
        Me.btnNuovo.Location = New System.Drawing.Point(12, 9)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(30, 25)
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovo.TabIndex = 2
        Me.btnNuovo.Tooltip = "Inserisci una nuova frase"
        Me.btnNuovo.Visible = False
        '
        'txtRicerca
        '
        Me.txtRicerca.AutoSelectAll = True
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerDiameter = 4
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtRicerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtRicerca.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRicerca.Location = New System.Drawing.Point(5, 2)
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        Me.txtRicerca.Size = New System.Drawing.Size(998, 29)
        Me.txtRicerca.TabIndex = 8
        Me.txtRicerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtRicerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtRicerca.WatermarkImage = CType(resources.GetObject("txtRicerca.WatermarkImage"), System.Drawing.Image)
        Me.txtRicerca.WatermarkText = "   Cerca negli elementi"
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferito.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnPreferito.Image = My.Resources.Resources.preferiti2_16
        Me.btnPreferito.Location = New System.Drawing.Point(164, 9)
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Size = New System.Drawing.Size(20, 23)
        Me.btnPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPreferito.TabIndex = 5
        Me.btnPreferito.Tooltip = "Imposta la frase come preferita"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.btnNuovaFrase)
        Me.PanelMain.Controls.Add(Me.AdvTree1)
        Me.PanelMain.Controls.Add(Me.Panel1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 41)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1008, 573)
        Me.PanelMain.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.txtRicerca)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5, 2, 5, 5)
        Me.Panel1.Size = New System.Drawing.Size(1008, 36)
        Me.Panel1.TabIndex = 2
        '
        'btnNuovaFrase
        '
        Me.btnNuovaFrase.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovaFrase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNuovaFrase.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnNuovaFrase.FocusCuesEnabled = False
        Me.btnNuovaFrase.Location = New System.Drawing.Point(949, 539)
        Me.btnNuovaFrase.Name = "btnNuovaFrase"
        Me.btnNuovaFrase.Size = New System.Drawing.Size(54, 30)
        Me.btnNuovaFrase.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovaFrase.Symbol = "57669"
        Me.btnNuovaFrase.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNuovaFrase.TabIndex = 8
        Me.btnNuovaFrase.Tooltip = "Nuovo elemento"
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 36)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(1008, 537)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 0
        Me.AdvTree1.Text = "AdvTree1"
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Text = "Node1"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelAnteprima
        '
        Me.PanelAnteprima.BackColor = System.Drawing.Color.White
        Me.PanelAnteprima.Controls.Add(Me.btnOK)
        Me.PanelAnteprima.Controls.Add(Me.btnAnnulla)
        Me.PanelAnteprima.Controls.Add(Me.txtTesto)
        Me.PanelAnteprima.Controls.Add(Me.txtCodice)
        Me.PanelAnteprima.Controls.Add(Me.btnPreferito)
        Me.PanelAnteprima.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAnteprima.Location = New System.Drawing.Point(0, 41)
        Me.PanelAnteprima.Name = "PanelAnteprima"
        Me.PanelAnteprima.Size = New System.Drawing.Size(1008, 573)
        Me.PanelAnteprima.TabIndex = 1
        Me.PanelAnteprima.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(840, 538)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Location = New System.Drawing.Point(921, 538)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.TabIndex = 9
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'txtTesto
        '
        Me.txtTesto.Border.Class = "TextBoxBorder"
        Me.txtTesto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTesto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTesto.Location = New System.Drawing.Point(12, 42)
        Me.txtTesto.Multiline = True
        Me.txtTesto.Name = "txtTesto"
        Me.txtTesto.PreventEnterBeep = True
        Me.txtTesto.Size = New System.Drawing.Size(984, 490)
        Me.txtTesto.TabIndex = 7
        Me.txtTesto.WatermarkText = "testo libero"
        '
        'txtCodice
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCodice.Location = New System.Drawing.Point(12, 11)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.txtCodice.Size = New System.Drawing.Size(146, 25)
        Me.txtCodice.TabIndex = 6
        Me.txtCodice.WatermarkText = "codice"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.ELiminaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 100)
        '
        'NuovaToolStripMenuItem
        '
        Me.NuovaToolStripMenuItem.Name = "NuovaToolStripMenuItem"
        Me.NuovaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.NuovaToolStripMenuItem.Text = "Nuova"
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Image = CType(resources.GetObject("ModificaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Image = CType(resources.GetObject("DuplicaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        Me.DuplicaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.DuplicaToolStripMenuItem.Text = "Duplica"
        '
        'ELiminaToolStripMenuItem
        '
        Me.ELiminaToolStripMenuItem.Image = CType(resources.GetObject("ELiminaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ELiminaToolStripMenuItem.Name = "ELiminaToolStripMenuItem"
        Me.ELiminaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.ELiminaToolStripMenuItem.Text = "Elimina"
        '
        'frmArchivioTestiNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 614)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelAnteprima)
        Me.Controls.Add(Me.PanelHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchivioTestiNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Archivio testi"
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAnteprima.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelAnteprima As System.Windows.Forms.Panel
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFiltraPreferiti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtTesto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents lblPreTitolo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnNuovaFrase As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ELiminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button

End Class
