<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN_Edificio
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN_Edificio))
        Edificio_ProprietaIndirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_Proprieta = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Nuovo_impianto = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(components)
        labelIntestazione = New LOGICAL_ControlliBase.Controlli.LogicalLabel(components)
        Edificio_Identificazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        panelCheck = New System.Windows.Forms.Panel()
        Specifica_Altro_Cert_imp = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Altro_cert_imp = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(components)
        Ampliamento = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(components)
        panelCommittente = New System.Windows.Forms.Panel()
        Commissionato_DICH_IMP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(components)
        Panel3 = New System.Windows.Forms.Panel()
        Edificio_ProprietaTelefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_ProprietaProvincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_ProprietaComune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_ProprietaCAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_ProprietaCivico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(components)
        LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(components)
        Edificio_Telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Edificio_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(components)
        Edificio_Piano = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        Panel1 = New Panel()
        PanelPEC = New Panel()
        Edificio_PEC = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        panelCheck.SuspendLayout()
        panelCommittente.SuspendLayout()
        Panel3.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        Panel1.SuspendLayout()
        PanelPEC.SuspendLayout()
        SuspendLayout()
        ' 
        ' Edificio_ProprietaIndirizzo
        ' 
        Edificio_ProprietaIndirizzo.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_ProprietaIndirizzo.Border.Class = "TextBoxBorder"
        Edificio_ProprietaIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_ProprietaIndirizzo.Font = New Font("Tahoma", 8.25F)
        Edificio_ProprietaIndirizzo.Location = New Point(112, 138)
        Edificio_ProprietaIndirizzo.Name = "Edificio_ProprietaIndirizzo"
        Edificio_ProprietaIndirizzo.PreventEnterBeep = True
        Edificio_ProprietaIndirizzo.Size = New Size(517, 21)
        Edificio_ProprietaIndirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_ProprietaIndirizzo.TabIndex = 14
        Edificio_ProprietaIndirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_ProprietaIndirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_ProprietaIndirizzo.ValoreMaxValidazione = 0R
        Edificio_ProprietaIndirizzo.ValoreMinValidazione = 0R
        Edificio_ProprietaIndirizzo.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_ProprietaIndirizzo.WatermarkText = "indirizzo"
        ' 
        ' Edificio_Proprieta
        ' 
        Edificio_Proprieta.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Proprieta.Border.Class = "TextBoxBorder"
        Edificio_Proprieta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Proprieta.Font = New Font("Tahoma", 8.25F)
        Edificio_Proprieta.Location = New Point(112, 111)
        Edificio_Proprieta.Name = "Edificio_Proprieta"
        Edificio_Proprieta.PreventEnterBeep = True
        Edificio_Proprieta.Size = New Size(774, 21)
        Edificio_Proprieta.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Proprieta.TabIndex = 13
        Edificio_Proprieta.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Proprieta.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Proprieta.ValoreMaxValidazione = 0R
        Edificio_Proprieta.ValoreMinValidazione = 0R
        Edificio_Proprieta.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Proprieta.WatermarkText = "ditta, società, ente, impresa, etc."
        ' 
        ' Nuovo_impianto
        ' 
        Nuovo_impianto.BackColor = Color.White
        ' 
        ' 
        ' 
        Nuovo_impianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Nuovo_impianto.Font = New Font("Tahoma", 11F)
        Nuovo_impianto.ForeColor = Color.Black
        Nuovo_impianto.Location = New Point(16, 1)
        Nuovo_impianto.Name = "Nuovo_impianto"
        Nuovo_impianto.Size = New Size(125, 23)
        Nuovo_impianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Nuovo_impianto.TabIndex = 0
        Nuovo_impianto.Text = "Nuovo impianto"
        ' 
        ' labelIntestazione
        ' 
        ' 
        ' 
        ' 
        labelIntestazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        labelIntestazione.Font = New Font("Arial", 11F)
        labelIntestazione.Location = New Point(12, 3)
        labelIntestazione.Name = "labelIntestazione"
        labelIntestazione.Size = New Size(872, 56)
        labelIntestazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        labelIntestazione.TabIndex = 56
        labelIntestazione.Text = resources.GetString("labelIntestazione.Text")
        labelIntestazione.WordWrap = True
        ' 
        ' Edificio_Identificazione
        ' 
        Edificio_Identificazione.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Identificazione.Border.Class = "TextBoxBorder"
        Edificio_Identificazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Identificazione.Font = New Font("Tahoma", 8.25F)
        Edificio_Identificazione.Location = New Point(12, 3)
        Edificio_Identificazione.Name = "Edificio_Identificazione"
        Edificio_Identificazione.PreventEnterBeep = True
        Edificio_Identificazione.Size = New Size(874, 21)
        Edificio_Identificazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Identificazione.TabIndex = 5
        Edificio_Identificazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Identificazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Identificazione.ValoreMaxValidazione = 0R
        Edificio_Identificazione.ValoreMinValidazione = 0R
        Edificio_Identificazione.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Identificazione.WatermarkText = "identificazione dell’edificio, complesso, etc."
        ' 
        ' panelCheck
        ' 
        panelCheck.Controls.Add(Specifica_Altro_Cert_imp)
        panelCheck.Controls.Add(Altro_cert_imp)
        panelCheck.Controls.Add(Ampliamento)
        panelCheck.Controls.Add(Nuovo_impianto)
        panelCheck.Dock = DockStyle.Fill
        panelCheck.Location = New Point(3, 72)
        panelCheck.Name = "panelCheck"
        panelCheck.Size = New Size(899, 27)
        panelCheck.TabIndex = 0
        ' 
        ' Specifica_Altro_Cert_imp
        ' 
        Specifica_Altro_Cert_imp.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Specifica_Altro_Cert_imp.Border.Class = "TextBoxBorder"
        Specifica_Altro_Cert_imp.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Specifica_Altro_Cert_imp.Font = New Font("Tahoma", 8.25F)
        Specifica_Altro_Cert_imp.Location = New Point(423, 3)
        Specifica_Altro_Cert_imp.Name = "Specifica_Altro_Cert_imp"
        Specifica_Altro_Cert_imp.PreventEnterBeep = True
        Specifica_Altro_Cert_imp.Size = New Size(461, 21)
        Specifica_Altro_Cert_imp.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Specifica_Altro_Cert_imp.TabIndex = 3
        Specifica_Altro_Cert_imp.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Specifica_Altro_Cert_imp.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Specifica_Altro_Cert_imp.ValoreMaxValidazione = 0R
        Specifica_Altro_Cert_imp.ValoreMinValidazione = 0R
        Specifica_Altro_Cert_imp.WatermarkFont = New Font("Tahoma", 8.25F)
        ' 
        ' Altro_cert_imp
        ' 
        Altro_cert_imp.BackColor = Color.White
        ' 
        ' 
        ' 
        Altro_cert_imp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Altro_cert_imp.Font = New Font("Tahoma", 11F)
        Altro_cert_imp.ForeColor = Color.Black
        Altro_cert_imp.Location = New Point(275, 1)
        Altro_cert_imp.Name = "Altro_cert_imp"
        Altro_cert_imp.Size = New Size(142, 23)
        Altro_cert_imp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Altro_cert_imp.TabIndex = 2
        Altro_cert_imp.Text = "Altro (specificare)"
        ' 
        ' Ampliamento
        ' 
        Ampliamento.BackColor = Color.White
        ' 
        ' 
        ' 
        Ampliamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Ampliamento.Font = New Font("Tahoma", 11F)
        Ampliamento.ForeColor = Color.Black
        Ampliamento.Location = New Point(155, 1)
        Ampliamento.Name = "Ampliamento"
        Ampliamento.Size = New Size(112, 23)
        Ampliamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Ampliamento.TabIndex = 1
        Ampliamento.Text = "Ampliamento"
        ' 
        ' panelCommittente
        ' 
        panelCommittente.Controls.Add(Commissionato_DICH_IMP)
        panelCommittente.Controls.Add(LogicalLabel2)
        panelCommittente.Dock = DockStyle.Fill
        panelCommittente.Location = New Point(3, 105)
        panelCommittente.Name = "panelCommittente"
        panelCommittente.Size = New Size(899, 27)
        panelCommittente.TabIndex = 1
        ' 
        ' Commissionato_DICH_IMP
        ' 
        Commissionato_DICH_IMP.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Commissionato_DICH_IMP.Border.Class = "TextBoxBorder"
        Commissionato_DICH_IMP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Commissionato_DICH_IMP.Font = New Font("Tahoma", 8.25F)
        Commissionato_DICH_IMP.Location = New Point(157, 3)
        Commissionato_DICH_IMP.Name = "Commissionato_DICH_IMP"
        Commissionato_DICH_IMP.PreventEnterBeep = True
        Commissionato_DICH_IMP.Size = New Size(728, 21)
        Commissionato_DICH_IMP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Commissionato_DICH_IMP.TabIndex = 4
        Commissionato_DICH_IMP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Commissionato_DICH_IMP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Commissionato_DICH_IMP.ValoreMaxValidazione = 0R
        Commissionato_DICH_IMP.ValoreMinValidazione = 0R
        Commissionato_DICH_IMP.WatermarkFont = New Font("Tahoma", 8.25F)
        Commissionato_DICH_IMP.WatermarkText = "indirizzo di posta elettronica certificata"
        ' 
        ' LogicalLabel2
        ' 
        ' 
        ' 
        ' 
        LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        LogicalLabel2.Font = New Font("Arial", 11F)
        LogicalLabel2.Location = New Point(17, 3)
        LogicalLabel2.Name = "LogicalLabel2"
        LogicalLabel2.Size = New Size(134, 19)
        LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        LogicalLabel2.TabIndex = 61
        LogicalLabel2.Text = "Commissionato da"
        ' 
        ' Panel3
        ' 
        Panel3.Controls.Add(Edificio_ProprietaTelefono)
        Panel3.Controls.Add(Edificio_ProprietaProvincia)
        Panel3.Controls.Add(Edificio_ProprietaComune)
        Panel3.Controls.Add(Edificio_ProprietaCAP)
        Panel3.Controls.Add(Edificio_ProprietaCivico)
        Panel3.Controls.Add(LogicalLabel6)
        Panel3.Controls.Add(LogicalLabel5)
        Panel3.Controls.Add(Edificio_Telefono)
        Panel3.Controls.Add(Edificio_Provincia)
        Panel3.Controls.Add(Edificio_Comune)
        Panel3.Controls.Add(Edificio_ProprietaIndirizzo)
        Panel3.Controls.Add(Edificio_CAP)
        Panel3.Controls.Add(Edificio_Proprieta)
        Panel3.Controls.Add(Edificio_Civico)
        Panel3.Controls.Add(Edificio_Indirizzo)
        Panel3.Controls.Add(LogicalLabel3)
        Panel3.Controls.Add(Edificio_Piano)
        Panel3.Controls.Add(Edificio_Identificazione)
        Panel3.Dock = DockStyle.Fill
        Panel3.Location = New Point(3, 138)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(899, 190)
        Panel3.TabIndex = 2
        ' 
        ' Edificio_ProprietaTelefono
        ' 
        Edificio_ProprietaTelefono.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_ProprietaTelefono.Border.Class = "TextBoxBorder"
        Edificio_ProprietaTelefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_ProprietaTelefono.Font = New Font("Tahoma", 8.25F)
        Edificio_ProprietaTelefono.Location = New Point(635, 165)
        Edificio_ProprietaTelefono.Name = "Edificio_ProprietaTelefono"
        Edificio_ProprietaTelefono.PreventEnterBeep = True
        Edificio_ProprietaTelefono.Size = New Size(251, 21)
        Edificio_ProprietaTelefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_ProprietaTelefono.TabIndex = 19
        Edificio_ProprietaTelefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_ProprietaTelefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_ProprietaTelefono.ValoreMaxValidazione = 0R
        Edificio_ProprietaTelefono.ValoreMinValidazione = 0R
        Edificio_ProprietaTelefono.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_ProprietaTelefono.WatermarkText = "telefono"
        ' 
        ' Edificio_ProprietaProvincia
        ' 
        Edificio_ProprietaProvincia.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_ProprietaProvincia.Border.Class = "TextBoxBorder"
        Edificio_ProprietaProvincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_ProprietaProvincia.Font = New Font("Tahoma", 8.25F)
        Edificio_ProprietaProvincia.Location = New Point(490, 165)
        Edificio_ProprietaProvincia.Name = "Edificio_ProprietaProvincia"
        Edificio_ProprietaProvincia.PreventEnterBeep = True
        Edificio_ProprietaProvincia.Size = New Size(139, 21)
        Edificio_ProprietaProvincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_ProprietaProvincia.TabIndex = 18
        Edificio_ProprietaProvincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_ProprietaProvincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_ProprietaProvincia.ValoreMaxValidazione = 0R
        Edificio_ProprietaProvincia.ValoreMinValidazione = 0R
        Edificio_ProprietaProvincia.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_ProprietaProvincia.WatermarkText = "provincia"
        ' 
        ' Edificio_ProprietaComune
        ' 
        Edificio_ProprietaComune.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_ProprietaComune.Border.Class = "TextBoxBorder"
        Edificio_ProprietaComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_ProprietaComune.Font = New Font("Tahoma", 8.25F)
        Edificio_ProprietaComune.Location = New Point(12, 165)
        Edificio_ProprietaComune.Name = "Edificio_ProprietaComune"
        Edificio_ProprietaComune.PreventEnterBeep = True
        Edificio_ProprietaComune.Size = New Size(472, 21)
        Edificio_ProprietaComune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_ProprietaComune.TabIndex = 17
        Edificio_ProprietaComune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_ProprietaComune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_ProprietaComune.ValoreMaxValidazione = 0R
        Edificio_ProprietaComune.ValoreMinValidazione = 0R
        Edificio_ProprietaComune.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_ProprietaComune.WatermarkText = "comune"
        ' 
        ' Edificio_ProprietaCAP
        ' 
        Edificio_ProprietaCAP.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_ProprietaCAP.Border.Class = "TextBoxBorder"
        Edificio_ProprietaCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_ProprietaCAP.Font = New Font("Tahoma", 8.25F)
        Edificio_ProprietaCAP.Location = New Point(755, 138)
        Edificio_ProprietaCAP.Name = "Edificio_ProprietaCAP"
        Edificio_ProprietaCAP.PreventEnterBeep = True
        Edificio_ProprietaCAP.Size = New Size(131, 21)
        Edificio_ProprietaCAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_ProprietaCAP.TabIndex = 16
        Edificio_ProprietaCAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_ProprietaCAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_ProprietaCAP.ValoreMaxValidazione = 0R
        Edificio_ProprietaCAP.ValoreMinValidazione = 0R
        Edificio_ProprietaCAP.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_ProprietaCAP.WatermarkText = "c.a.p."
        ' 
        ' Edificio_ProprietaCivico
        ' 
        Edificio_ProprietaCivico.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_ProprietaCivico.Border.Class = "TextBoxBorder"
        Edificio_ProprietaCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_ProprietaCivico.Font = New Font("Tahoma", 8.25F)
        Edificio_ProprietaCivico.Location = New Point(635, 138)
        Edificio_ProprietaCivico.Name = "Edificio_ProprietaCivico"
        Edificio_ProprietaCivico.PreventEnterBeep = True
        Edificio_ProprietaCivico.Size = New Size(114, 21)
        Edificio_ProprietaCivico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_ProprietaCivico.TabIndex = 15
        Edificio_ProprietaCivico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_ProprietaCivico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_ProprietaCivico.ValoreMaxValidazione = 0R
        Edificio_ProprietaCivico.ValoreMinValidazione = 0R
        Edificio_ProprietaCivico.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_ProprietaCivico.WatermarkText = "n. civico"
        ' 
        ' LogicalLabel6
        ' 
        LogicalLabel6.AutoSize = True
        ' 
        ' 
        ' 
        LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        LogicalLabel6.Font = New Font("Arial", 11F)
        LogicalLabel6.Location = New Point(15, 138)
        LogicalLabel6.Name = "LogicalLabel6"
        LogicalLabel6.Size = New Size(78, 19)
        LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        LogicalLabel6.TabIndex = 71
        LogicalLabel6.Text = "con sede in"
        ' 
        ' LogicalLabel5
        ' 
        LogicalLabel5.AutoSize = True
        ' 
        ' 
        ' 
        LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        LogicalLabel5.Font = New Font("Arial", 11F)
        LogicalLabel5.Location = New Point(15, 111)
        LogicalLabel5.Name = "LogicalLabel5"
        LogicalLabel5.Size = New Size(91, 19)
        LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        LogicalLabel5.TabIndex = 70
        LogicalLabel5.Text = "di proprietà di"
        ' 
        ' Edificio_Telefono
        ' 
        Edificio_Telefono.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Telefono.Border.Class = "TextBoxBorder"
        Edificio_Telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Telefono.Font = New Font("Tahoma", 8.25F)
        Edificio_Telefono.Location = New Point(635, 84)
        Edificio_Telefono.Name = "Edificio_Telefono"
        Edificio_Telefono.PreventEnterBeep = True
        Edificio_Telefono.Size = New Size(251, 21)
        Edificio_Telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Telefono.TabIndex = 12
        Edificio_Telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Telefono.ValoreMaxValidazione = 0R
        Edificio_Telefono.ValoreMinValidazione = 0R
        Edificio_Telefono.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Telefono.WatermarkText = "telefono"
        ' 
        ' Edificio_Provincia
        ' 
        Edificio_Provincia.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Provincia.Border.Class = "TextBoxBorder"
        Edificio_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Provincia.Font = New Font("Tahoma", 8.25F)
        Edificio_Provincia.Location = New Point(490, 84)
        Edificio_Provincia.Name = "Edificio_Provincia"
        Edificio_Provincia.PreventEnterBeep = True
        Edificio_Provincia.Size = New Size(139, 21)
        Edificio_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Provincia.TabIndex = 11
        Edificio_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Provincia.ValoreMaxValidazione = 0R
        Edificio_Provincia.ValoreMinValidazione = 0R
        Edificio_Provincia.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Provincia.WatermarkText = "provincia"
        ' 
        ' Edificio_Comune
        ' 
        Edificio_Comune.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Comune.Border.Class = "TextBoxBorder"
        Edificio_Comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Comune.Font = New Font("Tahoma", 8.25F)
        Edificio_Comune.Location = New Point(12, 84)
        Edificio_Comune.Name = "Edificio_Comune"
        Edificio_Comune.PreventEnterBeep = True
        Edificio_Comune.Size = New Size(472, 21)
        Edificio_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Comune.TabIndex = 10
        Edificio_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Comune.ValoreMaxValidazione = 0R
        Edificio_Comune.ValoreMinValidazione = 0R
        Edificio_Comune.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Comune.WatermarkText = "comune"
        ' 
        ' Edificio_CAP
        ' 
        Edificio_CAP.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_CAP.Border.Class = "TextBoxBorder"
        Edificio_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_CAP.Font = New Font("Tahoma", 8.25F)
        Edificio_CAP.Location = New Point(755, 57)
        Edificio_CAP.Name = "Edificio_CAP"
        Edificio_CAP.PreventEnterBeep = True
        Edificio_CAP.Size = New Size(131, 21)
        Edificio_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_CAP.TabIndex = 9
        Edificio_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_CAP.ValoreMaxValidazione = 0R
        Edificio_CAP.ValoreMinValidazione = 0R
        Edificio_CAP.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_CAP.WatermarkText = "c.a.p."
        ' 
        ' Edificio_Civico
        ' 
        Edificio_Civico.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Civico.Border.Class = "TextBoxBorder"
        Edificio_Civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Civico.Font = New Font("Tahoma", 8.25F)
        Edificio_Civico.Location = New Point(635, 57)
        Edificio_Civico.Name = "Edificio_Civico"
        Edificio_Civico.PreventEnterBeep = True
        Edificio_Civico.Size = New Size(114, 21)
        Edificio_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Civico.TabIndex = 8
        Edificio_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Civico.ValoreMaxValidazione = 0R
        Edificio_Civico.ValoreMinValidazione = 0R
        Edificio_Civico.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Civico.WatermarkText = "n. civico"
        ' 
        ' Edificio_Indirizzo
        ' 
        Edificio_Indirizzo.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Indirizzo.Border.Class = "TextBoxBorder"
        Edificio_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Indirizzo.Font = New Font("Tahoma", 8.25F)
        Edificio_Indirizzo.Location = New Point(62, 57)
        Edificio_Indirizzo.Name = "Edificio_Indirizzo"
        Edificio_Indirizzo.PreventEnterBeep = True
        Edificio_Indirizzo.Size = New Size(567, 21)
        Edificio_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Indirizzo.TabIndex = 7
        Edificio_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Indirizzo.ValoreMaxValidazione = 0R
        Edificio_Indirizzo.ValoreMinValidazione = 0R
        Edificio_Indirizzo.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Indirizzo.WatermarkText = "indirizzo"
        ' 
        ' LogicalLabel3
        ' 
        LogicalLabel3.AutoSize = True
        ' 
        ' 
        ' 
        LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        LogicalLabel3.Font = New Font("Arial", 11F)
        LogicalLabel3.Location = New Point(15, 57)
        LogicalLabel3.Name = "LogicalLabel3"
        LogicalLabel3.Size = New Size(41, 19)
        LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        LogicalLabel3.TabIndex = 63
        LogicalLabel3.Text = "sito in"
        ' 
        ' Edificio_Piano
        ' 
        Edificio_Piano.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_Piano.Border.Class = "TextBoxBorder"
        Edificio_Piano.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_Piano.Font = New Font("Tahoma", 8.25F)
        Edificio_Piano.Location = New Point(12, 30)
        Edificio_Piano.Name = "Edificio_Piano"
        Edificio_Piano.PreventEnterBeep = True
        Edificio_Piano.Size = New Size(874, 21)
        Edificio_Piano.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_Piano.TabIndex = 6
        Edificio_Piano.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_Piano.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_Piano.ValoreMaxValidazione = 0R
        Edificio_Piano.ValoreMinValidazione = 0R
        Edificio_Piano.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_Piano.WatermarkText = "piano, locale, e quanto altro necessario per una corretta individuazione"
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(Panel1, 0, 0)
        TableLayoutPanel1.Controls.Add(PanelPEC, 0, 4)
        TableLayoutPanel1.Controls.Add(Panel3, 0, 3)
        TableLayoutPanel1.Controls.Add(panelCheck, 0, 1)
        TableLayoutPanel1.Controls.Add(panelCommittente, 0, 2)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 6
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(905, 364)
        TableLayoutPanel1.TabIndex = 62
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(labelIntestazione)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(3, 3)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(899, 63)
        Panel1.TabIndex = 72
        ' 
        ' PanelPEC
        ' 
        PanelPEC.Controls.Add(Edificio_PEC)
        PanelPEC.Location = New Point(3, 334)
        PanelPEC.Name = "PanelPEC"
        PanelPEC.Size = New Size(899, 27)
        PanelPEC.TabIndex = 73
        PanelPEC.Visible = False
        ' 
        ' Edificio_PEC
        ' 
        Edificio_PEC.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        ' 
        ' 
        ' 
        Edificio_PEC.Border.Class = "TextBoxBorder"
        Edificio_PEC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Edificio_PEC.Font = New Font("Tahoma", 8.25F)
        Edificio_PEC.Location = New Point(12, 3)
        Edificio_PEC.Name = "Edificio_PEC"
        Edificio_PEC.PreventEnterBeep = True
        Edificio_PEC.Size = New Size(874, 21)
        Edificio_PEC.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Edificio_PEC.TabIndex = 18
        Edificio_PEC.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Edificio_PEC.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero_SoloLettere
        Edificio_PEC.ValoreMaxValidazione = 0R
        Edificio_PEC.ValoreMinValidazione = 0R
        Edificio_PEC.WatermarkFont = New Font("Tahoma", 8.25F)
        Edificio_PEC.WatermarkText = "posta elettronica certificata "
        ' 
        ' ctrPIN_Edificio
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        BackColor = Color.White
        Controls.Add(TableLayoutPanel1)
        Name = "ctrPIN_Edificio"
        Size = New Size(905, 364)
        panelCheck.ResumeLayout(False)
        panelCommittente.ResumeLayout(False)
        Panel3.ResumeLayout(False)
        Panel3.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        PanelPEC.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents Edificio_ProprietaIndirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_Proprieta As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nuovo_impianto As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents labelIntestazione As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Edificio_Identificazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents panelCheck As Panel
    Friend WithEvents Specifica_Altro_Cert_imp As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Altro_cert_imp As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Ampliamento As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents panelCommittente As Panel
    Friend WithEvents Commissionato_DICH_IMP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Edificio_ProprietaTelefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_ProprietaProvincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_ProprietaComune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_ProprietaCAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_ProprietaCivico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Edificio_Telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Edificio_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Edificio_Piano As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PanelPEC As Panel
    Friend WithEvents Edificio_PEC As LOGICAL_ControlliBase.Controlli.LogicalTextBox
End Class
