' Adds building-envelope elements to the current level of pEdificio: a parapet traced from the
' clicked points, a geothermal field whose polygon comes from a dialog, and straight walls and
' glazed walls between two endpoints. The clicked points come from the shared list pListaCLIC, and
' the pInput* properties must be set by the caller before a wall is inserted. Walls are built by
' Aggiungi_Involucro_Generico, which pushes an undo state and appends and returns the new
' Struttura. Each caller then raises its event, splits existing walls at both ends unless Silenzia
' is set, and recomputes wall intersections. Every method runs under On Error Resume Next, so a
' failing statement is skipped rather than stopping the insertion.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Syncfusion.GridExcelConverter
Imports System.Math
Imports WW.Math
Imports WW.Math.Geometry
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.IDesigner

Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region "DEFAULT"

    ''' <summary>
    ''' Builds a closed parapet outline from the clicked polyline in pListaCLIC. The clicked points
    ''' form one side, and an inward copy offset by Profondita, added in reverse order, forms the
    ''' other. The (x1, y1) argument only pre-fills the dialog's position fields, and nothing is
    ''' stored or pushed to undo unless the dialog returns OK.
    ''' </summary>
    Sub Aggiungi_Involucro_Parapetto(ByVal x1 As Single, ByVal y1 As Single)

        On Error Resume Next

        Dim P11 As PointF
        Dim P12 As PointF
        Dim P21 As PointF
        Dim P22 As PointF

        Dim LS As List(Of PointF)
        LS = New List(Of PointF)

        ' Total polyline length, stored in Lunghezza after confirmation. For example, clicks at
        ' (0,0), (4,0) and (4,3) give 4 + 3 = 7.
        Dim l As Single
        l = 0

        Dim newS As Struttura
        newS = New Struttura

        newS.Grafica = New Primitiva(Primitiva.ETIPO.Parapetto, False, False)
        newS.Nome = My.Resources.Nuovo_parapetto
        newS.diametroAlbero = 0
        newS.Altezza = 1
        newS.H1 = 1
        newS.H2 = 1

        newS.Profondita = 0.05
        newS.Rettangolare = False

        Dim frmOstacolo As frmOstacolo

        Interfaccia_LeggiImpostazioniGrafiche(newS.Grafica)

        For i As Integer = 0 To pListaCLIC.Count - 1
            P11 = New PointF(pListaCLIC(i).X, pListaCLIC(i).Y)
            newS.Grafica.Punti.Add(P11)

            ' Each pass adds one segment, so l ends as the total length of the clicked polyline.
            If i < pListaCLIC.Count - 1 Then
                l = l + Sqrt((pListaCLIC(i).X - pListaCLIC(i + 1).X) ^ 2 + (pListaCLIC(i).Y - pListaCLIC(i + 1).Y) ^ 2)
            End If
        Next
        ' The second argument is True when fewer than three points were clicked. The L, P and H
        ' fields get fixed defaults of 5, 5 and 1, not values from the clicks.
        frmOstacolo = New frmOstacolo(frmOstacolo.E_MODO_FRMOSTACOLO.PARAPETTO, newS.Grafica.Punti.Count < 3)
        frmOstacolo.txtBarX.Text = x1
        frmOstacolo.txtBarY.Text = y1
        frmOstacolo.txtL.Text = 5
        frmOstacolo.txtP.Text = 5
        frmOstacolo.txtH.Text = 1
        frmOstacolo.Struttura = newS
        frmOstacolo.New_Load()
        frmOstacolo.indexConsideraOstacolo = frmOstacolo.E_CONSIDERA_OSTACOLO.TUTTO_ANNO

        Dim dxn As Single
        Dim dyn As Single

        If frmOstacolo.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The undo state is taken only after confirmation, so cancelling the dialog leaves
            ' neither an undo entry nor a structure.
            Undo_Push(True)

            newS.Lunghezza = l

            ' Builds the offset side in LS, with one point per clicked vertex. Every offset adds
            ' Profondita times the normal from Input_GetVersoreNormale, with the Y component
            ' applied with its sign flipped.
            For i As Integer = 0 To pListaCLIC.Count - 1
                If i = 0 Then
                    ' The first vertex has no previous segment, so it is offset along the normal
                    ' of the first segment only.
                    Input_GetVersoreNormale(pListaCLIC(i).X, pListaCLIC(i).Y, pListaCLIC(i + 1).X, pListaCLIC(i + 1).Y, dxn, dyn)


                    P21 = New PointF(pListaCLIC(i).X + newS.Profondita * dxn, pListaCLIC(i).Y + newS.Profondita * -dyn)
                    LS.Add(P21)
                ElseIf i = pListaCLIC.Count - 1 Then
                    ' The last vertex has no following segment, so it is offset along the normal
                    ' of the last segment only.
                    Input_GetVersoreNormale(pListaCLIC(i - 1).X, pListaCLIC(i - 1).Y, pListaCLIC(i).X, pListaCLIC(i).Y, dxn, dyn)
                    P21 = New PointF(pListaCLIC(i).X + newS.Profondita * dxn, pListaCLIC(i).Y + newS.Profondita * -dyn)
                    LS.Add(P21)
                Else

                    ' An inner vertex joins two segments with different normals, so its offset
                    ' point is the corner where the two offset lines meet, not a plain shift.
                    Input_GetVersoreNormale(pListaCLIC(i - 1).X, pListaCLIC(i - 1).Y, pListaCLIC(i).X, pListaCLIC(i).Y, dxn, dyn)

                    '############# RICAVA SMUSSO
                    Dim II1a As Vector2D
                    II1a = New Vector2D(dxn, dyn)

                    Input_GetVersoreNormale(pListaCLIC(i).X, pListaCLIC(i).Y, pListaCLIC(i + 1).X, pListaCLIC(i + 1).Y, dxn, dyn)

                    Dim II1b As Vector2D
                    II1b = New Vector2D(dxn, dyn)

                    '############# ESTENDI LE RETTE PER OTTENERE IL BISELLO
                    Dim Ipr As Vector2D
                    Ipr = New Vector2D(pListaCLIC(i).X - pListaCLIC(i - 1).X, pListaCLIC(i).Y - pListaCLIC(i - 1).Y)
                    Ipr.Normalize()

                    Dim Inx As Vector2D
                    Inx = New Vector2D(pListaCLIC(i + 1).X - pListaCLIC(i).X, pListaCLIC(i + 1).Y - pListaCLIC(i).Y)
                    Inx.Normalize()

                    Dim vI As Segment2D
                    ' Both offset segments are lengthened by 3 units at each end along their own
                    ' direction. This lets them cross even where the plain offset segments stop
                    ' short of the corner, as happens on the side opposite a convex turn.
                    vI = New Segment2D(pListaCLIC(i - 1).X + newS.Profondita * II1a.X + Ipr.X * -3, pListaCLIC(i - 1).Y + newS.Profondita * -II1a.Y + Ipr.Y * -3, pListaCLIC(i).X + newS.Profondita * II1a.X + Ipr.X * 3, pListaCLIC(i).Y + newS.Profondita * -II1a.Y + Ipr.Y * 3)

                    Dim vI1 As Segment2D
                    vI1 = New Segment2D(pListaCLIC(i).X + newS.Profondita * II1b.X + Inx.X * -3, pListaCLIC(i).Y + newS.Profondita * -II1b.Y + Inx.Y * -3, pListaCLIC(i + 1).X + newS.Profondita * II1b.X + Inx.X * 3, pListaCLIC(i + 1).Y + newS.Profondita * -II1b.Y + Inx.Y * 3)

                    ' If the lengthened lines still do not cross, this vertex gets no offset
                    ' point, and the outline has one fewer point on the offset side.
                    If Segment2D.Intersects(vI, vI1) Then
                        Dim t As Double() = New Double(10) {}
                        Dim t2 As Double() = New Double(10) {}

                        Segment2D.GetIntersectionParameters(vI, vI1, t, t2)
                        Dim P4 As Point2D
                        ' t(0) is the parameter along vI at the crossing, so Start plus t(0) times
                        ' the segment delta is the corner point itself.
                        P4 = vI.Start + t(0) * vI.GetDelta()

                        P21 = New PointF(P4.X, P4.Y)
                        LS.Add(P21)

                    End If

                End If
            Next

            ' LS is appended in reverse, so the outline runs forward along the clicks and back
            ' along the offset side. The first point is then added again to close the ring.
            For i As Integer = LS.Count - 1 To 0 Step -1
                newS.Grafica.Punti.Add(LS.Item(i))
            Next

            '###############################################################################

            newS.Grafica.Punti.Add(New PointF(newS.Grafica.Punti.Item(0).X, newS.Grafica.Punti.Item(0).Y))

            newS.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARAPETTO
            newS.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.centroMuro
            newS.idDb = pInputIDStruttura
            newS.TabellaDB = pInputTabellaDB
            newS.Proprietà.Schermo = pColoreStruttura
            newS.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            newS.Spessore = 1
            newS.Grafica.Layer = "Parapetti"
            newS.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome

            ' GeneraCodice runs right after the append so the new parapet gets its code together
            ' with the rest of the level.
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(newS)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

            newS.Proprietà.EscludiSole = True

            StrutturaCorrente = newS
            ' Silenzia suppresses only the notification; the parapet is still added to the level
            ' and made current.
            If Not Silenzia Then RaiseEvent Add_Parapetto(newS.GUID)
        End If
    End Sub

    ''' <summary>
    ''' Creates a geothermal field polygon anchored at the first clicked point. The shape comes from
    ''' frmPoligonoAssegnato, and nothing changes unless the dialog returns OK. The x1, y1 and
    ''' Rettangolare arguments are not read.
    ''' </summary>
    Sub Aggiungi_Involucro_CampoGeotermico(ByVal x1 As Single, ByVal y1 As Single, Optional ByVal Rettangolare As Boolean = True)

        On Error Resume Next

        Dim newS As Struttura
        newS = New Struttura

        newS.Grafica = New Primitiva(Primitiva.ETIPO.Geotermico, False, False)
        newS.Nome = "Geotermia"

        Interfaccia_LeggiImpostazioniGrafiche(newS.Grafica)

        ' These presets open the dialog with shape type 4, which keeps the clicked points as
        ' drawn.
        Dim frmPoligonoAssegnato As frmPoligonoAssegnato = New frmPoligonoAssegnato()

        With frmPoligonoAssegnato
            .Altezza = 0
            .Larghezza = 1
            .Profondita = 1
            .Nome = newS.Nome
            .RientranzaX = 0.25
            .RientranzaY = 0.25
            .Tipo = 4
        End With

        Dim xt As Single
        Dim yt As Single
        xt = 0
        yt = 0

        If frmPoligonoAssegnato.ShowDialog = Windows.Forms.DialogResult.OK Then
            Undo_Push(True)

            Dim pnt As PointF
            ' pListaCLIC(0) is the anchor for every generated shape. New vertices are appended to
            ' the shared click list itself, and the anchor is removed afterwards for all types
            ' except 4.
            pnt = pListaCLIC(0)
            Dim x As Single
            Dim y As Single

            x = pnt.X
            y = pnt.Y

            ' Default translation of half the width and half the depth. Cases 0, 3 and 4 reset it
            ' to zero, and case 2 adds the same amount again.
            xt = xt + frmPoligonoAssegnato.Larghezza / 2
            yt = yt + frmPoligonoAssegnato.Profondita / 2

            '####################################################

            Select Case frmPoligonoAssegnato.Tipo
                ' Rectangle centred on the anchor with corners at x ± Larghezza and y ±
                ' Profondita, so its full size is twice the dialog values.
                Case 0
                    pListaCLIC.Add(New PointF(x - frmPoligonoAssegnato.Larghezza, y + frmPoligonoAssegnato.Profondita))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza, y + frmPoligonoAssegnato.Profondita))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza, y - frmPoligonoAssegnato.Profondita))
                    pListaCLIC.Add(New PointF(x - frmPoligonoAssegnato.Larghezza, y - frmPoligonoAssegnato.Profondita))

                    xt = 0
                    yt = 0

                ' Six-vertex L shape hanging down and right from the anchor, with a
                ' Rientranza-sized notch at the top-left corner. For example, an anchor of (10,10)
                ' with width and depth 1 and notches 0.25 gives (10,10), (10.25,10), (10.25,9.75),
                ' (11,9.75), (11,9) and (10,9), each later shifted by (0.5,0.5).
                Case 1
                    pListaCLIC.Add(New PointF(x, y))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.RientranzaX, y))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.RientranzaX, y - frmPoligonoAssegnato.RientranzaY))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza, y - frmPoligonoAssegnato.RientranzaY))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza, y - frmPoligonoAssegnato.Profondita))
                    pListaCLIC.Add(New PointF(x, y - frmPoligonoAssegnato.Profondita))
                ' Eight-vertex shape with a Rientranza-wide notch cut into the bottom edge. Its
                ' translation ends as a full Larghezza by Profondita, because the half-offset is
                ' added twice.
                Case 2

                    pListaCLIC.Add(New PointF(x, y))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza, y))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza, y - frmPoligonoAssegnato.Profondita))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza - frmPoligonoAssegnato.RientranzaX, y - frmPoligonoAssegnato.Profondita))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.Larghezza - frmPoligonoAssegnato.RientranzaX, y - frmPoligonoAssegnato.Profondita + frmPoligonoAssegnato.RientranzaY))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.RientranzaX, y - frmPoligonoAssegnato.Profondita + frmPoligonoAssegnato.RientranzaY))
                    pListaCLIC.Add(New PointF(x + frmPoligonoAssegnato.RientranzaX, y - frmPoligonoAssegnato.Profondita))
                    pListaCLIC.Add(New PointF(x, y - frmPoligonoAssegnato.Profondita))

                    xt = xt + frmPoligonoAssegnato.Larghezza / 2
                    yt = yt + frmPoligonoAssegnato.Profondita / 2
                Case 3
                    Dim ap As Single
                    ' Twenty steps of 0.31415926 radians make one full turn, so this yields a
                    ' 20-sided polygon of radius Larghezza around the anchor.
                    ap = 0.31415926
                    Dim ia As Single
                    ia = 0

                    For ii As Integer = 1 To 20
                        pListaCLIC.Add(New PointF(x + Cos(ia) * (frmPoligonoAssegnato.Larghezza), y + Sin(ia) * (frmPoligonoAssegnato.Larghezza)))
                        ia = ia + ap
                    Next
                    xt = 0
                    yt = 0
                ' Type 4 adds no vertices and keeps the anchor, so the clicked points become the
                ' polygon unchanged.
                Case 4
                    xt = 0
                    yt = 0
            End Select

            '###
            If frmPoligonoAssegnato.Tipo <> 4 Then pListaCLIC.RemoveAt(0)
            '###############
            For j As Integer = 0 To pListaCLIC.Count - 1
                ' Copies every point in the click list, shifted by the translation chosen above,
                ' into the primitive.
                Dim P2 As New PointF(pListaCLIC(j).X + xt, pListaCLIC(j).Y + yt)
                newS.Grafica.Punti.Add(P2)
            Next
            '####################################################
            newS.Nome = frmPoligonoAssegnato.Nome
            newS.Altezza = frmPoligonoAssegnato.Altezza
            newS.Larghezza = frmPoligonoAssegnato.Larghezza
            newS.Profondita = frmPoligonoAssegnato.Profondita
            newS.Angolo = frmPoligonoAssegnato.Angolo

            ' Ruota is applied only after all vertices are in place, using the angle read from the
            ' dialog.
            newS.Grafica.Ruota(newS.Angolo)

            newS.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Geotermico
            newS.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.centroMuro
            ' The geothermal field carries no database reference, unlike walls and parapets, which
            ' take pInputIDStruttura and pInputTabellaDB.
            newS.idDb = 0
            newS.TabellaDB = ""
            newS.Proprietà.Schermo = pColoreStruttura
            newS.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
            newS.Spessore = 1
            newS.Grafica.Layer = "Geotermia"
            newS.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(newS)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

            newS.Proprietà.EscludiSole = True

            StrutturaCorrente = newS
            If Not Silenzia Then RaiseEvent Add_CentraleGenerazione(newS.GUID)
        End If

    End Sub

    ''' <summary>
    ''' Adds a wall from (x1, y1) to (x2, y2) using the current input settings. It may attach the
    ''' doors and windows matching TermoPAD buttons, and it always ends by recomputing orientation
    ''' and wall intersections. The idDb and Tramezzo parameters are not read.
    ''' </summary>
    Public Sub Aggiungi_Involucro_Parete(ByVal x1 As Single, ByVal y1 As Single, _
                                    ByVal x2 As Single, ByVal y2 As Single, _
                                    ByVal idDb As Long, ByVal spessore As Single, Optional Tramezzo As Boolean = False)

        On Error Resume Next
        ' A wall whose endpoints lie within 0.01 on both axes is ignored, and this check runs
        ' before Aggiungi_Involucro_Generico takes an undo state.
        If Abs(x1 - x2) < 0.01 And Abs(y1 - y2) < 0.01 Then Exit Sub
        Dim s As Struttura
        s = Aggiungi_Involucro_Generico(x1, y1, x2, y2, spessore, Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE, Primitiva.ETIPO.Parete, "Pareti")

        ' The new wall was just appended, so index Count-2 is the structure added before it, and
        ' its zone name is inherited. With only one structure on the level, the name is left
        ' unset.
        If pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count > 1 Then s.NomeZNR = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 2).NomeZNR

        ''##########################################################################################
        '## Qua aggiornerà tutte le finestre  e porte sulla parete
        ''################################################################################################

        If Not Silenzia Then RaiseEvent Add_Muro(s.GUID, s.idDb, chkformins.Checked, p_Modo = E_MODO.E_INSERT_TRAMEZZO)
        ' The existing walls are split at the start point (True) and then at the end point
        ' (False). Both calls use the new wall's line, with its direction vector from start to
        ' end.
        If Not Silenzia Then Modifica_Pareti_Spezza_ParetiAtXY(Livelli_LivelloCorrente, x1, y1, New Line2D(x1, y1, x2 - x1, y2 - y1), True, s)

        If Not Silenzia Then Modifica_Pareti_Spezza_ParetiAtXY(Livelli_LivelloCorrente, x2, y2, New Line2D(x1, y1, x2 - x1, y2 - y1), False, s)

        ' Used when the wall comes from a TermoPAD object: the wall is tagged with the button
        ' GUID, and every door or window button that overlaps it is turned into an opening on it.
        If pDaOggettoTermopad = True Then
            s.GUIDTermoPAD = pGUIDBottone
            Disegna_AggiornaBottoniUsati()



            Dim lf As Single
            Dim hf As Single

            ' Default button footprint of 38 pixels, converted through BMPP_Scala and halved. For
            ' example, with a scale of 10 this gives 1.9.
            lf = 38 / D2DImpianto.BMPP_Scala / 2
            hf = 38 / D2DImpianto.BMPP_Scala / 2


            If pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni.Count > 0 Then

                For i As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni.Count - 1

                    If pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Tipo = Bottone.ETIPO_BOTTONE.PORTA Or pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Tipo = Bottone.ETIPO_BOTTONE.FINESTRINO Then
                        Dim X4 As Single
                        Dim Y4 As Single

                        ' Button coordinates are converted to drawing space by dividing by the
                        ' background DXF scale, with Y negated.
                        X4 = pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).X / pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Scala
                        Y4 = -pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Y / pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Scala

                        Dim V1 As Vector2D = New Vector2D((x2 - x1), (y2 - y1))
                        Dim V2 As Vector2D = New Vector2D((X4 - x1), (Y4 - y1))

                        Dim dx As Single
                        Dim dy As Single


                        ' A non-zero pixel size on the button replaces the 38-pixel default, and
                        ' the default is restored for each button that has none.
                        If pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).LarghezzaPixel <> 0 Then lf = pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).LarghezzaPixel / D2DImpianto.BMPP_Scala / 2 Else lf = 38 / D2DImpianto.BMPP_Scala / 2
                        If pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).AltezzaPixel <> 0 Then hf = pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).AltezzaPixel / D2DImpianto.BMPP_Scala / 2 Else hf = 38 / D2DImpianto.BMPP_Scala / 2

                        Dim A_bot As Polygon2D
                        A_bot = New Polygon2D()
                        ' The test rectangle is centred on the button and spans lf by hf, because
                        ' each corner lies half of lf and half of hf from the centre.
                        A_bot.Add(New Point2D(X4 - lf / 2, Y4 + hf / 2))
                        A_bot.Add(New Point2D(X4 + lf / 2, Y4 + hf / 2))
                        A_bot.Add(New Point2D(X4 + lf / 2, Y4 - hf / 2))
                        A_bot.Add(New Point2D(X4 - lf / 2, Y4 - hf / 2))

                        ' Only buttons whose rectangle overlaps the new wall are converted, and
                        ' the rest are skipped.
                        If s.Overlap(A_bot) = True Then

                            V1.Normalize()
                            ' Projection of the button position onto the unit wall direction,
                            ' which gives its distance along the wall from (x1, y1).
                            dx = Vector2D.DotProduct(V2, V1)
                            ' The button height divided by 100 and its B value are stored in
                            ' shared state before the opening is created.
                            pInputHfinestra = pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Altezza / 100
                            p_LastHDaTerra = pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).B

                            Dim guid As String = s.GUID


                            If pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Tipo = Bottone.ETIPO_BOTTONE.FINESTRINO Then
                                Aggiungi_Involucro_Finestra(X4, Y4, dx, pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Dimensione / 100, guid, pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).idDB, False, True, True)
                            Else
                                Aggiungi_Involucro_Porta(X4, Y4, guid, dx, pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).B, pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Dimensione, pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).Altezza, pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).idDB, False, True, True)
                            End If
                            ' Tags whatever StrutturaCorrente holds after the insertion call with
                            ' the button ID.
                            StrutturaCorrente.GUIDTermoPAD = pEdificio.Livelli(Livelli_LivelloCorrente).Bottoni(i).ID

                        Else

                        End If

                    End If
                Next
                ' Makes the wall current again after the button loop. This happens only when the
                ' level has at least one button.
                StrutturaCorrente = s
            End If

        End If

        '##########################################################################################
        'PER IL CALCOLO INCROCIO NON E ANCORA USATO IL CENTROMURO SE  UNA SOLA STANZA
        Dispersioni_RicavaOrientamento()
        ' Runs even when Silenzia is set, so intersections are always recomputed after a wall is
        ' added.
        helper_CalcolaIntersezioniFraMuri(False, -1)

    End Sub

    ''' <summary>
    ''' Builds the two-point Struttura shared by walls and glazed walls, appends it to the current
    ''' level, makes it current and returns it. Callers rely on it being the last item in the
    ''' level's structure list.
    ''' </summary>
    Private Function Aggiungi_Involucro_Generico(ByVal x1 As Single, ByVal y1 As Single, _
                                    ByVal x2 As Single, ByVal y2 As Single, _
                                    ByVal spessore As Single, _
                                    ByVal tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI, _
                                    ByVal tipografica As Primitiva.ETIPO, Layer As String) As Struttura
        On Error Resume Next

        ' The undo state is taken here, before the new structure exists, so undo returns to the
        ' level as it was before this insertion.
        Undo_Push(True)

        Dim s As Struttura
        s = New Struttura

        s.Grafica = New Primitiva(tipografica, False, False)

        Dim newPoint As PointF

        Interfaccia_LeggiImpostazioniGrafiche(s.Grafica)

        newPoint = New PointF(x1, y1)
        s.Grafica.Punti.Add(newPoint)
        newPoint = New PointF(x2, y2)
        s.Grafica.Punti.Add(newPoint)
        s.Tipo = tipo

        '2015_04_30
        s.U = pInputTrasmittanza
        s.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.esterno

        s.Verso = InputVersoStruttura

        ' The building's fixed-line setting chooses the wall alignment. Any value not listed keeps
        ' the default of esterno.
        Select Case pEdificio.FiloFisso
            Case Edificio.ETipoFiloFisso.faccia_esterna
                s.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.esterno
            Case Edificio.ETipoFiloFisso.faccia_interna
                s.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.interno
            Case Edificio.ETipoFiloFisso.centro
                s.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.centroMuro
        End Select

        s.idDb = pInputIDStruttura
        s.TabellaDB = pInputTabellaDB
        s.Proprietà.Schermo = pColoreStruttura

        s.Rivestimento_Colore = pEdificio.default_parete_coloreInterno
        s.Spessore = spessore
        s.Grafica.Layer = Layer
        s.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        ' Both heights come from Livelli_GetHimp for the current level.
        s.H1 = Livelli_GetHimp(Livelli_LivelloCorrente, 0, 0)
        s.H2 = Livelli_GetHimp(Livelli_LivelloCorrente, 0, 0)
        '#### COSTRUZIONE DEL MURO CON LARGHEZZA VETRO
        s.Lunghezza = pInputBfinestra
        '###################################

        s.H = (pInputHfinestra)
        ' Length, height and window area are copied from the pInput* properties, so they must be
        ' set before this call.
        s.AreaFinestra = pInputAreaFinestra
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(s)
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
        StrutturaCorrente = s

        Dispersioni_RicavaOrientamento()
        '#########################################################################################################

        s.Proprietà.EscludiSole = p_Modo = E_MODO.E_INSERT_TRAMEZZO
        ' EscludiSole was set just above to whether the control is in partition-insert mode.
        Return s
    End Function

    ''' <summary>
    ''' Adds a glazed wall between two points unless one already joins them. It always uses a
    ''' thickness of 0.02 and rebuilds the wall's polygon from its four corner vertices.
    ''' </summary>
    Public Sub Aggiungi_Involucro_MuroVetrato(ByVal x1 As Single, ByVal y1 As Single, _
                                    ByVal x2 As Single, ByVal y2 As Single, _
                                    ByVal idDb As Long, ByVal spessore As Single, Optional Tramezzo As Boolean = False)
        On Error Resume Next

        ' A glazed wall with the same endpoints within 0.01, in either direction, ends the method
        ' before any undo state or structure is created.
        For i As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            Dim t As Struttura
            t = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i)
            If t.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MuroVetrato Then
                If Abs(t.Grafica.Punti(0).X - x1) < 0.01 And Abs(t.Grafica.Punti(0).Y - y1) < 0.01 Then
                    If Abs(t.Grafica.Punti(1).X - x2) < 0.01 And Abs(t.Grafica.Punti(1).Y - y2) < 0.01 Then Exit Sub
                End If
                If Abs(t.Grafica.Punti(0).X - x2) < 0.01 And Abs(t.Grafica.Punti(0).Y - y2) < 0.01 Then
                    If Abs(t.Grafica.Punti(1).X - x1) < 0.01 And Abs(t.Grafica.Punti(1).Y - y1) < 0.01 Then Exit Sub
                End If

            End If

        Next
        ' The thickness argument is always replaced by 0.02.
        spessore = 0.02

        Dim s As Struttura
        s = Aggiungi_Involucro_Generico(x1, y1, x2, y2, spessore, Struttura.E_TIPO_OGGETTO_DISPERSIONI.MuroVetrato, Primitiva.ETIPO.MuroVetrato, "Pareti")
        ' Copies the zone name of the structure added just before this one, at index Count-2.
        s.NomeZNR = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 2).NomeZNR
        ''##########################################################################################
        '## Qua aggiornerà tutte le finestre  e porte sulla parete
        ''################################################################################################
        If Not Silenzia Then RaiseEvent Add_MuroVetrato(s.GUID, s.idDb, chkformins.Checked, p_Modo = E_MODO.E_INSERT_TRAMEZZO)
        ' The drawing polygon is cleared and refilled with the four points returned by GetVertex,
        ' added in the order p11, p12, p21, p22.
        s.Grafica.Polig.Clear()
        Dim p11 As Point2D
        Dim p12 As Point2D
        Dim p21 As Point2D
        Dim p22 As Point2D

        s.GetVertex(p11, p12, p21, p22)

        s.Grafica.Polig.Add(New PointF(p11.X, p11.Y))
        s.Grafica.Polig.Add(New PointF(p12.X, p12.Y))
        s.Grafica.Polig.Add(New PointF(p21.X, p21.Y))
        s.Grafica.Polig.Add(New PointF(p22.X, p22.Y))

        ' The same split at both ends as for ordinary walls: start first with True, then end with
        ' False.
        If Not Silenzia Then Modifica_Pareti_Spezza_ParetiAtXY(Livelli_LivelloCorrente, x1, y1, New Line2D(x1, y1, x2 - x1, y2 - y1), True, s)
        If Not Silenzia Then Modifica_Pareti_Spezza_ParetiAtXY(Livelli_LivelloCorrente, x2, y2, New Line2D(x1, y1, x2 - x1, y2 - y1), False, s)

        '##########################################################################################
        'PER IL CALCOLO INCROCIO NON E ANCORA USATO IL CENTROMURO SE  UNA SOLA STANZA
        helper_CalcolaIntersezioniFraMuri(False, -1)
    End Sub
    ''' <summary>
    ''' Colour written into Proprietà.Schermo of every parapet, geothermal field and wall created
    ''' here.
    ''' </summary>
    Private Property pColoreStruttura As Integer

#End Region


    ''' <summary>
    ''' Database ID and table copied into new walls and parapets, to be set before insertion.
    ''' </summary>
    Public Property pInputIDStruttura As Integer
    Public Property pInputTabellaDB As String
    ''' <summary>
    ''' Read as the wall height in Aggiungi_Involucro_Generico, and overwritten by the TermoPAD
    ''' button loop with the button height divided by 100.
    ''' </summary>
    Public Property pInputHfinestra As Single
    Public Property pInputBfinestra As Single
    Public Property pInputTrasmittanza As Single
    Public Property pInputAreaFinestra As Single
    ''' <summary>
    ''' GUID copied into the wall's GUIDTermoPAD when pDaOggettoTermopad is True.
    ''' </summary>
    Private Property pGUIDBottone As String
    ''' <summary>
    ''' When True, a new wall is tagged with pGUIDBottone and checked against the level's door and
    ''' window buttons.
    ''' </summary>
    Private Property pDaOggettoTermopad As Boolean
    Private Property p_LastHDaTerra As Single
End Class

End Namespace
