Namespace TERMOLOG.Computi
Partial Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PanelListini = New System.Windows.Forms.Panel()
        Me.PanelDescrizione = New System.Windows.Forms.Panel()
        Me.LabelDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.PanelRicerca = New System.Windows.Forms.Panel()
        Me.btnMostraCodici = New DevComponents.DotNetBar.ButtonX()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelSelezioneListino = New System.Windows.Forms.Panel()
        Me.btnApriCIC = New DevComponents.DotNetBar.ButtonX()
        Me.cmbListino = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelComputo = New System.Windows.Forms.Panel()
        Me.PanelPulsanti = New System.Windows.Forms.Panel()
        Me.lblScenario = New DevComponents.DotNetBar.LabelX()
        Me.lblIntervento = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalvaSuCIC = New DevComponents.DotNetBar.ButtonX()
        Me.btnImportaDaCIC = New DevComponents.DotNetBar.ButtonX()
        Me.BtnEspandi = New DevComponents.DotNetBar.ButtonX()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelDescrizione.SuspendLayout()
        Me.PanelRicerca.SuspendLayout()
        Me.PanelSelezioneListino.SuspendLayout()
        Me.PanelPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelListini)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelDescrizione)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelRicerca)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelSelezioneListino)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelComputo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelPulsanti)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BtnEspandi)
        Me.SplitContainer1.Panel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.SplitContainer1.Size = New System.Drawing.Size(1100, 650)
        Me.SplitContainer1.SplitterDistance = 366
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'PanelListini
        '
        Me.PanelListini.AllowDrop = True
        Me.PanelListini.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelListini.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelListini.Location = New System.Drawing.Point(0, 123)
        Me.PanelListini.Name = "PanelListini"
        Me.PanelListini.Size = New System.Drawing.Size(366, 427)
        Me.PanelListini.TabIndex = 2
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.Controls.Add(Me.LabelDescrizione)
        Me.PanelDescrizione.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelDescrizione.Location = New System.Drawing.Point(0, 550)
        Me.PanelDescrizione.Name = "PanelDescrizione"
        Me.PanelDescrizione.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelDescrizione.Size = New System.Drawing.Size(366, 100)
        Me.PanelDescrizione.TabIndex = 3
        '
        'LabelDescrizione
        '
        '
        '
        '
        Me.LabelDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelDescrizione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDescrizione.Location = New System.Drawing.Point(1, 1)
        Me.LabelDescrizione.Name = "LabelDescrizione"
        Me.LabelDescrizione.PaddingBottom = 3
        Me.LabelDescrizione.PaddingLeft = 3
        Me.LabelDescrizione.PaddingRight = 3
        Me.LabelDescrizione.PaddingTop = 3
        Me.LabelDescrizione.Size = New System.Drawing.Size(364, 98)
        Me.LabelDescrizione.TabIndex = 0
        Me.LabelDescrizione.TextLineAlignment = System.Drawing.StringAlignment.[Near]
        Me.LabelDescrizione.WordWrap = True
        '
        'PanelRicerca
        '
        Me.PanelRicerca.Controls.Add(Me.btnMostraCodici)
        Me.PanelRicerca.Controls.Add(Me.txtRicerca)
        Me.PanelRicerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRicerca.Location = New System.Drawing.Point(0, 74)
        Me.PanelRicerca.Name = "PanelRicerca"
        Me.PanelRicerca.Size = New System.Drawing.Size(366, 49)
        Me.PanelRicerca.TabIndex = 1
        '
        'btnMostraCodici
        '
        Me.btnMostraCodici.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMostraCodici.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMostraCodici.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnMostraCodici.Image = My.Resources.Resources.lampadina
        Me.btnMostraCodici.Location = New System.Drawing.Point(316, 11)
        Me.btnMostraCodici.Name = "btnMostraCodici"
        Me.btnMostraCodici.Size = New System.Drawing.Size(35, 27)
        Me.btnMostraCodici.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnMostraCodici.TabIndex = 3
        Me.btnMostraCodici.Tooltip = "Mostra codici"
        '
        'txtRicerca
        '
        Me.txtRicerca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerDiameter = 2
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtRicerca.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRicerca.ForeColor = System.Drawing.Color.Black
        Me.txtRicerca.Location = New System.Drawing.Point(16, 11)
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        Me.txtRicerca.Size = New System.Drawing.Size(294, 27)
        Me.txtRicerca.TabIndex = 0
        Me.txtRicerca.WatermarkText = "Cerca nel listino"
        '
        'PanelSelezioneListino
        '
        Me.PanelSelezioneListino.Controls.Add(Me.btnApriCIC)
        Me.PanelSelezioneListino.Controls.Add(Me.cmbListino)
        Me.PanelSelezioneListino.Controls.Add(Me.LogicalLabel1)
        Me.PanelSelezioneListino.Controls.Add(Me.LinkLabel1)
        Me.PanelSelezioneListino.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSelezioneListino.Location = New System.Drawing.Point(0, 0)
        Me.PanelSelezioneListino.Name = "PanelSelezioneListino"
        Me.PanelSelezioneListino.Size = New System.Drawing.Size(366, 74)
        Me.PanelSelezioneListino.TabIndex = 0
        '
        'btnApriCIC
        '
        Me.btnApriCIC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApriCIC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApriCIC.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnApriCIC.Image = My.Resources.Resources.ico_cic_new
        Me.btnApriCIC.Location = New System.Drawing.Point(316, 24)
        Me.btnApriCIC.Name = "btnApriCIC"
        Me.btnApriCIC.Size = New System.Drawing.Size(35, 27)
        Me.btnApriCIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnApriCIC.TabIndex = 2
        Me.btnApriCIC.Tooltip = "Scegli i tuoi listini in Computi in Cloud"
        '
        'cmbListino
        '
        Me.cmbListino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbListino.DisplayMember = "Text"
        Me.cmbListino.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbListino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbListino.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbListino.ForeColor = System.Drawing.Color.Black
        Me.cmbListino.FormattingEnabled = True
        Me.cmbListino.ItemHeight = 23
        Me.cmbListino.Location = New System.Drawing.Point(16, 22)
        Me.cmbListino.Name = "cmbListino"
        Me.cmbListino.Size = New System.Drawing.Size(294, 29)
        Me.cmbListino.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbListino.TabIndex = 1
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(13, 2)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(261, 20)
        Me.LogicalLabel1.TabIndex = 0
        Me.LogicalLabel1.Text = "Seleziona il listino di riferimento"
        Me.LogicalLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(16, 52)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(148, 13)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Non trovi il listino corretto?"
        '
        'PanelComputo
        '
        Me.PanelComputo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelComputo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelComputo.Location = New System.Drawing.Point(20, 74)
        Me.PanelComputo.Name = "PanelComputo"
        Me.PanelComputo.Padding = New System.Windows.Forms.Padding(10, 0, 10, 1)
        Me.PanelComputo.Size = New System.Drawing.Size(713, 576)
        Me.PanelComputo.TabIndex = 8
        '
        'PanelPulsanti
        '
        Me.PanelPulsanti.Controls.Add(Me.lblScenario)
        Me.PanelPulsanti.Controls.Add(Me.lblIntervento)
        Me.PanelPulsanti.Controls.Add(Me.ButtonX2)
        Me.PanelPulsanti.Controls.Add(Me.ButtonX1)
        Me.PanelPulsanti.Controls.Add(Me.btnSalvaSuCIC)
        Me.PanelPulsanti.Controls.Add(Me.btnImportaDaCIC)
        Me.PanelPulsanti.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPulsanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelPulsanti.Location = New System.Drawing.Point(20, 0)
        Me.PanelPulsanti.Name = "PanelPulsanti"
        Me.PanelPulsanti.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.PanelPulsanti.Size = New System.Drawing.Size(713, 74)
        Me.PanelPulsanti.TabIndex = 7
        '
        'lblScenario
        '
        Me.lblScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.lblScenario.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblScenario.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblScenario.Location = New System.Drawing.Point(155, 21)
        Me.lblScenario.Name = "lblScenario"
        Me.lblScenario.Size = New System.Drawing.Size(474, 19)
        Me.lblScenario.TabIndex = 5
        Me.lblScenario.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblIntervento
        '
        Me.lblIntervento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.lblIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblIntervento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblIntervento.Location = New System.Drawing.Point(155, 46)
        Me.lblIntervento.Name = "lblIntervento"
        Me.lblIntervento.Size = New System.Drawing.Size(474, 19)
        Me.lblIntervento.TabIndex = 4
        Me.lblIntervento.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX2.FocusCuesEnabled = False
        Me.ButtonX2.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonX2.HoverImage = My.Resources.Resources.carica_da_CIC_over
        Me.ButtonX2.Image = My.Resources.Resources.carica_da_CIC
        Me.ButtonX2.Location = New System.Drawing.Point(635, 3)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(65, 65)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TabIndex = 3
        Me.ButtonX2.Tooltip = "Importa le voci di computo da un preventivo simile. TERMOLOG importa le voci e riv" & _
            "aluta le dimensioni in base a questo specifico intervento"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonX1.Location = New System.Drawing.Point(564, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(65, 65)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = "Aggiorna QTO"
        Me.ButtonX1.Visible = False
        '
        'btnSalvaSuCIC
        '
        Me.btnSalvaSuCIC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaSuCIC.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnSalvaSuCIC.FocusCuesEnabled = False
        Me.btnSalvaSuCIC.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnSalvaSuCIC.HoverImage = My.Resources.Resources.salva_su_CIC_2_over
        Me.btnSalvaSuCIC.Image = My.Resources.Resources.salva_su_CIC_2
        Me.btnSalvaSuCIC.Location = New System.Drawing.Point(81, 3)
        Me.btnSalvaSuCIC.Name = "btnSalvaSuCIC"
        Me.btnSalvaSuCIC.Size = New System.Drawing.Size(65, 65)
        Me.btnSalvaSuCIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalvaSuCIC.TabIndex = 1
        Me.btnSalvaSuCIC.Tooltip = "Esporta e sincronizza il preventivo in Computi in Cloud"
        '
        'btnImportaDaCIC
        '
        Me.btnImportaDaCIC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImportaDaCIC.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnImportaDaCIC.FocusCuesEnabled = False
        Me.btnImportaDaCIC.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnImportaDaCIC.HoverImage = My.Resources.Resources.importa_da_CIC_2_over
        Me.btnImportaDaCIC.Image = My.Resources.Resources.importa_da_CIC_2
        Me.btnImportaDaCIC.Location = New System.Drawing.Point(10, 3)
        Me.btnImportaDaCIC.Name = "btnImportaDaCIC"
        Me.btnImportaDaCIC.Size = New System.Drawing.Size(65, 65)
        Me.btnImportaDaCIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnImportaDaCIC.TabIndex = 0
        Me.btnImportaDaCIC.Tooltip = "Reimporta da CIC questo preventivo e le sue modifiche. Le voci di prezzo presenti" & _
            " per questo intervento verranno sostituite con quelle di Computi in Cloud"
        '
        'BtnEspandi
        '
        Me.BtnEspandi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnEspandi.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.BtnEspandi.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnEspandi.Location = New System.Drawing.Point(0, 0)
        Me.BtnEspandi.Name = "BtnEspandi"
        Me.BtnEspandi.Size = New System.Drawing.Size(20, 650)
        Me.BtnEspandi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.BtnEspandi.TabIndex = 9
        Me.BtnEspandi.Text = "<"
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCaricamento.Location = New System.Drawing.Point(372, 301)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(357, 49)
        Me.lblCaricamento.TabIndex = 13
        Me.lblCaricamento.Text = "Attendere..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCaricamento.Visible = False
        '
        'ctrCompilaComputo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCompilaComputo"
        Me.Size = New System.Drawing.Size(1100, 650)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelDescrizione.ResumeLayout(False)
        Me.PanelRicerca.ResumeLayout(False)
        Me.PanelSelezioneListino.ResumeLayout(False)
        Me.PanelSelezioneListino.PerformLayout()
        Me.PanelPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelRicerca As System.Windows.Forms.Panel
    Friend WithEvents cmbListino As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelListini As System.Windows.Forms.Panel
    Friend WithEvents PanelSelezioneListino As System.Windows.Forms.Panel
    Friend WithEvents PanelComputo As System.Windows.Forms.Panel
    Friend WithEvents PanelPulsanti As System.Windows.Forms.Panel
    Friend WithEvents btnSalvaSuCIC As DevComponents.DotNetBar.ButtonX

End Class
End Namespace
