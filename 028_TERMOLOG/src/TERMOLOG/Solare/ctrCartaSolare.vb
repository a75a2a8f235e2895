' Declares the designer half of a Windows Forms user control: its public events and properties,
' private drawing and interaction state, the Dispose override and the InitializeComponent routine
' that builds the child controls. The layout is a split container. Its first pane holds a
' two-dimensional drawing canvas and a panel with a hand cursor. Its second pane, which keeps its
' size when the control is resized, holds a DXF/DWG control and a tree with one expanded root
' node. Most sizes, positions and texts come from the resource file through ApplyResources.
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.Geometria
Imports TERMOLOG.AutoCAD2D
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar


Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DXF


Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrCartaSolare
    Inherits System.Windows.Forms.UserControl


    Public Event CambiaInCircolare As CambiaInCircolareEventHandler
    Public Event aggiornaBottoniRibbon As aggiornaBottoniRibbonEventHandler
    Public Event attivaDisattivaBottoniRibbon As attivaDisattivaBottoniRibbonEventHandler
    Public Event aggiornaMessaggio As aggiornaMessaggioEventHandler

    Public Property comune As String
    Public Property Provincia As String
    Public Property Sole As clSole
    Property Modo As E_STATI
    Public Property Ostacoli As clOstacoli
    Property AzimutPannello As Double
    Property BetaPannello As Double
    Property pDizionarioLayer As Dictionary(Of String, Boolean)

    Dim pSfondoGrigio As Boolean

    Private p_Punti() As Punto

    Private p_Scala As Single
    Private p_Scalay As Single
    Private p_Ox As Single
    Private p_Oy As Single
    Private p_DeltaX As Single
    Private p_DeltaY As Single
    Private p_LFoglio As Single
    Private p_xmid As Single
    Private p_ymid As Single
    Private p_OldModo As E_STATI
    Private p_gridx As Single
    Private p_gridy As Single

    Private p_LastShape As String

    Private p_MDown As PointF
    Private p_MUp As PointF
    Private p_SkipDrag As Boolean

    Private p_latitudine As String
    Private pOrtoChecked As Boolean
    Private pButZoomChecked As Boolean
    Private pButtonPanChecked As Boolean
    Private pButtonSelezionaChecked As Boolean

    Private pCircolare As Boolean

    Private sfondoDaImportare As SfondoDXF

    Private pAggiornato As Boolean

    Private meseIniziale As Int16
    Private meseFinale As Int16
    Private giornoiniziale As Int16
    Private giornofinale As Int16

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class run its own disposal even when disposing the
        ' component container throws.
        Try
            ' components is created only in InitializeComponent, so this check covers calls made
            ' before that routine has run and calls with disposing set to False.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCartaSolare))
        Me.D2DF = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProprietàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Nothing)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrDXFDWG1 = New TERMOLOG.IG.ctrDXFDWG()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'D2DF
        '
        Me.D2DF.AbilitaStoreClick = True
        Me.D2DF.AllowMouseWheel = True
        Me.D2DF.AllowSelection = True
        Me.D2DF.AngoloCompass = 0!
        Me.D2DF.AntiAlias = False
        Me.D2DF.AttivaSnapSuDeforming = False
        Me.D2DF.AttivaSnapSuMouseMove = False
        Me.D2DF.AttivaSnapSuStoreClick = False
        Me.D2DF.BackColor = System.Drawing.Color.White
        Me.D2DF.ClipPaper = True
        Me.D2DF.ColoriDXF = CType(resources.GetObject("D2DF.ColoriDXF"), System.Collections.Generic.Dictionary(Of String, System.Drawing.Color))
        Me.D2DF.CrossHairColor = System.Drawing.Color.Blue
        Me.D2DF.CursoreArrow = System.Windows.Forms.Cursors.Arrow
        Me.D2DF.CursoreCorrente = System.Windows.Forms.Cursors.Arrow
        Me.D2DF.CursoreCross = System.Windows.Forms.Cursors.Cross
        Me.D2DF.CursoreDefault = System.Windows.Forms.Cursors.Default
        Me.D2DF.CursoreHand = System.Windows.Forms.Cursors.Hand
        Me.D2DF.CursoreNoMove = System.Windows.Forms.Cursors.NoMove2D
        Me.D2DF.CursorePanDown = System.Windows.Forms.Cursors.PanSE
        Me.D2DF.CursorePanSE = System.Windows.Forms.Cursors.PanSE
        Me.D2DF.CursorePanUp = System.Windows.Forms.Cursors.PanSE
        Me.D2DF.CursoreSizeAll = System.Windows.Forms.Cursors.SizeAll
        Me.D2DF.CursoreSizeNESW = System.Windows.Forms.Cursors.SizeNESW
        Me.D2DF.CursoreSizeNS = System.Windows.Forms.Cursors.SizeNS
        Me.D2DF.CursoreSizeNWSE = System.Windows.Forms.Cursors.SizeNWSE
        Me.D2DF.CursoreSizeWE = System.Windows.Forms.Cursors.SizeWE
        Me.D2DF.DeformingFree = True
        Me.D2DF.DesignerId = "bca04f7e-ca35-4fa2-9704-361b7a90d635"
        Me.D2DF.DistanzadiCatturaPerSnap = 5
        resources.ApplyResources(Me.D2DF, "D2DF")
        Me.D2DF.DrawDebugLine = False
        Me.D2DF.Esci = False
        Me.D2DF.FillWithGradient = False
        Me.D2DF.FillWithGrid = False
        Me.D2DF.FillWithMillimetrata = False
        Me.D2DF.FormatoGriglia = "0"
        Me.D2DF.goFAST = False
        Me.D2DF.goSuperFAST = False
        Me.D2DF.GridON = False
        Me.D2DF.GridStartX = 0
        Me.D2DF.GridStartY = 0
        Me.D2DF.GridUtenteX = 0!
        Me.D2DF.GridUtenteY = 0!
        Me.D2DF.GridX = 0!
        Me.D2DF.GridY = 0!
        Me.D2DF.griglia_angolo = 0!
        Me.D2DF.griglia_ox = 0!
        Me.D2DF.griglia_oy = 0!
        Me.D2DF.Griglie_PassoHigh = Nothing
        Me.D2DF.Griglie_x = CType(resources.GetObject("D2DF.Griglie_x"), System.Collections.Generic.List(Of Single))
        Me.D2DF.Griglie_y = CType(resources.GetObject("D2DF.Griglie_y"), System.Collections.Generic.List(Of Single))
        Me.D2DF.HiLiteLato = False
        Me.D2DF.HorizontalSnap = -1
        Me.D2DF.LargePanStep = 15
        Me.D2DF.LastSfondo = ""
        Me.D2DF.LFinestra = 0!
        Me.D2DF.Linea1 = CType(resources.GetObject("D2DF.Linea1"), System.Drawing.PointF)
        Me.D2DF.Linea2 = CType(resources.GetObject("D2DF.Linea2"), System.Drawing.PointF)
        Me.D2DF.LineaCostruzione_Stringa = Nothing
        Me.D2DF.LineaCostruzione2_Stringa = Nothing
        Me.D2DF.LineaCostruzioneAllineamento = Bralerex.XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.Punteggiata
        Me.D2DF.LineaCostruzioneSpessore = 0!
        Me.D2DF.ListaPunti = CType(resources.GetObject("D2DF.ListaPunti"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DF.ListaPuntiCollegati = CType(resources.GetObject("D2DF.ListaPuntiCollegati"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DF.ListaPuntiCollegati2 = CType(resources.GetObject("D2DF.ListaPuntiCollegati2"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DF.ListaPuntiCollegatiArea = Nothing
        Me.D2DF.ListaPuntiH = CType(resources.GetObject("D2DF.ListaPuntiH"), System.Collections.Generic.List(Of Single))
        Me.D2DF.ListenCTRL = False
        Me.D2DF.ListenKeyboard = False
        Me.D2DF.ListenSHIFT = False
        Me.D2DF.MagneticZone = 5
        Me.D2DF.MostraCerchio = False
        Me.D2DF.MostraDXDYCostruzione = False
        Me.D2DF.MostraLineaCostruzione = False
        Me.D2DF.MostraLineaCostruzione2 = False
        Me.D2DF.MostraTestoCopia = False
        Me.D2DF.MostraTestoGENERICO = False
        Me.D2DF.MostraTestoGronda = False
        Me.D2DF.MostraTestoAttaccoParete = False
        Me.D2DF.MostraTestoGuida = False
        Me.D2DF.MostraTestoRuota = False
        Me.D2DF.MostraTestoSpecchia = False
        Me.D2DF.MostraTestoSpostaDXF = False
        Me.D2DF.MostraTestoSpostaDXFPrimo = False
        Me.D2DF.Name = "D2DF"
        Me.D2DF.NomeLayerDXFPerQuoteFerriEsplosi = ""
        Me.D2DF.NomiLayersPerDXF = CType(resources.GetObject("D2DF.NomiLayersPerDXF"), System.Collections.Generic.Dictionary(Of String, String))
        Me.D2DF.NonDeformareShapes = False
        Me.D2DF.NonRaggruppareShapeByClick = False
        Me.D2DF.NonRaggruppareShapeByRectangle = False
        Me.D2DF.NonRuotareShapes = False
        Me.D2DF.NonSpostareShapeClonate = False
        Me.D2DF.NonSpostareShapeNonClonate = False
        Me.D2DF.NonSpostareShapes = False
        Me.D2DF.Origine_LCroce = 0
        Me.D2DF.Origine_Mostra = False
        Me.D2DF.Origine_Stringa = Nothing
        Me.D2DF.Origine_X = 0!
        Me.D2DF.Origine_Y = 0!
        Me.D2DF.P1Lato = CType(resources.GetObject("D2DF.P1Lato"), System.Drawing.PointF)
        Me.D2DF.P2Lato = CType(resources.GetObject("D2DF.P2Lato"), System.Drawing.PointF)
        Me.D2DF.Pivot = False
        Me.D2DF.Pivot_Allinea = 0
        Me.D2DF.Pivot_PuntoInserimento = 0
        Me.D2DF.pNomeFileBMP = Nothing
        Me.D2DF.PosizioneMouse_Grigliato_x = 0!
        Me.D2DF.PosizioneMouse_Grigliato_y = 0!
        Me.D2DF.PosizioneMouse_LCroce = 0!
        Me.D2DF.PosizioneMouse_Mostra = False
        Me.D2DF.PosizioneMouse_Snappato_Mostra = False
        Me.D2DF.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.Nessuno
        Me.D2DF.PosizioneMouse_Snappato_x = 0!
        Me.D2DF.PosizioneMouse_Snappato_y = 0!
        Me.D2DF.PosizioneMouse_Testo = Nothing
        Me.D2DF.PosizioneMousePivot1_X = 0!
        Me.D2DF.PosizioneMousePivot1_y = 0!
        Me.D2DF.PosizioneMousePivot2_X = 0!
        Me.D2DF.PosizioneMousePivot2_y = 0!
        Me.D2DF.PuntiCollegatiPoligono = False
        Me.D2DF.RighelloHPStart = 0!
        Me.D2DF.ScaleFactor = 1!
        Me.D2DF.ScaleUnit = Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit.cm
        Me.D2DF.ScrollBarStatus = System.Windows.Forms.ScrollBars.None
        Me.D2DF.ScrollFactor = 0.1!
        Me.D2DF.ScrollMode = Bralerex.XCAD2D.D2D.Entities.Common.nmScrollMode.FocusOnMouse
        Me.D2DF.SetStatusPan = Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.Normal
        Me.D2DF.ShowCrossHair = False
        Me.D2DF.ShowFps = False
        Me.D2DF.ShowGrid = False
        Me.D2DF.ShowRuleLine = True
        Me.D2DF.ShowRuler = False
        Me.D2DF.ShowSelectionCross = True
        Me.D2DF.ShowSourceShape = True
        Me.D2DF.SmallPanStep = 5
        Me.D2DF.SnapAngle = -1
        Me.D2DF.StopDeforming = False
        Me.D2DF.TestoGenerico = Nothing
        Me.D2DF.TraslaSoloInR = False
        Me.D2DF.TraslaSoloInR_Raggio = False
        Me.D2DF.TraslaSoloInX = False
        Me.D2DF.TraslaSoloInY = False
        Me.D2DF.VerticalSnap = -1
        Me.D2DF.ViewScrollBar = False
        Me.D2DF.VisualizzaCompass = False
        Me.D2DF.VisualizzaDimensioniRettangoloDiSelezione = False
        Me.D2DF.VisualizzaRettangoloDiSelezione = True
        Me.D2DF.ZoomRatio = 1.2!
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaToolStripMenuItem, Me.ToolStripSeparator14, Me.ProprietàToolStripMenuItem, Me.ToolStripSeparator18, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'ProprietàToolStripMenuItem
        '
        Me.ProprietàToolStripMenuItem.Name = "ProprietàToolStripMenuItem"
        resources.ApplyResources(Me.ProprietàToolStripMenuItem, "ProprietàToolStripMenuItem")
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        resources.ApplyResources(Me.AnnullaToolStripMenuItem, "AnnullaToolStripMenuItem")
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.D2DF)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.CtrDXFDWG1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.AdvTree1)
        '
        'Panel1
        '
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CtrDXFDWG1
        '
        Me.CtrDXFDWG1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrDXFDWG1, "CtrDXFDWG1")
        Me.CtrDXFDWG1.Modificato = False
        Me.CtrDXFDWG1.Name = "CtrDXFDWG1"
        Me.CtrDXFDWG1.ShuttingDown = False
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        resources.ApplyResources(Me.Node1, "Node1")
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
        'ctrCartaSolare
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrCartaSolare"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents allows Handles clauses on these controls, and InitializeComponent gives each
    ''' field its instance once.
    ''' </summary>
    Friend WithEvents D2DF As Bralerex.XCAD2D.D2D.Designer.Designer2D
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProprietàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    ''' <summary>
    ''' FixedPanel is set to Panel2, so on resize only the split pane holding D2DF and Panel1 grows
    ''' or shrinks.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' This control shares the fixed second pane with AdvTree1, so resizing the user control leaves
    ''' both at their set size.
    ''' </summary>
    Friend WithEvents CtrDXFDWG1 As IG.ctrDXFDWG
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
End Namespace
