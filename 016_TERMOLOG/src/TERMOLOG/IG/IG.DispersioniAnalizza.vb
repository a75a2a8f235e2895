' Analyses the building's heat losses and writes derived zone and room figures into the project's
' SQL CE database. A direction check validates a structure's adjacency against the project's
' unheated zones. The entry point either recalculates the heating plant or saves the heat-loss
' table, depending on OttimizzaPerImpianti. The area helpers intersect a room polygon with a floor
' or ceiling polygon and scale plan area to sloped area, optionally adding overlapping structures
' when AlNetto is false. The zone update step reads pEdificio's levels, aggregates per zone, then
' runs all UPDATE statements in transactions after each reader is closed.
Imports WW.Cad.Drawing
Imports WW.Math


Imports System.Data.SqlServerCe
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi.ElementiGrafici
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region " PANNELLO DISPERSIONI "
    ''' <summary>
    ''' Returns True at once for "vs est", "vs ter", "znr vs est" and "vs interno". "vs znr" passes
    ''' only if NomeZNR names a zone of type AMBIENTE_NON_RISCALDATO or SOTTOTETTO, and "vs ed conf"
    ''' only if it names an EDIFICIO_CONFINANTE_RISCALDATO zone. Any other direction returns the
    ''' default False and leaves messaggio untouched.
    ''' </summary>
    Private Function Dispersioni_SalvaSuTabella_testaCoerenzaVerso(ByVal struttura As Struttura, ByVal verso As String, ByRef messaggio As String) As Boolean

        On Error Resume Next

        ' The comparison is case-insensitive because the input is lowercased, so "VS EST" matches
        ' "vs est".
        Select Case verso.ToLower
            Case "vs est"
                Dispersioni_SalvaSuTabella_testaCoerenzaVerso = True
                Exit Function
            Case "vs ter"
                Dispersioni_SalvaSuTabella_testaCoerenzaVerso = True
                Exit Function
            Case "vs znr"
                Dim trovato As Boolean = False
                ' The zone array is read from index 1 to gb_numZoneNon. With zero zones the loop
                ' is skipped and the check fails.
                For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    If progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = Archivi.clProprietaProgetto.TIPO_ZONE.AMBIENTE_NON_RISCALDATO Or progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = Archivi.clProprietaProgetto.TIPO_ZONE.SOTTOTETTO Then
                        If struttura.NomeZNR = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome Then
                            trovato = True
                            Exit For
                        End If
                    End If
                Next
                ' messaggio is written only on failure, so the caller reads it through the ByRef
                ' argument when False comes back.
                If Not trovato Then
                    messaggio = "Non hai selezionato la zona non riscaldata adiacente"
                    Return False
                End If

                Dispersioni_SalvaSuTabella_testaCoerenzaVerso = True
                Exit Function
            Case "vs ed conf"
                Dim trovato As Boolean = False
                For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    If progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = Archivi.clProprietaProgetto.TIPO_ZONE.EDIFICIO_CONFINANTE_RISCALDATO Then
                        If struttura.NomeZNR = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome Then
                            trovato = True
                            Exit For
                        End If
                    End If
                Next
                If Not trovato Then
                    messaggio = "Non hai selezionato l'edificio confinante riscaldato"
                    Return False
                End If

                Dispersioni_SalvaSuTabella_testaCoerenzaVerso = True
                Exit Function
            Case "znr vs est"
                Dispersioni_SalvaSuTabella_testaCoerenzaVerso = True
                Exit Function
            Case "vs interno"
                Dispersioni_SalvaSuTabella_testaCoerenzaVerso = True
                Exit Function
        End Select

    End Function

    ''' <summary>
    ''' visualizzaErrori is not read here. Both branches recompute from the current model, so this
    ''' can be called again after any edit.
    ''' </summary>
    Public Sub Dispersioni_Analizza(ByVal visualizzaErrori As Boolean)

        On Error Resume Next

        If OttimizzaPerImpianti Then
            '' prima cosa controlla gli impianti - ricalcola tutti i codici dell'impianto per diagnosticare allineamento fra tab dispersioni con numero piani o temp mandata
            pImpianto.RicalcolaCodici()

            ' A fresh calculation object replaces the previous pCalcoliImpianto before the full
            ' calculation runs. Aggiorna(False) then refreshes using its results.
            pCalcoliImpianto = New clCalcoliImpianto(pImpianto)
            pCalcoliImpianto.EffettuaCalcoloCompleto(True, True, False, False)
            Aggiorna(False)
        Else

            ' The progress bar is created inline and never added to a strip, so progress updates
            ' made during the save are not displayed.
            Dispersioni_SalvaSuTabella(nomeDBRel(), progettoCorrente.istanzaComune.TRif, progettoCorrente, New ToolStripProgressBar, True)

        End If
    End Sub
    ''' <summary>
    ''' Returns the area shared by the room structure (found by guidlocale on the given level) and
    ''' the floor or ceiling structure, divided by the slope factor. AreaNetta receives the same
    ''' area without the overlapping-structure contribution.
    ''' </summary>
    Private Function Dispersioni_CalcolaAreaPavimentoSoffitto(ByVal guidlocale As String, ByVal struttura As Struttura, ByVal livello As Integer, ByRef AreaNetta As Single) As Single

        On Error Resume Next

        Dim strutturaLocale As Struttura = pEdificio.Livelli.Item(livello).Strutture.GetStruttura(guidlocale)

        Dim areaPSmax As Single = 0

        Dim poligLocale As New List(Of Polygon2D)
        Dim poligPavSof As New List(Of Polygon2D)
        poligLocale.Add(strutturaLocale.Grafica.GetPoligono)
        poligPavSof.Add(struttura.Grafica.GetPoligono)
        ' Both polygons are turned counter-clockwise (positive signed area) so the intersection
        ' and area calls work on consistently oriented input.
        If poligLocale(0) IsNot Nothing AndAlso poligLocale(0).GetArea < 0 Then
            poligLocale(0).Reverse()
        End If
        If poligPavSof(0) IsNot Nothing AndAlso poligPavSof(0).GetArea < 0 Then
            poligPavSof(0).Reverse()
        End If

        ' If either polygon is missing the result is 0, and AreaNetta keeps whatever value the
        ' caller passed.
        If poligLocale(0) Is Nothing OrElse poligPavSof(0) Is Nothing Then Return 0
        ' The slope factor is the absolute Z of the plane normal. It stays 1 for flat structures.
        ' For a pitch of 30° it is about 0.866, so a plan area of 10 becomes about 11.55.
        Dim chessoStruttura As Double = 1
        If struttura.Grafica.Punti3D.Count > 0 Then
            Dim pol As Polygon3D = struttura.Grafica.GetPoligono3D
            Dim piano As Plane3D = Polygon3D.GetPlane(pol).Value
            piano.Normal.Normalize()
            chessoStruttura = Math.Abs(piano.Normal.Z)
        End If

        Dim trimLista As List(Of Polygon2D)

        Err.Clear()

        ' If the intersection returns Nothing in one operand order, the reverse order is tried.
        trimLista = Polygon2D.GetIntersection(poligPavSof, poligLocale)
        If trimLista Is Nothing Then trimLista = Polygon2D.GetIntersection(poligLocale, poligPavSof)

        ' An empty result, as for shapes that only touch, rebuilds the smaller of the two polygons
        ' with GetPoligono(0.01, 0.008), reorients it and intersects again.
        If trimLista IsNot Nothing AndAlso trimLista.Count = 0 Then
            If poligLocale.Item(0).GetArea < poligPavSof.Item(0).GetArea Then
                poligLocale = New List(Of Polygon2D)
                poligLocale.Add(strutturaLocale.Grafica.GetPoligono(0.01, 0.008))
                If poligLocale(0).GetArea < 0 Then
                    poligLocale(0).Reverse()
                End If
                trimLista = Nothing
                trimLista = Polygon2D.GetIntersection(poligPavSof, poligLocale, 0.01)

            Else
                poligPavSof = New List(Of Polygon2D)
                poligPavSof.Add(struttura.Grafica.GetPoligono(0.01, 0.008))
                If poligPavSof(0).GetArea < 0 Then
                    poligPavSof(0).Reverse()
                End If
                trimLista = Nothing
                trimLista = Polygon2D.GetIntersection(poligLocale, poligPavSof)

            End If
        End If
        ' Coincident shapes skip the intersection result. They must have centroids within 0.0001
        ' in X and Y and areas within 0.01, and then the room area is used directly.
        If Math.Abs(poligLocale(0).GetCentroid.Value.X - poligPavSof(0).GetCentroid.Value.X) < 0.0001 And Math.Abs(poligLocale(0).GetCentroid.Value.Y - poligPavSof(0).GetCentroid.Value.Y) < 0.0001 Then
            If Math.Abs(poligLocale(0).GetArea - poligPavSof(0).GetArea) < 0.01 Then
                areaPSmax += poligLocale(0).GetArea
                AreaNetta = areaPSmax
                If Not AlNetto Then areaPSmax += Dispersioni_CalcolaAreeStruttureSovrapposte(poligPavSof, livello, guidlocale)

                ' Totals under 0.1 count as no contact. AreaNetta is zeroed by the same test on
                ' areaPSmax.
                If areaPSmax < 0.1 Then areaPSmax = 0
                If areaPSmax < 0.1 Then AreaNetta = 0

                AreaNetta = AreaNetta / chessoStruttura
                Return areaPSmax / chessoStruttura   'area in comune

            End If
        End If

        If trimLista IsNot Nothing Then

            If trimLista.Count > 0 Then
                For i As Integer = 0 To trimLista.Count - 1
                    areaPSmax += trimLista.Item(i).GetArea
                Next
                AreaNetta = areaPSmax
                ' Overlapping structures are added only when the intersected area exceeds 1 and
                ' gross areas are requested.
                If areaPSmax > 1 And Not AlNetto Then
                    areaPSmax += Dispersioni_CalcolaAreeStruttureSovrapposte(poligPavSof, livello, guidlocale)
                End If
            End If

            ' For flat structures a total within 0.1 of the structure's own area snaps to it, so
            ' 19.95 against 20.00 gives 20.00.
            If chessoStruttura = 1 Then
                If Math.Abs(areaPSmax - poligPavSof(0).GetArea) < 0.1 Then areaPSmax = poligPavSof(0).GetArea
            End If

            If areaPSmax < 0.1 Then areaPSmax = 0
            If areaPSmax < 0.1 Then AreaNetta = 0

            AreaNetta = AreaNetta / chessoStruttura

            Return areaPSmax / chessoStruttura
        End If

        ' Reached only when no intersection could be computed.
        Return 0

    End Function
    ''' <summary>
    ''' Sums, for level livello, the parts of poligPavSof covered by Tipo 2 structures that
    ''' reference the room and have HSotto = 0. Each part is divided by that structure's Divisore,
    ''' so an overlap of 3.0 with Divisore 2 adds 1.5.
    ''' </summary>
    Private Function Dispersioni_CalcolaAreeStruttureSovrapposte(ByVal poligPavSof As List(Of Polygon2D), ByVal livello As Integer, ByVal GUIDLocale As String) As Double

        On Error Resume Next

        Dim areetot As Double
        Dim arearicadentesottostrutture As Double
        Dim strutture As New List(Of Polygon2D)
        Dim struttra As Struttura
        Dim trimListaMod As List(Of Polygon2D) = Nothing
        Dim chessoStruttura As Double = 1

        For i As Integer = 0 To pEdificio.Livelli.Item(livello).Strutture.Count - 1
            struttra = pEdificio.Livelli.Item(livello).Strutture.Item(i)
            If struttra.Tipo = 2 Then
                ' This is a substring test, so a structure whose GUIDLocale lists several rooms
                ' matches each of them.
                If struttra.GUIDLocale.Contains(GUIDLocale) Then
                    If struttra.HSotto = 0 Then
                        ' A Divisore of 0 is replaced by 1 to avoid dividing by zero.
                        chessoStruttura = struttra.Divisore
                        If chessoStruttura = 0 Then chessoStruttura = 1
                        strutture.Clear()
                        strutture.Add(struttra.Grafica.GetPoligonoTrimmato)
                        If poligPavSof(0).GetArea < 0 Then
                            poligPavSof(0).Reverse()
                        End If
                        If strutture(0).GetArea < 0 Then
                            strutture(0).Reverse()
                        End If
                        If trimListaMod IsNot Nothing Then
                            trimListaMod.Clear()
                        End If
                        ' A near-zero tolerance is used here, unlike the 0.01 retry in the caller,
                        ' so only real overlaps count.
                        trimListaMod = Polygon2D.GetIntersection(poligPavSof, strutture, 0.000000001)
                        If Not trimListaMod Is Nothing Then
                            If trimListaMod.Count > 0 Then
                                arearicadentesottostrutture = 0
                                For j As Integer = 0 To trimListaMod.Count - 1
                                    ' Absolute areas are summed, so a clockwise result piece still
                                    ' adds positively.
                                    arearicadentesottostrutture += Math.Abs(trimListaMod.Item(j).GetArea) / chessoStruttura
                                Next
                                areetot += arearicadentesottostrutture
                            End If
                        End If
                    End If

                End If
            End If
        Next

        Return areetot
    End Function
    ''' <summary>
    ''' Estimates internal gains for a zone. Classes 0 and 1 use a per-dwelling formula. Classes 2
    ''' to 13 multiply useful area by a fixed factor (8, 10, 5, 4 or 6). Unlisted classes give 0.
    ''' </summary>
    Private Shared Function Dispersioni_CalcolaQInt_11300(ByVal classificazione As Integer, ByVal napp As Integer, ByVal areaApp As Single, ByVal supUtile As Single) As Single
        On Error Resume Next

        Dim appoggio As Double = 0
        Select Case classificazione
            Case 0, 1
                ' Up to 170 m² the gain is napp × (5.294·A − 0.01557·A²). For A = 100 that is
                ' 529.4 − 155.7 = 373.7. Above 170 m² it is a flat 450 per dwelling.
                If areaApp <= 170 Then
                    appoggio = napp * (5.294 * areaApp - 0.01557 * areaApp ^ 2)
                Else
                    appoggio = napp * 450
                End If
            Case 4, 5, 6, 8
                If IsNumeric(supUtile) Then appoggio = supUtile * 8
            Case 7, 9
                If IsNumeric(supUtile) Then appoggio = supUtile * 10
            Case 10
                If IsNumeric(supUtile) Then appoggio = supUtile * 5
            Case 11, 12
                If IsNumeric(supUtile) Then appoggio = supUtile * 4
            Case 2, 3, 13
                If IsNumeric(supUtile) Then appoggio = supUtile * 6
        End Select

        ' The value is rounded through N2 formatting and the returned string is converted back to
        ' Single.
        Return appoggio.ToString("N2")
    End Function
    ''' <summary>
    ''' Recomputes heated-zone totals from Tipo 13 structures and unheated-zone net volume from Tipo
    ''' 12 structures, for zones flagged with graphic geometry. It then fills zero-valued defaults
    ''' for rooms whose GUIDGrafica is '-1'.
    ''' </summary>
    Private Function Dispersioni_Zona_AggiornaDati()
        On Error Resume Next

        Dim i, k As Integer
        Dim j As Integer

        Dim vol, volN, supLorda, supUtile, Hmedia, app, areaPul, AreaVetrata, Hinduttore As Single
        Dim strut As Struttura
        Dim classificazioneTipologica As Integer
        Dim listacomandi As New List(Of String)
        Dim cmdupdate As String

        '///////////////////////////propaga dati dmre

        Dim pConnectionT As SqlCeConnection = Nothing
        ' The connection to pnomeDB stays open across all three phases and is closed at the end.
        clHelperDBSqlCE.ApriConnessione(pConnectionT, pnomeDB, True)
        Dim cmdTabZTR As SqlCeCommand = pConnectionT.CreateCommand
        cmdTabZTR.CommandText = "SELECT * FROM ZoneRiscaldate WHERE boolGeometriaGrafica<>0"
        Dim rd As SqlCeDataReader = cmdTabZTR.ExecuteReader
        While rd.Read

            ' Accumulators are reset for each zone row, and all levels are scanned for structures
            ' carrying this zone id.
            k = rd("idzona")
            vol = 0
            supLorda = 0
            volN = 0
            supUtile = 0

            Hmedia = 0
            app = 0
            AreaVetrata = 0
            For i = 0 To pEdificio.Livelli.Count - 1
                Hinduttore = 0
                areaPul = 0
                For j = 0 To pEdificio.Livelli.Item(i).Strutture.Count - 1
                    strut = pEdificio.Livelli.Item(i).Strutture.Item(j)
                    If strut.Tipo = 13 Then
                        If strut.idZona = k Then
                            vol += strut.VolumeLordo
                            volN += strut.VolumeNetto

                            supLorda += strut.SuperficieLorda
                            supUtile += strut.SuperficieUtile

                            Hmedia += pEdificio.Livelli.Item(i).hNetta
                            Hinduttore += Livelli_GetHimp(i)
                            app += 1
                            areaPul += 1
                        End If
                    End If
                Next

                If areaPul > 0 Then AreaVetrata += Hinduttore / areaPul
            Next

            If Single.IsNaN(AreaVetrata) Then AreaVetrata = 0

            ' The useful area is rounded to two decimals before it is written and before it feeds
            ' the Hmedia and gains calculations.
            If supUtile > 0 Then supUtile = supUtile.ToString("0.00")
            ' Str always writes a period as the decimal separator, so the SQL literals do not
            ' depend on the current culture.
            cmdupdate = "UPDATE ZoneRiscaldate SET volume=" & Str(vol)
            cmdupdate += ",volumenetto=" & Str(volN)
            cmdupdate += ",SupLorda=" & Str(supLorda)
            cmdupdate += ",SupUtile=" & Str(supUtile)
            ' Average net height is net volume over useful area, so 270 / 100 gives 2.70. A zero
            ' area writes 0 rather than dividing.
            If Not supUtile = 0 Then cmdupdate += ",Hmedia=" & Str(CSng(Format(volN / supUtile, "0.00"))) Else cmdupdate += ",Hmedia=0"
            If Not supLorda = 0 Then cmdupdate += ",HmediaLorda=" & Str(CSng(Format(vol / supLorda, "0.00"))) Else cmdupdate += ",HmediaLorda=0"
            ' classificazioneTipologica is never assigned in this method and stays 0, so the
            ' per-dwelling formula applies with one dwelling of area supUtile.
            cmdupdate += ",Qint_11300=" & Str(Dispersioni_CalcolaQInt_11300(classificazioneTipologica, 1, supUtile, supUtile))
            cmdupdate += ",QhW_11300=0"
            cmdupdate += " WHERE idzona=" & rd("idzona").ToString
            ' Statements are queued rather than executed because the data reader still holds the
            ' command.
            listacomandi.Add(cmdupdate)
        End While
        rd.Close()

        'AMBIENTI NON RISCALDATI
        cmdTabZTR.CommandText = "SELECT IDZonaN,volumenetto FROM ZoneNonRiscaldate WHERE boolGeometriaGrafica<>0"
        rd = cmdTabZTR.ExecuteReader
        While rd.Read

            k = rd("IDZonaN")
            volN = 0
            For i = 0 To pEdificio.Livelli.Count - 1
                For j = 0 To pEdificio.Livelli.Item(i).Strutture.Count - 1
                    strut = pEdificio.Livelli.Item(i).Strutture.Item(j)
                    If strut.Tipo = 12 Then
                        If strut.idZona = k Then
                            ' Structures without a stored net volume use plan area times the
                            ' level's net height, so 20 m² at 2.70 gives 54.
                            If strut.VolumeNetto = 0 Then
                                volN += Math.Abs(strut.Grafica.GetPoligono.GetArea) * pEdificio.Livelli.Item(i).hNetta
                            Else
                                volN += strut.VolumeNetto
                            End If
                        End If
                    End If
                Next
            Next

            listacomandi.Add("UPDATE ZoneNonRiscaldate SET volumenetto=" & Str(volN) & " WHERE idzonan=" & rd(0).ToString)

        End While
        rd.Close()

        ' All zone updates commit together in one transaction.
        Dim ts As SqlCeTransaction = pConnectionT.BeginTransaction
        cmdTabZTR.Transaction = ts
        For Each cmd As String In listacomandi
            cmdTabZTR.CommandText = cmd
            cmdTabZTR.ExecuteNonQuery()
        Next
        ts.Commit()

        ' For each room, only the fields still at 0 are filled. qmin comes from nmin·volume, e
        ' defaults to 0.01, epsilon to 1, and qinf comes from 2·volume·n50·e·epsilon.
        cmdTabZTR.CommandText = "SELECT idlocale,qmin,e,epsilon,qinf FROM Locali WHERE GUIDGrafica='-1'"
        rd = cmdTabZTR.ExecuteReader
        listacomandi.Clear()
        While rd.Read
            If rd(1) = 0 Then listacomandi.Add("UPDATE Locali SET  qmin=nmin*volume WHERE idlocale=" & rd(0).ToString)
            If rd(2) = 0 Then listacomandi.Add("UPDATE Locali SET  e=0.01 WHERE idlocale=" & rd(0).ToString)
            If rd(3) = 0 Then listacomandi.Add(" UPDATE Locali SET  epsilon=1 WHERE idlocale=" & rd(0).ToString)
            ' Within a room the qinf update is queued after the e and epsilon updates, so it uses
            ' their new values once executed in order.
            If rd(4) = 0 Then listacomandi.Add("UPDATE Locali SET  qinf=2*volume*n50*e*epsilon WHERE idlocale=" & rd(0).ToString)
        End While
        rd.Close()

        ts = pConnectionT.BeginTransaction
        cmdTabZTR.Transaction = ts
        For Each cmd As String In listacomandi
            cmdTabZTR.CommandText = cmd
            cmdTabZTR.ExecuteNonQuery()
        Next

        ts.Commit()

        clHelperDBSqlCE.ChiudiDB(pConnectionT)
    End Function
#End Region


End Class
End Namespace
