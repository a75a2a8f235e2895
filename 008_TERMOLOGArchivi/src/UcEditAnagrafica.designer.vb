Partial Class UcEditAnagrafica
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditAnagrafica))
        Me.SplitMAIN = New System.Windows.Forms.SplitContainer()
        Me.panelAnag = New System.Windows.Forms.TableLayoutPanel()
        Me.Line2 = New System.Windows.Forms.Panel()
        Me.cmbAppellativo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtSkype = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkSkype = New System.Windows.Forms.LinkLabel()
        Me.txtSito = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.panelIndirizzoAbi = New System.Windows.Forms.Panel()
        Me.txtCivicoAbitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkCitta_Abitazione = New System.Windows.Forms.LinkLabel()
        Me.panelAbitazione = New System.Windows.Forms.Panel()
        Me.txtProvincia_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lookupAbitazione = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.lblCitta_Abitazione = New System.Windows.Forms.Label()
        Me.txtCitta_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.panelStudio = New System.Windows.Forms.Panel()
        Me.txtProvincia_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lookupStudio = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.lblCitta_Studio = New System.Windows.Forms.Label()
        Me.txtCitta_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.panelIndirizzoSt = New System.Windows.Forms.Panel()
        Me.txtCivicoStudio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkCitta_Studio = New System.Windows.Forms.LinkLabel()
        Me.LinkCopiaStudio = New System.Windows.Forms.LinkLabel()
        Me.txtCognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.panelNascita = New System.Windows.Forms.Panel()
        Me.DateNascita = New System.Windows.Forms.DateTimePicker()
        Me.lblDataNascita = New System.Windows.Forms.Label()
        Me.lblCitta_Nascita = New System.Windows.Forms.Label()
        Me.txtCitta_Nascita = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkIT = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lookupNascita = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.txtRagioneSociale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStato_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodiceFiscale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStato_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbTitoloStudio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LinkCopiaAbitazione = New System.Windows.Forms.LinkLabel()
        Me.panelRecapitiAbi = New System.Windows.Forms.Panel()
        Me.txtCell_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtFax_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTel_Abitazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtTel_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCell_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtFax_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbAlboProfessionale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNrProfessionale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblAlboProfessionale = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtNrCertificatori = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbAlboCertificatori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblAlboCertificatori = New System.Windows.Forms.Label()
        Me.txtCCIAA = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtEMail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkMail = New System.Windows.Forms.LinkLabel()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelMiniatura = New System.Windows.Forms.Panel()
        Me.pctBoxMini = New System.Windows.Forms.PictureBox()
        Me.txtPIVA = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSoggetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbRuolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chkImpresa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblResidenza = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblStudio = New System.Windows.Forms.Label()
        Me.chkDatiUguali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Line1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.panelLaterale = New System.Windows.Forms.Panel()
        Me.txtPercorso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkNascondi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pictureBox = New RensaTra.Controlli.LogicalPictureBox()
        Me.lblPercorso = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pctBoxMaxi = New System.Windows.Forms.PictureBox()
        Me.btnRimuovi = New System.Windows.Forms.Button()
        Me.btnChiudiAnteprima = New System.Windows.Forms.Button()
        Me.tlAnteprima = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlPctMaxi = New System.Windows.Forms.Panel()
        Me.lblNomeCognome = New System.Windows.Forms.Label()
        Me.pnlAnteprima = New System.Windows.Forms.Panel()
        CType(Me.SplitMAIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitMAIN.Panel1.SuspendLayout()
        Me.SplitMAIN.Panel2.SuspendLayout()
        Me.SplitMAIN.SuspendLayout()
        Me.panelAnag.SuspendLayout()
        Me.panelIndirizzoAbi.SuspendLayout()
        Me.panelAbitazione.SuspendLayout()
        Me.panelStudio.SuspendLayout()
        Me.panelIndirizzoSt.SuspendLayout()
        Me.panelNascita.SuspendLayout()
        Me.panelRecapitiAbi.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelMiniatura.SuspendLayout()
        CType(Me.pctBoxMini, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.panelLaterale.SuspendLayout()
        CType(Me.pctBoxMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlAnteprima.SuspendLayout()
        Me.pnlPctMaxi.SuspendLayout()
        Me.pnlAnteprima.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitMAIN
        '
        resources.ApplyResources(Me.SplitMAIN, "SplitMAIN")
        Me.SplitMAIN.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitMAIN.Name = "SplitMAIN"
        '
        'SplitMAIN.Panel1
        '
        resources.ApplyResources(Me.SplitMAIN.Panel1, "SplitMAIN.Panel1")
        Me.SplitMAIN.Panel1.Controls.Add(Me.panelAnag)
        Me.SplitMAIN.Panel1.Controls.Add(Me.Button1)
        '
        'SplitMAIN.Panel2
        '
        Me.SplitMAIN.Panel2.Controls.Add(Me.panelLaterale)
        Me.SplitMAIN.Panel2Collapsed = True
        '
        'panelAnag
        '
        resources.ApplyResources(Me.panelAnag, "panelAnag")
        Me.panelAnag.BackColor = System.Drawing.Color.White
        Me.panelAnag.Controls.Add(Me.Line2, 0, 21)
        Me.panelAnag.Controls.Add(Me.cmbAppellativo, 1, 2)
        Me.panelAnag.Controls.Add(Me.txtSkype, 1, 32)
        Me.panelAnag.Controls.Add(Me.LinkSkype, 0, 32)
        Me.panelAnag.Controls.Add(Me.txtSito, 1, 31)
        Me.panelAnag.Controls.Add(Me.txtNote, 1, 29)
        Me.panelAnag.Controls.Add(Me.panelIndirizzoAbi, 1, 18)
        Me.panelAnag.Controls.Add(Me.panelAbitazione, 1, 17)
        Me.panelAnag.Controls.Add(Me.panelStudio, 1, 23)
        Me.panelAnag.Controls.Add(Me.panelIndirizzoSt, 1, 24)
        Me.panelAnag.Controls.Add(Me.LinkCopiaStudio, 3, 20)
        Me.panelAnag.Controls.Add(Me.txtCognome, 1, 5)
        Me.panelAnag.Controls.Add(Me.panelNascita, 1, 9)
        Me.panelAnag.Controls.Add(Me.txtRagioneSociale, 1, 3)
        Me.panelAnag.Controls.Add(Me.txtStato_Studio, 1, 22)
        Me.panelAnag.Controls.Add(Me.txtCodiceFiscale, 1, 7)
        Me.panelAnag.Controls.Add(Me.txtStato_Abitazione, 1, 16)
        Me.panelAnag.Controls.Add(Me.cmbTitoloStudio, 1, 6)
        Me.panelAnag.Controls.Add(Me.LinkCopiaAbitazione, 3, 14)
        Me.panelAnag.Controls.Add(Me.panelRecapitiAbi, 1, 19)
        Me.panelAnag.Controls.Add(Me.Panel3, 1, 25)
        Me.panelAnag.Controls.Add(Me.Panel1, 1, 12)
        Me.panelAnag.Controls.Add(Me.Panel2, 1, 13)
        Me.panelAnag.Controls.Add(Me.txtCCIAA, 1, 11)
        Me.panelAnag.Controls.Add(Me.txtEMail, 1, 10)
        Me.panelAnag.Controls.Add(Me.LinkMail, 2, 10)
        Me.panelAnag.Controls.Add(Me.txtNome, 1, 4)
        Me.panelAnag.Controls.Add(Me.PanelMiniatura, 2, 4)
        Me.panelAnag.Controls.Add(Me.txtPIVA, 1, 8)
        Me.panelAnag.Controls.Add(Me.Panel5, 0, 0)
        Me.panelAnag.Controls.Add(Me.chkImpresa, 3, 1)
        Me.panelAnag.Controls.Add(Me.lblResidenza, 0, 14)
        Me.panelAnag.Controls.Add(Me.Panel4, 0, 20)
        Me.panelAnag.Controls.Add(Me.Line1, 0, 15)
        Me.panelAnag.Name = "panelAnag"
        '
        'Line2
        '
        Me.Line2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAnag.SetColumnSpan(Me.Line2, 4)
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.Name = "Line2"
        '
        'cmbAppellativo
        '
        Me.cmbAppellativo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.cmbAppellativo, "cmbAppellativo")
        Me.cmbAppellativo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAppellativo.DropDownWidth = 320
        Me.cmbAppellativo.ForeColor = System.Drawing.Color.Black
        Me.cmbAppellativo.FormattingEnabled = True
        Me.cmbAppellativo.Name = "cmbAppellativo"
        Me.cmbAppellativo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.cmbAppellativo, resources.GetString("cmbAppellativo.ToolTip"))
        '
        'txtSkype
        '
        Me.txtSkype.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSkype.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtSkype.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtSkype.Border.BorderBottomWidth = 1
        Me.txtSkype.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelAnag.SetColumnSpan(Me.txtSkype, 3)
        Me.txtSkype.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSkype, "txtSkype")
        Me.txtSkype.ForeColor = System.Drawing.Color.Black
        Me.txtSkype.Name = "txtSkype"
        '
        'LinkSkype
        '
        resources.ApplyResources(Me.LinkSkype, "LinkSkype")
        Me.LinkSkype.BackColor = System.Drawing.Color.White
        Me.LinkSkype.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkSkype.LinkColor = System.Drawing.Color.Black
        Me.LinkSkype.Name = "LinkSkype"
        Me.LinkSkype.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkSkype, resources.GetString("LinkSkype.ToolTip"))
        '
        'txtSito
        '
        Me.txtSito.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSito.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtSito.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtSito.Border.BorderBottomWidth = 1
        Me.txtSito.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelAnag.SetColumnSpan(Me.txtSito, 3)
        Me.txtSito.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSito, "txtSito")
        Me.txtSito.ForeColor = System.Drawing.Color.Black
        Me.txtSito.Name = "txtSito"
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNote.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNote.Border.BorderBottomWidth = 1
        Me.txtNote.Border.BorderColor = System.Drawing.Color.Silver
        Me.txtNote.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNote.Border.BorderLeftWidth = 1
        Me.txtNote.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNote.Border.BorderRightWidth = 1
        Me.txtNote.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNote.Border.BorderTopWidth = 1
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelAnag.SetColumnSpan(Me.txtNote, 3)
        Me.txtNote.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        Me.txtNote.Name = "txtNote"
        '
        'panelIndirizzoAbi
        '
        resources.ApplyResources(Me.panelIndirizzoAbi, "panelIndirizzoAbi")
        Me.panelAnag.SetColumnSpan(Me.panelIndirizzoAbi, 3)
        Me.panelIndirizzoAbi.Controls.Add(Me.txtCivicoAbitazione)
        Me.panelIndirizzoAbi.Controls.Add(Me.txtIndirizzo_Abitazione)
        Me.panelIndirizzoAbi.Controls.Add(Me.LinkCitta_Abitazione)
        Me.panelIndirizzoAbi.Name = "panelIndirizzoAbi"
        '
        'txtCivicoAbitazione
        '
        Me.txtCivicoAbitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCivicoAbitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCivicoAbitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCivicoAbitazione.Border.BorderBottomWidth = 1
        Me.txtCivicoAbitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivicoAbitazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtCivicoAbitazione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCivicoAbitazione, "txtCivicoAbitazione")
        Me.txtCivicoAbitazione.Name = "txtCivicoAbitazione"
        '
        'txtIndirizzo_Abitazione
        '
        Me.txtIndirizzo_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIndirizzo_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtIndirizzo_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtIndirizzo_Abitazione.Border.BorderBottomWidth = 1
        Me.txtIndirizzo_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo_Abitazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo_Abitazione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtIndirizzo_Abitazione, "txtIndirizzo_Abitazione")
        Me.txtIndirizzo_Abitazione.Name = "txtIndirizzo_Abitazione"
        Me.txtIndirizzo_Abitazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'LinkCitta_Abitazione
        '
        Me.LinkCitta_Abitazione.BackColor = System.Drawing.Color.White
        Me.LinkCitta_Abitazione.Image = My.Resources.Resources.localizza_16
        resources.ApplyResources(Me.LinkCitta_Abitazione, "LinkCitta_Abitazione")
        Me.LinkCitta_Abitazione.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkCitta_Abitazione.LinkColor = System.Drawing.Color.Black
        Me.LinkCitta_Abitazione.Name = "LinkCitta_Abitazione"
        Me.LinkCitta_Abitazione.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCitta_Abitazione, resources.GetString("LinkCitta_Abitazione.ToolTip"))
        '
        'panelAbitazione
        '
        resources.ApplyResources(Me.panelAbitazione, "panelAbitazione")
        Me.panelAnag.SetColumnSpan(Me.panelAbitazione, 3)
        Me.panelAbitazione.Controls.Add(Me.txtProvincia_Abitazione)
        Me.panelAbitazione.Controls.Add(Me.txtCAP_Abitazione)
        Me.panelAbitazione.Controls.Add(Me.lookupAbitazione)
        Me.panelAbitazione.Controls.Add(Me.lblCitta_Abitazione)
        Me.panelAbitazione.Controls.Add(Me.txtCitta_Abitazione)
        Me.panelAbitazione.Name = "panelAbitazione"
        '
        'txtProvincia_Abitazione
        '
        Me.txtProvincia_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtProvincia_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtProvincia_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtProvincia_Abitazione.Border.BorderBottomWidth = 1
        Me.txtProvincia_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProvincia_Abitazione.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtProvincia_Abitazione, "txtProvincia_Abitazione")
        Me.txtProvincia_Abitazione.ForeColor = System.Drawing.Color.Black
        Me.txtProvincia_Abitazione.Name = "txtProvincia_Abitazione"
        Me.txtProvincia_Abitazione.ReadOnly = True
        Me.txtProvincia_Abitazione.TabStop = False
        Me.txtProvincia_Abitazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtCAP_Abitazione
        '
        Me.txtCAP_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCAP_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCAP_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCAP_Abitazione.Border.BorderBottomWidth = 1
        Me.txtCAP_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP_Abitazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtCAP_Abitazione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCAP_Abitazione, "txtCAP_Abitazione")
        Me.txtCAP_Abitazione.Name = "txtCAP_Abitazione"
        Me.txtCAP_Abitazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lookupAbitazione
        '
        resources.ApplyResources(Me.lookupAbitazione, "lookupAbitazione")
        Me.lookupAbitazione.AutoValidazione = True
        Me.lookupAbitazione.BackColor = System.Drawing.Color.White
        Me.lookupAbitazione.CampoID = "IDComune"
        Me.lookupAbitazione.CampoRicerca = "Comune"
        Me.lookupAbitazione.ID = -1
        Me.lookupAbitazione.Name = "lookupAbitazione"
        Me.lookupAbitazione.TextRicerca = Nothing
        '
        'lblCitta_Abitazione
        '
        resources.ApplyResources(Me.lblCitta_Abitazione, "lblCitta_Abitazione")
        Me.lblCitta_Abitazione.BackColor = System.Drawing.Color.White
        Me.lblCitta_Abitazione.Name = "lblCitta_Abitazione"
        '
        'txtCitta_Abitazione
        '
        resources.ApplyResources(Me.txtCitta_Abitazione, "txtCitta_Abitazione")
        Me.txtCitta_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCitta_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCitta_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCitta_Abitazione.Border.BorderBottomWidth = 1
        Me.txtCitta_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta_Abitazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtCitta_Abitazione.ForeColor = System.Drawing.Color.Black
        Me.txtCitta_Abitazione.Name = "txtCitta_Abitazione"
        '
        'panelStudio
        '
        resources.ApplyResources(Me.panelStudio, "panelStudio")
        Me.panelAnag.SetColumnSpan(Me.panelStudio, 3)
        Me.panelStudio.Controls.Add(Me.txtProvincia_Studio)
        Me.panelStudio.Controls.Add(Me.txtCAP_Studio)
        Me.panelStudio.Controls.Add(Me.lookupStudio)
        Me.panelStudio.Controls.Add(Me.lblCitta_Studio)
        Me.panelStudio.Controls.Add(Me.txtCitta_Studio)
        Me.panelStudio.Name = "panelStudio"
        '
        'txtProvincia_Studio
        '
        Me.txtProvincia_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtProvincia_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtProvincia_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtProvincia_Studio.Border.BorderBottomWidth = 1
        Me.txtProvincia_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProvincia_Studio.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtProvincia_Studio, "txtProvincia_Studio")
        Me.txtProvincia_Studio.ForeColor = System.Drawing.Color.Black
        Me.txtProvincia_Studio.Name = "txtProvincia_Studio"
        Me.txtProvincia_Studio.ReadOnly = True
        Me.txtProvincia_Studio.TabStop = False
        Me.txtProvincia_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtCAP_Studio
        '
        Me.txtCAP_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCAP_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCAP_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCAP_Studio.Border.BorderBottomWidth = 1
        Me.txtCAP_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP_Studio.DisabledBackColor = System.Drawing.Color.White
        Me.txtCAP_Studio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCAP_Studio, "txtCAP_Studio")
        Me.txtCAP_Studio.Name = "txtCAP_Studio"
        Me.txtCAP_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lookupStudio
        '
        resources.ApplyResources(Me.lookupStudio, "lookupStudio")
        Me.lookupStudio.AutoValidazione = True
        Me.lookupStudio.BackColor = System.Drawing.Color.White
        Me.lookupStudio.CampoID = "IDComune"
        Me.lookupStudio.CampoRicerca = "Comune"
        Me.lookupStudio.ID = -1
        Me.lookupStudio.Name = "lookupStudio"
        Me.lookupStudio.TextRicerca = Nothing
        '
        'lblCitta_Studio
        '
        resources.ApplyResources(Me.lblCitta_Studio, "lblCitta_Studio")
        Me.lblCitta_Studio.BackColor = System.Drawing.Color.White
        Me.lblCitta_Studio.Name = "lblCitta_Studio"
        '
        'txtCitta_Studio
        '
        resources.ApplyResources(Me.txtCitta_Studio, "txtCitta_Studio")
        Me.txtCitta_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCitta_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCitta_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCitta_Studio.Border.BorderBottomWidth = 1
        Me.txtCitta_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta_Studio.DisabledBackColor = System.Drawing.Color.White
        Me.txtCitta_Studio.ForeColor = System.Drawing.Color.Black
        Me.txtCitta_Studio.Name = "txtCitta_Studio"
        '
        'panelIndirizzoSt
        '
        resources.ApplyResources(Me.panelIndirizzoSt, "panelIndirizzoSt")
        Me.panelAnag.SetColumnSpan(Me.panelIndirizzoSt, 3)
        Me.panelIndirizzoSt.Controls.Add(Me.txtCivicoStudio)
        Me.panelIndirizzoSt.Controls.Add(Me.txtIndirizzo_Studio)
        Me.panelIndirizzoSt.Controls.Add(Me.LinkCitta_Studio)
        Me.panelIndirizzoSt.Name = "panelIndirizzoSt"
        '
        'txtCivicoStudio
        '
        Me.txtCivicoStudio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCivicoStudio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCivicoStudio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCivicoStudio.Border.BorderBottomWidth = 1
        Me.txtCivicoStudio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivicoStudio.DisabledBackColor = System.Drawing.Color.White
        Me.txtCivicoStudio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCivicoStudio, "txtCivicoStudio")
        Me.txtCivicoStudio.Name = "txtCivicoStudio"
        '
        'txtIndirizzo_Studio
        '
        Me.txtIndirizzo_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIndirizzo_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtIndirizzo_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtIndirizzo_Studio.Border.BorderBottomWidth = 1
        Me.txtIndirizzo_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo_Studio.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo_Studio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtIndirizzo_Studio, "txtIndirizzo_Studio")
        Me.txtIndirizzo_Studio.Name = "txtIndirizzo_Studio"
        Me.txtIndirizzo_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'LinkCitta_Studio
        '
        Me.LinkCitta_Studio.BackColor = System.Drawing.Color.White
        Me.LinkCitta_Studio.Image = My.Resources.Resources.localizza_16
        resources.ApplyResources(Me.LinkCitta_Studio, "LinkCitta_Studio")
        Me.LinkCitta_Studio.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkCitta_Studio.LinkColor = System.Drawing.Color.Black
        Me.LinkCitta_Studio.Name = "LinkCitta_Studio"
        Me.LinkCitta_Studio.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCitta_Studio, resources.GetString("LinkCitta_Studio.ToolTip"))
        '
        'LinkCopiaStudio
        '
        resources.ApplyResources(Me.LinkCopiaStudio, "LinkCopiaStudio")
        Me.LinkCopiaStudio.BackColor = System.Drawing.Color.White
        Me.LinkCopiaStudio.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaStudio.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaStudio.Name = "LinkCopiaStudio"
        Me.LinkCopiaStudio.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaStudio, resources.GetString("LinkCopiaStudio.ToolTip"))
        '
        'txtCognome
        '
        Me.txtCognome.BackColor = System.Drawing.Color.White
        Me.txtCognome.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCognome.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCognome.Border.BorderBottomWidth = 1
        Me.txtCognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCognome.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCognome, "txtCognome")
        Me.txtCognome.ForeColor = System.Drawing.Color.Black
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'panelNascita
        '
        resources.ApplyResources(Me.panelNascita, "panelNascita")
        Me.panelAnag.SetColumnSpan(Me.panelNascita, 3)
        Me.panelNascita.Controls.Add(Me.DateNascita)
        Me.panelNascita.Controls.Add(Me.lblDataNascita)
        Me.panelNascita.Controls.Add(Me.lblCitta_Nascita)
        Me.panelNascita.Controls.Add(Me.txtCitta_Nascita)
        Me.panelNascita.Controls.Add(Me.chkIT)
        Me.panelNascita.Controls.Add(Me.lookupNascita)
        Me.panelNascita.Name = "panelNascita"
        '
        'DateNascita
        '
        Me.DateNascita.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DateNascita, "DateNascita")
        Me.DateNascita.Name = "DateNascita"
        '
        'lblDataNascita
        '
        Me.lblDataNascita.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblDataNascita, "lblDataNascita")
        Me.lblDataNascita.Name = "lblDataNascita"
        '
        'lblCitta_Nascita
        '
        resources.ApplyResources(Me.lblCitta_Nascita, "lblCitta_Nascita")
        Me.lblCitta_Nascita.BackColor = System.Drawing.Color.White
        Me.lblCitta_Nascita.Name = "lblCitta_Nascita"
        '
        'txtCitta_Nascita
        '
        Me.txtCitta_Nascita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCitta_Nascita.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCitta_Nascita.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCitta_Nascita.Border.BorderBottomWidth = 1
        Me.txtCitta_Nascita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta_Nascita.DisabledBackColor = System.Drawing.Color.White
        Me.txtCitta_Nascita.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCitta_Nascita, "txtCitta_Nascita")
        Me.txtCitta_Nascita.Name = "txtCitta_Nascita"
        Me.txtCitta_Nascita.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'chkIT
        '
        resources.ApplyResources(Me.chkIT, "chkIT")
        Me.chkIT.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkIT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIT.Checked = True
        Me.chkIT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIT.CheckValue = "Y"
        Me.chkIT.FocusCuesEnabled = False
        Me.chkIT.Name = "chkIT"
        Me.chkIT.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkIT, resources.GetString("chkIT.ToolTip"))
        '
        'lookupNascita
        '
        resources.ApplyResources(Me.lookupNascita, "lookupNascita")
        Me.lookupNascita.AutoValidazione = True
        Me.lookupNascita.BackColor = System.Drawing.Color.White
        Me.lookupNascita.CampoID = "IDComune"
        Me.lookupNascita.CampoRicerca = "Comune"
        Me.lookupNascita.ID = -1
        Me.lookupNascita.Name = "lookupNascita"
        Me.lookupNascita.TextRicerca = Nothing
        '
        'txtRagioneSociale
        '
        Me.txtRagioneSociale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRagioneSociale.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtRagioneSociale.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtRagioneSociale.Border.BorderBottomWidth = 1
        Me.txtRagioneSociale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRagioneSociale.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtRagioneSociale, "txtRagioneSociale")
        Me.txtRagioneSociale.ForeColor = System.Drawing.Color.Black
        Me.txtRagioneSociale.Name = "txtRagioneSociale"
        Me.txtRagioneSociale.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtStato_Studio
        '
        Me.txtStato_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStato_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtStato_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtStato_Studio.Border.BorderBottomWidth = 1
        Me.txtStato_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStato_Studio.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtStato_Studio, "txtStato_Studio")
        Me.txtStato_Studio.ForeColor = System.Drawing.Color.Black
        Me.txtStato_Studio.Name = "txtStato_Studio"
        Me.txtStato_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCodiceFiscale.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCodiceFiscale.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCodiceFiscale.Border.BorderBottomWidth = 1
        Me.txtCodiceFiscale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodiceFiscale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCodiceFiscale.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCodiceFiscale, "txtCodiceFiscale")
        Me.txtCodiceFiscale.ForeColor = System.Drawing.Color.Black
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtStato_Abitazione
        '
        Me.txtStato_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStato_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtStato_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtStato_Abitazione.Border.BorderBottomWidth = 1
        Me.txtStato_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStato_Abitazione.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtStato_Abitazione, "txtStato_Abitazione")
        Me.txtStato_Abitazione.ForeColor = System.Drawing.Color.Black
        Me.txtStato_Abitazione.Name = "txtStato_Abitazione"
        Me.txtStato_Abitazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'cmbTitoloStudio
        '
        Me.cmbTitoloStudio.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.cmbTitoloStudio, "cmbTitoloStudio")
        Me.cmbTitoloStudio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTitoloStudio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitoloStudio.DropDownWidth = 320
        Me.cmbTitoloStudio.ForeColor = System.Drawing.Color.Black
        Me.cmbTitoloStudio.FormattingEnabled = True
        Me.cmbTitoloStudio.Name = "cmbTitoloStudio"
        Me.cmbTitoloStudio.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.cmbTitoloStudio, resources.GetString("cmbTitoloStudio.ToolTip"))
        '
        'LinkCopiaAbitazione
        '
        resources.ApplyResources(Me.LinkCopiaAbitazione, "LinkCopiaAbitazione")
        Me.LinkCopiaAbitazione.BackColor = System.Drawing.Color.White
        Me.LinkCopiaAbitazione.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaAbitazione.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaAbitazione.Name = "LinkCopiaAbitazione"
        Me.LinkCopiaAbitazione.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaAbitazione, resources.GetString("LinkCopiaAbitazione.ToolTip"))
        '
        'panelRecapitiAbi
        '
        resources.ApplyResources(Me.panelRecapitiAbi, "panelRecapitiAbi")
        Me.panelAnag.SetColumnSpan(Me.panelRecapitiAbi, 3)
        Me.panelRecapitiAbi.Controls.Add(Me.txtCell_Abitazione)
        Me.panelRecapitiAbi.Controls.Add(Me.txtFax_Abitazione)
        Me.panelRecapitiAbi.Controls.Add(Me.txtTel_Abitazione)
        Me.panelRecapitiAbi.Name = "panelRecapitiAbi"
        '
        'txtCell_Abitazione
        '
        Me.txtCell_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCell_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCell_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCell_Abitazione.Border.BorderBottomWidth = 1
        Me.txtCell_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCell_Abitazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtCell_Abitazione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCell_Abitazione, "txtCell_Abitazione")
        Me.txtCell_Abitazione.Name = "txtCell_Abitazione"
        Me.txtCell_Abitazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtFax_Abitazione
        '
        Me.txtFax_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFax_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtFax_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtFax_Abitazione.Border.BorderBottomWidth = 1
        Me.txtFax_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFax_Abitazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtFax_Abitazione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtFax_Abitazione, "txtFax_Abitazione")
        Me.txtFax_Abitazione.Name = "txtFax_Abitazione"
        Me.txtFax_Abitazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtTel_Abitazione
        '
        Me.txtTel_Abitazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTel_Abitazione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtTel_Abitazione.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtTel_Abitazione.Border.BorderBottomWidth = 1
        Me.txtTel_Abitazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTel_Abitazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtTel_Abitazione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtTel_Abitazione, "txtTel_Abitazione")
        Me.txtTel_Abitazione.Name = "txtTel_Abitazione"
        Me.txtTel_Abitazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.panelAnag.SetColumnSpan(Me.Panel3, 3)
        Me.Panel3.Controls.Add(Me.txtTel_Studio)
        Me.Panel3.Controls.Add(Me.txtCell_Studio)
        Me.Panel3.Controls.Add(Me.txtFax_Studio)
        Me.Panel3.Name = "Panel3"
        '
        'txtTel_Studio
        '
        Me.txtTel_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTel_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtTel_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtTel_Studio.Border.BorderBottomWidth = 1
        Me.txtTel_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTel_Studio.DisabledBackColor = System.Drawing.Color.White
        Me.txtTel_Studio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtTel_Studio, "txtTel_Studio")
        Me.txtTel_Studio.Name = "txtTel_Studio"
        Me.txtTel_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtCell_Studio
        '
        Me.txtCell_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCell_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCell_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCell_Studio.Border.BorderBottomWidth = 1
        Me.txtCell_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCell_Studio.DisabledBackColor = System.Drawing.Color.White
        Me.txtCell_Studio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCell_Studio, "txtCell_Studio")
        Me.txtCell_Studio.Name = "txtCell_Studio"
        Me.txtCell_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtFax_Studio
        '
        Me.txtFax_Studio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFax_Studio.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtFax_Studio.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtFax_Studio.Border.BorderBottomWidth = 1
        Me.txtFax_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFax_Studio.DisabledBackColor = System.Drawing.Color.White
        Me.txtFax_Studio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtFax_Studio, "txtFax_Studio")
        Me.txtFax_Studio.Name = "txtFax_Studio"
        Me.txtFax_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.panelAnag.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.cmbAlboProfessionale)
        Me.Panel1.Controls.Add(Me.txtNrProfessionale)
        Me.Panel1.Controls.Add(Me.lblAlboProfessionale)
        Me.Panel1.Name = "Panel1"
        '
        'cmbAlboProfessionale
        '
        resources.ApplyResources(Me.cmbAlboProfessionale, "cmbAlboProfessionale")
        Me.cmbAlboProfessionale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbAlboProfessionale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAlboProfessionale.DropDownWidth = 320
        Me.cmbAlboProfessionale.ForeColor = System.Drawing.Color.Black
        Me.cmbAlboProfessionale.FormattingEnabled = True
        Me.cmbAlboProfessionale.Name = "cmbAlboProfessionale"
        Me.cmbAlboProfessionale.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtNrProfessionale
        '
        resources.ApplyResources(Me.txtNrProfessionale, "txtNrProfessionale")
        Me.txtNrProfessionale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNrProfessionale.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNrProfessionale.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtNrProfessionale.Border.BorderBottomWidth = 1
        Me.txtNrProfessionale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNrProfessionale.DisabledBackColor = System.Drawing.Color.White
        Me.txtNrProfessionale.ForeColor = System.Drawing.Color.Black
        Me.txtNrProfessionale.Name = "txtNrProfessionale"
        '
        'lblAlboProfessionale
        '
        resources.ApplyResources(Me.lblAlboProfessionale, "lblAlboProfessionale")
        Me.lblAlboProfessionale.BackColor = System.Drawing.Color.White
        Me.lblAlboProfessionale.Name = "lblAlboProfessionale"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.panelAnag.SetColumnSpan(Me.Panel2, 3)
        Me.Panel2.Controls.Add(Me.txtNrCertificatori)
        Me.Panel2.Controls.Add(Me.cmbAlboCertificatori)
        Me.Panel2.Controls.Add(Me.lblAlboCertificatori)
        Me.Panel2.Name = "Panel2"
        '
        'txtNrCertificatori
        '
        resources.ApplyResources(Me.txtNrCertificatori, "txtNrCertificatori")
        Me.txtNrCertificatori.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNrCertificatori.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNrCertificatori.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtNrCertificatori.Border.BorderBottomWidth = 1
        Me.txtNrCertificatori.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNrCertificatori.DisabledBackColor = System.Drawing.Color.White
        Me.txtNrCertificatori.ForeColor = System.Drawing.Color.Black
        Me.txtNrCertificatori.Name = "txtNrCertificatori"
        '
        'cmbAlboCertificatori
        '
        resources.ApplyResources(Me.cmbAlboCertificatori, "cmbAlboCertificatori")
        Me.cmbAlboCertificatori.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbAlboCertificatori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAlboCertificatori.DropDownWidth = 320
        Me.cmbAlboCertificatori.ForeColor = System.Drawing.Color.Black
        Me.cmbAlboCertificatori.FormattingEnabled = True
        Me.cmbAlboCertificatori.Name = "cmbAlboCertificatori"
        Me.cmbAlboCertificatori.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblAlboCertificatori
        '
        resources.ApplyResources(Me.lblAlboCertificatori, "lblAlboCertificatori")
        Me.lblAlboCertificatori.BackColor = System.Drawing.Color.White
        Me.lblAlboCertificatori.Name = "lblAlboCertificatori"
        '
        'txtCCIAA
        '
        Me.txtCCIAA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCCIAA.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCCIAA.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtCCIAA.Border.BorderBottomWidth = 1
        Me.txtCCIAA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCCIAA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCCIAA.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCCIAA, "txtCCIAA")
        Me.txtCCIAA.ForeColor = System.Drawing.Color.Black
        Me.txtCCIAA.Name = "txtCCIAA"
        Me.txtCCIAA.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtEMail
        '
        Me.txtEMail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEMail.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtEMail.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtEMail.Border.BorderBottomWidth = 1
        Me.txtEMail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEMail.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtEMail, "txtEMail")
        Me.txtEMail.ForeColor = System.Drawing.Color.Black
        Me.txtEMail.Name = "txtEMail"
        Me.ToolTip1.SetToolTip(Me.txtEMail, resources.GetString("txtEMail.ToolTip"))
        Me.txtEMail.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'LinkMail
        '
        Me.LinkMail.BackColor = System.Drawing.Color.White
        Me.LinkMail.Image = My.Resources.Resources.EnvelopeHS
        resources.ApplyResources(Me.LinkMail, "LinkMail")
        Me.LinkMail.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkMail.LinkColor = System.Drawing.Color.Black
        Me.LinkMail.Name = "LinkMail"
        Me.LinkMail.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkMail, resources.GetString("LinkMail.ToolTip"))
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNome.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNome.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtNome.Border.BorderBottomWidth = 1
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Name = "txtNome"
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'PanelMiniatura
        '
        Me.panelAnag.SetColumnSpan(Me.PanelMiniatura, 2)
        Me.PanelMiniatura.Controls.Add(Me.pctBoxMini)
        resources.ApplyResources(Me.PanelMiniatura, "PanelMiniatura")
        Me.PanelMiniatura.Name = "PanelMiniatura"
        Me.panelAnag.SetRowSpan(Me.PanelMiniatura, 2)
        '
        'pctBoxMini
        '
        Me.pctBoxMini.Image = My.Resources.Resources.utente_grande
        resources.ApplyResources(Me.pctBoxMini, "pctBoxMini")
        Me.pctBoxMini.Name = "pctBoxMini"
        Me.pctBoxMini.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctBoxMini, resources.GetString("pctBoxMini.ToolTip"))
        '
        'txtPIVA
        '
        Me.txtPIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPIVA.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtPIVA.Border.BorderBottomColor = System.Drawing.Color.Silver
        Me.txtPIVA.Border.BorderBottomWidth = 1
        Me.txtPIVA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPIVA.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtPIVA, "txtPIVA")
        Me.txtPIVA.ForeColor = System.Drawing.Color.Black
        Me.txtPIVA.Name = "txtPIVA"
        Me.txtPIVA.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.panelAnag.SetColumnSpan(Me.Panel5, 4)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.cmbSoggetto)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.cmbRuolo)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Name = "Panel5"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'cmbSoggetto
        '
        Me.cmbSoggetto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbSoggetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoggetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoggetto.DropDownWidth = 320
        Me.cmbSoggetto.ForeColor = System.Drawing.Color.Black
        Me.cmbSoggetto.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSoggetto, "cmbSoggetto")
        Me.cmbSoggetto.Name = "cmbSoggetto"
        Me.cmbSoggetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'cmbRuolo
        '
        Me.cmbRuolo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbRuolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRuolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRuolo.ForeColor = System.Drawing.Color.Black
        Me.cmbRuolo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRuolo, "cmbRuolo")
        Me.cmbRuolo.Name = "cmbRuolo"
        Me.cmbRuolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'chkImpresa
        '
        resources.ApplyResources(Me.chkImpresa, "chkImpresa")
        Me.chkImpresa.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkImpresa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImpresa.Name = "chkImpresa"
        Me.chkImpresa.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblResidenza
        '
        resources.ApplyResources(Me.lblResidenza, "lblResidenza")
        Me.lblResidenza.BackColor = System.Drawing.Color.White
        Me.panelAnag.SetColumnSpan(Me.lblResidenza, 2)
        Me.lblResidenza.Name = "lblResidenza"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.panelAnag.SetColumnSpan(Me.Panel4, 2)
        Me.Panel4.Controls.Add(Me.lblStudio)
        Me.Panel4.Controls.Add(Me.chkDatiUguali)
        Me.Panel4.Name = "Panel4"
        '
        'lblStudio
        '
        resources.ApplyResources(Me.lblStudio, "lblStudio")
        Me.lblStudio.BackColor = System.Drawing.Color.White
        Me.lblStudio.Name = "lblStudio"
        '
        'chkDatiUguali
        '
        resources.ApplyResources(Me.chkDatiUguali, "chkDatiUguali")
        Me.chkDatiUguali.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkDatiUguali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDatiUguali.Name = "chkDatiUguali"
        Me.chkDatiUguali.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Line1
        '
        Me.Line1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAnag.SetColumnSpan(Me.Line1, 4)
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.Image = My.Resources.Resources.apriechiudi
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'panelLaterale
        '
        resources.ApplyResources(Me.panelLaterale, "panelLaterale")
        Me.panelLaterale.Controls.Add(Me.txtPercorso)
        Me.panelLaterale.Controls.Add(Me.chkNascondi)
        Me.panelLaterale.Controls.Add(Me.pictureBox)
        Me.panelLaterale.Controls.Add(Me.lblPercorso)
        Me.panelLaterale.Name = "panelLaterale"
        '
        'txtPercorso
        '
        resources.ApplyResources(Me.txtPercorso, "txtPercorso")
        Me.txtPercorso.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPercorso.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPercorso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtPercorso.ForeColor = System.Drawing.Color.Black
        Me.txtPercorso.FormattingEnabled = True
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'chkNascondi
        '
        resources.ApplyResources(Me.chkNascondi, "chkNascondi")
        '
        '
        '
        Me.chkNascondi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNascondi.Name = "chkNascondi"
        Me.chkNascondi.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkNascondi, resources.GetString("chkNascondi.ToolTip"))
        '
        'pictureBox
        '
        Me.pictureBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pictureBox, "pictureBox")
        Me.pictureBox.Name = "pictureBox"
        '
        'lblPercorso
        '
        resources.ApplyResources(Me.lblPercorso, "lblPercorso")
        Me.lblPercorso.Name = "lblPercorso"
        '
        'pctBoxMaxi
        '
        resources.ApplyResources(Me.pctBoxMaxi, "pctBoxMaxi")
        Me.pctBoxMaxi.Name = "pctBoxMaxi"
        Me.pctBoxMaxi.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctBoxMaxi, resources.GetString("pctBoxMaxi.ToolTip"))
        '
        'btnRimuovi
        '
        Me.btnRimuovi.BackColor = System.Drawing.Color.Transparent
        Me.btnRimuovi.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnRimuovi, "btnRimuovi")
        Me.btnRimuovi.Name = "btnRimuovi"
        Me.ToolTip1.SetToolTip(Me.btnRimuovi, resources.GetString("btnRimuovi.ToolTip"))
        Me.btnRimuovi.UseVisualStyleBackColor = False
        '
        'btnChiudiAnteprima
        '
        resources.ApplyResources(Me.btnChiudiAnteprima, "btnChiudiAnteprima")
        Me.btnChiudiAnteprima.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudiAnteprima.FlatAppearance.BorderSize = 0
        Me.btnChiudiAnteprima.Name = "btnChiudiAnteprima"
        Me.ToolTip1.SetToolTip(Me.btnChiudiAnteprima, resources.GetString("btnChiudiAnteprima.ToolTip"))
        Me.btnChiudiAnteprima.UseVisualStyleBackColor = False
        '
        'tlAnteprima
        '
        resources.ApplyResources(Me.tlAnteprima, "tlAnteprima")
        Me.tlAnteprima.Controls.Add(Me.btnChiudiAnteprima, 2, 0)
        Me.tlAnteprima.Controls.Add(Me.pnlPctMaxi, 1, 0)
        Me.tlAnteprima.Controls.Add(Me.lblNomeCognome, 0, 1)
        Me.tlAnteprima.Name = "tlAnteprima"
        '
        'pnlPctMaxi
        '
        Me.pnlPctMaxi.Controls.Add(Me.btnRimuovi)
        Me.pnlPctMaxi.Controls.Add(Me.pctBoxMaxi)
        resources.ApplyResources(Me.pnlPctMaxi, "pnlPctMaxi")
        Me.pnlPctMaxi.Name = "pnlPctMaxi"
        '
        'lblNomeCognome
        '
        resources.ApplyResources(Me.lblNomeCognome, "lblNomeCognome")
        Me.tlAnteprima.SetColumnSpan(Me.lblNomeCognome, 3)
        Me.lblNomeCognome.Name = "lblNomeCognome"
        '
        'pnlAnteprima
        '
        resources.ApplyResources(Me.pnlAnteprima, "pnlAnteprima")
        Me.pnlAnteprima.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAnteprima.Controls.Add(Me.tlAnteprima)
        Me.pnlAnteprima.Name = "pnlAnteprima"
        '
        'UcEditAnagrafica
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitMAIN)
        Me.Controls.Add(Me.pnlAnteprima)
        Me.DoubleBuffered = True
        Me.Name = "UcEditAnagrafica"
        Me.SplitMAIN.Panel1.ResumeLayout(False)
        Me.SplitMAIN.Panel1.PerformLayout()
        Me.SplitMAIN.Panel2.ResumeLayout(False)
        Me.SplitMAIN.Panel2.PerformLayout()
        CType(Me.SplitMAIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitMAIN.ResumeLayout(False)
        Me.panelAnag.ResumeLayout(False)
        Me.panelAnag.PerformLayout()
        Me.panelIndirizzoAbi.ResumeLayout(False)
        Me.panelAbitazione.ResumeLayout(False)
        Me.panelAbitazione.PerformLayout()
        Me.panelStudio.ResumeLayout(False)
        Me.panelStudio.PerformLayout()
        Me.panelIndirizzoSt.ResumeLayout(False)
        Me.panelNascita.ResumeLayout(False)
        Me.panelNascita.PerformLayout()
        Me.panelRecapitiAbi.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelMiniatura.ResumeLayout(False)
        CType(Me.pctBoxMini, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.panelLaterale.ResumeLayout(False)
        Me.panelLaterale.PerformLayout()
        CType(Me.pctBoxMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlAnteprima.ResumeLayout(False)
        Me.tlAnteprima.PerformLayout()
        Me.pnlPctMaxi.ResumeLayout(False)
        Me.pnlAnteprima.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
