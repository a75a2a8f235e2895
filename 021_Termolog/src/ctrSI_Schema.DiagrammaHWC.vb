' Draws into Diagram1 a block diagram for the service chosen in cmbServizio. It covers one page of
' building units, from idCorrente to at most pagina units later, together with the plants that
' EstraiCentrali returns for that range and one connector for each unit–plant link. Box positions
' are computed from the control's height and width. Boxes, stub lines, side strips and image nodes
' are then appended to the model one at a time, and each node's model index is recorded in the
' shared dictionaries pDizionarioUI, pDizionarioCen and pDizionarioLink, keyed by node name. The
' link pass must run last, because it finds boxes and stubs again by the names given when they
' were drawn ("U|", "U1|", "U2|", "C|" and "A"). The connection opened for loading generators
' stays open until every plant has been drawn.
Imports Syncfusion.Windows.Forms.Diagram
Imports Syncfusion.Windows.Forms.Diagram.Controls
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports System.DirectoryServices
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.cl_Piani


Partial Public Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl


#Region "DISEGNO SCHEMA A BLOCCHI"

    ''' <summary>
    ''' Rebuilds the whole diagram on every call. It reads idCorrente, idMax and pagina to choose
    ''' the page and cmbServizio.SelectedIndex to choose the service, and it ends with Diagram1
    ''' zoomed to actual size and with nothing selected.
    ''' </summary>
    Private Sub diagrammaHWC()

        ' Any runtime error in the body is passed over and execution resumes at the next
        ' statement. A failing lookup or a duplicate key therefore never stops the drawing; it
        ' only leaves that one statement undone, so missing nodes or indices show up without any
        ' exception.
        On Error Resume Next

        ' The context-menu delete entry is reset to disabled, with its default text, on every
        ' redraw, because the selection from the previous drawing is discarded below.
        EliminaToolStripMenuItem.Enabled = False
        EliminaToolStripMenuItem.Text = "Elimina"

        ' Index 0 is heating, 1 is domestic hot water and 2 is cooling. The same indices choose
        ' getCentraliH, getCentraliW or getCentraliC in the link pass. Any other index leaves the
        ' previous title text in place.
        Select Case cmbServizio.SelectedIndex
            Case 0
                lblTitolo.Text = "Schema impianto di Riscaldamento"
            Case 1
                lblTitolo.Text = "Schema impianto acqua calda sanitaria"
            Case 2
                lblTitolo.Text = "Schema impianto di Raffrescamento"
        End Select

        With lblTitolo

            Dim margineOrizzUI As Single 'margine orizzontale delle UI
            Dim gapVerticaleUI As Single 'interasse verticale tra le UI
            Dim larghezzaUI As Single
            Dim altezzaUI As Single 'dimensione verticale delle UI
            Dim margineOrizzCen As Single 'margine orizzontale delle centrali
            Dim gapVerticaleCen As Single 'interasse verticale tra le centrali
            Dim larghezzaCen As Single
            Dim altezzaCen As Single 'dimensione verticale delle centrali

            Dim gapOrizz As Single 'spazio tra le varie UI
            Dim gapOrizzCen As Single 'spazio tra le varie centrali
            Dim fattore As Single  'fattore di proporzionalitàa verticale tra le UI ed il gap verticale
            Dim gapVertUI As Single

            Dim numPaginaSpec As Integer  'numero di impianto di riscaldamento contenuti nella pagina corrente

            Dim X As Single, Y As Single
            Dim aereo As Boolean

            Dim indice As Integer

            Dim centraliCorr As cl_CollezioneCentraleTermica 'centrali del UI disegnata
            Dim dizPosizioneUI As Dictionary(Of String, PointF)

            ' The unit range is appended in 1-based form. For example, idCorrente = 0 and idMax =
            ' 9 give " [Unità immobiliari 1/10]". Text here refers to lblTitolo through the With
            ' block.
            .Text = .Text + String.Format(" [Unità immobiliari {0}{1}{2}]", (idCorrente + 1).ToString, "/", (idMax + 1).ToString)

            ' Later code indexes Layers(0) to Layers(5) directly, so the layers are set up only
            ' when none exist. The check comes before Model.Clear.
            If Diagram1.Model.Layers.Count = 0 Then
                disegno_InitDiagram()
            End If
            SpegniPagineNavigazione()
            CalcolaPagineNavigazione()
            ' Clearing the model and the selection before anything is appended means every
            ' ChildCount - 1 and GetChildIndex value recorded below refers to nodes of this
            ' drawing only.
            Diagram1.Model.Clear()
            Diagram1.View.SelectionList.Clear()

            'Dimensioni
            margineOrizzUI = 3
            ' These are starting values. The vertical gaps are recomputed below from
            ' Diagram1.Height, and the unit and plant heights can only shrink from 60 and 100 when
            ' rows are crowded.
            gapVerticaleUI = 60
            larghezzaUI = 180
            altezzaUI = 60
            gapVerticaleCen = 100
            larghezzaCen = 200
            margineOrizzCen = 100
            altezzaCen = 100
            gapOrizz = 30
            gapOrizzCen = 30

            'displayo le pagine di navigazione
            Dim fineNavigazione As Integer
            ' fineNavigazione is the inclusive index of the last unit on the page. For example,
            ' idCorrente = 8, pagina = 5 and idMax = 9 give 12, which is clamped to 9.
            fineNavigazione = idCorrente + (pagina - 1)
            If fineNavigazione > idMax Then
                fineNavigazione = idMax
            End If

            ' numPaginaSpec is the number of units actually drawn on this page. With the same
            ' example, Math.Min(5, 9 - 8 + 1) = 2. On a full page, idCorrente = 0 and idMax = 9,
            ' it is Math.Min(5, 10) = 5.
            numPaginaSpec = Math.Min(pagina, idMax - idCorrente + 1)
            ' fattore makes each gap 10% of the band height. Worked example with Height = 600 and
            ' 5 units: gapVertUI = 6/5 = 1.2, the band is 600/5 = 120, and dividing by 1 + 0.1 ×
            ' 1.2 = 1.12 gives 107.14. gapOrizz is then 10.71. Five 60-pixel boxes plus six gaps
            ' of 10.71 fill 364.29 pixels, which fits inside the 600-pixel height.
            fattore = 0.1
            gapVertUI = (numPaginaSpec + 1) / numPaginaSpec
            gapVerticaleUI = Diagram1.Height / numPaginaSpec
            gapVerticaleUI /= 1 + fattore * gapVertUI
            gapOrizz = gapVerticaleUI * fattore

            ' The plants for units idCorrente to fineNavigazione are collected here. aereo is read
            ' only after this call: True selects the two-column layout with centred units, False
            ' selects units on the left and one plant column on the right.
            centraliCorr = EstraiCentrali(aereo, idCorrente, fineNavigazione)

            Dim numCentrali As Integer
            numCentrali = centraliCorr.Count

            ' This branch runs only when there are plants, which avoids dividing by zero. With no
            ' plants, gapVerticaleCen keeps 100 and gapOrizzCen becomes 10. With 3 plants on a
            ' height of 600: 4/3 = 1.333, 600/3 = 200, 200 / 1.1333 = 176.47, so gapOrizzCen =
            ' 17.65.
            If numCentrali > 0 Then
                gapVertUI = (numCentrali + 1) / numCentrali
                gapVerticaleCen = Diagram1.Height / numCentrali
                gapVerticaleCen /= 1 + fattore * gapVertUI
            End If
            gapOrizzCen = gapVerticaleCen * fattore

            ' Box heights are capped by the band height so crowded pages still fit vertically. For
            ' example, 12 plants on a height of 600 give a band of 50 / 1.1083 = 45.11, so
            ' altezzaCen drops from 100 to 45.11.
            If altezzaCen > gapVerticaleCen Then altezzaCen = gapVerticaleCen
            If altezzaUI > gapVerticaleUI Then altezzaUI = gapVerticaleUI

            'disegno le unità immobiliari
            If aereo Then
                ' X is the horizontal centre of every unit box. It is the middle of the control
                ' when aereo is True and one sixth of the width otherwise. For example, a width of
                ' 900 gives 450 or 150.
                X = Diagram1.Width / 2
            Else
                X = Diagram1.Width / 2 - Diagram1.Width / 3
            End If
            ' Y starts so that the stack of boxes and gaps is centred vertically. With 600, 60,
            ' 10.71 and 5 units: 300 - (300 + 64.29)/2 = 117.86. The next step moves Y to the
            ' centre of the first box, 117.86 + 10.71 + 30 = 158.57.
            Y = Diagram1.Height / 2 - (altezzaUI * numPaginaSpec + gapOrizz * (numPaginaSpec + 1)) / 2.0F
            ' Batches every model change made from here until EndUpdate at the end of the method.
            Diagram1.Model.BeginUpdate()
            Y = Y + gapOrizz + altezzaUI / 2.0F
            dizPosizioneUI = New Dictionary(Of String, PointF)

            ' The three maps are emptied before anything is added. Dictionary.Add throws on a key
            ' that already exists, and indices left from the previous drawing would point at the
            ' wrong nodes.
            pDizionarioUI.Clear()
            pDizionarioCen.Clear()
            pDizionarioLink.Clear()

            ' Draws one unit box per index, top to bottom in collection order. Each box is
            ' followed by its right stub and, in the aereo layout, by a left stub.
            For indice = idCorrente To fineNavigazione

                If indice > idMax Then Exit For
                ' RoundRect takes the top-left corner and the size, so half the width and height
                ' are subtracted from the centre. With X = 450 and Y = 158.57, the box spans
                ' 360–540 horizontally and 128.57–188.57 vertically.
                Dim r As RoundRect = New RoundRect(X - larghezzaUI / 2.0F, Y - altezzaUI / 2.0F, larghezzaUI, altezzaUI, margineOrizzUI, 0)
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio112
                r.FillStyle.Color = grigio230
                r.FillStyle.ForeColor = grigio112
                ' The "U|" + GUID name is the key the link pass uses to find this box with
                ' GetChildByName. It is also the key of its list in pDizionarioUI.
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).Name = "U|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID

                CType(r, PathNode).Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label())
                ' The label shows the unit name and, on a second line, the number of heated zones,
                ' using "zona" when the count is exactly 1 and "zone" otherwise, for example "[3
                ' zone]".
                Dim ziR As Integer = ClGlobal.prog.IstanzaProprieta.Conta_ZoneRiscaldate(ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                CType(r, PathNode).Labels(0).Text = ClGlobal.edificio.UnitàImmobiliari.Item(indice).Nome + vbNewLine + String.Format("[{0} {1}]", ziR.ToString, IIf(ziR = 1, "zona", "zone"))
                CType(r, PathNode).Labels(0).HorizontalAlignment = StringAlignment.Center
                CType(r, PathNode).Labels(0).VerticalAlignment = StringAlignment.Center
                CType(r, PathNode).Labels(0).FontStyle.Family = "Segoe UI"
                CType(r, PathNode).Labels(0).FontStyle.Size = 9
                CType(r, PathNode).Labels(0).Position = Position.Center
                CType(r, PathNode).Labels(0).UpdatePosition = True

                ' The user cannot delete, resize, move or rotate the box. Layout is fully
                ' controlled by this method and is redone on each call.
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False

                CType(r, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetX = 4
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetY = 4
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Color = Color.Black
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.ColorAlphaFactor = 16
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Visible = True
                CType(r, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(3)) 'layer delle UI

                ' The unit's list starts empty. It then receives the stub indices and, in the link
                ' pass, three indices for each connector: the connector, the plant box and the
                ' plant stub.
                pDizionarioUI.Add(r.Name, New List(Of Integer))
                ' The box's central port position is stored by unit GUID. The link pass uses it as
                ' the head point of each new connector before the connector's ends are attached to
                ' the stubs' ports.
                dizPosizioneUI.Add(ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID, New PointF(r.CentralPort.GetPosition().X, r.CentralPort.GetPosition().Y))
                Diagram1.Model.AppendChild(r)

                'linea di collegamento dall'unità immobiliare ai servizi
                Dim l As Line = New Line(New PointF(X + larghezzaUI / 2.0F, Y), New PointF(X + larghezzaUI / 2.0F + larghezzaUI * 0.1, Y), MeasureUnits.Pixel)
                ' The right stub runs from the box's right edge outward by 10% of the box width.
                ' For a 180-pixel box centred at 450, that is from 540 to 558.
                CType(l, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineWidth = 1
                CType(l, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                CType(l, Syncfusion.Windows.Forms.Diagram.Node).Name = "U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID

                'aggiungo la port
                Dim cpU1 As New ConnectionPoint
                ' This hidden port on the stub is where the link pass attaches the head end of
                ' each connector that reaches this unit.
                cpU1.Position = Position.MiddleRight
                cpU1.VisualType = PortVisualType.FilledRectange
                cpU1.ConnectionPointSize = ConnectionPointSize.Small
                cpU1.Visible = False
                CType(l, Syncfusion.Windows.Forms.Diagram.Node).Ports.Add(cpU1)

                Diagram1.Model.AppendChild(l)
                ' ChildCount - 1 is the index of the node just appended. The recorded value is
                ' correct only because nothing else is appended between AppendChild and this line.
                pDizionarioUI.Item(r.Name).Add(Diagram1.Model.ChildCount - 1)

                ' In the aereo layout, plants can sit on both sides of the centred units, so a
                ' second stub named "U2|" extends from the left edge by the same 18 pixels.
                If aereo Then

                    'linea di collegamento dall'unità immobiliare ai servizi
                    l = New Line(New PointF(X - larghezzaUI / 2.0F, Y), New PointF(X - larghezzaUI / 2.0F - larghezzaUI * 0.1, Y), MeasureUnits.Pixel)
                    CType(l, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineWidth = 1
                    CType(l, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                    CType(l, Syncfusion.Windows.Forms.Diagram.Node).Name = "U2|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID

                    'aggiungo la port
                    Dim cpU2 = New ConnectionPoint
                    cpU2.Position = Position.MiddleRight
                    cpU2.VisualType = PortVisualType.FilledRectange
                    cpU2.Visible = False
                    CType(l, Syncfusion.Windows.Forms.Diagram.Node).Ports.Add(cpU2)

                    Diagram1.Model.AppendChild(l)
                    ' The left stub's index follows the right stub's index in the unit's list.
                    ' Lists in pDizionarioUI therefore hold two stub entries in the aereo layout
                    ' and one otherwise.
                    pDizionarioUI.Item(r.Name).Add(Diagram1.Model.ChildCount - 1)
                End If

                ' Moves to the next box centre. In the 5-unit example the step is 60 + 10.71 =
                ' 70.71, so centres fall at 158.57, 229.29, 300 and so on.
                Y = Y + altezzaUI + gapOrizz

            Next

            'disegno le centrali presenti
            Dim altezzaPannelli As Single
            ' The side strip next to each plant box is a quarter of the box width, 200 × 0.25 =
            ' 50. When altezzaCen has been capped below that, for example to 45.11, the strip is
            ' set to 90% of it, which is 40.6.
            altezzaPannelli = larghezzaCen * 0.25F
            If altezzaPannelli > altezzaCen Then altezzaPannelli = altezzaCen * 0.9
            Dim pannello As BitmapNode
            ' pannello is reassigned only when a plant has generators. It is appended only inside
            ' that same branch, so a value from an earlier plant is never drawn for a plant
            ' without generators.
            pannello = Nothing

            'carico i centraliCorr in connessione
            Dim connessione As SqlCeConnection
            ' One connection serves Carica_INPUT_Generatori for every plant in both layouts. It is
            ' closed only after the link pass.
            connessione = ClGlobal.ApriConnessioneDB(False)

            Dim numCenTermH As Integer
            Dim numCenTermW As Integer
            Dim distanzaH As Single
            Dim distanzaW As Single
            Dim rdrH As RoundRect
            Dim linH As Line
            Dim criterio As Integer
            Dim ia As Single
            Dim scostamento As Single
            Dim da As RoundRect

            If aereo Then 'sezione riscaldamento
                numCenTermH = 0
                numCenTermW = 0

                ' Plants serving heating go in the left column and every other plant goes in the
                ' right column. Each column is counted so that it can be centred on its own.
                For criterio = 0 To centraliCorr.Count - 1
                    If centraliCorr.Item(criterio).Serve_H Then
                        numCenTermH += 1
                    Else
                        numCenTermW += 1
                    End If
                Next

                ' Each column is centred in the same way as the units. For example, with Height =
                ' 600, altezzaCen = 100, gapOrizzCen = 17.65, two heating plants and one other:
                ' distanzaH = 300 - (200 + 52.94)/2 + 17.65 + 50 = 241.18, and distanzaW = 300 -
                ' (100 + 35.29)/2 + 17.65 + 50 = 300, so the single right-hand plant sits exactly
                ' at mid-height.
                distanzaH = Diagram1.Height / 2 - (altezzaCen * numCenTermH + gapOrizzCen * (numCenTermH + 1)) / 2.0F
                distanzaW = Diagram1.Height / 2 - (altezzaCen * numCenTermW + gapOrizzCen * (numCenTermW + 1)) / 2.0F
                distanzaH = distanzaH + gapOrizzCen + altezzaCen / 2.0F
                distanzaW = distanzaW + gapOrizzCen + altezzaCen / 2.0F

                For indice = 0 To centraliCorr.Count - 1

                    ' Generators must be loaded before generatori_XML is read below to choose the
                    ' image.
                    centraliCorr.Item(indice).Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connessione)

                    ' Heating plants are centred at Width/2 - Width/3 + 100 and others at Width/2
                    ' + Width/3 - 100. A width of 900 gives 250 and 650. The vertical position
                    ' comes from the running counter of the matching column.
                    If centraliCorr.Item(indice).Serve_H Then
                        'definisco il rettangolo da inserire nel diagramma
                        X = Diagram1.Width / 2 - Diagram1.Width / 3 + margineOrizzCen
                        rdrH = New RoundRect(X - larghezzaCen / 2.0F, distanzaH - altezzaCen / 2.0F, larghezzaCen, altezzaCen, margineOrizzUI, 0)
                    Else
                        'definisco il rettangolo da inserire nel diagramma
                        X = Diagram1.Width / 2 + Diagram1.Width / 3 - margineOrizzCen
                        rdrH = New RoundRect(X - larghezzaCen / 2.0F, distanzaW - altezzaCen / 2.0F, larghezzaCen, altezzaCen, margineOrizzUI, 0)
                    End If

                    ' The central port is enabled and the tooltip shows the plant's Text property.
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EnableCentralPort = True
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ToolTipText = centraliCorr.Item(indice).Text
                    ' The "C|" + GUID name is the key the link pass uses to find the plant box. It
                    ' is also the key of the plant's list in pDizionarioCen.
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).Name = "C|" + centraliCorr.Item(indice).GUID

                    CType(rdrH, PathNode).Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label())
                    ' The label shows the service on the first line and the plant name on the
                    ' second.
                    CType(rdrH, PathNode).Labels(0).Text = centraliCorr.Item(indice).Servizio.ToString + vbNewLine + centraliCorr.Item(indice).Nome
                    CType(rdrH, PathNode).Labels(0).FontStyle.Family = "Segoe UI"
                    CType(rdrH, PathNode).Labels(0).FontStyle.Size = 9
                    CType(rdrH, PathNode).Labels(0).Position = Position.Center
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio112
                    rdrH.FillStyle.Color = Color.White
                    rdrH.FillStyle.ForeColor = grigio112

                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetX = 4
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetY = 4
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Color = Color.Black
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.ColorAlphaFactor = 16
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Visible = True

                    ' The layer is chosen in the order heating, then hot water, then cooling. A
                    ' plant serving both heating and hot water goes on layer 0 only, and a plant
                    ' with none of the three flags is added to no layer.
                    If centraliCorr.Item(indice).Serve_H Then
                        CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(0))
                    Else
                        If centraliCorr.Item(indice).Serve_W Then
                            CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(1))
                        Else
                            If centraliCorr.Item(indice).Serve_C Then CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(2))
                        End If
                    End If

                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False

                    Diagram1.Model.AppendChild(rdrH)
                    ' The plant's list starts empty. Its first entry is the stub appended next;
                    ' the link pass then adds, for each linked unit, the connector, the unit box,
                    ' the right stub and, in the aereo layout, the left stub.
                    pDizionarioCen.Add(rdrH.Name, New List(Of Integer))


                    If centraliCorr.Item(indice).Serve_H Then
                        ' The stub points toward the units: from the right edge of a left-column
                        ' plant, or from the left edge of a right-column plant, each 100 pixels
                        ' long (half the box width).
                        linH = New Line(New PointF(X + larghezzaCen / 2.0F, distanzaH), New PointF(X + larghezzaCen / 2.0F + larghezzaCen * 0.5, distanzaH), MeasureUnits.Pixel)
                    Else
                        linH = New Line(New PointF(X - larghezzaCen / 2.0F, distanzaW), New PointF(X - larghezzaCen / 2.0F - larghezzaCen * 0.5, distanzaW), MeasureUnits.Pixel)
                    End If

                    CType(linH, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineWidth = 1
                    CType(linH, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                    ' The stub is named "A" followed directly by the GUID, with no separator. The
                    ' link pass rebuilds this exact name from the first part of each plant string
                    ' to find the stub, attach connectors and write the label.
                    CType(linH, Syncfusion.Windows.Forms.Diagram.Node).Name = "A" + centraliCorr.Item(indice).GUID

                    Dim seH As New ConnectionPoint
                    If centraliCorr.Item(indice).Serve_H Then
                        seH.Position = Position.MiddleLeft
                    Else
                        seH.Position = Position.MiddleRight
                    End If
                    seH.Position = Position.MiddleRight
                    seH.VisualType = PortVisualType.FilledRectange
                    seH.Visible = False
                    CType(linH, Syncfusion.Windows.Forms.Diagram.Node).Ports.Add(seH)

                    Diagram1.Model.AppendChild(linH)

                    pDizionarioCen.Item(rdrH.Name).Add(Diagram1.Model.ChildCount - 1)

                    ' Y is set to the centre of the current row in the plant's column. The side
                    ' strip, the image and the solar panel below are all placed from it.
                    Y = IIf(centraliCorr.Item(indice).Serve_H, distanzaH, distanzaW)

                    'disegno la centrale
                    'definisco il rettangolo da inserire nel diagramma
                    If Not centraliCorr.Item(indice).Serve_H Then
                        ' rdrH now refers to the side strip, not the plant box. The strip goes on
                        ' the outer side: right of the box for right-column plants, left of it for
                        ' heating plants. Solar panel placement below reads this strip's bounding
                        ' rectangle.
                        rdrH = New RoundRect(X + larghezzaCen / 2.0F, Y - altezzaCen / 2.0F, altezzaPannelli, altezzaCen, margineOrizzUI, 0)
                    Else
                        rdrH = New RoundRect(X - larghezzaCen / 2.0F - altezzaPannelli, Y - altezzaCen / 2.0F, altezzaPannelli, altezzaCen, margineOrizzUI, 0)
                    End If

                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                    rdrH.FillStyle.Color = grigio230
                    rdrH.FillStyle.ForeColor = grigio77
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetX = 4
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetY = 4
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Color = Color.Black
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.ColorAlphaFactor = 16
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Visible = True

                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                    CType(rdrH, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False

                    Diagram1.Model.AppendChild(rdrH)

                    ' The image depends only on the first generator in the list; any other
                    ' generators do not affect it.
                    If centraliCorr.Item(indice).generatori_XML.Count > 0 Then

                        Select Case True

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clGeneratore_Gas_CombustibileFossile
                                ' When the value returned by Pn exceeds 50, the large boiler image
                                ' is used, otherwise the standard one. The same threshold
                                ' separates the large and simple heat-pump images below, after
                                ' geothermal pumps are handled separately.
                                If centraliCorr.Item(indice).generatori_XML.Item(0).Pn(False, False) > 50 Then
                                    pannello = New BitmapNode(My.Resources.schema_caldaiagrande)
                                    ' ia is the image's height-to-width ratio. It is used below to
                                    ' scale the node without distortion.
                                    ia = My.Resources.schema_caldaiagrande.Height / My.Resources.schema_caldaiagrande.Width
                                Else
                                    pannello = New BitmapNode(My.Resources.schema_caldaia)
                                    ia = My.Resources.schema_caldaia.Height / My.Resources.schema_caldaia.Width
                                End If

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clPompaDiCalore
                                If CType(centraliCorr.Item(indice).generatori_XML.Item(0), clPompaDiCalore).PompaGeotermica Then
                                    pannello = New BitmapNode(My.Resources.schema_pdcgeo)
                                    ia = My.Resources.schema_pdcgeo.Height / My.Resources.schema_pdcgeo.Width
                                Else
                                    If centraliCorr.Item(indice).generatori_XML.Item(0).Pn(False, False) > 50 Then
                                        pannello = New BitmapNode(My.Resources.schema_pdcgrande)
                                        ia = My.Resources.schema_pdcgrande.Height / My.Resources.schema_pdcgrande.Width
                                    Else
                                        pannello = New BitmapNode(My.Resources.schema_pdcsemplice)
                                        ia = My.Resources.schema_pdcsemplice.Height / My.Resources.schema_pdcsemplice.Width
                                    End If
                                End If

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clGeneratore_Biomassa
                                pannello = New BitmapNode(My.Resources.schema_biomassa)
                                ia = My.Resources.schema_biomassa.Height / My.Resources.schema_biomassa.Width

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clTeleriscaldamento
                                pannello = New BitmapNode(My.Resources.schema_teleriscaldamento)
                                ia = My.Resources.schema_teleriscaldamento.Height / My.Resources.schema_teleriscaldamento.Width

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clCogeneratori
                                pannello = New BitmapNode(My.Resources.schema_cogeneratore)
                                ia = My.Resources.schema_cogeneratore.Height / My.Resources.schema_cogeneratore.Width

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clGeneratore_EnergiaElettrica
                                pannello = New BitmapNode(My.Resources.schema_boiler)
                                ia = My.Resources.schema_boiler.Height / My.Resources.schema_boiler.Width

                            ' Any other generator type gets no image. The null check below then
                            ' skips appending.
                            Case Else
                                pannello = Nothing
                                Exit Select

                        End Select

                        If pannello IsNot Nothing Then
                            If Not centraliCorr.Item(indice).Serve_H Then
                                ' The image is pinned at the centre of the side strip. For a
                                ' right-column plant at X = 650 with a 50-pixel strip, that is 650
                                ' + 100 + 25 = 675.
                                pannello.PinPoint = New PointF(X + larghezzaCen / 2.0F + altezzaPannelli / 2.0F, Y)
                            Else
                                pannello.PinPoint = New PointF(X - larghezzaCen / 2.0F - altezzaPannelli / 2.0F, Y)
                            End If

                            ' The image is 80% of the strip width, keeping the bitmap's aspect
                            ' ratio. A 50-pixel strip and ia = 1.5 give 40 × 60.
                            pannello.Size = New SizeF(0.8 * altezzaPannelli, 0.8 * altezzaPannelli * ia)
                            pannello.LineStyle.LineWidth = 0
                            Diagram1.Model.AppendChild(pannello)
                        End If
                    End If

                    'inserisco il pannello solare se la centrale ha relativo collegamento
                    scostamento = 10
                    ' Only thermal solar panels whose Stato is "STATODIFATTO" are considered. The
                    ' three blocks match panels serving both services, heating only or water only
                    ' against the plant's services and GUID_SI values. The first match is drawn
                    ' and Exit For ends the search, so each plant gets at most one panel.
                    For ispannello = 0 To ClGlobal.edificio.SolariTermici.Count - 1

                        If ClGlobal.edificio.SolariTermici.Item(ispannello).Stato = "STATODIFATTO" Then

                            ' A panel serving both services matches only a plant that serves both,
                            ' and only when both GUID_SI_H and GUID_SI_W are equal.
                            If ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoW And ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoH Then

                                If centraliCorr.Item(indice).Serve_H AndAlso centraliCorr.Item(indice).Serve_W Then
                                    If centraliCorr.Item(indice).GUID_SI_H = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_H Then
                                        If centraliCorr.Item(indice).GUID_SI_W = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_W Then
                                            'disegno un pannello solare
                                            da = New RoundRect(rdrH.BoundingRectangle.Left - margineOrizzCen + scostamento, Y - altezzaCen / 2.0F, margineOrizzCen, altezzaCen, margineOrizzUI, 0)
                                            ' The rectangle passed in only fixes where the panel
                                            ' goes: 100 wide and altezzaCen tall, placed left of
                                            ' the strip and overlapping it by scostamento = 10
                                            ' pixels. The result of DisegnaPannelloSolareTermico
                                            ' replaces da.
                                            da = DisegnaPannelloSolareTermico(da, ispannello, altezzaPannelli, centraliCorr.Item(indice).GUID)
                                            Exit For
                                        End If
                                    End If
                                End If

                            End If

                            ' In Visual Basic, = binds tighter than And, so this condition reads
                            ' boolServoH And (boolServoW = False): a panel serving heating only.
                            If ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoH And ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoW = False Then
                                If centraliCorr.Item(indice).Serve_H Then
                                    If centraliCorr.Item(indice).GUID_SI_H = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_H Then
                                        'disegno un pannello solare
                                        da = New RoundRect(rdrH.BoundingRectangle.Left - margineOrizzCen + scostamento, Y - altezzaCen / 2.0F, margineOrizzCen, altezzaCen, margineOrizzUI, 0)
                                        da = DisegnaPannelloSolareTermico(da, ispannello, altezzaPannelli, centraliCorr.Item(indice).GUID)
                                        Exit For
                                    End If
                                End If
                            End If

                            ' A water-only panel is placed to the right of the strip, 10 pixels
                            ' past its right edge, because such plants sit in the right-hand
                            ' column.
                            If ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoW And ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoH = False Then
                                If centraliCorr.Item(indice).Serve_W Then
                                    If centraliCorr.Item(indice).GUID_SI_W = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_W Then
                                        'disegno un pannello solare
                                        da = New RoundRect(rdrH.BoundingRectangle.Right + scostamento, Y - altezzaCen / 2.0F, margineOrizzCen, altezzaCen, margineOrizzUI, 0)
                                        da = DisegnaPannelloSolareTermico(da, ispannello, altezzaPannelli, centraliCorr.Item(indice).GUID)
                                        Exit For
                                    End If
                                End If
                            End If

                        End If

                    Next ispannello

                    ' Only the counter of the column just used advances, by one box height plus
                    ' one gap, so the two columns fill independently.
                    If centraliCorr.Item(indice).Serve_H Then
                        distanzaH = distanzaH + altezzaCen + gapOrizzCen
                    Else
                        distanzaW = distanzaW + altezzaCen + gapOrizzCen
                    End If

                Next



            Else 'sezione acqua calda sanitaria


                ' In the single-column layout every plant is in one column on the right, centred
                ' at Width/2 + Width/3 - 100, which is 650 for a width of 900. The column is
                ' centred vertically in the same way as the units.
                X = Diagram1.Width / 2 + Diagram1.Width / 3 - margineOrizzCen
                ' For example, 4 plants with a height of 600 give gapOrizzCen = 600 / 4 / 1.125 ×
                ' 0.1 = 13.33 and Y = 300 - (400 + 66.67)/2 = 66.67. The first centre is then
                ' 66.67 + 13.33 + 50 = 130.
                Y = Diagram1.Height / 2 - (altezzaCen * centraliCorr.Count + gapOrizzCen * (centraliCorr.Count + 1)) / 2.0F
                Y = Y + gapOrizzCen + altezzaCen / 2.0F

                'disegno una centrale termica all'intero riscaldamento
                For indice = 0 To centraliCorr.Count - 1

                    ' Generators are loaded before their count is used for the label and the
                    ' image.
                    centraliCorr.Item(indice).Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connessione)

                    'definisco il rettangolo da inserire nel diagramma
                    Dim rdrW As New RoundRect(X - larghezzaCen / 2.0F, Y - altezzaCen / 2.0F, larghezzaCen, altezzaCen, margineOrizzUI, 0)
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EnableCentralPort = True
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio112
                    rdrW.FillStyle.Color = Color.White
                    rdrW.FillStyle.ForeColor = grigio112
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetX = 4
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetY = 4
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Color = Color.Black
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.ColorAlphaFactor = 16
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Visible = True

                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False

                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ToolTipText = centraliCorr.Item(indice).Text
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).Name = "C|" + centraliCorr.Item(indice).GUID

                    CType(rdrW, PathNode).Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label())
                    CType(rdrW, PathNode).Labels(0).Text = centraliCorr.Item(indice).Servizio.ToString + vbNewLine + centraliCorr.Item(indice).Nome

                    Dim gen As Integer
                    ' When generators exist, a third label line states how many: "[1 generatore]"
                    ' for one, otherwise "[n generatori]". A plant with none gets no third line
                    ' and instead the red strip below.
                    gen = centraliCorr.Item(indice).generatori_XML.Count

                    If gen > 0 Then
                        CType(rdrW, PathNode).Labels(0).Text += vbNewLine
                        If gen = 1 Then
                            CType(rdrW, PathNode).Labels(0).Text += "[1 generatore]"
                        Else
                            CType(rdrW, PathNode).Labels(0).Text += String.Format("[{0} generatori]", gen.ToString)
                        End If
                    End If

                    CType(rdrW, PathNode).Labels(0).FontStyle.Family = "Segoe UI"
                    ' The font size depends on the total plant count. Below 15 plants labels use 9
                    ' points, otherwise 7, to fit the smaller boxes.
                    If numCentrali < 15 Then
                        CType(rdrW, PathNode).Labels(0).FontStyle.Size = 9
                    Else
                        CType(rdrW, PathNode).Labels(0).FontStyle.Size = 7
                    End If
                    CType(rdrW, PathNode).Labels(0).Position = Syncfusion.Windows.Forms.Diagram.Position.Center
                    CType(rdrW, PathNode).Labels(0).HorizontalAlignment = StringAlignment.Center
                    CType(rdrW, PathNode).Labels(0).UpdatePosition = True

                    ' The layer is chosen with the same heating, then hot water, then cooling
                    ' priority as in the two-column layout.
                    If centraliCorr.Item(indice).Serve_H Then
                        CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(0))
                    Else
                        If centraliCorr.Item(indice).Serve_W Then
                            CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(1))
                        Else
                            If centraliCorr.Item(indice).Serve_C Then CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(2))
                        End If
                    End If

                    Diagram1.Model.AppendChild(rdrW)
                    pDizionarioCen.Add(rdrW.Name, New List(Of Integer))

                    ' The stub runs 100 pixels left from the box's left edge, toward the unit
                    ' column. Under the name "A" + GUID, the link pass attaches connectors to its
                    ' port.
                    Dim lin As New Line(New PointF(X - larghezzaCen / 2.0F, Y), New PointF(X - larghezzaCen / 2.0F - larghezzaCen * 0.5, Y), MeasureUnits.Pixel)
                    CType(lin, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineWidth = 1
                    CType(lin, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                    CType(lin, Syncfusion.Windows.Forms.Diagram.Node).Name = "A" + centraliCorr.Item(indice).GUID

                    Dim cp As New ConnectionPoint
                    cp.VisualType = PortVisualType.FilledRectange
                    cp.Position = Position.MiddleRight
                    cp.Visible = False
                    CType(lin, Syncfusion.Windows.Forms.Diagram.Node).Ports.Add(cp)

                    Diagram1.Model.AppendChild(lin)
                    pDizionarioCen.Item(rdrW.Name).Add(Diagram1.Model.ChildCount - 1)

                    'disegno la centrale aggiungendo un livello di sagoma sul lato destro
                    'definisco il rettangolo da inserire nel diagramma
                    rdrW = New RoundRect(X + larghezzaCen / 2.0F, Y - altezzaCen / 2.0F, altezzaPannelli, altezzaCen, margineOrizzUI, 0)
                    ' In this layout the side strip is always to the right of the plant box. For a
                    ' box centred at 650 it spans 750 to 800 when the strip is 50 wide.
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                    rdrW.FillStyle.Color = grigio230
                    rdrW.FillStyle.ForeColor = grigio77

                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetX = 4
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.OffsetY = 4
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Color = Color.Black
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.ColorAlphaFactor = 16
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).ShadowStyle.Visible = True

                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                    CType(rdrW, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False


                    Diagram1.Model.AppendChild(rdrW)

                    If centraliCorr.Item(indice).generatori_XML.Count > 0 Then

                        Select Case True

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clGeneratore_Gas_CombustibileFossile
                                If centraliCorr.Item(indice).generatori_XML.Item(0).Pn(False, False) > 50 Then
                                    pannello = New BitmapNode(My.Resources.schema_caldaiagrande)
                                    ia = My.Resources.schema_caldaiagrande.Height / My.Resources.schema_caldaiagrande.Width
                                Else
                                    pannello = New BitmapNode(My.Resources.schema_caldaia)
                                    ia = My.Resources.schema_caldaia.Height / My.Resources.schema_caldaia.Width
                                End If

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clPompaDiCalore
                                If CType(centraliCorr.Item(indice).generatori_XML.Item(0), clPompaDiCalore).PompaGeotermica Then
                                    pannello = New BitmapNode(My.Resources.schema_pdcgeo)
                                    ia = My.Resources.schema_pdcgeo.Height / My.Resources.schema_pdcgeo.Width
                                Else
                                    If centraliCorr.Item(indice).generatori_XML.Item(0).Pn(False, False) > 50 Then
                                        pannello = New BitmapNode(My.Resources.schema_pdcgrande)
                                        ia = My.Resources.schema_pdcgrande.Height / My.Resources.schema_pdcgrande.Width
                                    Else
                                        pannello = New BitmapNode(My.Resources.schema_pdcsemplice)
                                        ia = My.Resources.schema_pdcsemplice.Height / My.Resources.schema_pdcsemplice.Width
                                    End If
                                End If

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clGeneratore_Biomassa
                                pannello = New BitmapNode(My.Resources.schema_biomassa)
                                ia = My.Resources.schema_biomassa.Height / My.Resources.schema_biomassa.Width

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clTeleriscaldamento
                                pannello = New BitmapNode(My.Resources.schema_teleriscaldamento)
                                ia = My.Resources.schema_teleriscaldamento.Height / My.Resources.schema_teleriscaldamento.Width

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clCogeneratori
                                pannello = New BitmapNode(My.Resources.schema_cogeneratore)
                                ia = My.Resources.schema_cogeneratore.Height / My.Resources.schema_cogeneratore.Width

                            Case TypeOf centraliCorr.Item(indice).generatori_XML.Item(0) Is clGeneratore_EnergiaElettrica
                                pannello = New BitmapNode(My.Resources.schema_boiler)
                                ia = My.Resources.schema_boiler.Height / My.Resources.schema_boiler.Width

                            Case Else
                                pannello = Nothing

                        End Select

                        If pannello IsNot Nothing Then
                            ' The image is centred on the strip, sized at 80% of its width with
                            ' the bitmap's aspect ratio, and locked like the boxes.
                            pannello.PinPoint = New PointF(X + larghezzaCen / 2.0F + altezzaPannelli / 2.0F, Y)
                            pannello.Size = New SizeF(0.8 * altezzaPannelli, 0.8 * altezzaPannelli * ia)
                            pannello.LineStyle.LineWidth = 0

                            pannello.EditStyle.AllowDelete = False
                            pannello.EditStyle.AllowChangeHeight = False
                            pannello.EditStyle.AllowChangeWidth = False
                            pannello.EditStyle.AllowMoveX = False
                            pannello.EditStyle.AllowMoveY = False
                            pannello.EditStyle.AllowRotate = False

                            Diagram1.Model.AppendChild(pannello)
                        End If

                    Else 'non ha generatori inseriti

                        ' A plant with no generators gets the label "VUOTA!" in bold on its strip,
                        ' and the strip is filled red instead of getting an image.
                        rdrW.Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label())
                        rdrW.Labels(0).Text = "VUOTA!"
                        rdrW.Labels(0).FontStyle.Family = "Segoe UI"
                        rdrW.Labels(0).FontStyle.Bold = True
                        rdrW.Labels(0).FontStyle.Size = 9
                        rdrW.Labels(0).Position = Syncfusion.Windows.Forms.Diagram.Position.Center
                        rdrW.Labels(0).HorizontalAlignment = StringAlignment.Center
                        rdrW.Labels(0).UpdatePosition = True

                        rdrW.FillStyle.Color = Color.Red

                    End If

                    'inserisco il pannello solare se la centrale ha relativo collegamento
                    scostamento = 10
                    ' The same single-match search as in the two-column layout, restricted to
                    ' "STATODIFATTO" panels. The first matching panel is drawn and the loop ends.
                    For ispannello = 0 To ClGlobal.edificio.SolariTermici.Count - 1
                        If ClGlobal.edificio.SolariTermici.Item(ispannello).Stato = "STATODIFATTO" Then

                            If ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoW And ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoH Then
                                If centraliCorr.Item(indice).Serve_H AndAlso centraliCorr.Item(indice).Serve_W Then
                                    If centraliCorr.Item(indice).GUID_SI_H = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_H Then
                                        If centraliCorr.Item(indice).GUID_SI_W = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_W Then
                                            'disegno un pannello solare
                                            da = New RoundRect(X + larghezzaCen - margineOrizzCen / 2.0F + scostamento, Y - altezzaCen / 2.0F, margineOrizzCen, altezzaCen, margineOrizzUI, 0)
                                            ' Here every matching panel goes right of the strip.
                                            ' With X = 650: 650 + 200 - 50 + 10 = 810. The strip
                                            ' ends at 800, so the panel starts 10 pixels past it.
                                            da = DisegnaPannelloSolareTermico(da, ispannello, altezzaPannelli, centraliCorr.Item(indice).GUID)
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If

                            If ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoH And ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoW = False Then
                                If centraliCorr.Item(indice).Serve_H Then
                                    If centraliCorr.Item(indice).GUID_SI_H = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_H Then
                                        'disegno un pannello solare
                                        da = New RoundRect(X + larghezzaCen - margineOrizzCen / 2.0F + scostamento, Y - altezzaCen / 2.0F, margineOrizzCen, altezzaCen, margineOrizzUI, 0)
                                        da = DisegnaPannelloSolareTermico(da, ispannello, altezzaPannelli, centraliCorr.Item(indice).GUID)
                                        Exit For
                                    End If
                                End If
                            End If

                            If ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoW And ClGlobal.edificio.SolariTermici.Item(ispannello).boolServoH = False Then
                                If centraliCorr.Item(indice).Serve_W Then
                                    If centraliCorr.Item(indice).GUID_SI_W = ClGlobal.edificio.SolariTermici.Item(ispannello).GUID_SI_W Then
                                        'disegno un pannello solare
                                        da = New RoundRect(X + larghezzaCen - margineOrizzCen / 2.0F + scostamento, Y - altezzaCen / 2.0F, margineOrizzCen, altezzaCen, margineOrizzUI, 0)
                                        da = DisegnaPannelloSolareTermico(da, ispannello, altezzaPannelli, centraliCorr.Item(indice).GUID)
                                        Exit For
                                    End If
                                End If

                            End If

                        End If

                    Next ispannello

                    ' Moves to the next plant centre, one box height plus one gap lower.
                    Y = Y + altezzaCen + gapOrizzCen

                Next

            End If

            'inserisco i link tra centrali ed unità immobiliari
            Dim nomiCentrali As List(Of String)
            nomiCentrali = Nothing
            ' listaCentraliUI holds a key made of the plant GUID followed by the unit GUID for
            ' every connector drawn. A pair is therefore linked once even if the list from
            ' getCentrali repeats it, and pDizionarioLink.Add never receives the same connector
            ' name twice.
            Dim listaCentraliUI As New List(Of String)

            ' The link pass walks the same unit range as the box pass. Every name it looks up must
            ' already exist in the model.
            For indice = idCorrente To fineNavigazione

                If indice > idMax Then Exit For
                'Estraggo le centrali collegate determinando se riscaldamento/acqua calda/raffrescamento
                Select Case cmbServizio.SelectedIndex
                    Case 0
                        nomiCentrali = getCentraliH(ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                    Case 1
                        nomiCentrali = getCentraliW(ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                    Case 2
                        nomiCentrali = getCentraliC(ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                End Select

                ' Heating and hot water share this branch and cooling uses the Else branch. Only
                ' one service branch runs per call.
                If cmbServizio.SelectedIndex <> 2 Then

                    ' In the aereo layout the heating connectors attach to the unit's left stub
                    ' "U2|"; otherwise they attach to the right stub "U1|".
                    If aereo Then
                        linH = Diagram1.Model.GetChildByName("U2|" & ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                    Else
                        linH = Diagram1.Model.GetChildByName("U1|" & ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                    End If

                    If cmbServizio.SelectedIndex = 0 Then
                        'inserisco le linee di collegamento verso le sagome del riscaldamento
                        For Each sagomaH As String In nomiCentrali
                            'da UnitaImmob. a centrale
                            'verifico che la centrale sia effettivamente collegata all'unità immobiliare
                            Dim nomeArco As String = sagomaH.Split("|")(0) & ClGlobal.edificio.UnitàImmobiliari(indice).GUID
                            ' This check skips a plant–unit pair that already has a connector.
                            If listaCentraliUI.Contains(nomeArco) = False Then
                                ' The connector starts at PointF.Empty and ends at the unit box's
                                ' centre port position. Its tail and head are then attached to the
                                ' plant and unit stub ports further down, which places it between
                                ' the stubs.
                                Dim sl As LineConnector = New LineConnector(PointF.Empty, dizPosizioneUI.Item(ClGlobal.edificio.UnitàImmobiliari(indice).GUID))
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False

                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineWidth = 1
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                                ' Connectors for every service go on layer 5, apart from the plant
                                ' and unit layers.
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(5))
                                ' The connector name is "H|", then the unit GUID, "|", and the
                                ' full plant string, so it is unique per unit–plant pair and is
                                ' the key in pDizionarioLink.
                                CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name = "H|" + ClGlobal.edificio.UnitàImmobiliari(indice).GUID & "|" & sagomaH
                                Diagram1.Model.AppendChild(sl)

                                'aggiungo il link al dizionario
                                Dim chiaveUI As String
                                chiaveUI = "U|" + ClGlobal.edificio.UnitàImmobiliari(indice).GUID
                                ' Three indices go into the unit's list: the connector just
                                ' appended (ChildCount - 1), the plant box and the plant stub. The
                                ' plant items are found by their rebuilt "C|" and "A" names.
                                pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.ChildCount - 1)
                                pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("C|" & sagomaH.Split("|")(0))))
                                pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("A" & sagomaH.Split("|")(0))))

                                'mappo il percorso di collegamento dalla centrale combo (riscaldamento + ecc.) verso l'unità immobiliare

                                Dim chiaveCen As String
                                chiaveCen = "C|" & sagomaH.Split("|")(0)
                                ' The plant's list receives the connector, the unit box and the
                                ' right stub, and in the aereo layout also the left stub. The same
                                ' plant therefore collects these entries once for each linked
                                ' unit.
                                pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.ChildCount - 1)
                                pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(chiaveUI)))
                                pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))

                                If aereo Then
                                    'se il servizio 'combo' è presente per le UI nel lato destro allora aggiungo la relazione verso l'altro lato
                                    pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U2|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))
                                End If

                                'mappo il percorso di collegamento dall'unità immobiliare alla centrale 
                                pDizionarioLink.Add(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name, New List(Of Integer))
                                ' The connector's own list is, in order: connector, unit box,
                                ' right unit stub, plant box and plant stub.
                                pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.ChildCount - 1)
                                pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(chiaveUI)))
                                pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))
                                pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("C|" & sagomaH.Split("|")(0))))
                                pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("A" & sagomaH.Split("|")(0))))

                                'Abbellimento aggiunto: aggiungo il nome della sagoma sulla linea di collegamento

                                Dim sg As Line
                                sg = CType(Diagram1.Model.GetChildByName("A" & sagomaH.Split("|")(0)), Line)

                                ' The connector's tail is attached to the plant stub's port at
                                ' index 1, tying this end to the plant.
                                sg.Ports.Item(1).Connect(CType(sl, ConnectorBase).TailEndPoint)
                                sg.Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label())
                                ' The stub label shows the second part of the plant string, in
                                ' horizontal orientation on a white background.
                                sg.Labels(0).Text = sagomaH.Split("|")(1)
                                sg.Labels(0).Orientation = LabelOrientation.Horizontal
                                sg.Labels(0).AdjustRotateAngle = True

                                sg.Labels(0).FontStyle.Family = "Segoe UI"
                                sg.Labels(0).BackgroundStyle.Color = Color.White
                                sg.Labels(0).FontStyle.Size = 9

                                ' The head is attached to the chosen unit stub's port, so the
                                ' connector runs from that stub to the plant stub.
                                CType(linH, Syncfusion.Windows.Forms.Diagram.Node).Ports.Item(1).Connect(CType(sl, ConnectorBase).HeadEndPoint)

                                ' The pair is recorded so that a repeated plant string for this
                                ' unit adds no second connector.
                                listaCentraliUI.Add(nomeArco)
                            End If

                        Next
                    End If

                    'inserisco le linee di collegamento verso le sagome dell'acqua calda sanitaria
                    If cmbServizio.SelectedIndex = 1 Then
                        ' For hot water the connector always uses the right stub "U1|", whatever
                        ' the aereo setting. The plant list is read again with getCentraliW.
                        linH = Diagram1.Model.GetChildByName("U1|" & ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                        nomiCentrali = getCentraliW(ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)

                        'inserisco le linee di collegamento verso le sagome dell'acqua calda sanitaria
                        For Each sagomaW As String In nomiCentrali
                            'da UnitaImmob. a centrale

                            'verifico che la centrale sia effettivamente collegata all'unità immobiliare
                            Dim nomeArco As String = sagomaW.Split("|")(0) & ClGlobal.edificio.UnitàImmobiliari(indice).GUID

                            ' The same duplicate check as for heating, using the plant and unit
                            ' GUID pair.
                            If listaCentraliUI.Contains(nomeArco) = False Then

                                Dim sw As LineConnector = New LineConnector(PointF.Empty, dizPosizioneUI.Item(ClGlobal.edificio.UnitàImmobiliari(indice).GUID))

                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineWidth = 1
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                                ' Hot-water connectors are named "W|", then the unit GUID, "|",
                                ' and the full plant string. This name is their key in
                                ' pDizionarioLink.
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Name = "W|" + ClGlobal.edificio.UnitàImmobiliari(indice).GUID & "|" & sagomaW
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(5))

                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                                CType(sw, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False

                                Diagram1.Model.AppendChild(sw)

                                'aggiungo il link al dizionario
                                Dim chiaveUI As String
                                chiaveUI = "U|" + ClGlobal.edificio.UnitàImmobiliari(indice).GUID
                                ' The dictionaries are filled in the same order as for heating, so
                                ' code reading pDizionarioUI, pDizionarioCen or pDizionarioLink
                                ' sees the same layout for both services.
                                pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.ChildCount - 1)
                                pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("C|" & sagomaW.Split("|")(0))))
                                pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("A" & sagomaW.Split("|")(0))))

                                Dim chiaveCen As String
                                chiaveCen = "C|" & sagomaW.Split("|")(0)
                                pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.ChildCount - 1)
                                pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(chiaveUI)))
                                pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))

                                If aereo Then
                                    'se il servizio 'combo' è presente per le UI nel lato destro allora aggiungo la relazione verso l'altro lato
                                    pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U2|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))
                                End If

                                pDizionarioLink.Add(CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Name, New List(Of Integer))
                                pDizionarioLink.Item(CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.ChildCount - 1)
                                pDizionarioLink.Item(CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(chiaveUI)))
                                pDizionarioLink.Item(CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))
                                pDizionarioLink.Item(CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("C|" & sagomaW.Split("|")(0))))
                                pDizionarioLink.Item(CType(sw, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("A" & sagomaW.Split("|")(0))))

                                'Abbellimento aggiunto: aggiungo il nome della sagoma sulla linea di collegamento
                                Dim sg As Line
                                sg = CType(Diagram1.Model.GetChildByName("A" & sagomaW.Split("|")(0)), Line)

                                ' The tail goes to the plant stub and the head to the unit's right
                                ' stub, and the plant name is written on the plant stub.
                                sg.Ports.Item(1).Connect(CType(sw, ConnectorBase).TailEndPoint)
                                sg.Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label())
                                sg.Labels(0).Text = sagomaW.Split("|")(1)
                                sg.Labels(0).Orientation = LabelOrientation.Horizontal
                                sg.Labels(0).AdjustRotateAngle = True
                                sg.Labels(0).FontStyle.Family = "Segoe UI"
                                sg.Labels(0).BackgroundStyle.Color = Color.White
                                sg.Labels(0).FontStyle.Size = 9

                                CType(linH, Syncfusion.Windows.Forms.Diagram.Node).Ports.Item(1).Connect(CType(sw, ConnectorBase).HeadEndPoint)

                                listaCentraliUI.Add(nomeArco)
                                listaCentraliUI.Add(nomeArco)
                            End If
                        Next
                    End If
                Else
                    'inserisco le linee di raffrescamento
                    linH = Diagram1.Model.GetChildByName("U1|" & ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)
                    ' Cooling connectors always start from the right stub "U1|", with plants from
                    ' getCentraliC.
                    nomiCentrali = getCentraliC(ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)

                    'inserisco le linee di collegamento verso le sagome del condizionamento
                    For Each sagoma As String In nomiCentrali
                        'da UnitaImmob. a centrale

                        'verifico che la centrale sia effettivamente collegata all'unità immobiliare
                        Dim nomeArco As String = sagoma.Split("|")(0) & ClGlobal.edificio.UnitàImmobiliari(indice).GUID
                        ' The same duplicate check, keyed on plant GUID plus unit GUID.
                        If listaCentraliUI.Contains(nomeArco) = False Then

                            Dim sl As LineConnector = New LineConnector(PointF.Empty, dizPosizioneUI.Item(ClGlobal.edificio.UnitàImmobiliari(indice).GUID))
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineWidth = 1
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).LineStyle.LineColor = grigio77
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Layers.Add(Diagram1.Model.Layers(5))
                            ' Cooling connectors use "C|" followed by the unit GUID and the full
                            ' plant string. This is the same prefix as the plant boxes, but the
                            ' full name differs from any plant box name.
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name = "C|" + ClGlobal.edificio.UnitàImmobiliari(indice).GUID & "|" & sagoma

                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowDelete = False
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeHeight = False
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowChangeWidth = False
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveX = False
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowMoveY = False
                            CType(sl, Syncfusion.Windows.Forms.Diagram.Node).EditStyle.AllowRotate = False

                            Diagram1.Model.AppendChild(sl) 'aggiunto a seguito dei test col cliente!!!
                            'aggiungo il link al dizionario
                            Dim chiaveUI As String
                            chiaveUI = "U|" + ClGlobal.edificio.UnitàImmobiliari(indice).GUID
                            ' Dictionary entries follow the same order as for the other services:
                            ' unit gets connector, plant box and plant stub; plant gets connector,
                            ' unit box and stubs; the connector gets its five-entry list.
                            pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.ChildCount - 1)
                            pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("C|" & sagoma.Split("|")(0))))
                            pDizionarioUI.Item(chiaveUI).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("A" & sagoma.Split("|")(0))))

                            'mappo il percorso di collegamento dalla centrale combo (riscaldamento + ecc.) verso l'unità immobiliare
                            Dim chiaveCen As String
                            chiaveCen = "C|" & sagoma.Split("|")(0)
                            pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.ChildCount - 1)
                            pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(chiaveUI)))
                            pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))

                            If aereo Then
                                'se il servizio 'combo' è presente per le UI nel lato destro allora aggiungo la relazione verso l'altro lato
                                pDizionarioCen.Item(chiaveCen).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U2|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))
                            End If

                            'mappo il percorso di collegamento dall'unità immobiliare alla centrale 
                            pDizionarioLink.Add(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name, New List(Of Integer))
                            pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.ChildCount - 1)
                            pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName(chiaveUI)))
                            pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("U1|" + ClGlobal.edificio.UnitàImmobiliari.Item(indice).GUID)))
                            pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("C|" & sagoma.Split("|")(0))))
                            pDizionarioLink.Item(CType(sl, Syncfusion.Windows.Forms.Diagram.Node).Name).Add(Diagram1.Model.GetChildIndex(Diagram1.Model.GetChildByName("A" & sagoma.Split("|")(0))))

                            'Abbellimento aggiunto: aggiungo il nome della sagoma sulla linea di collegamento
                            Dim sg As Line
                            sg = CType(Diagram1.Model.GetChildByName("A" & sagoma.Split("|")(0)), Line)
                            ' The tail goes to the plant stub and the head, further down, to the
                            ' unit's right stub; the plant name is written on the plant stub.
                            sg.Ports.Item(1).Connect(CType(sl, ConnectorBase).TailEndPoint)
                            sg.Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label())
                            sg.Labels(0).Text = sagoma.Split("|")(1)
                            sg.Labels(0).Orientation = LabelOrientation.Horizontal
                            sg.Labels(0).AdjustRotateAngle = True

                            sg.Labels(0).FontStyle.Family = "Segoe UI"
                            sg.Labels(0).BackgroundStyle.Color = Color.White
                            sg.Labels(0).FontStyle.Size = 9

                            CType(linH, Syncfusion.Windows.Forms.Diagram.Node).Ports.Item(1).Connect(CType(sl, ConnectorBase).HeadEndPoint)
                            listaCentraliUI.Add(nomeArco)
                        End If
                    Next
                End If
            Next

            ' Closed only here, after every plant's generators have been loaded in either layout.
            connessione.Close()

            ' The page is set one pixel smaller than the control in each direction, matching the
            ' area the layout was computed for.
            Diagram1.Model.DocumentSize = New PageSize(Diagram1.Width - 1, Diagram1.Height - 1)
            ' Transparent selection handles keep handles from showing on the locked nodes.
            Diagram1.View.HandleRenderer.HandleColor = Color.Transparent
            Diagram1.View.HandleRenderer.HandleColor = Color.Transparent

            ' Ends the batch opened with BeginUpdate, so the model is applied as a whole.
            Diagram1.Model.EndUpdate()

            Diagram1.View.SelectionList.Clear()
            ' The view is shown at actual size because every coordinate above is in the control's
            ' own pixels.
            Diagram1.View.ZoomType = ZoomType.ZoomToActual
            Diagram1.View.ZoomToActual()

            ' Clears the controller's selection too, so nothing remains selected after the
            ' rebuild.
            Diagram1.Controller.SelectionList.Clear()
        End With

    End Sub

#End Region


End Class
