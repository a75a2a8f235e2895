' Turns the shared bridge model ilPonte into Eyeshot entities on ViewportLayout1: refinement
' segments, construction lines, dimensions and callouts, boundary conditions, and measure segments
' with their calculation polylines. Each drawing routine rounds coordinates to five decimals,
' collects its entities in a local list, and inserts the whole batch at index 0 of the viewport's
' entity collection in one call. Every entity carries an EntityData string made of a one-letter
' kind, the model item's GUID and, for most kinds, its list index, so a picked entity can be
' traced back to its item. On Error Resume Next lets an item that fails be passed over instead of
' aborting the drawing. The remaining routines reset state, reload the view, zoom and change the
' selection.
Imports Eyeshot.Graphics.Drawing
Imports BRALEREX.PontiTermici
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports Meta.Numerics.Matrices
Imports PONTITERMICI.Analisi
Imports PONTITERMICI.clsDATI_ANALISI_SUPERFICIALE_PONTE
Imports PONTITERMICI.Utente
Imports PONTITERMICI.VisualizzaRisultato
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Globale
Imports TERMOLOG.Archivi.PontiTermici
Imports BRALEREX.Viewer.clsColori

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl





    ''' <summary>
    ''' Draws each refinement segment as a green line. Its EntityData is only "I|GUID", with no
    ''' index field, unlike the other kinds drawn here.
    ''' </summary>
    Public Sub Disegna_Infittimenti()

        ' Errors do not stop the loop; execution carries on at the next statement, so the
        ' remaining segments are still drawn.
        On Error Resume Next

        Dim ics1 As Double
        Dim ips1 As Double
        Dim ics2 As Double
        Dim ips2 As Double


        Dim objEntitiesToAdd As List(Of devDept.Eyeshot.Entities.Entity) = New List(Of devDept.Eyeshot.Entities.Entity)

        For id = 0 To Globale.ilPonte.SegmentiInfittimento.Count - 1

            ' Rounding to five decimals gives all drawing routines the same coordinates, e.g.
            ' 1.2345678 becomes 1.23457.
            ics1 = Math.Round(ilPonte.SegmentiInfittimento(id).PuntoA.x, 5)
            ips1 = Math.Round(ilPonte.SegmentiInfittimento(id).PuntoA.y, 5)
            ics2 = Math.Round(ilPonte.SegmentiInfittimento(id).PuntoB.x, 5)
            ips2 = Math.Round(ilPonte.SegmentiInfittimento(id).PuntoB.y, 5)

            Dim l2 As New devDept.Eyeshot.Entities.Line(ics1, ips1, ics2, ips2)
            l2.LayerName = pInfittimenti
            l2.ColorMethod = colorMethodType.byEntity
            l2.Color = Color.Green
            l2.EntityData = "I|" + ilPonte.SegmentiInfittimento.Item(id).GUID
            ' The weight is 5.25. It only takes effect because LineWeightMethod is set to byEntity
            ' on the next line.
            l2.LineWeight = 1.5 * 3.5
            l2.LineWeightMethod = colorMethodType.byEntity
            objEntitiesToAdd.Add(l2)

        Next

        ' A single batched insert at index 0 places the new lines ahead of entities already in the
        ' collection.
        ViewportLayout1.Entities.InsertRange(0, objEntitiesToAdd)


    End Sub
    ''' <summary>
    ''' Draws construction lines in each item's own colour at weight 1.
    ''' </summary>
    Public Sub Disegna_LineeDiCostruzione()

        On Error Resume Next

        Dim ics1 As Double
        Dim ips1 As Double
        Dim ics2 As Double
        Dim ips2 As Double


        Dim objEntitiesToAdd As List(Of devDept.Eyeshot.Entities.Entity) = New List(Of devDept.Eyeshot.Entities.Entity)

        For id = 0 To Globale.ilPonte.LineeCostruzione.Count - 1

            ics1 = Math.Round(ilPonte.LineeCostruzione(id).PuntoA.x, 5)
            ips1 = Math.Round(ilPonte.LineeCostruzione(id).PuntoA.y, 5)
            ics2 = Math.Round(ilPonte.LineeCostruzione(id).PuntoB.x, 5)
            ips2 = Math.Round(ilPonte.LineeCostruzione(id).PuntoB.y, 5)

            Dim l2 As New devDept.Eyeshot.Entities.Line(ics1, ips1, ics2, ips2)
            l2.LayerName = pLineeDiCostruzione
            l2.ColorMethod = colorMethodType.byEntity
            l2.Color = ilPonte.LineeCostruzione(id).Colore
            ' The trailing index is the item's position in LineeCostruzione, so it identifies the
            ' item only while that list keeps its order.
            l2.EntityData = "D|" + ilPonte.LineeCostruzione.Item(id).GUID + "|" + id.ToString
            l2.LineWeight = 1
            l2.LineWeightMethod = colorMethodType.byEntity
            objEntitiesToAdd.Add(l2)

        Next

        ViewportLayout1.Entities.InsertRange(0, objEntitiesToAdd)


    End Sub

    ''' <summary>
    ''' Builds a linear dimension for each entry in Quote and a text with an optional leader for
    ''' each entry in Callout, then inserts all of them together.
    ''' </summary>
    Public Sub Disegna_Quote()

        On Error Resume Next

        Dim PuntoA_IN_X As Double
        Dim PuntoA_IN_Y As Double
        Dim PuntoB_IN_X As Double
        Dim PuntoB_IN_Y As Double
        Dim PuntoC_IN_X As Double
        Dim PuntoC_IN_Y As Double


        Dim objEntitiesToAdd As List(Of devDept.Eyeshot.Entities.Entity) = New List(Of devDept.Eyeshot.Entities.Entity)

        Dim Quota As LinearDim

        Dim dimPlane As Plane
        Dim dim1 As Double
        Dim dim2 As Double
        Dim dist As Double

        Dim altezzaTestoQuota As Double = 0.05
        Dim dimTextHeight As Double = 0.05

        ' The 0.05 initial values are placeholders; CalcolaFont supplies the default text height
        ' used when an entry has no height of its own.
        dimTextHeight = CalcolaFont()

        Dim vettoreAB As Vector3D
        Dim tmpVec As Vector3D

        For id = 0 To ilPonte.Quote.Count - 1

            ' Clearing here means the check after construction sees only errors raised for this
            ' entry.
            Err.Clear()

            PuntoA_IN_X = Math.Round(ilPonte.Quote(id).PuntoA.x, 5)
            PuntoA_IN_Y = Math.Round(ilPonte.Quote(id).PuntoA.y, 5)
            PuntoB_IN_X = Math.Round(ilPonte.Quote(id).PuntoB.x, 5)
            PuntoB_IN_Y = Math.Round(ilPonte.Quote(id).PuntoB.y, 5)
            PuntoC_IN_X = Math.Round(ilPonte.Quote(id).PuntoC.x, 5)
            PuntoC_IN_Y = Math.Round(ilPonte.Quote(id).PuntoC.y, 5)

            ' This is the horizontal distance between A and B. It decides whether the dimension is
            ' treated as vertical.
            dim1 = Math.Abs(PuntoA_IN_X - PuntoB_IN_X)

            ' A TextHeight of zero selects the default height. Otherwise the value is divided by
            ' 1000, e.g. 250 gives 0.25.
            If ilPonte.Quote(id).TextHeight = 0 Then
                altezzaTestoQuota = dimTextHeight
            Else
                altezzaTestoQuota = ilPonte.Quote(id).TextHeight / 1000
            End If


            ' When A and B share x within 0.001, the XY plane cannot measure them, so a plane is
            ' built with its X axis along AB. For A(0,0) and B(0,2), AB is (0,2,0) and Z×AB is
            ' (-2,0,0), so the plane's Y axis points to negative x.
            If dim1 <= 0.001 Then

                vettoreAB = New Vector3D(New Point3D(PuntoA_IN_X, PuntoA_IN_Y, 0), New Point3D(PuntoB_IN_X, PuntoB_IN_Y, 0))
                tmpVec = Vector3D.Cross(Vector3D.AxisZ, vettoreAB)
                dimPlane = New Plane(New Point3D(PuntoA_IN_X, PuntoA_IN_Y, 0), vettoreAB, tmpVec)


                Quota = New LinearDim(dimPlane, New Point3D(PuntoA_IN_X, PuntoA_IN_Y, 0), New Point3D(PuntoB_IN_X, PuntoB_IN_Y, 0), New Point3D(PuntoC_IN_X, PuntoC_IN_Y, 0), altezzaTestoQuota)
                dist = Math.Abs(PuntoC_IN_X - PuntoA_IN_X)

            Else
                ' Otherwise the dimension lies in the XY plane, and C sets where the dimension
                ' line is placed.
                Quota = New LinearDim(Plane.XY, New Point2D(PuntoA_IN_X, PuntoA_IN_Y), New Point2D(PuntoB_IN_X, PuntoB_IN_Y), New Point2D(PuntoC_IN_X, PuntoC_IN_Y), altezzaTestoQuota)
                dist = Math.Abs(PuntoC_IN_Y - PuntoA_IN_Y)
            End If

            ' Skipping the entry matters because Quota is declared outside the loop. Without this,
            ' a failed construction would leave the previous dimension to be modified and added a
            ' second time.
            If Err.Number <> 0 Then Continue For

            Quota.TextLocation = ilPonte.Quote(id).TextLocation
            Quota.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.TopCenter
            Quota.SuppressTrailingZeros = False

            ' The number of decimals follows the scale by exact equality. A scale of 1 shows 2
            ' decimals, 100 shows 1, and any other value, e.g. 1000, shows none.
            Select Case ilPonte.ScalaQuote
                Case 1.0
                    Quota.Precision = 2
                Case 100.0
                    Quota.Precision = 1
                Case Else
                    Quota.Precision = 0

            End Select

            Quota.LeftArrowhead = ilPonte.Quote(id).Freccia
            Quota.RightArrowhead = ilPonte.Quote(id).Freccia

            Quota.LayerName = pQuote

            Quota.ColorMethod = colorMethodType.byEntity

            Quota.Color = ilPonte.Quote(id).Colore

            ' With a zero offset, the extension lines start exactly at the measured points.
            Quota.ExtLineOffset = 0


            Quota.EntityData = "Q|" & ilPonte.Quote.Item(id).GUID & "|" & id.ToString

            Quota.LineWeight = 0.5 * 0.1
            Quota.LineWeightMethod = colorMethodType.byEntity

            ' The measured length is multiplied by ScalaQuote. For example, 1.25 at scale 100 is
            ' shown as 125.0 with one decimal.
            Quota.LinearScale = ilPonte.ScalaQuote

            ' The gap is a third of the text height, e.g. 0.06 gives 0.02.
            Quota.TextGap = altezzaTestoQuota / 3

            Quota.TextPrefix = ilPonte.Quote(id).PreFisso
            Quota.TextSuffix = ilPonte.Quote(id).PostFisso

            objEntitiesToAdd.Add(Quota)

        Next



        ' Unlike the dimension loop, this loop does not clear Err.
        For id = 0 To ilPonte.Callout.Count - 1

            PuntoA_IN_X = Math.Round(ilPonte.Callout(id).PuntoA.x, 5)
            PuntoA_IN_Y = Math.Round(ilPonte.Callout(id).PuntoA.y, 5)
            PuntoB_IN_X = Math.Round(ilPonte.Callout(id).PuntoB.x, 5)
            PuntoB_IN_Y = Math.Round(ilPonte.Callout(id).PuntoB.y, 5)

            dim1 = Math.Abs(PuntoA_IN_X - PuntoB_IN_X)
            ' HFont is divided by 1000, e.g. 200 gives a text height of 0.2.
            dim2 = ilPonte.Callout(id).HFont / 1000


            ' The text is anchored at B, raised by a quarter of its height (0.05 for a height of
            ' 0.2), and prefixed with two spaces so it does not touch the leader.
            Dim testo As New devDept.Eyeshot.Entities.MultilineText(PuntoB_IN_X, PuntoB_IN_Y + (dim2 / 4), "  " & ilPonte.Callout(id).Testo, 10, dim2, 1.1 * dim2) ' altezza testo

            testo.LayerName = pCallOut

            testo.ColorMethod = colorMethodType.byEntity
            testo.Color = ilPonte.Callout(id).Colore
            ' Entries marked SoloTesto get the "W" kind and no leader line. All others get "E" and
            ' are given a leader below.
            If ilPonte.Callout(id).SoloTesto = False Then
                testo.EntityData = "E|" & ilPonte.Callout.Item(id).GUID & "|" & id.ToString
            Else
                testo.EntityData = "W|" & ilPonte.Callout.Item(id).GUID & "|" & id.ToString
            End If


            testo.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.BottomLeft

            objEntitiesToAdd.Add(testo)

            If ilPonte.Callout(id).SoloTesto = False Then

                Dim logiodim As Boolean = (dim1 < 0.001)

                Dim puntiLINEA As New List(Of Point2D)
                puntiLINEA.Add(New Point2D(PuntoA_IN_X, PuntoA_IN_Y))
                puntiLINEA.Add(New Point2D(PuntoB_IN_X, PuntoB_IN_Y))

                ' A positive LLinea adds a horizontal shoulder to the right of B. For B at (2,1)
                ' and LLinea 500, the third point is (2.5,1).
                If ilPonte.Callout(id).LLinea > 0 Then
                    puntiLINEA.Add(New Point2D(PuntoB_IN_X + ilPonte.Callout(id).LLinea / 1000, PuntoB_IN_Y))
                End If

                Dim callOutLinea As New LinearPath(Plane.XY, puntiLINEA.ToArray)

                callOutLinea.LayerName = pCallOut

                callOutLinea.ColorMethod = colorMethodType.byEntity
                callOutLinea.Color = ilPonte.Callout(id).Colore
                ' The leader uses the same EntityData as its text, so picking either one resolves
                ' to the same callout.
                callOutLinea.EntityData = "E|" & ilPonte.Callout.Item(id).GUID & "|" & id.ToString

                callOutLinea.LineWeight = 0.5 * 0.5
                callOutLinea.LineWeightMethod = colorMethodType.byEntity

                objEntitiesToAdd.Add(callOutLinea)
            End If

        Next id

        ViewportLayout1.Entities.InsertRange(0, objEntitiesToAdd)


    End Sub

    ''' <summary>
    ''' Draws the boundary conditions, passing their rounded endpoints, position, GUID and index to
    ''' Disegna_CreaCondizioneAlContorno.
    ''' </summary>
    Public Sub Disegna_CondizioniAlContorno()

        On Error Resume Next


        Dim ics1 As Double
        Dim ips1 As Double
        Dim ics2 As Double
        Dim ips2 As Double

        Dim objEntitiesToAdd As List(Of devDept.Eyeshot.Entities.Entity) = New List(Of devDept.Eyeshot.Entities.Entity)

        Dim el2 As devDept.Eyeshot.Entities.Line

        For id = 0 To Globale.ilPonte.CondizioniAlContorno.Count - 1

            ics1 = Math.Round(ilPonte.CondizioniAlContorno(id).PuntoA.x, 5)
            ips1 = Math.Round(ilPonte.CondizioniAlContorno(id).PuntoA.y, 5)
            ics2 = Math.Round(ilPonte.CondizioniAlContorno(id).PuntoB.x, 5)
            ips2 = Math.Round(ilPonte.CondizioniAlContorno(id).PuntoB.y, 5)

            el2 = Disegna_CreaCondizioneAlContorno(ics1, ips1, ics2, ips2, ilPonte.CondizioniAlContorno(id).Posizione, ilPonte.CondizioniAlContorno(id).GUID, id)
            objEntitiesToAdd.Add(el2)

        Next
        ViewportLayout1.Entities.InsertRange(0, objEntitiesToAdd)

    End Sub
    ''' <summary>
    ''' Builds one boundary-condition line of weight 3, coloured by its position, and tags it
    ''' "C|GUID|index".
    ''' </summary>
    Public Function Disegna_CreaCondizioneAlContorno(ByVal ics1 As Double, ByVal ips1 As Double, ByVal ics2 As Double, ByVal ips2 As Double, ByVal posizione As E_POSIZIONE, ByVal GUID As String, ByVal id As Integer) As devDept.Eyeshot.Entities.Entity

        On Error Resume Next

        Dim l2 As New devDept.Eyeshot.Entities.Line(ics1, ips1, ics2, ips2)
        l2.ColorMethod = colorMethodType.byEntity
        l2.LayerName = pCC

        ' Raising the line by 0.01 on Z keeps it above geometry lying at z=0.
        l2.Translate(0, 0, 0.01)

        ' A position that matches none of these cases leaves the colour unset.
        Select Case posizione
            Case E_POSIZIONE.Esterno
                l2.Color = Color.Blue
            Case E_POSIZIONE.Interno
                l2.Color = Color.Red

            Case E_POSIZIONE.ILeft_C
                l2.Color = Color.Brown

            Case E_POSIZIONE.IRight_C
                l2.Color = Color.BlueViolet


        End Select

        l2.LineWeightMethod = colorMethodType.byEntity
        l2.LineWeight = 3
        l2.EntityData = "C|" & GUID & "|" & id.ToString
        Return l2
    End Function

    ''' <summary>
    ''' For each measure segment, draws the segment itself in grey and then its calculation line as
    ''' one Line per pair of consecutive points. All of them are raised 0.01 on Z.
    ''' </summary>
    Public Sub Disegna_LineeDiCalcolo()

        On Error Resume Next

        Dim ics1 As Double
        Dim ips1 As Double
        Dim ics2 As Double
        Dim ips2 As Double

        Dim objEntitiesToAdd As List(Of devDept.Eyeshot.Entities.Entity) = New List(Of devDept.Eyeshot.Entities.Entity)

        Dim lc As Entities.Line


        For id = 0 To Globale.ilPonte.SegmentiDiMisura.Count - 1

            ics1 = Math.Round(ilPonte.SegmentiDiMisura(id).PuntoA.x, 5)
            ips1 = Math.Round(ilPonte.SegmentiDiMisura(id).PuntoA.y, 5)
            ics2 = Math.Round(ilPonte.SegmentiDiMisura(id).PuntoB.x, 5)
            ips2 = Math.Round(ilPonte.SegmentiDiMisura(id).PuntoB.y, 5)

            lc = New devDept.Eyeshot.Entities.Line(ics1, ips1, ics2, ips2)
            lc.ColorMethod = colorMethodType.byEntity
            lc.LayerName = pSegmentiCalcolo
            lc.Color = Color.Gray
            lc.LineTypeMethod = colorMethodType.byEntity
            With ilPonte.SegmentiDiMisura(id)
                ' The segment and every piece of its calculation line share "M|GUID|index", so
                ' picking any part identifies the same measure segment.
                lc.EntityData = "M|" & ilPonte.SegmentiDiMisura(id).GUID & "|" & id.ToString
            End With
            lc.LineWeight = 1 * 2
            lc.LineWeightMethod = colorMethodType.byEntity

            lc.Translate(0, 0, 0.01)
            objEntitiesToAdd.Add(lc)


            '--------------LINEA DI CALCOLO------------------------

            For id1 = 0 To Globale.ilPonte.SegmentiDiMisura(id).LineaDiCalcolo.Punti.Count - 2


                ics1 = Math.Round(ilPonte.SegmentiDiMisura(id).LineaDiCalcolo.Punti(id1).x, 5)
                ips1 = Math.Round(ilPonte.SegmentiDiMisura(id).LineaDiCalcolo.Punti(id1).y, 5)
                ics2 = Math.Round(ilPonte.SegmentiDiMisura(id).LineaDiCalcolo.Punti(id1 + 1).x, 5)
                ips2 = Math.Round(ilPonte.SegmentiDiMisura(id).LineaDiCalcolo.Punti(id1 + 1).y, 5)

                lc = New devDept.Eyeshot.Entities.Line(ics1, ips1, ics2, ips2)
                lc.LineWeight = 1.5 * 2
                lc.LineWeightMethod = colorMethodType.byEntity
                lc.ColorMethod = colorMethodType.byEntity
                lc.LayerName = pSegmentiCalcolo
                ' Isotherm segments are drawn in green, and every other type in black.
                If Globale.ilPonte.SegmentiDiMisura(id).Tipo = E_TIPO_SEGMENTO_MISURA.Isoterma Then lc.Color = Color.Green Else lc.Color = Color.Black
                With ilPonte.SegmentiDiMisura(id)
                    lc.EntityData = "M|" & ilPonte.SegmentiDiMisura(id).GUID & "|" & id.ToString
                End With
                lc.Translate(0, 0, 0.01)
                objEntitiesToAdd.Add(lc)

            Next


        Next
        ViewportLayout1.Entities.InsertRange(0, objEntitiesToAdd)

    End Sub

    ''' <summary>
    ''' Returns the view to real colours and clears the selected material.
    ''' </summary>
    Public Sub nuovo()

        Visualizza = E_COSA_VISUALIZZO.coloriReali

        MaterialeSelezionato = Nothing


    End Sub

    ''' <summary>
    ''' Redraws only in the Rigenera state; the Editing state draws nothing here. In both cases the
    ''' tree and the viewport are then refreshed.
    ''' </summary>
    Sub New_Load()

        On Error Resume Next

        Select Case Stato

            Case E_STATO.Rigenera

                Disegna(False)
            Case ctrDisegno.E_STATO.Editing
        End Select

        Albero_Aggiorna(True, True)
        ViewportLayout1.Invalidate()
        ViewportLayout1.Refresh()

    End Sub

    ''' <summary>
    ''' Fits to the selection only when asked and something is selected; otherwise it fits all
    ''' entities. Because And does not short-circuit, HoSelezione runs even when soloSelezione is
    ''' False.
    ''' </summary>
    Public Sub zoomTutto(Optional ByVal soloSelezione As Boolean = False)

        If soloSelezione And HoSelezione() Then
            ViewportLayout1.ZoomFitSelectedLeaves(100)
        Else
            ViewportLayout1.ZoomFit(50)
        End If

        ViewportLayout1.Invalidate()

    End Sub
    ''' <summary>
    ''' Selects every entity and invalidates the viewport so the highlight is redrawn.
    ''' </summary>
    Public Sub SelectAll()
        ViewportLayout1.Entities.SelectAll()
        ViewportLayout1.Invalidate()

    End Sub
    ''' <summary>
    ''' Clears the selection and invalidates the viewport so the change is redrawn.
    ''' </summary>
    Public Sub DeSelectAll()
        ViewportLayout1.Entities.ClearSelection()
        ViewportLayout1.Invalidate()

    End Sub


End Class
