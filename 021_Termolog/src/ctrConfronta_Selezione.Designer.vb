<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConfronta_Selezione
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_Selezione))
        Me.btnSchermature = New DevComponents.DotNetBar.ButtonX()
        Me.btnPellicole = New DevComponents.DotNetBar.ButtonX()
        Me.btnSostFinestra = New DevComponents.DotNetBar.ButtonX()
        Me.lblREN2 = New DevComponents.DotNetBar.LabelX()
        Me.lblREN3 = New DevComponents.DotNetBar.LabelX()
        Me.lblREN5 = New DevComponents.DotNetBar.LabelX()
        Me.btnRegolatore = New DevComponents.DotNetBar.ButtonX()
        Me.btnSostGenH = New DevComponents.DotNetBar.ButtonX()
        Me.btnSostPompeH = New DevComponents.DotNetBar.ButtonX()
        Me.btnSostUtaH = New DevComponents.DotNetBar.ButtonX()
        Me.btnContabilizzazione = New DevComponents.DotNetBar.ButtonX()
        Me.btnVentilazione = New DevComponents.DotNetBar.ButtonX()
        Me.btnRelamping = New DevComponents.DotNetBar.ButtonX()
        Me.lblREN6 = New DevComponents.DotNetBar.LabelX()
        Me.btnSolare = New DevComponents.DotNetBar.ButtonX()
        Me.lblREN9 = New DevComponents.DotNetBar.LabelX()
        Me.lblREN4 = New DevComponents.DotNetBar.LabelX()
        Me.btnOrario = New DevComponents.DotNetBar.ButtonX()
        Me.btnSostGenC = New DevComponents.DotNetBar.ButtonX()
        Me.btnSostPompeC = New DevComponents.DotNetBar.ButtonX()
        Me.btnSostUtaC = New DevComponents.DotNetBar.ButtonX()
        Me.lblREN1 = New DevComponents.DotNetBar.LabelX()
        Me.btnSostOpaca = New DevComponents.DotNetBar.ButtonX()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelCol1 = New System.Windows.Forms.Panel()
        Me.PanelREN10 = New System.Windows.Forms.Panel()
        Me.tblREN10 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRistrutturazioneImpianto = New DevComponents.DotNetBar.ButtonX()
        Me.btnAltroProgetto = New DevComponents.DotNetBar.ButtonX()
        Me.btnCentralizzato = New DevComponents.DotNetBar.ButtonX()
        Me.btnRistrutturazione = New DevComponents.DotNetBar.ButtonX()
        Me.btnDemolizione = New DevComponents.DotNetBar.ButtonX()
        Me.lblREN10 = New DevComponents.DotNetBar.LabelX()
        Me.PicREN10 = New System.Windows.Forms.PictureBox()
        Me.PanelSpessore1_2 = New System.Windows.Forms.Panel()
        Me.PanelREN2 = New System.Windows.Forms.Panel()
        Me.tblREN2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnChiusure = New DevComponents.DotNetBar.ButtonX()
        Me.PicREN2 = New System.Windows.Forms.PictureBox()
        Me.PanelSpessore1_1 = New System.Windows.Forms.Panel()
        Me.PanelREN1 = New System.Windows.Forms.Panel()
        Me.tblREN1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSostCopertura = New DevComponents.DotNetBar.ButtonX()
        Me.btnRiqualificazione = New DevComponents.DotNetBar.ButtonX()
        Me.PicREN1 = New System.Windows.Forms.PictureBox()
        Me.PanelCol2 = New System.Windows.Forms.Panel()
        Me.PanelREN4 = New System.Windows.Forms.Panel()
        Me.tblREN4 = New System.Windows.Forms.TableLayoutPanel()
        Me.PicREN4 = New System.Windows.Forms.PictureBox()
        Me.PanelSpessore2 = New System.Windows.Forms.Panel()
        Me.PanelREN3 = New System.Windows.Forms.Panel()
        Me.tblREN3 = New System.Windows.Forms.TableLayoutPanel()
        Me.PicREN3 = New System.Windows.Forms.PictureBox()
        Me.PanelCol3 = New System.Windows.Forms.Panel()
        Me.PanelREN9 = New System.Windows.Forms.Panel()
        Me.tblREN9 = New System.Windows.Forms.TableLayoutPanel()
        Me.PicREN9 = New System.Windows.Forms.PictureBox()
        Me.PanelSpessore3_2 = New System.Windows.Forms.Panel()
        Me.PanelREN6 = New System.Windows.Forms.Panel()
        Me.tblREN6 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFotovoltaico = New DevComponents.DotNetBar.ButtonX()
        Me.PicREN6 = New System.Windows.Forms.PictureBox()
        Me.PanelSpessore3_1 = New System.Windows.Forms.Panel()
        Me.PanelREN5 = New System.Windows.Forms.Panel()
        Me.tblREN5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBarriere = New DevComponents.DotNetBar.ButtonX()
        Me.btnColonnina = New DevComponents.DotNetBar.ButtonX()
        Me.btnBACS = New DevComponents.DotNetBar.ButtonX()
        Me.PicREN5 = New System.Windows.Forms.PictureBox()
        Me.tblMain.SuspendLayout()
        Me.PanelCol1.SuspendLayout()
        Me.PanelREN10.SuspendLayout()
        Me.tblREN10.SuspendLayout()
        CType(Me.PicREN10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelREN2.SuspendLayout()
        Me.tblREN2.SuspendLayout()
        CType(Me.PicREN2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelREN1.SuspendLayout()
        Me.tblREN1.SuspendLayout()
        CType(Me.PicREN1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCol2.SuspendLayout()
        Me.PanelREN4.SuspendLayout()
        Me.tblREN4.SuspendLayout()
        CType(Me.PicREN4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelREN3.SuspendLayout()
        Me.tblREN3.SuspendLayout()
        CType(Me.PicREN3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCol3.SuspendLayout()
        Me.PanelREN9.SuspendLayout()
        Me.tblREN9.SuspendLayout()
        CType(Me.PicREN9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelREN6.SuspendLayout()
        Me.tblREN6.SuspendLayout()
        CType(Me.PicREN6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelREN5.SuspendLayout()
        Me.tblREN5.SuspendLayout()
        CType(Me.PicREN5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSchermature
        '
        Me.btnSchermature.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSchermature.AutoExpandOnClick = True
        Me.btnSchermature.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSchermature, "btnSchermature")
        Me.btnSchermature.Image = CType(resources.GetObject("btnSchermature.Image"), System.Drawing.Image)
        Me.btnSchermature.Name = "btnSchermature"
        Me.btnSchermature.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSchermature.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSchermature.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnPellicole
        '
        Me.btnPellicole.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPellicole.AutoExpandOnClick = True
        Me.btnPellicole.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnPellicole, "btnPellicole")
        Me.btnPellicole.Image = CType(resources.GetObject("btnPellicole.Image"), System.Drawing.Image)
        Me.btnPellicole.Name = "btnPellicole"
        Me.btnPellicole.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnPellicole.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnPellicole.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSostFinestra
        '
        Me.btnSostFinestra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostFinestra.AutoExpandOnClick = True
        Me.btnSostFinestra.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostFinestra, "btnSostFinestra")
        Me.btnSostFinestra.Image = CType(resources.GetObject("btnSostFinestra.Image"), System.Drawing.Image)
        Me.btnSostFinestra.Name = "btnSostFinestra"
        Me.btnSostFinestra.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostFinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostFinestra.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'lblREN2
        '
        Me.lblREN2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN2, "lblREN2")
        Me.lblREN2.FontBold = True
        Me.lblREN2.Name = "lblREN2"
        '
        'lblREN3
        '
        Me.lblREN3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN3, "lblREN3")
        Me.lblREN3.FontBold = True
        Me.lblREN3.Name = "lblREN3"
        '
        'lblREN5
        '
        Me.lblREN5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN5, "lblREN5")
        Me.lblREN5.FontBold = True
        Me.lblREN5.Name = "lblREN5"
        '
        'btnRegolatore
        '
        Me.btnRegolatore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRegolatore.AutoExpandOnClick = True
        Me.btnRegolatore.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRegolatore, "btnRegolatore")
        Me.btnRegolatore.Image = CType(resources.GetObject("btnRegolatore.Image"), System.Drawing.Image)
        Me.btnRegolatore.Name = "btnRegolatore"
        Me.btnRegolatore.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnRegolatore.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnRegolatore.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSostGenH
        '
        Me.btnSostGenH.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostGenH.AutoExpandOnClick = True
        Me.btnSostGenH.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostGenH, "btnSostGenH")
        Me.btnSostGenH.Image = CType(resources.GetObject("btnSostGenH.Image"), System.Drawing.Image)
        Me.btnSostGenH.Name = "btnSostGenH"
        Me.btnSostGenH.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostGenH.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostGenH.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSostPompeH
        '
        Me.btnSostPompeH.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostPompeH.AutoExpandOnClick = True
        Me.btnSostPompeH.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostPompeH, "btnSostPompeH")
        Me.btnSostPompeH.Image = CType(resources.GetObject("btnSostPompeH.Image"), System.Drawing.Image)
        Me.btnSostPompeH.Name = "btnSostPompeH"
        Me.btnSostPompeH.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostPompeH.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostPompeH.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSostUtaH
        '
        Me.btnSostUtaH.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostUtaH.AutoExpandOnClick = True
        Me.btnSostUtaH.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostUtaH, "btnSostUtaH")
        Me.btnSostUtaH.Image = CType(resources.GetObject("btnSostUtaH.Image"), System.Drawing.Image)
        Me.btnSostUtaH.Name = "btnSostUtaH"
        Me.btnSostUtaH.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostUtaH.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostUtaH.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnContabilizzazione
        '
        Me.btnContabilizzazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnContabilizzazione.AutoExpandOnClick = True
        Me.btnContabilizzazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnContabilizzazione, "btnContabilizzazione")
        Me.btnContabilizzazione.Image = CType(resources.GetObject("btnContabilizzazione.Image"), System.Drawing.Image)
        Me.btnContabilizzazione.Name = "btnContabilizzazione"
        Me.btnContabilizzazione.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnContabilizzazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnContabilizzazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnVentilazione
        '
        Me.btnVentilazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnVentilazione.AutoExpandOnClick = True
        Me.btnVentilazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnVentilazione, "btnVentilazione")
        Me.btnVentilazione.Image = CType(resources.GetObject("btnVentilazione.Image"), System.Drawing.Image)
        Me.btnVentilazione.Name = "btnVentilazione"
        Me.btnVentilazione.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnVentilazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnRelamping
        '
        Me.btnRelamping.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRelamping.AutoExpandOnClick = True
        Me.btnRelamping.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRelamping, "btnRelamping")
        Me.btnRelamping.Image = CType(resources.GetObject("btnRelamping.Image"), System.Drawing.Image)
        Me.btnRelamping.Name = "btnRelamping"
        Me.btnRelamping.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnRelamping.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnRelamping.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'lblREN6
        '
        Me.lblREN6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN6, "lblREN6")
        Me.lblREN6.FontBold = True
        Me.lblREN6.Name = "lblREN6"
        '
        'btnSolare
        '
        Me.btnSolare.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSolare.AutoExpandOnClick = True
        Me.btnSolare.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSolare, "btnSolare")
        Me.btnSolare.Image = CType(resources.GetObject("btnSolare.Image"), System.Drawing.Image)
        Me.btnSolare.Name = "btnSolare"
        Me.btnSolare.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSolare.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'lblREN9
        '
        Me.lblREN9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN9, "lblREN9")
        Me.lblREN9.FontBold = True
        Me.lblREN9.Name = "lblREN9"
        '
        'lblREN4
        '
        Me.lblREN4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN4, "lblREN4")
        Me.lblREN4.FontBold = True
        Me.lblREN4.Name = "lblREN4"
        '
        'btnOrario
        '
        Me.btnOrario.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOrario.AutoExpandOnClick = True
        Me.btnOrario.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnOrario, "btnOrario")
        Me.btnOrario.Image = CType(resources.GetObject("btnOrario.Image"), System.Drawing.Image)
        Me.btnOrario.Name = "btnOrario"
        Me.btnOrario.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnOrario.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnOrario.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSostGenC
        '
        Me.btnSostGenC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostGenC.AutoExpandOnClick = True
        Me.btnSostGenC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostGenC, "btnSostGenC")
        Me.btnSostGenC.Image = CType(resources.GetObject("btnSostGenC.Image"), System.Drawing.Image)
        Me.btnSostGenC.Name = "btnSostGenC"
        Me.btnSostGenC.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostGenC.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostGenC.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSostPompeC
        '
        Me.btnSostPompeC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostPompeC.AutoExpandOnClick = True
        Me.btnSostPompeC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostPompeC, "btnSostPompeC")
        Me.btnSostPompeC.Image = CType(resources.GetObject("btnSostPompeC.Image"), System.Drawing.Image)
        Me.btnSostPompeC.Name = "btnSostPompeC"
        Me.btnSostPompeC.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostPompeC.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostPompeC.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSostUtaC
        '
        Me.btnSostUtaC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostUtaC.AutoExpandOnClick = True
        Me.btnSostUtaC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostUtaC, "btnSostUtaC")
        Me.btnSostUtaC.Image = CType(resources.GetObject("btnSostUtaC.Image"), System.Drawing.Image)
        Me.btnSostUtaC.Name = "btnSostUtaC"
        Me.btnSostUtaC.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostUtaC.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostUtaC.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'lblREN1
        '
        Me.lblREN1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN1, "lblREN1")
        Me.lblREN1.FontBold = True
        Me.lblREN1.Name = "lblREN1"
        '
        'btnSostOpaca
        '
        Me.btnSostOpaca.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostOpaca.AutoExpandOnClick = True
        Me.btnSostOpaca.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostOpaca, "btnSostOpaca")
        Me.btnSostOpaca.Image = CType(resources.GetObject("btnSostOpaca.Image"), System.Drawing.Image)
        Me.btnSostOpaca.Name = "btnSostOpaca"
        Me.btnSostOpaca.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostOpaca.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostOpaca.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'tblMain
        '
        resources.ApplyResources(Me.tblMain, "tblMain")
        Me.tblMain.Controls.Add(Me.PanelCol1, 0, 0)
        Me.tblMain.Controls.Add(Me.PanelCol2, 2, 0)
        Me.tblMain.Controls.Add(Me.PanelCol3, 4, 0)
        Me.tblMain.Name = "tblMain"
        '
        'PanelCol1
        '
        Me.PanelCol1.Controls.Add(Me.PanelREN10)
        Me.PanelCol1.Controls.Add(Me.PanelSpessore1_2)
        Me.PanelCol1.Controls.Add(Me.PanelREN2)
        Me.PanelCol1.Controls.Add(Me.PanelSpessore1_1)
        Me.PanelCol1.Controls.Add(Me.PanelREN1)
        resources.ApplyResources(Me.PanelCol1, "PanelCol1")
        Me.PanelCol1.Name = "PanelCol1"
        '
        'PanelREN10
        '
        resources.ApplyResources(Me.PanelREN10, "PanelREN10")
        Me.PanelREN10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN10.Controls.Add(Me.tblREN10)
        Me.PanelREN10.Name = "PanelREN10"
        '
        'tblREN10
        '
        resources.ApplyResources(Me.tblREN10, "tblREN10")
        Me.tblREN10.Controls.Add(Me.btnRistrutturazioneImpianto, 1, 4)
        Me.tblREN10.Controls.Add(Me.btnAltroProgetto, 1, 5)
        Me.tblREN10.Controls.Add(Me.btnCentralizzato, 1, 3)
        Me.tblREN10.Controls.Add(Me.btnRistrutturazione, 1, 2)
        Me.tblREN10.Controls.Add(Me.btnDemolizione, 1, 1)
        Me.tblREN10.Controls.Add(Me.lblREN10, 1, 0)
        Me.tblREN10.Controls.Add(Me.PicREN10, 0, 0)
        Me.tblREN10.Name = "tblREN10"
        '
        'btnRistrutturazioneImpianto
        '
        Me.btnRistrutturazioneImpianto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRistrutturazioneImpianto.AutoExpandOnClick = True
        Me.btnRistrutturazioneImpianto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRistrutturazioneImpianto, "btnRistrutturazioneImpianto")
        Me.btnRistrutturazioneImpianto.Image = CType(resources.GetObject("btnRistrutturazioneImpianto.Image"), System.Drawing.Image)
        Me.btnRistrutturazioneImpianto.Name = "btnRistrutturazioneImpianto"
        Me.btnRistrutturazioneImpianto.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnRistrutturazioneImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnRistrutturazioneImpianto.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnAltroProgetto
        '
        Me.btnAltroProgetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAltroProgetto.AutoExpandOnClick = True
        Me.btnAltroProgetto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnAltroProgetto, "btnAltroProgetto")
        Me.btnAltroProgetto.Image = CType(resources.GetObject("btnAltroProgetto.Image"), System.Drawing.Image)
        Me.btnAltroProgetto.Name = "btnAltroProgetto"
        Me.btnAltroProgetto.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnAltroProgetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnAltroProgetto.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnCentralizzato
        '
        Me.btnCentralizzato.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCentralizzato.AutoExpandOnClick = True
        Me.btnCentralizzato.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCentralizzato, "btnCentralizzato")
        Me.btnCentralizzato.Image = CType(resources.GetObject("btnCentralizzato.Image"), System.Drawing.Image)
        Me.btnCentralizzato.Name = "btnCentralizzato"
        Me.btnCentralizzato.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnCentralizzato.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnRistrutturazione
        '
        Me.btnRistrutturazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRistrutturazione.AutoExpandOnClick = True
        Me.btnRistrutturazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRistrutturazione, "btnRistrutturazione")
        Me.btnRistrutturazione.Image = CType(resources.GetObject("btnRistrutturazione.Image"), System.Drawing.Image)
        Me.btnRistrutturazione.Name = "btnRistrutturazione"
        Me.btnRistrutturazione.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnRistrutturazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnRistrutturazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnDemolizione
        '
        Me.btnDemolizione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDemolizione.AutoExpandOnClick = True
        Me.btnDemolizione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnDemolizione, "btnDemolizione")
        Me.btnDemolizione.Image = CType(resources.GetObject("btnDemolizione.Image"), System.Drawing.Image)
        Me.btnDemolizione.Name = "btnDemolizione"
        Me.btnDemolizione.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnDemolizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnDemolizione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'lblREN10
        '
        Me.lblREN10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblREN10, "lblREN10")
        Me.lblREN10.FontBold = True
        Me.lblREN10.Name = "lblREN10"
        '
        'PicREN10
        '
        resources.ApplyResources(Me.PicREN10, "PicREN10")
        Me.PicREN10.Name = "PicREN10"
        Me.PicREN10.TabStop = False
        '
        'PanelSpessore1_2
        '
        resources.ApplyResources(Me.PanelSpessore1_2, "PanelSpessore1_2")
        Me.PanelSpessore1_2.Name = "PanelSpessore1_2"
        '
        'PanelREN2
        '
        resources.ApplyResources(Me.PanelREN2, "PanelREN2")
        Me.PanelREN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN2.Controls.Add(Me.tblREN2)
        Me.PanelREN2.Name = "PanelREN2"
        '
        'tblREN2
        '
        resources.ApplyResources(Me.tblREN2, "tblREN2")
        Me.tblREN2.Controls.Add(Me.btnChiusure, 1, 4)
        Me.tblREN2.Controls.Add(Me.btnPellicole, 1, 2)
        Me.tblREN2.Controls.Add(Me.btnSchermature, 1, 3)
        Me.tblREN2.Controls.Add(Me.btnSostFinestra, 1, 1)
        Me.tblREN2.Controls.Add(Me.PicREN2, 0, 0)
        Me.tblREN2.Controls.Add(Me.lblREN2, 1, 0)
        Me.tblREN2.Name = "tblREN2"
        '
        'btnChiusure
        '
        Me.btnChiusure.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiusure.AutoExpandOnClick = True
        Me.btnChiusure.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnChiusure, "btnChiusure")
        Me.btnChiusure.Image = CType(resources.GetObject("btnChiusure.Image"), System.Drawing.Image)
        Me.btnChiusure.Name = "btnChiusure"
        Me.btnChiusure.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnChiusure.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnChiusure.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PicREN2
        '
        resources.ApplyResources(Me.PicREN2, "PicREN2")
        Me.PicREN2.Name = "PicREN2"
        Me.PicREN2.TabStop = False
        '
        'PanelSpessore1_1
        '
        resources.ApplyResources(Me.PanelSpessore1_1, "PanelSpessore1_1")
        Me.PanelSpessore1_1.Name = "PanelSpessore1_1"
        '
        'PanelREN1
        '
        resources.ApplyResources(Me.PanelREN1, "PanelREN1")
        Me.PanelREN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN1.Controls.Add(Me.tblREN1)
        Me.PanelREN1.Name = "PanelREN1"
        '
        'tblREN1
        '
        resources.ApplyResources(Me.tblREN1, "tblREN1")
        Me.tblREN1.Controls.Add(Me.btnSostCopertura, 1, 3)
        Me.tblREN1.Controls.Add(Me.btnRiqualificazione, 1, 2)
        Me.tblREN1.Controls.Add(Me.lblREN1, 1, 0)
        Me.tblREN1.Controls.Add(Me.btnSostOpaca, 1, 1)
        Me.tblREN1.Controls.Add(Me.PicREN1, 0, 0)
        Me.tblREN1.Name = "tblREN1"
        '
        'btnSostCopertura
        '
        Me.btnSostCopertura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostCopertura.AutoExpandOnClick = True
        Me.btnSostCopertura.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnSostCopertura, "btnSostCopertura")
        Me.btnSostCopertura.Image = CType(resources.GetObject("btnSostCopertura.Image"), System.Drawing.Image)
        Me.btnSostCopertura.Name = "btnSostCopertura"
        Me.btnSostCopertura.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnSostCopertura.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSostCopertura.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnRiqualificazione
        '
        Me.btnRiqualificazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRiqualificazione.AutoExpandOnClick = True
        Me.btnRiqualificazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnRiqualificazione, "btnRiqualificazione")
        Me.btnRiqualificazione.Image = CType(resources.GetObject("btnRiqualificazione.Image"), System.Drawing.Image)
        Me.btnRiqualificazione.Name = "btnRiqualificazione"
        Me.btnRiqualificazione.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnRiqualificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnRiqualificazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PicREN1
        '
        resources.ApplyResources(Me.PicREN1, "PicREN1")
        Me.PicREN1.Name = "PicREN1"
        Me.PicREN1.TabStop = False
        '
        'PanelCol2
        '
        Me.PanelCol2.Controls.Add(Me.PanelREN4)
        Me.PanelCol2.Controls.Add(Me.PanelSpessore2)
        Me.PanelCol2.Controls.Add(Me.PanelREN3)
        resources.ApplyResources(Me.PanelCol2, "PanelCol2")
        Me.PanelCol2.Name = "PanelCol2"
        '
        'PanelREN4
        '
        resources.ApplyResources(Me.PanelREN4, "PanelREN4")
        Me.PanelREN4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN4.Controls.Add(Me.tblREN4)
        Me.PanelREN4.Name = "PanelREN4"
        '
        'tblREN4
        '
        resources.ApplyResources(Me.tblREN4, "tblREN4")
        Me.tblREN4.Controls.Add(Me.btnSostUtaC, 1, 3)
        Me.tblREN4.Controls.Add(Me.btnSostPompeC, 1, 2)
        Me.tblREN4.Controls.Add(Me.btnSostGenC, 1, 1)
        Me.tblREN4.Controls.Add(Me.lblREN4, 1, 0)
        Me.tblREN4.Controls.Add(Me.PicREN4, 0, 0)
        Me.tblREN4.Name = "tblREN4"
        '
        'PicREN4
        '
        resources.ApplyResources(Me.PicREN4, "PicREN4")
        Me.PicREN4.Name = "PicREN4"
        Me.PicREN4.TabStop = False
        '
        'PanelSpessore2
        '
        resources.ApplyResources(Me.PanelSpessore2, "PanelSpessore2")
        Me.PanelSpessore2.Name = "PanelSpessore2"
        '
        'PanelREN3
        '
        resources.ApplyResources(Me.PanelREN3, "PanelREN3")
        Me.PanelREN3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN3.Controls.Add(Me.tblREN3)
        Me.PanelREN3.Name = "PanelREN3"
        '
        'tblREN3
        '
        resources.ApplyResources(Me.tblREN3, "tblREN3")
        Me.tblREN3.Controls.Add(Me.btnContabilizzazione, 1, 5)
        Me.tblREN3.Controls.Add(Me.btnSostUtaH, 1, 4)
        Me.tblREN3.Controls.Add(Me.btnSostPompeH, 1, 3)
        Me.tblREN3.Controls.Add(Me.btnRegolatore, 1, 2)
        Me.tblREN3.Controls.Add(Me.lblREN3, 1, 0)
        Me.tblREN3.Controls.Add(Me.btnSostGenH, 1, 1)
        Me.tblREN3.Controls.Add(Me.PicREN3, 0, 0)
        Me.tblREN3.Name = "tblREN3"
        '
        'PicREN3
        '
        resources.ApplyResources(Me.PicREN3, "PicREN3")
        Me.PicREN3.Name = "PicREN3"
        Me.PicREN3.TabStop = False
        '
        'PanelCol3
        '
        Me.PanelCol3.Controls.Add(Me.PanelREN9)
        Me.PanelCol3.Controls.Add(Me.PanelSpessore3_2)
        Me.PanelCol3.Controls.Add(Me.PanelREN6)
        Me.PanelCol3.Controls.Add(Me.PanelSpessore3_1)
        Me.PanelCol3.Controls.Add(Me.PanelREN5)
        resources.ApplyResources(Me.PanelCol3, "PanelCol3")
        Me.PanelCol3.Name = "PanelCol3"
        '
        'PanelREN9
        '
        resources.ApplyResources(Me.PanelREN9, "PanelREN9")
        Me.PanelREN9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN9.Controls.Add(Me.tblREN9)
        Me.PanelREN9.Name = "PanelREN9"
        '
        'tblREN9
        '
        resources.ApplyResources(Me.tblREN9, "tblREN9")
        Me.tblREN9.Controls.Add(Me.btnOrario, 1, 1)
        Me.tblREN9.Controls.Add(Me.lblREN9, 1, 0)
        Me.tblREN9.Controls.Add(Me.PicREN9, 0, 0)
        Me.tblREN9.Name = "tblREN9"
        '
        'PicREN9
        '
        resources.ApplyResources(Me.PicREN9, "PicREN9")
        Me.PicREN9.Name = "PicREN9"
        Me.PicREN9.TabStop = False
        '
        'PanelSpessore3_2
        '
        resources.ApplyResources(Me.PanelSpessore3_2, "PanelSpessore3_2")
        Me.PanelSpessore3_2.Name = "PanelSpessore3_2"
        '
        'PanelREN6
        '
        resources.ApplyResources(Me.PanelREN6, "PanelREN6")
        Me.PanelREN6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN6.Controls.Add(Me.tblREN6)
        Me.PanelREN6.Name = "PanelREN6"
        '
        'tblREN6
        '
        resources.ApplyResources(Me.tblREN6, "tblREN6")
        Me.tblREN6.Controls.Add(Me.btnFotovoltaico, 1, 2)
        Me.tblREN6.Controls.Add(Me.PicREN6, 0, 0)
        Me.tblREN6.Controls.Add(Me.lblREN6, 1, 0)
        Me.tblREN6.Controls.Add(Me.btnSolare, 1, 1)
        Me.tblREN6.Name = "tblREN6"
        '
        'btnFotovoltaico
        '
        Me.btnFotovoltaico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFotovoltaico.AutoExpandOnClick = True
        Me.btnFotovoltaico.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnFotovoltaico, "btnFotovoltaico")
        Me.btnFotovoltaico.Image = CType(resources.GetObject("btnFotovoltaico.Image"), System.Drawing.Image)
        Me.btnFotovoltaico.Name = "btnFotovoltaico"
        Me.btnFotovoltaico.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnFotovoltaico.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnFotovoltaico.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PicREN6
        '
        resources.ApplyResources(Me.PicREN6, "PicREN6")
        Me.PicREN6.Name = "PicREN6"
        Me.PicREN6.TabStop = False
        '
        'PanelSpessore3_1
        '
        resources.ApplyResources(Me.PanelSpessore3_1, "PanelSpessore3_1")
        Me.PanelSpessore3_1.Name = "PanelSpessore3_1"
        '
        'PanelREN5
        '
        resources.ApplyResources(Me.PanelREN5, "PanelREN5")
        Me.PanelREN5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelREN5.Controls.Add(Me.tblREN5)
        Me.PanelREN5.Name = "PanelREN5"
        '
        'tblREN5
        '
        resources.ApplyResources(Me.tblREN5, "tblREN5")
        Me.tblREN5.Controls.Add(Me.btnBarriere, 1, 5)
        Me.tblREN5.Controls.Add(Me.btnColonnina, 1, 4)
        Me.tblREN5.Controls.Add(Me.btnBACS, 1, 3)
        Me.tblREN5.Controls.Add(Me.lblREN5, 1, 0)
        Me.tblREN5.Controls.Add(Me.PicREN5, 0, 0)
        Me.tblREN5.Controls.Add(Me.btnVentilazione, 1, 1)
        Me.tblREN5.Controls.Add(Me.btnRelamping, 1, 2)
        Me.tblREN5.Name = "tblREN5"
        '
        'btnBarriere
        '
        Me.btnBarriere.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBarriere.AutoExpandOnClick = True
        Me.btnBarriere.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnBarriere, "btnBarriere")
        Me.btnBarriere.Image = CType(resources.GetObject("btnBarriere.Image"), System.Drawing.Image)
        Me.btnBarriere.Name = "btnBarriere"
        Me.btnBarriere.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnBarriere.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnBarriere.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnColonnina
        '
        Me.btnColonnina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnColonnina.AutoExpandOnClick = True
        Me.btnColonnina.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnColonnina, "btnColonnina")
        Me.btnColonnina.Image = CType(resources.GetObject("btnColonnina.Image"), System.Drawing.Image)
        Me.btnColonnina.Name = "btnColonnina"
        Me.btnColonnina.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnColonnina.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnColonnina.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnBACS
        '
        Me.btnBACS.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBACS.AutoExpandOnClick = True
        Me.btnBACS.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnBACS, "btnBACS")
        Me.btnBACS.Image = CType(resources.GetObject("btnBACS.Image"), System.Drawing.Image)
        Me.btnBACS.Name = "btnBACS"
        Me.btnBACS.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnBACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnBACS.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PicREN5
        '
        resources.ApplyResources(Me.PicREN5, "PicREN5")
        Me.PicREN5.Name = "PicREN5"
        Me.PicREN5.TabStop = False
        '
        'ctrConfronta_Selezione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Name = "ctrConfronta_Selezione"
        Me.tblMain.ResumeLayout(False)
        Me.PanelCol1.ResumeLayout(False)
        Me.PanelCol1.PerformLayout()
        Me.PanelREN10.ResumeLayout(False)
        Me.PanelREN10.PerformLayout()
        Me.tblREN10.ResumeLayout(False)
        Me.tblREN10.PerformLayout()
        CType(Me.PicREN10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelREN2.ResumeLayout(False)
        Me.PanelREN2.PerformLayout()
        Me.tblREN2.ResumeLayout(False)
        Me.tblREN2.PerformLayout()
        CType(Me.PicREN2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelREN1.ResumeLayout(False)
        Me.PanelREN1.PerformLayout()
        Me.tblREN1.ResumeLayout(False)
        Me.tblREN1.PerformLayout()
        CType(Me.PicREN1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCol2.ResumeLayout(False)
        Me.PanelCol2.PerformLayout()
        Me.PanelREN4.ResumeLayout(False)
        Me.PanelREN4.PerformLayout()
        Me.tblREN4.ResumeLayout(False)
        Me.tblREN4.PerformLayout()
        CType(Me.PicREN4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelREN3.ResumeLayout(False)
        Me.PanelREN3.PerformLayout()
        Me.tblREN3.ResumeLayout(False)
        Me.tblREN3.PerformLayout()
        CType(Me.PicREN3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCol3.ResumeLayout(False)
        Me.PanelCol3.PerformLayout()
        Me.PanelREN9.ResumeLayout(False)
        Me.PanelREN9.PerformLayout()
        Me.tblREN9.ResumeLayout(False)
        Me.tblREN9.PerformLayout()
        CType(Me.PicREN9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelREN6.ResumeLayout(False)
        Me.PanelREN6.PerformLayout()
        Me.tblREN6.ResumeLayout(False)
        Me.tblREN6.PerformLayout()
        CType(Me.PicREN6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelREN5.ResumeLayout(False)
        Me.PanelREN5.PerformLayout()
        Me.tblREN5.ResumeLayout(False)
        Me.tblREN5.PerformLayout()
        CType(Me.PicREN5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblREN1 As DevComponents.DotNetBar.LabelX
    Private WithEvents btnSostOpaca As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSchermature As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnPellicole As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostFinestra As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblREN2 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblREN3 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblREN5 As DevComponents.DotNetBar.LabelX
    Private WithEvents btnRegolatore As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostGenH As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostPompeH As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostUtaH As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnContabilizzazione As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnVentilazione As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRelamping As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblREN6 As DevComponents.DotNetBar.LabelX
    Private WithEvents btnSolare As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblREN9 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblREN4 As DevComponents.DotNetBar.LabelX
    Private WithEvents btnOrario As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostGenC As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostPompeC As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostUtaC As DevComponents.DotNetBar.ButtonX
    Private WithEvents tblREN1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicREN1 As System.Windows.Forms.PictureBox
    Private WithEvents PanelREN1 As System.Windows.Forms.Panel
    Private WithEvents PanelCol1 As System.Windows.Forms.Panel
    Private WithEvents PanelCol3 As System.Windows.Forms.Panel
    Private WithEvents PanelREN9 As System.Windows.Forms.Panel
    Private WithEvents tblREN9 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicREN9 As System.Windows.Forms.PictureBox
    Private WithEvents PanelSpessore3_2 As System.Windows.Forms.Panel
    Private WithEvents PanelREN6 As System.Windows.Forms.Panel
    Private WithEvents tblREN6 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicREN6 As System.Windows.Forms.PictureBox
    Private WithEvents PanelSpessore3_1 As System.Windows.Forms.Panel
    Private WithEvents PanelREN5 As System.Windows.Forms.Panel
    Private WithEvents tblREN5 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicREN5 As System.Windows.Forms.PictureBox
    Private WithEvents PanelCol2 As System.Windows.Forms.Panel
    Private WithEvents PanelREN4 As System.Windows.Forms.Panel
    Private WithEvents tblREN4 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicREN4 As System.Windows.Forms.PictureBox
    Private WithEvents PanelSpessore2 As System.Windows.Forms.Panel
    Private WithEvents PanelREN3 As System.Windows.Forms.Panel
    Private WithEvents tblREN3 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicREN3 As System.Windows.Forms.PictureBox
    Private WithEvents PanelREN2 As System.Windows.Forms.Panel
    Private WithEvents tblREN2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicREN2 As System.Windows.Forms.PictureBox
    Private WithEvents PanelSpessore1_1 As System.Windows.Forms.Panel
    Private WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnRiqualificazione As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnBACS As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnColonnina As DevComponents.DotNetBar.ButtonX
    Private WithEvents PanelSpessore1_2 As System.Windows.Forms.Panel
    Private WithEvents PanelREN10 As System.Windows.Forms.Panel
    Private WithEvents tblREN10 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnDemolizione As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblREN10 As DevComponents.DotNetBar.LabelX
    Private WithEvents PicREN10 As System.Windows.Forms.PictureBox
    Private WithEvents btnAltroProgetto As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnCentralizzato As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRistrutturazione As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnFotovoltaico As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnBarriere As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSostCopertura As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRistrutturazioneImpianto As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnChiusure As DevComponents.DotNetBar.ButtonX

End Class
