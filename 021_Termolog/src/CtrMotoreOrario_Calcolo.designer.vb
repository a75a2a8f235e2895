Partial Class ctrMotoreOrario_Calcolo
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMotoreOrario_Calcolo))
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageDiagrammi = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelMaiCalcolato = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelChartNavigate = New System.Windows.Forms.Panel()
        Me.btnCalendarioChiudi = New DevComponents.DotNetBar.ButtonX()
        Me.LinkGgFreddo = New System.Windows.Forms.LinkLabel()
        Me.LinkGgCaldo = New System.Windows.Forms.LinkLabel()
        Me.LinkMeseFreddo = New System.Windows.Forms.LinkLabel()
        Me.LinkMeseCaldo = New System.Windows.Forms.LinkLabel()
        Me.LinkMese = New System.Windows.Forms.LinkLabel()
        Me.LinkSettimana = New System.Windows.Forms.LinkLabel()
        Me.LinkGiorno = New System.Windows.Forms.LinkLabel()
        Me.LinkTutto = New System.Windows.Forms.LinkLabel()
        Me.CalendarAl = New RensaTra.Controlli.LogicalCalendar()
        Me.CalendarDal = New RensaTra.Controlli.LogicalCalendar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ChartJS_Diagrammi = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblDataCalcolo = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkDaA = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbAsse2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAsse1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabPageFirmaEnergetica = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageStat = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageEnergie = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageCalibrazione = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageTemperature = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvSonda = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.cmbZone = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.PanelZone = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageDiagrammi.SuspendLayout()
        Me.PanelMaiCalcolato.SuspendLayout()
        Me.PanelChartNavigate.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelZone.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.AdjustTopGap = 5
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(1397, 536)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageDiagrammi)
        Me.TabControlAdv1.Controls.Add(Me.TabPageFirmaEnergetica)
        Me.TabControlAdv1.Controls.Add(Me.TabPageStat)
        Me.TabControlAdv1.Controls.Add(Me.TabPageEnergie)
        Me.TabControlAdv1.Controls.Add(Me.TabPageCalibrazione)
        Me.TabControlAdv1.Controls.Add(Me.TabPageTemperature)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdvSonda)
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = True
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        Me.TabControlAdv1.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageDiagrammi
        '
        Me.TabPageDiagrammi.Controls.Add(Me.PanelChartNavigate)
        Me.TabPageDiagrammi.Controls.Add(Me.PanelMaiCalcolato)
        Me.TabPageDiagrammi.Controls.Add(Me.ChartJS_Diagrammi)
        Me.TabPageDiagrammi.Controls.Add(Me.PanelTop)
        Me.TabPageDiagrammi.Image = CType(resources.GetObject("TabPageDiagrammi.Image"), System.Drawing.Image)
        Me.TabPageDiagrammi.ImageSize = New System.Drawing.Size(30, 30)
        resources.ApplyResources(Me.TabPageDiagrammi, "TabPageDiagrammi")
        Me.TabPageDiagrammi.Name = "TabPageDiagrammi"
        Me.TabPageDiagrammi.ShowCloseButton = True
        Me.TabPageDiagrammi.ThemesEnabled = False
        '
        'PanelMaiCalcolato
        '
        Me.PanelMaiCalcolato.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.PanelMaiCalcolato, "PanelMaiCalcolato")
        Me.PanelMaiCalcolato.Name = "PanelMaiCalcolato"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'PanelChartNavigate
        '
        resources.ApplyResources(Me.PanelChartNavigate, "PanelChartNavigate")
        Me.PanelChartNavigate.BackColor = System.Drawing.Color.White
        Me.PanelChartNavigate.Controls.Add(Me.btnCalendarioChiudi)
        Me.PanelChartNavigate.Controls.Add(Me.LinkGgFreddo)
        Me.PanelChartNavigate.Controls.Add(Me.LinkGgCaldo)
        Me.PanelChartNavigate.Controls.Add(Me.LinkMeseFreddo)
        Me.PanelChartNavigate.Controls.Add(Me.LinkMeseCaldo)
        Me.PanelChartNavigate.Controls.Add(Me.LinkMese)
        Me.PanelChartNavigate.Controls.Add(Me.LinkSettimana)
        Me.PanelChartNavigate.Controls.Add(Me.LinkGiorno)
        Me.PanelChartNavigate.Controls.Add(Me.LinkTutto)
        Me.PanelChartNavigate.Controls.Add(Me.CalendarAl)
        Me.PanelChartNavigate.Controls.Add(Me.CalendarDal)
        Me.PanelChartNavigate.Controls.Add(Me.Label5)
        Me.PanelChartNavigate.Name = "PanelChartNavigate"
        '
        'btnCalendarioChiudi
        '
        Me.btnCalendarioChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalendarioChiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCalendarioChiudi.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnCalendarioChiudi, "btnCalendarioChiudi")
        Me.btnCalendarioChiudi.Name = "btnCalendarioChiudi"
        Me.btnCalendarioChiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LinkGgFreddo
        '
        resources.ApplyResources(Me.LinkGgFreddo, "LinkGgFreddo")
        Me.LinkGgFreddo.LinkColor = System.Drawing.Color.Black
        Me.LinkGgFreddo.Name = "LinkGgFreddo"
        Me.LinkGgFreddo.TabStop = True
        '
        'LinkGgCaldo
        '
        resources.ApplyResources(Me.LinkGgCaldo, "LinkGgCaldo")
        Me.LinkGgCaldo.LinkColor = System.Drawing.Color.Black
        Me.LinkGgCaldo.Name = "LinkGgCaldo"
        Me.LinkGgCaldo.TabStop = True
        '
        'LinkMeseFreddo
        '
        resources.ApplyResources(Me.LinkMeseFreddo, "LinkMeseFreddo")
        Me.LinkMeseFreddo.LinkColor = System.Drawing.Color.Black
        Me.LinkMeseFreddo.Name = "LinkMeseFreddo"
        Me.LinkMeseFreddo.TabStop = True
        '
        'LinkMeseCaldo
        '
        resources.ApplyResources(Me.LinkMeseCaldo, "LinkMeseCaldo")
        Me.LinkMeseCaldo.LinkColor = System.Drawing.Color.Black
        Me.LinkMeseCaldo.Name = "LinkMeseCaldo"
        Me.LinkMeseCaldo.TabStop = True
        '
        'LinkMese
        '
        resources.ApplyResources(Me.LinkMese, "LinkMese")
        Me.LinkMese.LinkColor = System.Drawing.Color.Black
        Me.LinkMese.Name = "LinkMese"
        Me.LinkMese.TabStop = True
        '
        'LinkSettimana
        '
        resources.ApplyResources(Me.LinkSettimana, "LinkSettimana")
        Me.LinkSettimana.LinkColor = System.Drawing.Color.Black
        Me.LinkSettimana.Name = "LinkSettimana"
        Me.LinkSettimana.TabStop = True
        '
        'LinkGiorno
        '
        resources.ApplyResources(Me.LinkGiorno, "LinkGiorno")
        Me.LinkGiorno.LinkColor = System.Drawing.Color.Black
        Me.LinkGiorno.Name = "LinkGiorno"
        Me.LinkGiorno.TabStop = True
        '
        'LinkTutto
        '
        resources.ApplyResources(Me.LinkTutto, "LinkTutto")
        Me.LinkTutto.LinkColor = System.Drawing.Color.Black
        Me.LinkTutto.Name = "LinkTutto"
        Me.LinkTutto.TabStop = True
        '
        'CalendarAl
        '
        resources.ApplyResources(Me.CalendarAl, "CalendarAl")
        Me.CalendarAl.MaxSelectionCount = 1
        Me.CalendarAl.Name = "CalendarAl"
        Me.CalendarAl.ShowToday = False
        Me.CalendarAl.ShowTodayCircle = False
        '
        'CalendarDal
        '
        resources.ApplyResources(Me.CalendarDal, "CalendarDal")
        Me.CalendarDal.MaxSelectionCount = 1
        Me.CalendarDal.Name = "CalendarDal"
        Me.CalendarDal.ShowToday = False
        Me.CalendarDal.ShowTodayCircle = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'ChartJS_Diagrammi
        '
        Me.ChartJS_Diagrammi.BackColor = System.Drawing.Color.White
        Me.ChartJS_Diagrammi.Bordo = False
        resources.ApplyResources(Me.ChartJS_Diagrammi, "ChartJS_Diagrammi")
        Me.ChartJS_Diagrammi.Name = "ChartJS_Diagrammi"
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.Line1)
        Me.PanelTop.Controls.Add(Me.lblDataCalcolo)
        Me.PanelTop.Controls.Add(Me.LinkLabel1)
        Me.PanelTop.Controls.Add(Me.LinkDaA)
        Me.PanelTop.Controls.Add(Me.Label7)
        Me.PanelTop.Controls.Add(Me.Label3)
        Me.PanelTop.Controls.Add(Me.Label1)
        Me.PanelTop.Controls.Add(Me.Label2)
        Me.PanelTop.Controls.Add(Me.cmbAsse2)
        Me.PanelTop.Controls.Add(Me.cmbAsse1)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'lblDataCalcolo
        '
        resources.ApplyResources(Me.lblDataCalcolo, "lblDataCalcolo")
        Me.lblDataCalcolo.Name = "lblDataCalcolo"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LinkDaA
        '
        resources.ApplyResources(Me.LinkDaA, "LinkDaA")
        Me.LinkDaA.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkDaA.LinkColor = System.Drawing.Color.Black
        Me.LinkDaA.Name = "LinkDaA"
        Me.LinkDaA.TabStop = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label7.Name = "Label7"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbAsse2
        '
        Me.cmbAsse2.DisplayMember = "Text"
        Me.cmbAsse2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAsse2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAsse2, "cmbAsse2")
        Me.cmbAsse2.ForeColor = System.Drawing.Color.Black
        Me.cmbAsse2.FormattingEnabled = True
        Me.cmbAsse2.Name = "cmbAsse2"
        Me.cmbAsse2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbAsse1
        '
        Me.cmbAsse1.DisplayMember = "Text"
        Me.cmbAsse1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAsse1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAsse1, "cmbAsse1")
        Me.cmbAsse1.ForeColor = System.Drawing.Color.Black
        Me.cmbAsse1.FormattingEnabled = True
        Me.cmbAsse1.Name = "cmbAsse1"
        Me.cmbAsse1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TabPageFirmaEnergetica
        '
        Me.TabPageFirmaEnergetica.Image = CType(resources.GetObject("TabPageFirmaEnergetica.Image"), System.Drawing.Image)
        Me.TabPageFirmaEnergetica.ImageSize = New System.Drawing.Size(30, 30)
        resources.ApplyResources(Me.TabPageFirmaEnergetica, "TabPageFirmaEnergetica")
        Me.TabPageFirmaEnergetica.Name = "TabPageFirmaEnergetica"
        Me.TabPageFirmaEnergetica.ShowCloseButton = True
        Me.TabPageFirmaEnergetica.ThemesEnabled = False
        '
        'TabPageStat
        '
        Me.TabPageStat.Image = CType(resources.GetObject("TabPageStat.Image"), System.Drawing.Image)
        Me.TabPageStat.ImageSize = New System.Drawing.Size(30, 30)
        resources.ApplyResources(Me.TabPageStat, "TabPageStat")
        Me.TabPageStat.Name = "TabPageStat"
        Me.TabPageStat.ShowCloseButton = True
        Me.TabPageStat.ThemesEnabled = False
        '
        'TabPageEnergie
        '
        Me.TabPageEnergie.Image = CType(resources.GetObject("TabPageEnergie.Image"), System.Drawing.Image)
        Me.TabPageEnergie.ImageSize = New System.Drawing.Size(30, 30)
        resources.ApplyResources(Me.TabPageEnergie, "TabPageEnergie")
        Me.TabPageEnergie.Name = "TabPageEnergie"
        Me.TabPageEnergie.ShowCloseButton = True
        Me.TabPageEnergie.ThemesEnabled = False
        '
        'TabPageCalibrazione
        '
        Me.TabPageCalibrazione.Image = CType(resources.GetObject("TabPageCalibrazione.Image"), System.Drawing.Image)
        Me.TabPageCalibrazione.ImageSize = New System.Drawing.Size(30, 30)
        resources.ApplyResources(Me.TabPageCalibrazione, "TabPageCalibrazione")
        Me.TabPageCalibrazione.Name = "TabPageCalibrazione"
        Me.TabPageCalibrazione.ShowCloseButton = True
        Me.TabPageCalibrazione.ThemesEnabled = False
        '
        'TabPageTemperature
        '
        Me.TabPageTemperature.Image = CType(resources.GetObject("TabPageTemperature.Image"), System.Drawing.Image)
        Me.TabPageTemperature.ImageSize = New System.Drawing.Size(30, 30)
        resources.ApplyResources(Me.TabPageTemperature, "TabPageTemperature")
        Me.TabPageTemperature.Name = "TabPageTemperature"
        Me.TabPageTemperature.ShowCloseButton = True
        Me.TabPageTemperature.ThemesEnabled = False
        '
        'TabPageAdvSonda
        '
        Me.TabPageAdvSonda.Image = CType(resources.GetObject("TabPageAdvSonda.Image"), System.Drawing.Image)
        Me.TabPageAdvSonda.ImageSize = New System.Drawing.Size(30, 30)
        resources.ApplyResources(Me.TabPageAdvSonda, "TabPageAdvSonda")
        Me.TabPageAdvSonda.Name = "TabPageAdvSonda"
        Me.TabPageAdvSonda.ShowCloseButton = True
        Me.TabPageAdvSonda.ThemesEnabled = False
        '
        'cmbZone
        '
        Me.cmbZone.AntiAlias = True
        Me.cmbZone.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbZone.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbZone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbZone.ButtonDropDown.Visible = True
        Me.cmbZone.DropDownWidth = 603
        resources.ApplyResources(Me.cmbZone, "cmbZone")
        Me.cmbZone.Name = "cmbZone"
        Me.cmbZone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbZone.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'PanelZone
        '
        resources.ApplyResources(Me.PanelZone, "PanelZone")
        Me.PanelZone.Controls.Add(Me.Line2)
        Me.PanelZone.Controls.Add(Me.Panel2)
        Me.PanelZone.Controls.Add(Me.Label6)
        Me.PanelZone.Controls.Add(Me.cmbZone)
        Me.PanelZone.Name = "PanelZone"
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControlAdv1)
        Me.Panel1.Controls.Add(Me.PanelZone)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ctrMotoreOrario_Calcolo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Name = "ctrMotoreOrario_Calcolo"
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageDiagrammi.ResumeLayout(False)
        Me.TabPageDiagrammi.PerformLayout()
        Me.PanelMaiCalcolato.ResumeLayout(False)
        Me.PanelChartNavigate.ResumeLayout(False)
        Me.PanelChartNavigate.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.PanelZone.ResumeLayout(False)
        Me.PanelZone.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageDiagrammi As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TabPageEnergie As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelChartNavigate As System.Windows.Forms.Panel
    Friend WithEvents CalendarAl As RensaTra.Controlli.LogicalCalendar
    Friend WithEvents CalendarDal As RensaTra.Controlli.LogicalCalendar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkMese As System.Windows.Forms.LinkLabel
End Class
