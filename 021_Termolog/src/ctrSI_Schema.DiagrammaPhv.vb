' Draws, in a Syncfusion diagram, the building's property units as a left column of boxes linked
' to the photovoltaic installations serving them in a right column, one page of units at a time.
' initForm wires the node mouse events, labels and hides the twelve page buttons and initializes
' the diagram; New_Load resets the unit window and calls Aggiorna, which dispatches on the service
' combo (indexes 0–2 to diagrammaHWC, 3 to diagrammaPhv). diagrammaPhv takes the units
' idCorrente..i2max, gets their panels from EstraiPannelliPHV and draws units with disegnaUI and
' panels with disegnaPannelloPHV. It then joins them with connectors, finding endpoints by name
' prefixes ("U1|", "P|", "X", "Y|"). The index lists in pDizionarioUI, pDizionarioCen and
' pDizionarioLink are shared state rebuilt on every PHV redraw.
Imports Syncfusion.Windows.Forms.Diagram
Imports TERMOLOG.Archivi

Partial Public Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl




    Private Sub initForm()

        ' Any failing step is skipped silently and the rest of the setup still runs.
        On Error Resume Next

        ' Index 0 makes Aggiorna draw the diagrammaHWC view.
        cmbServizio.SelectedIndex = 0

        '' =======================================================================================        TOOLTIP       ===================================================================
        AddHandler Diagram1.EventSink.NodeMouseEnter, AddressOf EventSink_NodeMouseEnter
        AddHandler Diagram1.EventSink.NodeMouseLeave, AddressOf EventSink_NodeMouseLeave
        AddHandler Diagram1.EventSink.NodeClick, AddressOf EventSink_NodeClick
        AddHandler Diagram1.EventSink.NodeDoubleClick, AddressOf EventSink_NodeDoubleClick


        '' =======================================================================================        pagine navigazione       ===================================================================

        btn1.Symbol = ""
        btn2.Symbol = ""
        btn3.Symbol = ""
        btn4.Symbol = ""
        btn5.Symbol = ""
        btn6.Symbol = ""
        btn7.Symbol = ""
        btn8.Symbol = ""
        btn9.Symbol = ""
        btn10.Symbol = ""
        btn11.Symbol = ""
        btn12.Symbol = ""


        ' Captions are page numbers 1–12; the buttons are hidden at the end of initForm, so
        ' visibility is decided only when a diagram is drawn.
        btn1.Text = "1"
        btn2.Text = "2"
        btn3.Text = "3"
        btn4.Text = "4"
        btn5.Text = "5"
        btn6.Text = "6"
        btn7.Text = "7"
        btn8.Text = "8"
        btn9.Text = "9"
        btn10.Text = "10"
        btn11.Text = "11"
        btn12.Text = "12"


        '' =======================================================================================        DISEGNO       ===================================================================
        disegno_InitDiagram()


        '' =======================================================================================        Navigatore pagine       ===================================================================
        SpegniPagineNavigazione()


    End Sub


    ''' <summary>
    ''' Called before CalcolaPagineNavigazione in diagrammaPhv, so each redraw starts with every
    ''' page button hidden.
    ''' </summary>
    Private Sub SpegniPagineNavigazione()
        btn1.Visible = False
        btn2.Visible = False
        btn3.Visible = False
        btn4.Visible = False
        btn5.Visible = False
        btn6.Visible = False
        btn7.Visible = False
        btn8.Visible = False
        btn9.Visible = False
        btn10.Visible = False
        btn11.Visible = False
        btn12.Visible = False
    End Sub

    ''' <summary>
    ''' idMax is the last valid unit index, so with no units it is -1 and the window is empty.
    ''' </summary>
    Public Sub New_Load()
        idCorrente = 0
        idMin = 0
        idMax = ClGlobal.edificio.UnitàImmobiliari.Count - 1
        idCorrente = 0

        ' When the flag is set the combo is forced to index 0 and locked, so only the diagrammaHWC
        ' view can be shown.
        If prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then cmbServizio.SelectedIndex = 0
        cmbServizio.Enabled = Not prog.EdificioNonDotatoDiImpianto_RAFF_2013

        Aggiorna()
    End Sub

    ''' <summary>
    ''' Indexes 0, 1 and 2 all go to diagrammaHWC, 3 to diagrammaPhv; any other index draws nothing.
    ''' </summary>
    Public Sub Aggiorna()
        Select Case cmbServizio.SelectedIndex
            Case 0 : diagrammaHWC()
            Case 1 : diagrammaHWC()
            Case 2 : diagrammaHWC()
            Case 3 : diagrammaPhv()
        End Select
    End Sub

    '   = PHV ==============================================================================================================================================================================================================================================================================================================================================================

    Private Function EstraiCentrali(ByRef doppio As Boolean, i1 As Integer, i2 As Integer) As cl_CollezioneCentraleTermica
        ' Returns the central plants in state "STATODIFATTO" linked to units i1..i2 and serving
        ' the service chosen in the combo; doppio is always returned False.
        On Error Resume Next

        doppio = False

        Dim ListaGuidCentrali As List(Of String) = New List(Of String)
        Dim conHeating As Boolean = cmbServizio.SelectedIndex = 0

        Dim centraliUI As List(Of String) = Nothing
        ' Link strings per unit come from getCentraliH, getCentraliW or getCentraliC by combo
        ' index; units with none are skipped.
        For i As Integer = i1 To i2
            Select Case cmbServizio.SelectedIndex
                Case 0 : centraliUI = getCentraliH(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)
                Case 1 : centraliUI = getCentraliW(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)
                Case 2 : centraliUI = getCentraliC(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)
            End Select
            If centraliUI Is Nothing OrElse centraliUI.Count = 0 Then
                Continue For
            End If

            For Each guidCentraleLink As String In centraliUI
                ListaGuidCentrali.Add(guidCentraleLink.Split("|")(0)) ' salvo solo la guid della centrale e scarto gli elementi a valle della caldaia
            Next
        Next


        ''---------------------------------------------------------------------------------------------------------------------
        Dim listaCentrali As cl_CollezioneCentraleTermica = New cl_CollezioneCentraleTermica


        ' One pass over the building's plants, so a plant linked to several units is added only
        ' once even if its GUID appears more than once in ListaGuidCentrali.
        For i As Integer = 0 To ClGlobal.edificio.CentraliTermiche.Count - 1
            If ClGlobal.edificio.CentraliTermiche.Item(i).Stato <> "STATODIFATTO" Then
                Continue For
            End If

            If Not ListaGuidCentrali.Contains(ClGlobal.edificio.CentraliTermiche.Item(i).GUID) Then
                Continue For
            End If

            ' The service test covers indexes 0–2 only; any other index lets a matching plant
            ' through unchecked.
            Select Case cmbServizio.SelectedIndex
                Case 0
                    If Not ClGlobal.edificio.CentraliTermiche.Item(i).Serve_H Then
                        Continue For
                    End If
                Case 1
                    If Not ClGlobal.edificio.CentraliTermiche.Item(i).Serve_W Then
                        Continue For
                    End If
                Case 2
                    If Not ClGlobal.edificio.CentraliTermiche.Item(i).Serve_C Then
                        Continue For
                    End If
            End Select

            listaCentrali.Add(ClGlobal.edificio.CentraliTermiche.Item(i))
        Next

        Return listaCentrali

    End Function

    ''' <summary>
    ''' Returns the active "STATODIFATTO" photovoltaic installations serving at least one of units
    ''' i1..i2, in the order the building returns them.
    ''' </summary>
    Private Function EstraiPannelliPHV(i1 As Integer, i2 As Integer) As cl_CollezioneSolareFotovoltaico
        On Error Resume Next


        Dim ListaGuidUI As List(Of String) = New List(Of String)
        Dim unitàDaFiltrare As List(Of String) = New List(Of String)

        For i As Integer = i1 To i2
            unitàDaFiltrare.Add(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)
        Next


        ''---------------------------------------------------------------------------------------------------------------------
        Dim listaCentrali As cl_CollezioneSolareFotovoltaico = New cl_CollezioneSolareFotovoltaico


        Dim listaPannelli As cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
        For i As Integer = 0 To listaPannelli.Count - 1
            If listaPannelli.Item(i).Stato <> "STATODIFATTO" Then
                Continue For
            End If

            For a As Integer = 0 To unitàDaFiltrare.Count - 1
                ' Exit For stops at the first matching unit, so an installation serving several
                ' units in the window is listed once.
                If listaPannelli.Item(i).ServeUI(unitàDaFiltrare(a)) Then
                    listaCentrali.Add(listaPannelli.Item(i))
                    Exit For
                End If

            Next

        Next

        Return listaCentrali

    End Function


    Private Sub diagrammaPhv()
        On Error Resume Next

        EliminaToolStripMenuItem.Enabled = False
        EliminaToolStripMenuItem.Text = "Elimina"

        lblTitolo.Text = "Schema impianto fotovoltaico"
        ' E.g. idCorrente 0 and idMax 4 give " [Unità immobiliari 1/5]".
        lblTitolo.Text &= String.Format(" [Unità immobiliari {0}{1}{2}]", (idCorrente + 1).ToString, "/", (idMax + 1).ToString)

        ' disegno_InitDiagram must have created the layers, since links use Layers(5) and panel
        ' boxes Layers(6).
        If Diagram1.Model.Layers.Count = 0 Then
            disegno_InitDiagram()
        End If
        SpegniPagineNavigazione()
        CalcolaPagineNavigazione()

        ' Clearing the model restarts child indexes at zero, which is why the index dictionaries
        ' are rebuilt below.
        Diagram1.Model.Clear()
        Diagram1.View.SelectionList.Clear()

        Dim delta As Single = 3

        Dim x0 As Single
        Dim y0 As Single

        Dim hUI As Single = 60
        Dim wcc As Single = 180
        Dim hcc As Single = 60

        Dim hPHV As Single = 100
        Dim wcr As Single = 200
        Dim hcr As Single = 100

        Dim dyUI As Single = 30
        Dim dyPHV As Single = 30


        ' The window covers up to pagina units from idCorrente, clipped at idMax; e.g. idCorrente
        ' 8, pagina 5, idMax 9 gives i2max 9 and numElemX 2.
        Dim i2max As Integer = Math.Min(idCorrente + (pagina - 1), idMax)
        Dim numElemX As Integer = Math.Min(pagina, idMax - idCorrente + 1)


        ' Slot height is chosen so n boxes plus n+1 gaps of weight·hUI fill the height: H 600, n 2
        ' gives ratio 1.5, hUI ≈ 260.87, dyUI ≈ 26.09, and 2·260.87 + 3·26.09 = 600.
        Dim weight As Single = 0.1
        Dim ratio As Single = (numElemX + 1) / numElemX
        hUI = Diagram1.Height / numElemX
        hUI = hUI / (1 + weight * ratio)
        dyUI = hUI * weight

        Dim listaCentrali As cl_CollezioneSolareFotovoltaico = EstraiPannelliPHV(idCorrente, i2max)

        Dim numElem As Integer = listaCentrali.Count
        ' Same split for the panels; with no panels hPHV keeps 100 and only the gap is derived
        ' from it.
        If numElem > 0 Then
            ratio = (numElem + 1) / numElem
            hPHV = Diagram1.Height / numElem
            hPHV = hPHV / (1 + weight * ratio)
        End If
        dyPHV = hPHV * weight

        ' Box heights keep their defaults (100 and 60) unless the slot is smaller; gaps stay
        ' slot-based and the stack is re-centred through y0.
        If hcr > hPHV Then
            hcr = hPHV
        End If
        If hcc > hUI Then
            hcc = hUI
        End If


        '------------------UI---------------------
        x0 = Diagram1.Width / 2 - Diagram1.Width / 3
        ' The unit column sits at one sixth of the width; y0 is the top of a stack centred
        ' vertically.
        y0 = Diagram1.Height / 2 - (hcc * numElemX + dyUI * (numElemX + 1)) / 2

        Diagram1.Model.BeginUpdate()

        ' Moves y0 from the stack top to the centre of the first box.
        y0 += dyUI + hcc / 2

        Dim dizionarioUI As Dictionary(Of String, PointF) = New Dictionary(Of String, PointF)

        ' Passed ByRef to both drawing routines and overwritten by each call; the links below find
        ' their endpoints by name instead.
        Dim ancoraUIPartenza As Line = Nothing
        Dim newSbocco As RoundRect = Nothing
        ' pDizionarioUI is read below by the key "U|" + unit GUID, which this method never adds,
        ' while pDizionarioCen gets its "P|" entries from disegnaPannelloPHV.
        pDizionarioUI.Clear()
        pDizionarioCen.Clear()
        pDizionarioLink.Clear()
        For i As Integer = idCorrente To i2max
            If i > idMax Then
                Exit For
            End If

            disegnaUI(x0, y0, delta, wcc, hcc, False, ancoraUIPartenza, i, newSbocco)

            ' The central port of the box returned in newSbocco becomes the link's starting head
            ' point before it is connected.
            dizionarioUI.Add(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID, New PointF(newSbocco.CentralPort.GetPosition.X, newSbocco.CentralPort.GetPosition.Y))

            y0 += hcc + dyUI
        Next


        '------------------phv---------------------
        x0 = Diagram1.Width / 2 + Diagram1.Width / 3
        ' The panel column sits at five sixths of the width, centred the same way as the units.
        y0 = Diagram1.Height / 2 - (hcr * listaCentrali.Count + dyPHV * (listaCentrali.Count + 1)) / 2

        y0 += dyPHV + hcr / 2

        Dim ratioImmPhv As Single
        ' A quarter of the box width becomes the width of the right strip and the size basis of
        ' the panel icon.
        Dim deltaPhv As Single = wcr * 0.25
        For i As Integer = 0 To listaCentrali.Count - 1
            disegnaPannelloPHV(x0, y0, delta, wcr, hcr, listaCentrali, ancoraUIPartenza, ratioImmPhv, deltaPhv, i)

            y0 += hcr + dyPHV
        Next

        '------------------link---------------------
        For i As Integer = idCorrente To i2max
            If i > idMax Then
                Exit For
            End If

            ' This named line is the unit's anchor; its port 1 receives each link's head.
            Dim lineaSorgente As Line = Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)

            ' An installation serving several units in the window gets one connector per unit.
            For Each pannello As cl_SolareFotovoltaico In listaCentrali
                If pannello.ServeUI(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID) Then

                    Dim link As LineConnector = New LineConnector(Point.Empty, dizionarioUI.Item(ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID))

                    link.EditStyle.AllowDelete = False
                    link.EditStyle.AllowChangeHeight = False
                    link.EditStyle.AllowChangeWidth = False
                    link.EditStyle.AllowMoveX = False
                    link.EditStyle.AllowMoveY = False
                    link.EditStyle.AllowRotate = False

                    link.LineStyle.LineWidth = 1
                    link.LineStyle.LineColor = grigio77

                    link.Layers.Add(Diagram1.Model.Layers(5))

                    ' The name "Y|unit|panel" is unique per pair and keys pDizionarioLink.
                    link.Name = "Y|" + ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID + "|" + pannello.GUID
                    link.EditStyle.Enabled = False


                    Diagram1.Model.AppendChild(link)

                    Dim GUIDUI As String = "U|" + ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID
                    ' ChildCount - 1 is the link just appended; the unit's list also gets the
                    ' panel box and panel anchor line.
                    pDizionarioUI.Item(GUIDUI).Add(Diagram1.Model.ChildCount - 1)
                    pDizionarioUI.Item(GUIDUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("P|" + pannello.GUID)))
                    pDizionarioUI.Item(GUIDUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("X" + pannello.GUID)))

                    Dim GUIDPhv As String = "P|" + pannello.GUID
                    ' The panel's list gets the link, the unit box and the unit anchor line,
                    ' mirroring the unit entry.
                    pDizionarioCen.Item(GUIDPhv).Add(Diagram1.Model.ChildCount - 1)
                    pDizionarioCen.Item(GUIDPhv).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(GUIDUI)))
                    pDizionarioCen.Item(GUIDPhv).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)))

                    ' The link's own list holds, in order, the link, unit box, unit line, panel
                    ' box and panel line.
                    pDizionarioLink.Add(link.Name, New List(Of Integer))
                    pDizionarioLink.Item(link.Name).Add(Diagram1.Model.ChildCount - 1)
                    pDizionarioLink.Item(link.Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(GUIDUI)))
                    pDizionarioLink.Item(link.Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID)))
                    pDizionarioLink.Item(link.Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("P|" + pannello.GUID)))
                    pDizionarioLink.Item(link.Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("X" + pannello.GUID)))

                    Dim ancoraPHVarrivo As Line = Diagram1.Model.GetChildByName("X" + pannello.GUID)
                    ' The tail attaches to the panel's "X" line and the head to the unit's "U1|"
                    ' line, so the connector follows both ends.
                    ancoraPHVarrivo.Ports.Item(1).Connect(link.TailEndPoint)
                    lineaSorgente.Ports.Item(1).Connect(link.HeadEndPoint)

                End If
            Next
        Next
        ' The page is one pixel smaller than the control on each axis.
        Diagram1.Model.DocumentSize = New Syncfusion.Windows.Forms.Diagram.PageSize(Diagram1.Width - 1, Diagram1.Height - 1)
        Diagram1.View.HandleRenderer.HandleColor = Color.Transparent
        Diagram1.View.HandleRenderer.HandleColor = Color.Transparent
        Diagram1.Model.EndUpdate()

        Diagram1.View.SelectionList.Clear()
        Diagram1.View.ZoomType = ZoomType.Center
        Diagram1.View.ZoomToActual()
        Diagram1.Controller.SelectionList.Clear()
    End Sub

    ''' <summary>
    ''' Draws installation i centred at (ox, oy): a locked box named "P|" + GUID on layer 6, an
    ''' anchor line "X" + GUID running left of it, a strip of width delta on its right edge and the
    ''' panel icon centred on that strip; linea and ratio return the line and the icon's aspect.
    ''' </summary>
    Private Sub disegnaPannelloPHV(ox As Single, oy As Single, rCurva As Single, wcr As Single, hcr As Single, listaCentrali As cl_CollezioneSolareFotovoltaico, ByRef linea As Line, ByRef ratio As Single, delta As Single, i As Integer)

        Dim BigRect As RoundRect = New RoundRect(ox - wcr / 2, oy - hcr / 2, wcr, hcr, rCurva, MeasureUnits.Pixel)
        BigRect.EnableCentralPort = True
        BigRect.LineStyle.LineColor = grigio112
        BigRect.FillStyle.Color = Color.White
        BigRect.FillStyle.ForeColor = grigio112
        BigRect.ShadowStyle.OffsetX = 4
        BigRect.ShadowStyle.OffsetY = 4
        BigRect.ShadowStyle.Color = Color.Black
        BigRect.ShadowStyle.ColorAlphaFactor = 16
        BigRect.ShadowStyle.Visible = True

        BigRect.EditStyle.AllowDelete = False
        BigRect.EditStyle.AllowChangeHeight = False
        BigRect.EditStyle.AllowChangeWidth = False
        BigRect.EditStyle.AllowMoveX = False
        BigRect.EditStyle.AllowMoveY = False
        BigRect.EditStyle.AllowRotate = False

        BigRect.ToolTipText = listaCentrali.Item(i).Nome
        BigRect.Name = "P|" + listaCentrali.Item(i).GUID

        BigRect.Labels.Add(New Label)
        BigRect.Labels.Item(0).Text = listaCentrali.Item(i).Nome
        BigRect.Labels.Item(0).FontStyle.Family = "Segoe UI"
        BigRect.Labels.Item(0).FontStyle.Size = 9
        BigRect.Labels.Item(0).Position = Position.Center
        BigRect.Labels.Item(0).HorizontalAlignment = StringAlignment.Center
        BigRect.Labels.Item(0).UpdatePosition = True


        BigRect.Layers.Add(Diagram1.Model.Layers(6))
        Diagram1.Model.AppendChild(BigRect)
        ' Creates the installation's index list; diagrammaPhv appends link entries to it later.
        pDizionarioCen.Add(BigRect.Name, New List(Of Integer))

        ' E.g. ox 800 and wcr 200 give a line from x 700 to x 600 at height oy.
        linea = New Line(New PointF(ox - wcr / 2, oy), New PointF(ox - wcr / 2 - wcr * 0.5, oy), MeasureUnits.Pixel)
        linea.LineStyle.LineWidth = 1
        linea.LineStyle.LineColor = grigio77
        linea.Name = "X" + listaCentrali.Item(i).GUID

        Dim newPort As ConnectionPoint = New ConnectionPoint()
        newPort.VisualType = CType(5, PortVisualType)
        newPort.Position = CType(5, Position)
        newPort.Visible = False ' rende invisibile il port
        linea.Ports.Add(newPort)


        Diagram1.Model.AppendChild(linea)
        ' The anchor line is the first index in the installation's list.
        pDizionarioCen.Item(BigRect.Name).Add(Diagram1.Model.ChildCount - 1)


        ' The strip starts at the box's right edge; it has no name and no edit locks.
        BigRect = New RoundRect(ox + wcr / 2, oy - hcr / 2, delta, hcr, rCurva, MeasureUnits.Pixel)
        BigRect.LineStyle.LineColor = grigio77
        BigRect.FillStyle.Color = grigio230
        BigRect.FillStyle.ForeColor = grigio77
        BigRect.ShadowStyle.OffsetX = 4
        BigRect.ShadowStyle.OffsetY = 4
        BigRect.ShadowStyle.Color = Color.Black
        BigRect.ShadowStyle.ColorAlphaFactor = 16
        BigRect.ShadowStyle.Visible = True

        Diagram1.Model.AppendChild(BigRect)


        Dim OggettoSchema As BitmapNode = New BitmapNode(My.Resources.solare_fotovoltaico)
        ' The icon is 0.8·delta wide with height kept in image proportion, e.g. delta 50 gives
        ' width 40.
        ratio = My.Resources.solare_fotovoltaico.Height / My.Resources.solare_fotovoltaico.Width
        OggettoSchema.PinPoint = New PointF(ox + wcr / 2 + delta / 2, oy)
        OggettoSchema.Size = New SizeF(0.8 * delta, 0.8 * delta * ratio)
        OggettoSchema.LineStyle.LineWidth = 0
        Diagram1.Model.AppendChild(OggettoSchema)

    End Sub



End Class
