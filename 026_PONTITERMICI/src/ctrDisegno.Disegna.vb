' The code sets up a drawing control built on the Eyeshot viewport and rebuilds its scene from the
' model held in ilPonte. initForm configures menus, tool buttons, the side group bar, viewport
' rendering, the grid and a fixed set of named layers. It also loads the material and structure
' lists from the database named by NomeDB and finishes by setting Stato to Rigenera. Disegna
' clears every entity and label and recreates hidden helper lines for snapping and the four R
' lines. It then hands each kind of model content to its own drawing routine and, unless told to
' keep the current view, refits the grid and camera to the model.
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Data.OleDb

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.ArchiviUI.helper



Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

#Region "Proprietà"


#End Region

#Region "Inizializzazione/ refresh"

    ''' <summary>
    ''' Reads ilPonte.Griglia to size the grid, so ilPonte must already be set when this runs, or
    ''' the grid lines throw on a null reference.
    ''' </summary>
    Private Sub initForm()

        AggiungiPoligonoDiMaterialeToolStripMenuItem.Visible = True
        TagliaSratiToolStripMenuItem.Visible = True
        UnisciStratiToolStripMenuItem.Visible = True
        GroupBarItem7.Visible = True


        ' The button is enlarged and then centred in PanelColori. For example, a 200-wide panel
        ' and a button 100 wide after scaling give Left = 100 - 50 = 50.
        Button1.Height = Button1.Height * 1.2
        Button1.Width = Button1.Width * 1.5
        Button1.Left = (PanelColori.Width / 2) - (Button1.Width / 2)

        TERMOLOG.Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.ClearAndDisposeAllNodes()

        AdvTree1.Font = New Font("Segoe UI", 10)
        ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta()
        btnAggiorna.Image = My.Resources.Resources.aggiorna_16
        btnElimina.Image = My.Resources.Resources.elimina_16
        btnModifica.Image = My.Resources.Resources.modifica_16
        btnAggiorna.ToolTipText = My.Resources.Aggiorna_l_elenco_dei_material
        btnElimina.ToolTipText = My.Resources.Elimina_l_elemento_selezionato
        btnModifica.ToolTipText = My.Resources.Modifica_l_elemento_selezionat

        Panel1.BackgroundImage = My.Resources.Resources.apriechiudi


        ' The grouping command is built in code rather than in the designer. It is placed after a
        ' new separator, and its clicks are routed to poligoni_Raggruppa.
        AggiungiInfittimentoToolStripMenuItem.Visible = False
        ContextMenuStrip1.Items.Add(New ToolStripSeparator)
        Dim menuItemRaggruppaPoligoiToolStripSubItem = New ToolStripMenuItem("Raggruppa...")
        ContextMenuStrip1.Items.Add(menuItemRaggruppaPoligoiToolStripSubItem)
        AddHandler menuItemRaggruppaPoligoiToolStripSubItem.Click, AddressOf poligoni_Raggruppa


        ' The viewport starts with only its default layer, so the layers are added only while the
        ' count is exactly 1. After the nine additions below the count is 10, and later calls skip
        ' this block instead of adding duplicate layer names.
        If ViewportLayout1.Layers.Count = 1 Then

            Dim L As devDept.Eyeshot.Layer
            L = New devDept.Eyeshot.Layer(pMateriali)
            L.Color = Color.Blue
            L.Exportable = True
            L.Visible = True
            L.LineWeight = 0.1

            ViewportLayout1.Layers.Add(L)

            L = New devDept.Eyeshot.Layer(pContorni)
            L.Color = Color.Black
            L.Exportable = True
            L.Visible = True
            L.LineWeight = 0.1

            ViewportLayout1.Layers.Add(L)

            L = New devDept.Eyeshot.Layer(pInfittimenti)
            L.Color = Color.White
            L.Exportable = True
            L.Visible = True
            L.LineWeight = 0.1

            ViewportLayout1.Layers.Add(L)

            L = New devDept.Eyeshot.Layer(pCC)
            L.Color = Color.White
            L.Exportable = True
            L.Visible = True
            L.LineWeight = 5

            ViewportLayout1.Layers.Add(L)

            ' The calculation-segment layer starts hidden, unlike the layers before it.
            L = New devDept.Eyeshot.Layer(pSegmentiCalcolo)
            L.Color = Color.White
            L.Exportable = True
            L.Visible = False
            L.LineWeight = 5

            ViewportLayout1.Layers.Add(L)

            L = New devDept.Eyeshot.Layer(pQuote)
            L.Color = Color.Gray
            L.Exportable = True
            L.Visible = True
            L.LineWeight = 0.1

            ViewportLayout1.Layers.Add(L)

            L = New devDept.Eyeshot.Layer(pCallOut)
            L.Color = Color.Gray
            L.Exportable = True
            L.Visible = True
            L.LineWeight = 1

            ViewportLayout1.Layers.Add(L)

            L = New devDept.Eyeshot.Layer(pLineeDiCostruzione)
            L.Color = Color.Gray
            L.Exportable = True
            L.Visible = True
            L.LineWeight = 1

            ViewportLayout1.Layers.Add(L)

            ' The letters layer is both hidden and excluded from export, so it is the only layer
            ' here that never leaves the control in an exported drawing.
            L = New devDept.Eyeshot.Layer(pLettere)
            L.Color = Color.Black
            L.Exportable = False
            L.Visible = False
            L.LineWeight = 1

            ViewportLayout1.Layers.Add(L)


            ' Index 0 is the viewport's pre-existing default layer, not one of the layers added
            ' above.
            Me.ViewportLayout1.Layers(0).LineWeight = 3

        End If

        ViewportLayout1.TextStyles(0).FontFamilyName = "Segoe UI"

        GroupBarItem1.Text = My.Resources.Materiali_Alt_M
        GroupBarItem2.Text = My.Resources.DXF_DWG_Alt_X
        GroupBarItem3.Text = My.Resources.Proprietà_F4
        GroupBarItem4.Text = My.Resources.Layers_Alt_L
        GroupBarItem5.Text = My.Resources.Colori_Alt_C
        GroupBarItem6.Text = My.Resources.Ponte_termico_Alt_P


        GroupBarItem2.Text = My.Resources.DXF_DWG_Alt_X
        GroupBarItem3.Text = My.Resources.Proprietà_F4
        GroupBarItem4.Text = My.Resources.Layers_Alt_L
        GroupBarItem5.Text = My.Resources.Colori_Alt_C
        GroupBarItem6.Text = My.Resources.Ponte_termico_Alt_P

        GroupBarRight.GroupBarItemCursor = Cursors.Hand
        GroupBarRight.FlatLook = True
        GroupBarRight.AnimatedSelection = False
        GroupBarRight.DrawClientBorder = False
        GroupBarRight.BorderColor = Color.Silver
        GroupBarRight.BorderStyle = BorderStyle.FixedSingle
        GroupBarRight.BackColor = Color.White
        GroupBarRight.VisualStyle = CType(8, Syncfusion.Windows.Forms.VisualStyle)
        GroupBarRight.HeaderBackColor = Color.FromArgb(230, 230, 230)
        GroupBarRight.ForeColor = Color.Black
        GroupBarRight.Office2007Theme = CType(-1, Syncfusion.Windows.Forms.Office2007Theme)
        GroupBarRight.Font = New System.Drawing.Font("segoe ui", 10)

        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        SuperTooltip1.DefaultFont = New System.Drawing.Font("segoe ui", 10)

        ' Flat display with rotation disabled keeps the drawing in its plane. The user can still
        ' pan and zoom but cannot turn the camera with the viewport's rotate action.
        ViewportLayout1.ActiveViewport.DisplayMode = displayType.Flat

        ViewportLayout1.ActiveViewport.ViewCubeIcon.Visible = False
        ViewportLayout1.ActiveViewport.Camera.ProjectionMode = CType(0, projectionType)
        ViewportLayout1.ActiveViewport.OriginSymbol.Visible = False
        ViewportLayout1.ActiveViewport.Rotate.Enabled = False

        ViewportLayout1.Flat.ShowEdges = False
        ViewportLayout1.Flat.EdgeThickness = 1
        ViewportLayout1.Flat.SilhouettesDrawingMode = CType(1, silhouettesDrawingType)
        ViewportLayout1.Flat.SilhouetteThickness = 1


        ViewportLayout1.SelectionColor = Color.FromArgb(255, 255, 0)
        ViewportLayout1.ActiveViewport.CoordinateSystemIcon.Visible = False

        ViewportLayout1.AskForAntiAliasing = True
        ViewportLayout1.AntiAliasing = True
        ViewportLayout1.AntiAliasingSamples = antialiasingSamplesNumberType.Sixteen


        ViewportLayout1.ActiveViewport.Grid.FillColor = Color.Transparent
        ' A fresh Grid replaces the first grid and stays hidden. Its extent is symmetric about the
        ' origin, so Griglia.L = 2 and H = 1 give corners (-2,-1) and (2,1).
        ViewportLayout1.ActiveViewport.Grids(0) = New Grid
        ViewportLayout1.ActiveViewport.Grids(0).FillColor = Color.Transparent
        ViewportLayout1.ActiveViewport.Grids(0).Visible = False
        ViewportLayout1.ActiveViewport.Grids(0).AlwaysBehind = True
        ViewportLayout1.ActiveViewport.Grids(0).Max = New devDept.Geometry.Point2D(ilPonte.Griglia.L, ilPonte.Griglia.H)
        ViewportLayout1.ActiveViewport.Grids(0).Min = New devDept.Geometry.Point2D(-ilPonte.Griglia.L, -ilPonte.Griglia.H)
        ViewportLayout1.ActiveViewport.Grids(0).Step = ilPonte.Griglia.Passo
        ViewportLayout1.ActiveViewport.Grids(0).MajorLinesEvery = 0
        ViewportLayout1.ActiveViewport.Grids(0).MaxNumberOfLines = 100
        ViewportLayout1.ActiveViewport.Grids(0).MinNumberOfLines = 100

        ' Minor lines, major lines and both axes share one light grey, so none of them stands out
        ' from the others.
        ViewportLayout1.ActiveViewport.Grids(0).LineColor = Color.FromArgb(240, 240, 240)
        ViewportLayout1.ActiveViewport.Grids(0).MajorLineColor = Color.FromArgb(240, 240, 240)
        ViewportLayout1.ActiveViewport.Grids(0).ColorAxisX = Color.FromArgb(240, 240, 240)
        ViewportLayout1.ActiveViewport.Grids(0).ColorAxisY = Color.FromArgb(240, 240, 240)
        ViewportLayout1.ActiveViewport.Grids(0).Plane.Translate(0, 0, 0.000000001)


        ViewportLayout1.MultipleSelection = True


        DxfViewer1.CartellaDXF = Programma.Folder_DXF
        DxfViewer1.CartellaINI = Programma.Folder_INI

        ' The database name and filter are assigned before Aggiorna so that the refresh uses them.
        ' The font is set afterwards and then AggiornaFont is called.
        CtrElencoMateriali1.nomeDB = NomeDB
        CtrElencoMateriali1.Filtro = ctrElencoMateriali.E_COSA_MOSTRO.TUTTO
        CtrElencoMateriali1.Aggiorna()
        CtrElencoMateriali1.Font = New Font("Segoe UI", 10)
        CtrElencoMateriali1.AggiornaFont()


        CtrElencoStrutture1.nomeDB = NomeDB
        CtrElencoStrutture1.Aggiorna()


        ' Each lock and visibility button pairs an unpressed Image with a PressedImage. A pressed
        ' lock button shows the closed lock, and a pressed visibility button shows the visible
        ' icon.
        btnSel_CC.Image = My.Resources.seleziona
        btnSel_Disegno.Image = My.Resources.seleziona
        btnSel_Inf.Image = My.Resources.seleziona
        btnSel_Mat.Image = My.Resources.seleziona
        btnSel_SegCalc.Image = My.Resources.seleziona
        btnSel_quote.Image = My.Resources.seleziona
        btnSel_Rif.Image = My.Resources.seleziona

        btnLock_rif.Image = My.Resources.Resources.unlock_16
        btnLock_quote.Image = My.Resources.Resources.unlock_16
        btnLock_CC.Image = My.Resources.Resources.unlock_16
        btnLock_Disegno.Image = My.Resources.Resources.unlock_16
        btnLock_Inf.Image = My.Resources.Resources.unlock_16
        btnLock_Mat.Image = My.Resources.Resources.unlock_16

        btnLock_CC.PressedImage = My.Resources.Resources.lock_16
        btnLock_Disegno.PressedImage = My.Resources.Resources.lock_16
        btnLock_Inf.PressedImage = My.Resources.Resources.lock_16
        btnLock_Mat.PressedImage = My.Resources.Resources.lock_16
        btnLock_SegCalc.PressedImage = My.Resources.Resources.lock_16
        btnLock_SegCalc.Image = My.Resources.Resources.unlock_16

        btnLock_quote.PressedImage = My.Resources.Resources.lock_16
        btnLock_rif.PressedImage = My.Resources.Resources.lock_16

        btnVisibile_Rif.Image = My.Resources.Resources.visibile_non_16
        btnVisibile_CC.Image = My.Resources.Resources.visibile_non_16
        btnVisibile_quote.Image = My.Resources.Resources.visibile_non_16
        btnVisibile_Disegno.Image = My.Resources.Resources.visibile_non_16
        btnVisibile_Inf.Image = My.Resources.Resources.visibile_non_16
        btnVisibile_Mat.Image = My.Resources.Resources.visibile_non_16


        btnVisibile_CC.PressedImage = My.Resources.Resources.visibile_16
        btnVisibile_Disegno.PressedImage = My.Resources.Resources.visibile_16
        btnVisibile_Inf.PressedImage = My.Resources.Resources.visibile_16
        btnVisibile_Mat.PressedImage = My.Resources.Resources.visibile_16
        btnVisibile_SegCalc.PressedImage = My.Resources.Resources.visibile_16
        btnVisibile_SegCalc.Image = My.Resources.Resources.visibile_non_16

        btnVisibile_quote.PressedImage = My.Resources.Resources.visibile_16
        btnVisibile_Rif.PressedImage = My.Resources.Resources.visibile_16

        ' The Tag fields carry Boolean state. Every per-layer selection button starts False, while
        ' the global lock and visibility buttons start True.
        btnSel_CC.Tag = False
        btnSel_Disegno.Tag = False
        btnSel_Rif.Tag = False
        btnSel_Inf.Tag = False
        btnSel_Mat.Tag = False
        btnSel_SegCalc.Tag = False
        btnSel_quote.Tag = False
        btn_Sel.Tag = False
        btn_Lock.Tag = True
        btn_Vis.Tag = True
        btn_Vis.Tag = True

        btn_Sel.Image = My.Resources.seleziona
        btn_Lock.Image = My.Resources.Resources.unlock_16
        btn_Vis.Image = My.Resources.Resources.visibile_16


        ' Setting the state is the last step, after every control and layer it may depend on has
        ' been prepared.
        Stato = E_STATO.Rigenera

    End Sub

    ''' <summary>
    ''' Rebuilds the whole scene on every call. Passing True leaves the grid and camera as they are,
    ''' which suits redraws after an edit. Passing False refits them when the model has at least one
    ''' polygon.
    ''' </summary>
    Public Sub Disegna(nonCambiareInquadratura As Boolean)

        ' With this handler, an error raised here or inside any of the called drawing routines
        ' jumps to the statement after the one that failed. A failure in one routine therefore
        ' does not stop the later ones or the repaint.
        On Error Resume Next
        ' Clearing entities and labels also discards the previous snap and R helper lines. That is
        ' why they are recreated below on each call.
        Me.ViewportLayout1.Entities.Clear()
        Me.ViewportLayout1.ActiveViewport.Labels.Clear()

        ' The helper lines are collected here and added together by the single AddRange after pR4
        ' is built.
        Dim lstTemp As New List(Of Entity)
        '*** vecchi snap

        pSnapHor = Nothing
        pSnapHor = New devDept.Eyeshot.Entities.Line(0.01, 0, -0.01, 0)
        pSnapHor.LayerName = pContorni
        pSnapHor.Color = Color.Silver
        pSnapHor.LineWeight = 1
        pSnapHor.LineWeightMethod = colorMethodType.byLayer
        pSnapHor.ColorMethod = colorMethodType.byLayer
        pSnapHor.Selectable = False
        pSnapHor.Visible = False
        pSnapHor.EntityData = ";"
        lstTemp.Add(pSnapHor)
        pSnapVer = Nothing
        ' pSnapVer starts from the same horizontal placeholder geometry as pSnapHor. It is also
        ' hidden and not selectable.
        pSnapVer = New devDept.Eyeshot.Entities.Line(0.01, 0, -0.01, 0)
        pSnapVer.LayerName = pContorni
        pSnapVer.Color = Color.Silver
        pSnapVer.LineWeight = 1
        pSnapVer.LineWeightMethod = colorMethodType.byLayer
        pSnapVer.ColorMethod = colorMethodType.byLayer
        pSnapVer.Visible = False
        pSnapVer.Selectable = False
        pSnapVer.EntityData = ";"
        lstTemp.Add(pSnapVer)


        ' pR1 to pR4 are built identically: hidden, not selectable, on the contour layer, with the
        ' RoyalBlue colour and weight 2 overridden by byLayer.
        pR1 = Nothing : pR1 = New devDept.Eyeshot.Entities.Line(0.01, 0, -0.01, 0)
        pR1.LayerName = pContorni
        pR1.Color = Color.RoyalBlue
        pR1.LineWeight = 2
        pR1.LineWeightMethod = colorMethodType.byLayer
        pR1.ColorMethod = colorMethodType.byLayer
        pR1.Visible = False
        pR1.EntityData = ";"
        pR1.Selectable = False

        lstTemp.Add(pR1)
        pR2 = Nothing : pR2 = New devDept.Eyeshot.Entities.Line(0.01, 0, -0.01, 0)
        pR2.LayerName = pContorni
        pR2.Color = Color.RoyalBlue
        pR2.LineWeight = 2
        pR2.LineWeightMethod = colorMethodType.byLayer
        pR2.ColorMethod = colorMethodType.byLayer
        pR2.Visible = False
        pR2.EntityData = ";"
        pR2.Selectable = False

        lstTemp.Add(pR2)
        pR3 = Nothing : pR3 = New devDept.Eyeshot.Entities.Line(0.01, 0, -0.01, 0)
        pR3.LayerName = pContorni
        pR3.Color = Color.RoyalBlue
        pR3.LineWeight = 2
        pR3.LineWeightMethod = colorMethodType.byLayer
        pR3.ColorMethod = colorMethodType.byLayer
        pR3.Visible = False
        pR3.EntityData = ";"
        pR3.Selectable = False

        lstTemp.Add(pR3)
        pR4 = Nothing : pR4 = New devDept.Eyeshot.Entities.Line(0.01, 0, -0.01, 0)
        pR4.LayerName = pContorni
        pR4.Color = Color.RoyalBlue
        pR4.LineWeight = 2
        pR4.LineWeightMethod = colorMethodType.byLayer
        pR4.ColorMethod = colorMethodType.byLayer
        pR4.Visible = False
        pR4.EntityData = ";"
        pR4.Selectable = False

        lstTemp.Add(pR4)
        Me.ViewportLayout1.Entities.AddRange(lstTemp)

        ' The main drawing always runs, and each following routine runs only when its collection
        ' is non-empty. With zero SegmentiInfittimento, for example, Disegna_Infittimenti is not
        ' called. Dimensions are drawn when either Quote or Callout has an item.
        Disegna_PonteTermico()

        If ilPonte.SegmentiInfittimento.Count > 0 Then Disegna_Infittimenti()
        If ilPonte.SegmentiDiMisura.Count > 0 Then Disegna_LineeDiCalcolo()
        If ilPonte.CondizioniAlContorno.Count > 0 Then Disegna_CondizioniAlContorno()
        If ilPonte.Quote.Count > 0 OrElse ilPonte.Callout.Count > 0 Then Disegna_Quote()
        If ilPonte.LineeCostruzione.Count > 0 Then Disegna_LineeDiCostruzione()
        ' Requests a repaint once all entities are in place, so the new scene appears in a single
        ' redraw.
        ViewportLayout1.Invalidate()


        ' When True, nothing below changes the grid or the camera, so the user's current zoom and
        ' pan survive the rebuild.
        If nonCambiareInquadratura Then

        Else
            ' With no polygons there is nothing to fit, and the grid and camera are left
            ' unchanged.
            If ilPonte.Poligoni.Count = 0 Then

            Else
                ' The grid step is updated only when Dx is positive. Otherwise the viewport keeps
                ' whatever step it already had.
                If ilPonte.Griglia.Dx > 0 Then

                    ViewportLayout1.ActiveViewport.Grid.Step = ilPonte.Griglia.Passo
                End If
                ViewportLayout1.ActiveViewport.Grid.MajorLinesEvery = ilPonte.Griglia.DxPrimario
                ' The grid extent mirrors Griglia.L and Griglia.H about the origin, the same way
                ' as the grid set up in initForm.
                ViewportLayout1.ActiveViewport.Grid.Max = New devDept.Geometry.Point2D(ilPonte.Griglia.L, ilPonte.Griglia.H)
                ViewportLayout1.ActiveViewport.Grid.Min = New devDept.Geometry.Point2D(-ilPonte.Griglia.L, -ilPonte.Griglia.H)
                ' Fits the view to the drawn entities, with 50 passed as the margin argument.
                ViewportLayout1.ZoomFit(50)
            End If
        End If

        ' Every listed editing mode leads to no statement, so the value of pEditing does not
        ' change what Disegna does.
        Select Case pEditing
            Case E_EDITING.Snap
            Case E_EDITING.RigaR1
            Case E_EDITING.RigaR2
            Case E_EDITING.RigaR3
            Case E_EDITING.RigaR4
            Case E_EDITING.Move_AttacoRigaR1
            Case E_EDITING.Move_AttacoRigaR2
            Case E_EDITING.Move_AttacoRigaR3
            Case E_EDITING.Move_AttacoRigaR4
            Case E_EDITING.RigaMisura
            Case E_EDITING.LineaCostruzione
        End Select

    End Sub

#End Region

End Class
