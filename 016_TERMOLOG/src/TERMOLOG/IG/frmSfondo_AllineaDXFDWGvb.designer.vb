Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSfondo_AllineaDXFDWGvb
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSfondo_AllineaDXFDWGvb))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Designer2DLeft = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbLeft = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Designer2DRight = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbRight = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Designer2DLeft)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Designer2DRight)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        '
        'Designer2DLeft
        '
        Me.Designer2DLeft.AbilitaStoreClick = True
        Me.Designer2DLeft.AllowMouseWheel = True
        Me.Designer2DLeft.AllowSelection = True
        Me.Designer2DLeft.AngoloCompass = CType(0.0!, Single)
        Me.Designer2DLeft.AntiAlias = False
        Me.Designer2DLeft.AttivaSnapSuDeforming = False
        Me.Designer2DLeft.AttivaSnapSuMouseMove = False
        Me.Designer2DLeft.AttivaSnapSuStoreClick = False
        Me.Designer2DLeft.ClipPaper = True
        Me.Designer2DLeft.ColoriDXF = CType(resources.GetObject("Designer2DLeft.ColoriDXF"), System.Collections.Generic.Dictionary(Of String, System.Drawing.Color))
        Me.Designer2DLeft.CrossHairColor = System.Drawing.Color.Blue
        Me.Designer2DLeft.CursoreArrow = System.Windows.Forms.Cursors.Arrow
        Me.Designer2DLeft.CursoreCorrente = System.Windows.Forms.Cursors.Arrow
        Me.Designer2DLeft.CursoreCross = System.Windows.Forms.Cursors.Cross
        Me.Designer2DLeft.CursoreDefault = System.Windows.Forms.Cursors.Default
        Me.Designer2DLeft.CursoreHand = System.Windows.Forms.Cursors.Hand
        Me.Designer2DLeft.CursoreNoMove = System.Windows.Forms.Cursors.NoMove2D
        Me.Designer2DLeft.CursorePanDown = System.Windows.Forms.Cursors.PanSE
        Me.Designer2DLeft.CursorePanSE = System.Windows.Forms.Cursors.PanSE
        Me.Designer2DLeft.CursorePanUp = System.Windows.Forms.Cursors.PanSE
        Me.Designer2DLeft.CursoreSizeAll = System.Windows.Forms.Cursors.SizeAll
        Me.Designer2DLeft.CursoreSizeNESW = System.Windows.Forms.Cursors.SizeNESW
        Me.Designer2DLeft.CursoreSizeNS = System.Windows.Forms.Cursors.SizeNS
        Me.Designer2DLeft.CursoreSizeNWSE = System.Windows.Forms.Cursors.SizeNWSE
        Me.Designer2DLeft.CursoreSizeWE = System.Windows.Forms.Cursors.SizeWE
        Me.Designer2DLeft.DeformingFree = True
        Me.Designer2DLeft.DesignerId = "46efdf39-913a-49c7-ba8d-95214e90ec3b"
        Me.Designer2DLeft.DistanzadiCatturaPerSnap = 5
        resources.ApplyResources(Me.Designer2DLeft, "Designer2DLeft")
        Me.Designer2DLeft.DrawDebugLine = False
        Me.Designer2DLeft.Esci = False
        Me.Designer2DLeft.FillWithGradient = False
        Me.Designer2DLeft.FillWithGrid = False
        Me.Designer2DLeft.FillWithMillimetrata = False
        Me.Designer2DLeft.FormatoGriglia = "0"
        Me.Designer2DLeft.goFAST = False
        Me.Designer2DLeft.goSuperFAST = False
        Me.Designer2DLeft.GridON = False
        Me.Designer2DLeft.GridStartX = 0
        Me.Designer2DLeft.GridStartY = 0
        Me.Designer2DLeft.GridUtenteX = 0!
        Me.Designer2DLeft.GridUtenteY = 0!
        Me.Designer2DLeft.GridX = 0!
        Me.Designer2DLeft.GridY = 0!
        Me.Designer2DLeft.griglia_angolo = 0!
        Me.Designer2DLeft.griglia_ox = 0!
        Me.Designer2DLeft.griglia_oy = 0!
        Me.Designer2DLeft.Griglie_PassoHigh = Nothing
        Me.Designer2DLeft.Griglie_x = CType(resources.GetObject("Designer2DLeft.Griglie_x"), System.Collections.Generic.List(Of Single))
        Me.Designer2DLeft.Griglie_y = CType(resources.GetObject("Designer2DLeft.Griglie_y"), System.Collections.Generic.List(Of Single))
        Me.Designer2DLeft.HiLiteLato = False
        Me.Designer2DLeft.HorizontalSnap = -1
        Me.Designer2DLeft.LargePanStep = 15
        Me.Designer2DLeft.LastSfondo = ""
        Me.Designer2DLeft.LFinestra = CType(0.0!, Single)
        Me.Designer2DLeft.Linea1 = CType(resources.GetObject("Designer2DLeft.Linea1"), System.Drawing.PointF)
        Me.Designer2DLeft.Linea2 = CType(resources.GetObject("Designer2DLeft.Linea2"), System.Drawing.PointF)
        Me.Designer2DLeft.LineaCostruzione_Stringa = Nothing
        Me.Designer2DLeft.LineaCostruzione2_Stringa = Nothing
        Me.Designer2DLeft.LineaCostruzioneAllineamento = Nothing
        Me.Designer2DLeft.LineaCostruzioneSpessore = CType(0.0!, Single)
        Me.Designer2DLeft.ListaPunti = CType(resources.GetObject("Designer2DLeft.ListaPunti"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2DLeft.ListaPuntiCollegati = CType(resources.GetObject("Designer2DLeft.ListaPuntiCollegati"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2DLeft.ListaPuntiCollegati2 = CType(resources.GetObject("Designer2DLeft.ListaPuntiCollegati2"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2DLeft.ListaPuntiCollegatiArea = Nothing
        Me.Designer2DLeft.ListaPuntiH = CType(resources.GetObject("Designer2DLeft.ListaPuntiH"), System.Collections.Generic.List(Of Single))
        Me.Designer2DLeft.ListenCTRL = False
        Me.Designer2DLeft.ListenKeyboard = False
        Me.Designer2DLeft.ListenSHIFT = False
        Me.Designer2DLeft.MagneticZone = 5
        Me.Designer2DLeft.MostraCerchio = False
        Me.Designer2DLeft.MostraDXDYCostruzione = False
        Me.Designer2DLeft.MostraLineaCostruzione = False
        Me.Designer2DLeft.MostraLineaCostruzione2 = False
        Me.Designer2DLeft.MostraTestoCopia = False
        Me.Designer2DLeft.MostraTestoGENERICO = False
        Me.Designer2DLeft.MostraTestoGronda = False
        Me.Designer2DLeft.MostraTestoAttaccoParete = False
        Me.Designer2DLeft.MostraTestoGeotermia = False
        Me.Designer2DLeft.MostraTestoGuida = False
        Me.Designer2DLeft.MostraTestoRuota = False
        Me.Designer2DLeft.MostraTestoSpecchia = False
        Me.Designer2DLeft.MostraTestoSpostaDXF = False
        Me.Designer2DLeft.MostraTestoSpostaDXFPrimo = False
        Me.Designer2DLeft.Name = "Designer2DLeft"
        Me.Designer2DLeft.NomeLayerDXFPerQuoteFerriEsplosi = ""
        Me.Designer2DLeft.NomiLayersPerDXF = CType(resources.GetObject("Designer2DLeft.NomiLayersPerDXF"), System.Collections.Generic.Dictionary(Of String, String))
        Me.Designer2DLeft.NonDeformareShapes = False
        Me.Designer2DLeft.NonRaggruppareShapeByClick = False
        Me.Designer2DLeft.NonRaggruppareShapeByRectangle = False
        Me.Designer2DLeft.NonRuotareShapes = False
        Me.Designer2DLeft.NonSpostareShapeClonate = False
        Me.Designer2DLeft.NonSpostareShapeNonClonate = False
        Me.Designer2DLeft.NonSpostareShapes = False
        Me.Designer2DLeft.Origine_LCroce = 0
        Me.Designer2DLeft.Origine_Mostra = False
        Me.Designer2DLeft.Origine_Stringa = Nothing
        Me.Designer2DLeft.Origine_X = CType(0.0!, Single)
        Me.Designer2DLeft.Origine_Y = CType(0.0!, Single)
        Me.Designer2DLeft.P1Lato = CType(resources.GetObject("Designer2DLeft.P1Lato"), System.Drawing.PointF)
        Me.Designer2DLeft.P2Lato = CType(resources.GetObject("Designer2DLeft.P2Lato"), System.Drawing.PointF)
        Me.Designer2DLeft.Pivot = False
        Me.Designer2DLeft.Pivot_Allinea = CType(0, Long)
        Me.Designer2DLeft.Pivot_PuntoInserimento = CType(0, Long)
        Me.Designer2DLeft.pNomeFileBMP = Nothing
        Me.Designer2DLeft.PosizioneMouse_Grigliato_x = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMouse_Grigliato_y = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMouse_LCroce = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMouse_Mostra = False
        Me.Designer2DLeft.PosizioneMouse_Snappato_Mostra = False
        Me.Designer2DLeft.PosizioneMouse_Snappato_MostraSimbolo = Nothing
        Me.Designer2DLeft.PosizioneMouse_Snappato_x = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMouse_Snappato_y = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMouse_Testo = Nothing
        Me.Designer2DLeft.PosizioneMousePivot1_X = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMousePivot1_y = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMousePivot2_X = CType(0.0!, Single)
        Me.Designer2DLeft.PosizioneMousePivot2_y = CType(0.0!, Single)
        Me.Designer2DLeft.PuntiCollegatiPoligono = False
        Me.Designer2DLeft.RighelloHPStart = CType(0.0!, Single)
        Me.Designer2DLeft.ScaleFactor = CType(1.0!, Single)
        Me.Designer2DLeft.ScaleUnit = CType(1, Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit)
        Me.Designer2DLeft.ScrollBarStatus = System.Windows.Forms.ScrollBars.None
        Me.Designer2DLeft.ScrollFactor = CType(0.1!, Single)
        Me.Designer2DLeft.ScrollMode = Bralerex.XCAD2D.D2D.Entities.Common.nmScrollMode.Pan
        Me.Designer2DLeft.SetStatusPan = Nothing
        Me.Designer2DLeft.ShowCrossHair = False
        Me.Designer2DLeft.ShowFps = False
        Me.Designer2DLeft.ShowGrid = False
        Me.Designer2DLeft.ShowRuleLine = True
        Me.Designer2DLeft.ShowRuler = False
        Me.Designer2DLeft.ShowSelectionCross = True
        Me.Designer2DLeft.ShowSourceShape = True
        Me.Designer2DLeft.SmallPanStep = 5
        Me.Designer2DLeft.SnapAngle = -1
        Me.Designer2DLeft.StopDeforming = False
        Me.Designer2DLeft.TestoGenerico = Nothing
        Me.Designer2DLeft.TraslaSoloInR = False
        Me.Designer2DLeft.TraslaSoloInR_Raggio = False
        Me.Designer2DLeft.TraslaSoloInX = False
        Me.Designer2DLeft.TraslaSoloInY = False
        Me.Designer2DLeft.VerticalSnap = -1
        Me.Designer2DLeft.ViewScrollBar = False
        Me.Designer2DLeft.VisualizzaCompass = False
        Me.Designer2DLeft.VisualizzaDimensioniRettangoloDiSelezione = False
        Me.Designer2DLeft.VisualizzaRettangoloDiSelezione = True
        Me.Designer2DLeft.ZoomRatio = CType(1.2!, Single)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmbLeft)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Image = My.Resources.Resources.find
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbLeft
        '
        Me.cmbLeft.DisplayMember = "Text"
        Me.cmbLeft.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLeft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLeft, "cmbLeft")
        Me.cmbLeft.ForeColor = System.Drawing.Color.Black
        Me.cmbLeft.FormattingEnabled = True
        Me.cmbLeft.Name = "cmbLeft"
        Me.cmbLeft.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbLeft, resources.GetString("cmbLeft.ToolTip"))
        '
        'Designer2DRight
        '
        Me.Designer2DRight.AbilitaStoreClick = True
        Me.Designer2DRight.AllowMouseWheel = True
        Me.Designer2DRight.AllowSelection = True
        Me.Designer2DRight.AngoloCompass = CType(0.0!, Single)
        Me.Designer2DRight.AntiAlias = False
        Me.Designer2DRight.AttivaSnapSuDeforming = False
        Me.Designer2DRight.AttivaSnapSuMouseMove = False
        Me.Designer2DRight.AttivaSnapSuStoreClick = False
        Me.Designer2DRight.ClipPaper = True
        Me.Designer2DRight.ColoriDXF = CType(resources.GetObject("Designer2DRight.ColoriDXF"), System.Collections.Generic.Dictionary(Of String, System.Drawing.Color))
        Me.Designer2DRight.CrossHairColor = System.Drawing.Color.Blue
        Me.Designer2DRight.CursoreArrow = System.Windows.Forms.Cursors.Arrow
        Me.Designer2DRight.CursoreCorrente = System.Windows.Forms.Cursors.Arrow
        Me.Designer2DRight.CursoreCross = System.Windows.Forms.Cursors.Cross
        Me.Designer2DRight.CursoreDefault = System.Windows.Forms.Cursors.Default
        Me.Designer2DRight.CursoreHand = System.Windows.Forms.Cursors.Hand
        Me.Designer2DRight.CursoreNoMove = System.Windows.Forms.Cursors.NoMove2D
        Me.Designer2DRight.CursorePanDown = System.Windows.Forms.Cursors.PanSE
        Me.Designer2DRight.CursorePanSE = System.Windows.Forms.Cursors.PanSE
        Me.Designer2DRight.CursorePanUp = System.Windows.Forms.Cursors.PanSE
        Me.Designer2DRight.CursoreSizeAll = System.Windows.Forms.Cursors.SizeAll
        Me.Designer2DRight.CursoreSizeNESW = System.Windows.Forms.Cursors.SizeNESW
        Me.Designer2DRight.CursoreSizeNS = System.Windows.Forms.Cursors.SizeNS
        Me.Designer2DRight.CursoreSizeNWSE = System.Windows.Forms.Cursors.SizeNWSE
        Me.Designer2DRight.CursoreSizeWE = System.Windows.Forms.Cursors.SizeWE
        Me.Designer2DRight.DeformingFree = True
        Me.Designer2DRight.DesignerId = "46efdf39-913a-49c7-ba8d-95214e90ec3b"
        Me.Designer2DRight.DistanzadiCatturaPerSnap = 5
        resources.ApplyResources(Me.Designer2DRight, "Designer2DRight")
        Me.Designer2DRight.DrawDebugLine = False
        Me.Designer2DRight.Esci = False
        Me.Designer2DRight.FillWithGradient = False
        Me.Designer2DRight.FillWithGrid = False
        Me.Designer2DRight.FillWithMillimetrata = False
        Me.Designer2DRight.FormatoGriglia = "0"
        Me.Designer2DRight.goFAST = False
        Me.Designer2DRight.goSuperFAST = False
        Me.Designer2DRight.GridON = False
        Me.Designer2DRight.GridStartX = 0
        Me.Designer2DRight.GridStartY = 0
        Me.Designer2DRight.GridUtenteX = 0!
        Me.Designer2DRight.GridUtenteY = 0!
        Me.Designer2DRight.GridX = 0!
        Me.Designer2DRight.GridY = 0!
        Me.Designer2DRight.griglia_angolo = 0!
        Me.Designer2DRight.griglia_ox = 0!
        Me.Designer2DRight.griglia_oy = 0!
        Me.Designer2DRight.Griglie_PassoHigh = Nothing
        Me.Designer2DRight.Griglie_x = CType(resources.GetObject("Designer2DRight.Griglie_x"), System.Collections.Generic.List(Of Single))
        Me.Designer2DRight.Griglie_y = CType(resources.GetObject("Designer2DRight.Griglie_y"), System.Collections.Generic.List(Of Single))
        Me.Designer2DRight.HiLiteLato = False
        Me.Designer2DRight.HorizontalSnap = -1
        Me.Designer2DRight.LargePanStep = 15
        Me.Designer2DRight.LastSfondo = ""
        Me.Designer2DRight.LFinestra = CType(0.0!, Single)
        Me.Designer2DRight.Linea1 = CType(resources.GetObject("Designer2DRight.Linea1"), System.Drawing.PointF)
        Me.Designer2DRight.Linea2 = CType(resources.GetObject("Designer2DRight.Linea2"), System.Drawing.PointF)
        Me.Designer2DRight.LineaCostruzione_Stringa = Nothing
        Me.Designer2DRight.LineaCostruzione2_Stringa = Nothing
        Me.Designer2DRight.LineaCostruzioneAllineamento = Nothing
        Me.Designer2DRight.LineaCostruzioneSpessore = CType(0.0!, Single)
        Me.Designer2DRight.ListaPunti = CType(resources.GetObject("Designer2DRight.ListaPunti"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2DRight.ListaPuntiCollegati = CType(resources.GetObject("Designer2DRight.ListaPuntiCollegati"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2DRight.ListaPuntiCollegati2 = CType(resources.GetObject("Designer2DRight.ListaPuntiCollegati2"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2DRight.ListaPuntiCollegatiArea = Nothing
        Me.Designer2DRight.ListaPuntiH = CType(resources.GetObject("Designer2DRight.ListaPuntiH"), System.Collections.Generic.List(Of Single))
        Me.Designer2DRight.ListenCTRL = False
        Me.Designer2DRight.ListenKeyboard = False
        Me.Designer2DRight.ListenSHIFT = False
        Me.Designer2DRight.MagneticZone = 5
        Me.Designer2DRight.MostraCerchio = False
        Me.Designer2DRight.MostraDXDYCostruzione = False
        Me.Designer2DRight.MostraLineaCostruzione = False
        Me.Designer2DRight.MostraLineaCostruzione2 = False
        Me.Designer2DRight.MostraTestoCopia = False
        Me.Designer2DRight.MostraTestoGENERICO = False
        Me.Designer2DRight.MostraTestoGronda = False
        Me.Designer2DRight.MostraTestoAttaccoParete = False
        Me.Designer2DRight.MostraTestoGuida = False
        Me.Designer2DRight.MostraTestoRuota = False
        Me.Designer2DRight.MostraTestoSpecchia = False
        Me.Designer2DRight.MostraTestoSpostaDXF = False
        Me.Designer2DRight.MostraTestoSpostaDXFPrimo = False
        Me.Designer2DRight.Name = "Designer2DRight"
        Me.Designer2DRight.NomeLayerDXFPerQuoteFerriEsplosi = ""
        Me.Designer2DRight.NomiLayersPerDXF = CType(resources.GetObject("Designer2DRight.NomiLayersPerDXF"), System.Collections.Generic.Dictionary(Of String, String))
        Me.Designer2DRight.NonDeformareShapes = False
        Me.Designer2DRight.NonRaggruppareShapeByClick = False
        Me.Designer2DRight.NonRaggruppareShapeByRectangle = False
        Me.Designer2DRight.NonRuotareShapes = False
        Me.Designer2DRight.NonSpostareShapeClonate = False
        Me.Designer2DRight.NonSpostareShapeNonClonate = False
        Me.Designer2DRight.NonSpostareShapes = False
        Me.Designer2DRight.Origine_LCroce = 0
        Me.Designer2DRight.Origine_Mostra = False
        Me.Designer2DRight.Origine_Stringa = Nothing
        Me.Designer2DRight.Origine_X = CType(0.0!, Single)
        Me.Designer2DRight.Origine_Y = CType(0.0!, Single)
        Me.Designer2DRight.P1Lato = CType(resources.GetObject("Designer2DRight.P1Lato"), System.Drawing.PointF)
        Me.Designer2DRight.P2Lato = CType(resources.GetObject("Designer2DRight.P2Lato"), System.Drawing.PointF)
        Me.Designer2DRight.Pivot = False
        Me.Designer2DRight.Pivot_Allinea = CType(0, Long)
        Me.Designer2DRight.Pivot_PuntoInserimento = CType(0, Long)
        Me.Designer2DRight.pNomeFileBMP = Nothing
        Me.Designer2DRight.PosizioneMouse_Grigliato_x = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMouse_Grigliato_y = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMouse_LCroce = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMouse_Mostra = False
        Me.Designer2DRight.PosizioneMouse_Snappato_Mostra = False
        Me.Designer2DRight.PosizioneMouse_Snappato_MostraSimbolo = Nothing
        Me.Designer2DRight.PosizioneMouse_Snappato_x = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMouse_Snappato_y = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMouse_Testo = Nothing
        Me.Designer2DRight.PosizioneMousePivot1_X = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMousePivot1_y = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMousePivot2_X = CType(0.0!, Single)
        Me.Designer2DRight.PosizioneMousePivot2_y = CType(0.0!, Single)
        Me.Designer2DRight.PuntiCollegatiPoligono = False
        Me.Designer2DRight.RighelloHPStart = CType(0.0!, Single)
        Me.Designer2DRight.ScaleFactor = CType(1.0!, Single)
        Me.Designer2DRight.ScaleUnit = CType(1, Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit)
        Me.Designer2DRight.ScrollBarStatus = System.Windows.Forms.ScrollBars.None
        Me.Designer2DRight.ScrollFactor = CType(0.1!, Single)
        Me.Designer2DRight.ScrollMode = Bralerex.XCAD2D.D2D.Entities.Common.nmScrollMode.Pan
        Me.Designer2DRight.SetStatusPan = Nothing
        Me.Designer2DRight.ShowCrossHair = False
        Me.Designer2DRight.ShowFps = False
        Me.Designer2DRight.ShowGrid = False
        Me.Designer2DRight.ShowRuleLine = True
        Me.Designer2DRight.ShowRuler = False
        Me.Designer2DRight.ShowSelectionCross = True
        Me.Designer2DRight.ShowSourceShape = True
        Me.Designer2DRight.SmallPanStep = 5
        Me.Designer2DRight.SnapAngle = -1
        Me.Designer2DRight.StopDeforming = False
        Me.Designer2DRight.TestoGenerico = Nothing
        Me.Designer2DRight.TraslaSoloInR = False
        Me.Designer2DRight.TraslaSoloInR_Raggio = False
        Me.Designer2DRight.TraslaSoloInX = False
        Me.Designer2DRight.TraslaSoloInY = False
        Me.Designer2DRight.VerticalSnap = -1
        Me.Designer2DRight.ViewScrollBar = False
        Me.Designer2DRight.VisualizzaCompass = False
        Me.Designer2DRight.VisualizzaDimensioniRettangoloDiSelezione = False
        Me.Designer2DRight.VisualizzaRettangoloDiSelezione = True
        Me.Designer2DRight.ZoomRatio = CType(1.2!, Single)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.cmbRight)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Image = My.Resources.Resources.find
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbRight
        '
        Me.cmbRight.DisplayMember = "Text"
        Me.cmbRight.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbRight, "cmbRight")
        Me.cmbRight.ForeColor = System.Drawing.Color.Black
        Me.cmbRight.FormattingEnabled = True
        Me.cmbRight.Name = "cmbRight"
        Me.cmbRight.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbRight, resources.GetString("cmbRight.ToolTip"))
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.SplitContainer1)
        Me.PanelMain.Name = "PanelMain"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'frmSfondo_AllineaDXFDWGvb
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSfondo_AllineaDXFDWGvb"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Designer2DLeft As Bralerex.XCAD2D.D2D.Designer.Designer2D
    Friend WithEvents Designer2DRight As Bralerex.XCAD2D.D2D.Designer.Designer2D
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbLeft As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbRight As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
