<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRelazione_Wizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRelazione_Wizard))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage10 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelHeadImage = New System.Windows.Forms.Panel()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrRelazione_Wizard_Generali1 = New Termolog.ctrRelazione_Wizard_Generali()
        Me.WizardPage8 = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrRelazione_Wizard_Zona1 = New Termolog.ctrRelazione_Wizard_Zona()
        Me.WizardPage11 = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrRelazione_Wizard_ZNC1 = New Termolog.ctrRelazione_Wizard_ZNC()
        Me.WizardPage4 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrRelazione_Wizard_Strutture1 = New Termolog.ctrRelazione_Wizard_Strutture()
        Me.WizardPage5 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrRelazione_Wizard_Serramenti1 = New Termolog.ctrRelazione_Wizard_Serramenti()
        Me.WizardPage9 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelIllumNota = New System.Windows.Forms.Panel()
        Me.lblNota = New System.Windows.Forms.Label()
        Me.CtrIlluminazioneLocale1 = New Termolog.ctrIlluminazioneLocale()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.WizardPage6 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrRelazione_Wizard_PontiTermici1 = New Termolog.ctrRelazione_Wizard_PontiTermici()
        Me.WizardPage7 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrRelazione_Wizard_Opzioni1 = New Termolog.ctrRelazione_Wizard_Opzioni()
        Me.WizardPage12 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelGaia2 = New System.Windows.Forms.Panel()
        Me.PanelGaia1 = New System.Windows.Forms.Panel()
        Me.chkWizard = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFrecciaSX = New DevComponents.DotNetBar.ButtonX()
        Me.btnFrecciaDX = New DevComponents.DotNetBar.ButtonX()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage10.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.WizardPage5.SuspendLayout()
        Me.WizardPage9.SuspendLayout()
        Me.PanelIllumNota.SuspendLayout()
        Me.WizardPage6.SuspendLayout()
        Me.WizardPage7.SuspendLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblPulsanti.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.BackButtonWidth = 86
        Me.Wizard1.BackColor = System.Drawing.Color.White
        Me.Wizard1.CancelButtonWidth = 86
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FinishButtonWidth = 117
        Me.Wizard1.FooterHeight = 60
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 26.0!)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 103
        Me.Wizard1.HeaderImage = CType(resources.GetObject("Wizard1.HeaderImage"), System.Drawing.Image)
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(56, 63)
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.HelpButtonWidth = 86
        Me.Wizard1.LicenseKey = "<DOTNETBAR_LICENSE_KEY>"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonWidth = 86
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage10, Me.WizardPage1, Me.WizardPage8, Me.WizardPage2, Me.WizardPage11, Me.WizardPage3, Me.WizardPage4, Me.WizardPage5, Me.WizardPage9, Me.WizardPage6, Me.WizardPage7, Me.WizardPage12})
        '
        'WizardPage10
        '
        resources.ApplyResources(Me.WizardPage10, "WizardPage10")
        Me.WizardPage10.AntiAlias = False
        Me.WizardPage10.BackColor = System.Drawing.Color.White
        Me.WizardPage10.Controls.Add(Me.PanelHeader)
        Me.WizardPage10.InteriorPage = False
        Me.WizardPage10.Name = "WizardPage10"
        Me.WizardPage10.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage10.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage10.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.White
        Me.PanelHeader.Controls.Add(Me.lblTitolo)
        Me.PanelHeader.Controls.Add(Me.Panel1)
        Me.PanelHeader.Controls.Add(Me.PanelHeadImage)
        resources.ApplyResources(Me.PanelHeader, "PanelHeader")
        Me.PanelHeader.Name = "PanelHeader"
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'PanelHeadImage
        '
        Me.PanelHeadImage.BackgroundImage = My.Resources.APESmartNuovo
        resources.ApplyResources(Me.PanelHeadImage, "PanelHeadImage")
        Me.PanelHeadImage.Name = "PanelHeadImage"
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.BackColor = System.Drawing.Color.White
        Me.WizardPage1.Controls.Add(Me.CtrRelazione_Wizard_Generali1)
        Me.WizardPage1.InteriorPage = False
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrRelazione_Wizard_Generali1
        '
        Me.CtrRelazione_Wizard_Generali1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRelazione_Wizard_Generali1, "CtrRelazione_Wizard_Generali1")
        Me.CtrRelazione_Wizard_Generali1.Modificato = True
        Me.CtrRelazione_Wizard_Generali1.Name = "CtrRelazione_Wizard_Generali1"
        '
        'WizardPage8
        '
        resources.ApplyResources(Me.WizardPage8, "WizardPage8")
        Me.WizardPage8.AntiAlias = False
        Me.WizardPage8.BackColor = System.Drawing.Color.White
        Me.WizardPage8.InteriorPage = False
        Me.WizardPage8.Name = "WizardPage8"
        Me.WizardPage8.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage8.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage8.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'WizardPage2
        '
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        Me.WizardPage2.BackColor = System.Drawing.Color.White
        Me.WizardPage2.Controls.Add(Me.CtrRelazione_Wizard_Zona1)
        Me.WizardPage2.InteriorPage = False
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrRelazione_Wizard_Zona1
        '
        resources.ApplyResources(Me.CtrRelazione_Wizard_Zona1, "CtrRelazione_Wizard_Zona1")
        Me.CtrRelazione_Wizard_Zona1.BackColor = System.Drawing.Color.White
        Me.CtrRelazione_Wizard_Zona1.Modificato = True
        Me.CtrRelazione_Wizard_Zona1.Name = "CtrRelazione_Wizard_Zona1"
        '
        'WizardPage11
        '
        resources.ApplyResources(Me.WizardPage11, "WizardPage11")
        Me.WizardPage11.AntiAlias = False
        Me.WizardPage11.BackColor = System.Drawing.Color.White
        Me.WizardPage11.InteriorPage = False
        Me.WizardPage11.Name = "WizardPage11"
        Me.WizardPage11.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage11.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage11.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.BackColor = System.Drawing.Color.White
        Me.WizardPage3.Controls.Add(Me.CtrRelazione_Wizard_ZNC1)
        Me.WizardPage3.InteriorPage = False
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrRelazione_Wizard_ZNC1
        '
        Me.CtrRelazione_Wizard_ZNC1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRelazione_Wizard_ZNC1, "CtrRelazione_Wizard_ZNC1")
        Me.CtrRelazione_Wizard_ZNC1.Modificato = False
        Me.CtrRelazione_Wizard_ZNC1.Name = "CtrRelazione_Wizard_ZNC1"
        '
        'WizardPage4
        '
        resources.ApplyResources(Me.WizardPage4, "WizardPage4")
        Me.WizardPage4.AntiAlias = False
        Me.WizardPage4.BackColor = System.Drawing.Color.White
        Me.WizardPage4.Controls.Add(Me.CtrRelazione_Wizard_Strutture1)
        Me.WizardPage4.InteriorPage = False
        Me.WizardPage4.Name = "WizardPage4"
        Me.WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrRelazione_Wizard_Strutture1
        '
        Me.CtrRelazione_Wizard_Strutture1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRelazione_Wizard_Strutture1, "CtrRelazione_Wizard_Strutture1")
        Me.CtrRelazione_Wizard_Strutture1.Modificato = False
        Me.CtrRelazione_Wizard_Strutture1.Name = "CtrRelazione_Wizard_Strutture1"
        '
        'WizardPage5
        '
        resources.ApplyResources(Me.WizardPage5, "WizardPage5")
        Me.WizardPage5.AntiAlias = False
        Me.WizardPage5.BackColor = System.Drawing.Color.White
        Me.WizardPage5.Controls.Add(Me.CtrRelazione_Wizard_Serramenti1)
        Me.WizardPage5.InteriorPage = False
        Me.WizardPage5.Name = "WizardPage5"
        Me.WizardPage5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrRelazione_Wizard_Serramenti1
        '
        resources.ApplyResources(Me.CtrRelazione_Wizard_Serramenti1, "CtrRelazione_Wizard_Serramenti1")
        Me.CtrRelazione_Wizard_Serramenti1.BackColor = System.Drawing.Color.White
        Me.CtrRelazione_Wizard_Serramenti1.Modificato = False
        Me.CtrRelazione_Wizard_Serramenti1.Name = "CtrRelazione_Wizard_Serramenti1"
        '
        'WizardPage9
        '
        resources.ApplyResources(Me.WizardPage9, "WizardPage9")
        Me.WizardPage9.AntiAlias = False
        Me.WizardPage9.BackColor = System.Drawing.Color.White
        Me.WizardPage9.Controls.Add(Me.PanelIllumNota)
        Me.WizardPage9.Controls.Add(Me.CtrIlluminazioneLocale1)
        Me.WizardPage9.Controls.Add(Me.Label25)
        Me.WizardPage9.InteriorPage = False
        Me.WizardPage9.Name = "WizardPage9"
        Me.WizardPage9.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage9.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage9.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelIllumNota
        '
        Me.PanelIllumNota.BackColor = System.Drawing.Color.White
        Me.PanelIllumNota.Controls.Add(Me.lblNota)
        resources.ApplyResources(Me.PanelIllumNota, "PanelIllumNota")
        Me.PanelIllumNota.Name = "PanelIllumNota"
        '
        'lblNota
        '
        resources.ApplyResources(Me.lblNota, "lblNota")
        Me.lblNota.Name = "lblNota"
        '
        'CtrIlluminazioneLocale1
        '
        resources.ApplyResources(Me.CtrIlluminazioneLocale1, "CtrIlluminazioneLocale1")
        Me.CtrIlluminazioneLocale1.BackColor = System.Drawing.Color.White
        Me.CtrIlluminazioneLocale1.Classificazione = Termolog.Archivi.clProgetto.E_CLASSIFICAZIONE.E_7
        Me.CtrIlluminazioneLocale1.Locale = Nothing
        Me.CtrIlluminazioneLocale1.Name = "CtrIlluminazioneLocale1"
        Me.CtrIlluminazioneLocale1.SupLocale = 0R
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'WizardPage6
        '
        resources.ApplyResources(Me.WizardPage6, "WizardPage6")
        Me.WizardPage6.AntiAlias = False
        Me.WizardPage6.BackColor = System.Drawing.Color.White
        Me.WizardPage6.Controls.Add(Me.CtrRelazione_Wizard_PontiTermici1)
        Me.WizardPage6.InteriorPage = False
        Me.WizardPage6.Name = "WizardPage6"
        Me.WizardPage6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage6.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage6.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrRelazione_Wizard_PontiTermici1
        '
        Me.CtrRelazione_Wizard_PontiTermici1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRelazione_Wizard_PontiTermici1, "CtrRelazione_Wizard_PontiTermici1")
        Me.CtrRelazione_Wizard_PontiTermici1.Modificato = False
        Me.CtrRelazione_Wizard_PontiTermici1.Name = "CtrRelazione_Wizard_PontiTermici1"
        '
        'WizardPage7
        '
        resources.ApplyResources(Me.WizardPage7, "WizardPage7")
        Me.WizardPage7.AntiAlias = False
        Me.WizardPage7.BackColor = System.Drawing.Color.White
        Me.WizardPage7.Controls.Add(Me.CtrRelazione_Wizard_Opzioni1)
        Me.WizardPage7.InteriorPage = False
        Me.WizardPage7.Name = "WizardPage7"
        Me.WizardPage7.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage7.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage7.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrRelazione_Wizard_Opzioni1
        '
        Me.CtrRelazione_Wizard_Opzioni1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRelazione_Wizard_Opzioni1, "CtrRelazione_Wizard_Opzioni1")
        Me.CtrRelazione_Wizard_Opzioni1.Name = "CtrRelazione_Wizard_Opzioni1"
        '
        'WizardPage12
        '
        resources.ApplyResources(Me.WizardPage12, "WizardPage12")
        Me.WizardPage12.AntiAlias = False
        Me.WizardPage12.BackColor = System.Drawing.Color.White
        Me.WizardPage12.InteriorPage = False
        Me.WizardPage12.Name = "WizardPage12"
        Me.WizardPage12.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage12.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage12.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelGaia2
        '
        Me.PanelGaia2.BackgroundImage = My.Resources.APE_SMARTgaiatesto
        resources.ApplyResources(Me.PanelGaia2, "PanelGaia2")
        Me.PanelGaia2.Name = "PanelGaia2"
        '
        'PanelGaia1
        '
        Me.PanelGaia1.BackgroundImage = My.Resources.GAIA_LOW_OK_1
        resources.ApplyResources(Me.PanelGaia1, "PanelGaia1")
        Me.PanelGaia1.Name = "PanelGaia1"
        '
        'chkWizard
        '
        resources.ApplyResources(Me.chkWizard, "chkWizard")
        Me.chkWizard.BackColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.chkWizard.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWizard.Name = "chkWizard"
        Me.chkWizard.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LogicalTipBox1
        '
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'tblPulsanti
        '
        resources.ApplyResources(Me.tblPulsanti, "tblPulsanti")
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaSX, 0, 1)
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaDX, 3, 1)
        Me.tblPulsanti.Controls.Add(Me.btnAvanti, 2, 1)
        Me.tblPulsanti.Controls.Add(Me.Panel2, 1, 1)
        Me.tblPulsanti.Name = "tblPulsanti"
        '
        'btnFrecciaSX
        '
        Me.btnFrecciaSX.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFrecciaSX.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnFrecciaSX.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnFrecciaSX, "btnFrecciaSX")
        Me.btnFrecciaSX.Name = "btnFrecciaSX"
        Me.btnFrecciaSX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFrecciaSX.Symbol = ChrW(&HF053)
        Me.btnFrecciaSX.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFrecciaSX.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnFrecciaDX
        '
        Me.btnFrecciaDX.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFrecciaDX.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnFrecciaDX.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnFrecciaDX, "btnFrecciaDX")
        Me.btnFrecciaDX.Name = "btnFrecciaDX"
        Me.btnFrecciaDX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFrecciaDX.Symbol = ChrW(&HF054)
        Me.btnFrecciaDX.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFrecciaDX.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAvanti, "btnAvanti")
        Me.btnAvanti.FocusCuesEnabled = False
        Me.btnAvanti.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAvanti.HoverImage = My.Resources.wizAvantiHover
        Me.btnAvanti.Image = My.Resources.wizAvanti
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Right
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnIndietro)
        Me.Panel2.Controls.Add(Me.PanelGaia1)
        Me.Panel2.Controls.Add(Me.PanelGaia2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.FocusCuesEnabled = False
        Me.btnIndietro.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnIndietro.HoverImage = My.Resources.wizIndietroHover
        Me.btnIndietro.Image = My.Resources.wizIndietro
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnIndietro.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ctrRelazione_Wizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.tblPulsanti)
        Me.Controls.Add(Me.LogicalTipBox1)
        Me.Controls.Add(Me.chkWizard)
        Me.Name = "ctrRelazione_Wizard"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage10.ResumeLayout(False)
        Me.PanelHeader.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage4.ResumeLayout(False)
        Me.WizardPage5.ResumeLayout(False)
        Me.WizardPage9.ResumeLayout(False)
        Me.WizardPage9.PerformLayout()
        Me.PanelIllumNota.ResumeLayout(False)
        Me.PanelIllumNota.PerformLayout()
        Me.WizardPage6.ResumeLayout(False)
        Me.WizardPage7.ResumeLayout(False)
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblPulsanti.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrRelazione_Wizard_Generali1 As Termolog.ctrRelazione_Wizard_Generali
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrRelazione_Wizard_Zona1 As Termolog.ctrRelazione_Wizard_Zona
    Friend WithEvents CtrRelazione_Wizard_ZNC1 As Termolog.ctrRelazione_Wizard_ZNC
    Friend WithEvents WizardPage4 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrRelazione_Wizard_Strutture1 As Termolog.ctrRelazione_Wizard_Strutture
    Friend WithEvents WizardPage5 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrRelazione_Wizard_Serramenti1 As Termolog.ctrRelazione_Wizard_Serramenti
    Friend WithEvents chkWizard As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents WizardPage6 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrRelazione_Wizard_PontiTermici1 As Termolog.ctrRelazione_Wizard_PontiTermici
    Friend WithEvents WizardPage7 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrRelazione_Wizard_Opzioni1 As Termolog.ctrRelazione_Wizard_Opzioni
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents WizardPage9 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrIlluminazioneLocale1 As Termolog.ctrIlluminazioneLocale
    Friend WithEvents PanelIllumNota As System.Windows.Forms.Panel
    Friend WithEvents lblNota As System.Windows.Forms.Label
    Friend WithEvents WizardPage8 As DevComponents.DotNetBar.WizardPage
    Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnFrecciaSX As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnFrecciaDX As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents WizardPage10 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelGaia1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelGaia2 As System.Windows.Forms.Panel
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents PanelHeadImage As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WizardPage11 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents WizardPage12 As DevComponents.DotNetBar.WizardPage
End Class
