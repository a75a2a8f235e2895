Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Generali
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_Generali))
        Me.tblIndirizzo = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelCheck = New System.Windows.Forms.Panel()
        Me.ChkIRPEF = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxCentroStorico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PictureBoxZonaCompletamento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkEdificioInZonaCompletamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ChkEdificioInCentroStorico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxInterventoTuttiSerramenti = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkInterventoTuttiSerramenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxStrumentale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkEdificioStrumentale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtNrUI = New RensaTra.Controlli.LogicalTextBox()
        Me.pctCopertina = New System.Windows.Forms.PictureBox()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtInterno = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNCivico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtImmobile = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbClassificazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelSuperficie = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtS_Coperture_ZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.txtS_Pavimento_ZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.txtS_Parete_ZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtS_Coperture_Esterno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtS_Pavimento_Esterno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtS_Parete_Esterno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelGeometria_Zona = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.txtHMediaLorda_Zona = New RensaTra.Controlli.LogicalTextBox()
        Me.txtHMediaNetta_Zona = New RensaTra.Controlli.LogicalTextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtVNetto_Zona = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSupLorda_Zona = New RensaTra.Controlli.LogicalTextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtVLordo_Zona = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSupUtile_Zona = New RensaTra.Controlli.LogicalTextBox()
        Me._Label1_24 = New System.Windows.Forms.Label()
        Me._Label1_8 = New System.Windows.Forms.Label()
        Me.lblSuperficieTOT = New DevComponents.DotNetBar.LabelX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanelImmobile = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblImmobile = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpandablePanelIndirizzo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelDescrizione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.pnlDescrizione = New System.Windows.Forms.Panel()
        Me.PanelSinistra = New System.Windows.Forms.Panel()
        Me.tblIndirizzo.SuspendLayout()
        Me.PanelCheck.SuspendLayout()
        CType(Me.PictureBoxCentroStorico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxZonaCompletamento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxInterventoTuttiSerramenti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxStrumentale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSuperficie.SuspendLayout()
        Me.PanelGeometria_Zona.SuspendLayout()
        Me.ExpandablePanelImmobile.SuspendLayout()
        Me.tblImmobile.SuspendLayout()
        Me.ExpandablePanelIndirizzo.SuspendLayout()
        Me.ExpandablePanelDescrizione.SuspendLayout()
        Me.pnlDescrizione.SuspendLayout()
        Me.PanelSinistra.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblIndirizzo
        '
        resources.ApplyResources(Me.tblIndirizzo, "tblIndirizzo")
        Me.tblIndirizzo.BackColor = System.Drawing.Color.White
        Me.tblIndirizzo.Controls.Add(Me.PanelCheck, 3, 5)
        Me.tblIndirizzo.Controls.Add(Me.txtNrUI, 5, 4)
        Me.tblIndirizzo.Controls.Add(Me.pctCopertina, 0, 0)
        Me.tblIndirizzo.Controls.Add(Me.txtProv, 5, 1)
        Me.tblIndirizzo.Controls.Add(Me.txtComune, 3, 1)
        Me.tblIndirizzo.Controls.Add(Me.txtNome, 3, 0)
        Me.tblIndirizzo.Controls.Add(Me.Label1, 2, 0)
        Me.tblIndirizzo.Controls.Add(Me.Label2, 2, 1)
        Me.tblIndirizzo.Controls.Add(Me.Label3, 2, 3)
        Me.tblIndirizzo.Controls.Add(Me.Label5, 2, 2)
        Me.tblIndirizzo.Controls.Add(Me.txtIndirizzo, 3, 2)
        Me.tblIndirizzo.Controls.Add(Me.txtInterno, 5, 2)
        Me.tblIndirizzo.Controls.Add(Me.txtNCivico, 4, 2)
        Me.tblIndirizzo.Controls.Add(Me.Label14, 2, 4)
        Me.tblIndirizzo.Controls.Add(Me.txtImmobile, 3, 4)
        Me.tblIndirizzo.Controls.Add(Me.cmbClassificazione, 3, 3)
        Me.tblIndirizzo.Name = "tblIndirizzo"
        '
        'PanelCheck
        '
        resources.ApplyResources(Me.PanelCheck, "PanelCheck")
        Me.tblIndirizzo.SetColumnSpan(Me.PanelCheck, 3)
        Me.PanelCheck.Controls.Add(Me.ChkIRPEF)
        Me.PanelCheck.Controls.Add(Me.PictureBoxCentroStorico)
        Me.PanelCheck.Controls.Add(Me.PictureBoxZonaCompletamento)
        Me.PanelCheck.Controls.Add(Me.ChkEdificioInZonaCompletamento)
        Me.PanelCheck.Controls.Add(Me.ChkEdificioInCentroStorico)
        Me.PanelCheck.Controls.Add(Me.PictureBoxInterventoTuttiSerramenti)
        Me.PanelCheck.Controls.Add(Me.ChkInterventoTuttiSerramenti)
        Me.PanelCheck.Controls.Add(Me.PictureBoxStrumentale)
        Me.PanelCheck.Controls.Add(Me.ChkEdificioStrumentale)
        Me.PanelCheck.Name = "PanelCheck"
        '
        'ChkIRPEF
        '
        resources.ApplyResources(Me.ChkIRPEF, "ChkIRPEF")
        '
        '
        '
        Me.ChkIRPEF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkIRPEF.Name = "ChkIRPEF"
        Me.ChkIRPEF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PictureBoxCentroStorico
        '
        Me.PictureBoxCentroStorico.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxCentroStorico, "PictureBoxCentroStorico")
        Me.PictureBoxCentroStorico.Name = "PictureBoxCentroStorico"
        Me.PictureBoxCentroStorico.TabStop = False
        '
        'PictureBoxZonaCompletamento
        '
        Me.PictureBoxZonaCompletamento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxZonaCompletamento, "PictureBoxZonaCompletamento")
        Me.PictureBoxZonaCompletamento.Name = "PictureBoxZonaCompletamento"
        Me.PictureBoxZonaCompletamento.TabStop = False
        '
        'ChkEdificioInZonaCompletamento
        '
        resources.ApplyResources(Me.ChkEdificioInZonaCompletamento, "ChkEdificioInZonaCompletamento")
        '
        '
        '
        Me.ChkEdificioInZonaCompletamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioInZonaCompletamento.Name = "ChkEdificioInZonaCompletamento"
        Me.ChkEdificioInZonaCompletamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ChkEdificioInCentroStorico
        '
        resources.ApplyResources(Me.ChkEdificioInCentroStorico, "ChkEdificioInCentroStorico")
        '
        '
        '
        Me.ChkEdificioInCentroStorico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioInCentroStorico.Name = "ChkEdificioInCentroStorico"
        Me.ChkEdificioInCentroStorico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PictureBoxInterventoTuttiSerramenti
        '
        Me.PictureBoxInterventoTuttiSerramenti.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxInterventoTuttiSerramenti, "PictureBoxInterventoTuttiSerramenti")
        Me.PictureBoxInterventoTuttiSerramenti.Name = "PictureBoxInterventoTuttiSerramenti"
        Me.PictureBoxInterventoTuttiSerramenti.TabStop = False
        '
        'ChkInterventoTuttiSerramenti
        '
        resources.ApplyResources(Me.ChkInterventoTuttiSerramenti, "ChkInterventoTuttiSerramenti")
        '
        '
        '
        Me.ChkInterventoTuttiSerramenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkInterventoTuttiSerramenti.Name = "ChkInterventoTuttiSerramenti"
        Me.ChkInterventoTuttiSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PictureBoxStrumentale
        '
        Me.PictureBoxStrumentale.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxStrumentale, "PictureBoxStrumentale")
        Me.PictureBoxStrumentale.Name = "PictureBoxStrumentale"
        Me.PictureBoxStrumentale.TabStop = False
        '
        'ChkEdificioStrumentale
        '
        resources.ApplyResources(Me.ChkEdificioStrumentale, "ChkEdificioStrumentale")
        '
        '
        '
        Me.ChkEdificioStrumentale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioStrumentale.Name = "ChkEdificioStrumentale"
        Me.ChkEdificioStrumentale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtNrUI
        '
        resources.ApplyResources(Me.txtNrUI, "txtNrUI")
        Me.txtNrUI.Name = "txtNrUI"
        Me.txtNrUI.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtNrUI.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtNrUI.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtNrUI, resources.GetString("txtNrUI.ToolTip"))
        Me.txtNrUI.ValoreMaxValidazione = 0R
        Me.txtNrUI.ValoreMinValidazione = 0R
        '
        'pctCopertina
        '
        Me.pctCopertina.BackColor = System.Drawing.Color.White
        Me.pctCopertina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctCopertina, "pctCopertina")
        Me.pctCopertina.Name = "pctCopertina"
        Me.tblIndirizzo.SetRowSpan(Me.pctCopertina, 6)
        Me.pctCopertina.TabStop = False
        '
        'txtProv
        '
        '
        '
        '
        Me.txtProv.Border.Class = "TextBoxBorder"
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtProv, "txtProv")
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtProv, resources.GetString("txtProv.ToolTip"))
        '
        'txtComune
        '
        '
        '
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tblIndirizzo.SetColumnSpan(Me.txtComune, 2)
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtComune, resources.GetString("txtComune.ToolTip"))
        '
        'txtNome
        '
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tblIndirizzo.SetColumnSpan(Me.txtNome, 3)
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtIndirizzo
        '
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        '
        'txtInterno
        '
        '
        '
        '
        Me.txtInterno.Border.Class = "TextBoxBorder"
        Me.txtInterno.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtInterno, "txtInterno")
        Me.txtInterno.Name = "txtInterno"
        Me.txtInterno.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtInterno, resources.GetString("txtInterno.ToolTip"))
        '
        'txtNCivico
        '
        '
        '
        '
        Me.txtNCivico.Border.Class = "TextBoxBorder"
        Me.txtNCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNCivico, "txtNCivico")
        Me.txtNCivico.Name = "txtNCivico"
        Me.txtNCivico.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNCivico, resources.GetString("txtNCivico.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtImmobile
        '
        '
        '
        '
        Me.txtImmobile.Border.Class = "TextBoxBorder"
        Me.txtImmobile.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tblIndirizzo.SetColumnSpan(Me.txtImmobile, 2)
        resources.ApplyResources(Me.txtImmobile, "txtImmobile")
        Me.txtImmobile.Name = "txtImmobile"
        Me.txtImmobile.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtImmobile, resources.GetString("txtImmobile.ToolTip"))
        '
        'cmbClassificazione
        '
        Me.tblIndirizzo.SetColumnSpan(Me.cmbClassificazione, 3)
        Me.cmbClassificazione.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbClassificazione, "cmbClassificazione")
        Me.cmbClassificazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassificazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassificazione.ForeColor = System.Drawing.Color.Black
        Me.cmbClassificazione.FormattingEnabled = True
        Me.cmbClassificazione.Name = "cmbClassificazione"
        Me.cmbClassificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbClassificazione, resources.GetString("cmbClassificazione.ToolTip"))
        '
        'PanelSuperficie
        '
        resources.ApplyResources(Me.PanelSuperficie, "PanelSuperficie")
        Me.PanelSuperficie.BackColor = System.Drawing.Color.White
        Me.PanelSuperficie.Controls.Add(Me.Label6)
        Me.PanelSuperficie.Controls.Add(Me.Label9)
        Me.PanelSuperficie.Controls.Add(Me.Label10)
        Me.PanelSuperficie.Controls.Add(Me.Label8)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Coperture_ZNR)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Pavimento_ZNR)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Parete_ZNR)
        Me.PanelSuperficie.Controls.Add(Me.Label35)
        Me.PanelSuperficie.Controls.Add(Me.Label34)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Coperture_Esterno)
        Me.PanelSuperficie.Controls.Add(Me.Label31)
        Me.PanelSuperficie.Controls.Add(Me.Label33)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Pavimento_Esterno)
        Me.PanelSuperficie.Controls.Add(Me.Label29)
        Me.PanelSuperficie.Controls.Add(Me.Label30)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Parete_Esterno)
        Me.PanelSuperficie.Controls.Add(Me.Label32)
        Me.PanelSuperficie.Controls.Add(Me.Label39)
        Me.PanelSuperficie.Name = "PanelSuperficie"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'txtS_Coperture_ZNR
        '
        resources.ApplyResources(Me.txtS_Coperture_ZNR, "txtS_Coperture_ZNR")
        Me.txtS_Coperture_ZNR.Name = "txtS_Coperture_ZNR"
        Me.txtS_Coperture_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtS_Coperture_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtS_Coperture_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Coperture_ZNR.ValoreMaxValidazione = 0R
        Me.txtS_Coperture_ZNR.ValoreMinValidazione = 0R
        '
        'txtS_Pavimento_ZNR
        '
        resources.ApplyResources(Me.txtS_Pavimento_ZNR, "txtS_Pavimento_ZNR")
        Me.txtS_Pavimento_ZNR.Name = "txtS_Pavimento_ZNR"
        Me.txtS_Pavimento_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtS_Pavimento_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtS_Pavimento_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Pavimento_ZNR.ValoreMaxValidazione = 0R
        Me.txtS_Pavimento_ZNR.ValoreMinValidazione = 0R
        '
        'txtS_Parete_ZNR
        '
        resources.ApplyResources(Me.txtS_Parete_ZNR, "txtS_Parete_ZNR")
        Me.txtS_Parete_ZNR.Name = "txtS_Parete_ZNR"
        Me.txtS_Parete_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtS_Parete_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtS_Parete_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Parete_ZNR.ValoreMaxValidazione = 0R
        Me.txtS_Parete_ZNR.ValoreMinValidazione = 0R
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Name = "Label35"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Name = "Label34"
        '
        'txtS_Coperture_Esterno
        '
        resources.ApplyResources(Me.txtS_Coperture_Esterno, "txtS_Coperture_Esterno")
        Me.txtS_Coperture_Esterno.Name = "txtS_Coperture_Esterno"
        Me.txtS_Coperture_Esterno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtS_Coperture_Esterno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtS_Coperture_Esterno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Coperture_Esterno.ValoreMaxValidazione = 0R
        Me.txtS_Coperture_Esterno.ValoreMinValidazione = 0R
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Name = "Label31"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Name = "Label33"
        '
        'txtS_Pavimento_Esterno
        '
        resources.ApplyResources(Me.txtS_Pavimento_Esterno, "txtS_Pavimento_Esterno")
        Me.txtS_Pavimento_Esterno.Name = "txtS_Pavimento_Esterno"
        Me.txtS_Pavimento_Esterno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtS_Pavimento_Esterno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtS_Pavimento_Esterno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Pavimento_Esterno.ValoreMaxValidazione = 0R
        Me.txtS_Pavimento_Esterno.ValoreMinValidazione = 0R
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Name = "Label30"
        '
        'txtS_Parete_Esterno
        '
        resources.ApplyResources(Me.txtS_Parete_Esterno, "txtS_Parete_Esterno")
        Me.txtS_Parete_Esterno.Name = "txtS_Parete_Esterno"
        Me.txtS_Parete_Esterno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtS_Parete_Esterno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtS_Parete_Esterno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Parete_Esterno.ValoreMaxValidazione = 0R
        Me.txtS_Parete_Esterno.ValoreMinValidazione = 0R
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Name = "Label32"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Name = "Label39"
        '
        'txtDescrizione
        '
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, resources.GetString("txtDescrizione.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'PanelGeometria_Zona
        '
        resources.ApplyResources(Me.PanelGeometria_Zona, "PanelGeometria_Zona")
        Me.PanelGeometria_Zona.BackColor = System.Drawing.Color.White
        Me.PanelGeometria_Zona.Controls.Add(Me.Label28)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label7)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label24)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label25)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label26)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label27)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label103)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtHMediaLorda_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtHMediaNetta_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label95)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label100)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtVNetto_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtSupLorda_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label93)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtVLordo_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtSupUtile_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me._Label1_24)
        Me.PanelGeometria_Zona.Controls.Add(Me._Label1_8)
        Me.PanelGeometria_Zona.Name = "PanelGeometria_Zona"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Name = "Label27"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.BackColor = System.Drawing.Color.White
        Me.Label103.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label103.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label103.Name = "Label103"
        '
        'txtHMediaLorda_Zona
        '
        Me.txtHMediaLorda_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtHMediaLorda_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHMediaLorda_Zona, "txtHMediaLorda_Zona")
        Me.txtHMediaLorda_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHMediaLorda_Zona.Name = "txtHMediaLorda_Zona"
        Me.txtHMediaLorda_Zona.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtHMediaLorda_Zona.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtHMediaLorda_Zona.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtHMediaLorda_Zona, resources.GetString("txtHMediaLorda_Zona.ToolTip"))
        Me.txtHMediaLorda_Zona.ValoreMaxValidazione = 0R
        Me.txtHMediaLorda_Zona.ValoreMinValidazione = 0R
        '
        'txtHMediaNetta_Zona
        '
        Me.txtHMediaNetta_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtHMediaNetta_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHMediaNetta_Zona, "txtHMediaNetta_Zona")
        Me.txtHMediaNetta_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHMediaNetta_Zona.Name = "txtHMediaNetta_Zona"
        Me.txtHMediaNetta_Zona.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtHMediaNetta_Zona.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtHMediaNetta_Zona.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtHMediaNetta_Zona, resources.GetString("txtHMediaNetta_Zona.ToolTip"))
        Me.txtHMediaNetta_Zona.ValoreMaxValidazione = 0R
        Me.txtHMediaNetta_Zona.ValoreMinValidazione = 0R
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.BackColor = System.Drawing.Color.White
        Me.Label95.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label95.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label95.Name = "Label95"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.BackColor = System.Drawing.Color.White
        Me.Label100.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label100.Name = "Label100"
        '
        'txtVNetto_Zona
        '
        Me.txtVNetto_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtVNetto_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtVNetto_Zona, "txtVNetto_Zona")
        Me.txtVNetto_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVNetto_Zona.Name = "txtVNetto_Zona"
        Me.txtVNetto_Zona.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtVNetto_Zona.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtVNetto_Zona.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtVNetto_Zona, resources.GetString("txtVNetto_Zona.ToolTip"))
        Me.txtVNetto_Zona.ValoreMaxValidazione = 0R
        Me.txtVNetto_Zona.ValoreMinValidazione = 0R
        '
        'txtSupLorda_Zona
        '
        Me.txtSupLorda_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupLorda_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtSupLorda_Zona, "txtSupLorda_Zona")
        Me.txtSupLorda_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSupLorda_Zona.Name = "txtSupLorda_Zona"
        Me.txtSupLorda_Zona.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtSupLorda_Zona.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtSupLorda_Zona.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtSupLorda_Zona, resources.GetString("txtSupLorda_Zona.ToolTip"))
        Me.txtSupLorda_Zona.ValoreMaxValidazione = 0R
        Me.txtSupLorda_Zona.ValoreMinValidazione = 0R
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.BackColor = System.Drawing.Color.White
        Me.Label93.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label93.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label93.Name = "Label93"
        '
        'txtVLordo_Zona
        '
        Me.txtVLordo_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtVLordo_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtVLordo_Zona, "txtVLordo_Zona")
        Me.txtVLordo_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVLordo_Zona.Name = "txtVLordo_Zona"
        Me.txtVLordo_Zona.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtVLordo_Zona.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtVLordo_Zona.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtVLordo_Zona, resources.GetString("txtVLordo_Zona.ToolTip"))
        Me.txtVLordo_Zona.ValoreMaxValidazione = 0R
        Me.txtVLordo_Zona.ValoreMinValidazione = 0R
        '
        'txtSupUtile_Zona
        '
        Me.txtSupUtile_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupUtile_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtSupUtile_Zona, "txtSupUtile_Zona")
        Me.txtSupUtile_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSupUtile_Zona.Name = "txtSupUtile_Zona"
        Me.txtSupUtile_Zona.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtSupUtile_Zona.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtSupUtile_Zona.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtSupUtile_Zona, resources.GetString("txtSupUtile_Zona.ToolTip"))
        Me.txtSupUtile_Zona.ValoreMaxValidazione = 0R
        Me.txtSupUtile_Zona.ValoreMinValidazione = 0R
        '
        '_Label1_24
        '
        resources.ApplyResources(Me._Label1_24, "_Label1_24")
        Me._Label1_24.BackColor = System.Drawing.Color.White
        Me._Label1_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_24.Name = "_Label1_24"
        '
        '_Label1_8
        '
        resources.ApplyResources(Me._Label1_8, "_Label1_8")
        Me._Label1_8.BackColor = System.Drawing.Color.White
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_8.Name = "_Label1_8"
        '
        'lblSuperficieTOT
        '
        resources.ApplyResources(Me.lblSuperficieTOT, "lblSuperficieTOT")
        '
        '
        '
        Me.lblSuperficieTOT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSuperficieTOT.Name = "lblSuperficieTOT"
        '
        'ExpandablePanelImmobile
        '
        resources.ApplyResources(Me.ExpandablePanelImmobile, "ExpandablePanelImmobile")
        '
        '
        '
        Me.ExpandablePanelImmobile.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelImmobile.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelImmobile.Controls.Add(Me.tblImmobile)
        Me.ExpandablePanelImmobile.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelImmobile.HideControlsWhenCollapsed = True
        Me.ExpandablePanelImmobile.Name = "ExpandablePanelImmobile"
        '
        '
        '
        Me.ExpandablePanelImmobile.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelImmobile.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelImmobile.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelImmobile.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelImmobile.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelImmobile.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelImmobile.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelImmobile.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelImmobile.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelImmobile.TitleStyle.GradientAngle = 90
        '
        'tblImmobile
        '
        resources.ApplyResources(Me.tblImmobile, "tblImmobile")
        Me.tblImmobile.BackColor = System.Drawing.Color.White
        Me.tblImmobile.Controls.Add(Me.Label4, 0, 0)
        Me.tblImmobile.Controls.Add(Me.lblSuperficieTOT, 0, 2)
        Me.tblImmobile.Controls.Add(Me.PanelGeometria_Zona, 0, 1)
        Me.tblImmobile.Controls.Add(Me.PanelSuperficie, 0, 3)
        Me.tblImmobile.Name = "tblImmobile"
        '
        'ExpandablePanelIndirizzo
        '
        resources.ApplyResources(Me.ExpandablePanelIndirizzo, "ExpandablePanelIndirizzo")
        '
        '
        '
        Me.ExpandablePanelIndirizzo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelIndirizzo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.tblIndirizzo)
        Me.ExpandablePanelIndirizzo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelIndirizzo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIndirizzo.Name = "ExpandablePanelIndirizzo"
        '
        '
        '
        Me.ExpandablePanelIndirizzo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIndirizzo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIndirizzo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIndirizzo.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelIndirizzo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelIndirizzo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIndirizzo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIndirizzo.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelDescrizione
        '
        '
        '
        '
        Me.ExpandablePanelDescrizione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDescrizione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelDescrizione.Controls.Add(Me.pnlDescrizione)
        Me.ExpandablePanelDescrizione.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDescrizione, "ExpandablePanelDescrizione")
        Me.ExpandablePanelDescrizione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDescrizione.Name = "ExpandablePanelDescrizione"
        '
        '
        '
        Me.ExpandablePanelDescrizione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDescrizione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDescrizione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDescrizione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDescrizione.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelDescrizione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDescrizione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDescrizione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDescrizione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDescrizione.TitleStyle.GradientAngle = 90
        '
        'pnlDescrizione
        '
        Me.pnlDescrizione.BackColor = System.Drawing.Color.White
        Me.pnlDescrizione.Controls.Add(Me.txtDescrizione)
        resources.ApplyResources(Me.pnlDescrizione, "pnlDescrizione")
        Me.pnlDescrizione.Name = "pnlDescrizione"
        '
        'PanelSinistra
        '
        Me.PanelSinistra.Controls.Add(Me.ExpandablePanelDescrizione)
        Me.PanelSinistra.Controls.Add(Me.ExpandablePanelImmobile)
        Me.PanelSinistra.Controls.Add(Me.ExpandablePanelIndirizzo)
        resources.ApplyResources(Me.PanelSinistra, "PanelSinistra")
        Me.PanelSinistra.Name = "PanelSinistra"
        '
        'ctrWizard_Generali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelSinistra)
        Me.Name = "ctrWizard_Generali"
        Me.tblIndirizzo.ResumeLayout(False)
        Me.tblIndirizzo.PerformLayout()
        Me.PanelCheck.ResumeLayout(False)
        Me.PanelCheck.PerformLayout()
        CType(Me.PictureBoxCentroStorico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxZonaCompletamento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxInterventoTuttiSerramenti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxStrumentale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSuperficie.ResumeLayout(False)
        Me.PanelSuperficie.PerformLayout()
        Me.PanelGeometria_Zona.ResumeLayout(False)
        Me.PanelGeometria_Zona.PerformLayout()
        Me.ExpandablePanelImmobile.ResumeLayout(False)
        Me.ExpandablePanelImmobile.PerformLayout()
        Me.tblImmobile.ResumeLayout(False)
        Me.tblImmobile.PerformLayout()
        Me.ExpandablePanelIndirizzo.ResumeLayout(False)
        Me.ExpandablePanelIndirizzo.PerformLayout()
        Me.ExpandablePanelDescrizione.ResumeLayout(False)
        Me.pnlDescrizione.ResumeLayout(False)
        Me.PanelSinistra.ResumeLayout(False)
        Me.PanelSinistra.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtNCivico As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents txtInterno As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents tblIndirizzo As System.Windows.Forms.TableLayoutPanel
    Private WithEvents cmbClassificazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents txtImmobile As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents PanelGeometria_Zona As System.Windows.Forms.Panel
    Private WithEvents Label28 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label24 As System.Windows.Forms.Label
    Private WithEvents Label25 As System.Windows.Forms.Label
    Private WithEvents Label26 As System.Windows.Forms.Label
    Private WithEvents Label27 As System.Windows.Forms.Label
    Private WithEvents Label103 As System.Windows.Forms.Label
    Private WithEvents txtHMediaLorda_Zona As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtHMediaNetta_Zona As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label95 As System.Windows.Forms.Label
    Private WithEvents Label100 As System.Windows.Forms.Label
    Private WithEvents txtVNetto_Zona As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtSupLorda_Zona As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label93 As System.Windows.Forms.Label
    Private WithEvents txtVLordo_Zona As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtSupUtile_Zona As RensaTra.Controlli.LogicalTextBox
    Private WithEvents _Label1_24 As System.Windows.Forms.Label
    Private WithEvents _Label1_8 As System.Windows.Forms.Label
    Private WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents pctCopertina As System.Windows.Forms.PictureBox
    Private WithEvents PanelSuperficie As System.Windows.Forms.Panel
    Private WithEvents txtS_Coperture_ZNR As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtS_Pavimento_ZNR As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtS_Parete_ZNR As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label35 As System.Windows.Forms.Label
    Private WithEvents Label34 As System.Windows.Forms.Label
    Private WithEvents txtS_Coperture_Esterno As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label31 As System.Windows.Forms.Label
    Private WithEvents Label33 As System.Windows.Forms.Label
    Private WithEvents txtS_Pavimento_Esterno As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label29 As System.Windows.Forms.Label
    Private WithEvents Label30 As System.Windows.Forms.Label
    Private WithEvents txtS_Parete_Esterno As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label32 As System.Windows.Forms.Label
    Private WithEvents Label39 As System.Windows.Forms.Label
    Private WithEvents lblSuperficieTOT As DevComponents.DotNetBar.LabelX
    Private WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents txtNrUI As RensaTra.Controlli.LogicalTextBox
    Private WithEvents ExpandablePanelImmobile As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanelIndirizzo As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanelDescrizione As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents pnlDescrizione As System.Windows.Forms.Panel
    Private WithEvents tblImmobile As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PanelSinistra As System.Windows.Forms.Panel
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents PanelCheck As System.Windows.Forms.Panel
    Private WithEvents PictureBoxInterventoTuttiSerramenti As RensaTra.Controlli.LogicalTipBox
    Private WithEvents ChkInterventoTuttiSerramenti As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PictureBoxCentroStorico As RensaTra.Controlli.LogicalTipBox
    Private WithEvents PictureBoxZonaCompletamento As RensaTra.Controlli.LogicalTipBox
    Private WithEvents ChkEdificioInZonaCompletamento As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents ChkEdificioInCentroStorico As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PictureBoxStrumentale As RensaTra.Controlli.LogicalTipBox
    Private WithEvents ChkEdificioStrumentale As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents ChkIRPEF As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
