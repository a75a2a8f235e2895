' Adds, removes and adjusts bridge structures and roof structures in the building model held in
' pEdificio, level by level. New bridges go through one path: an early exit when idDB is -1, a
' primitive (one point for vertical, two for horizontal), shared styling and layer, then
' Pontitermici_SistemaPercentuali to zero and share out the percentages across the GUIDs in
' GUIDStrutturaAssociata, and finally insertion into the level's Strutture list followed by
' GeneraCodice. The bulk removal deletes every IsPonte structure and strips associations of Tipo 4
' from window records in the database. The roof helpers raise edit events, snap nearly coincident
' roof vertices together, and build sloped 3D vertex lists from a 2D outline.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "PontiTermici"
    ''' <summary>
    ''' For each level, bridge structures are gathered during the scan and removed afterwards.
    ''' Window structures with a linked bridge have their stored record loaded, cleaned and written
    ''' back during the same scan. The data refresh runs once per level, so a building with three
    ''' levels triggers three refreshes.
    ''' </summary>
    Public Sub pontiTermici_eliminaTutti()
        'eliminazione dei ponti termici da grafica
        For i = 0 To pEdificio.Livelli.Count - 1
            ' Collecting first and removing after the scan keeps the indexes of the forward z loop
            ' valid; removing inside it would shift the list and skip the next structure.
            Dim listaDaEliminare As New List(Of Archivi.ElementiGrafici.Struttura)
            For z = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                If pEdificio.Livelli(i).Strutture(z).IsPonte Then
                    listaDaEliminare.Add(pEdificio.Livelli(i).Strutture(z))
                ElseIf pEdificio.Livelli(i).Strutture(z).IsFinestra(False) Then
                    'controllo se cont dizionario finestre
                    Dim chiave As String = String.Format("{0}|{1}", 2.ToString, pEdificio.Livelli(i).Strutture(z).idDb.ToString)
                    ' The key joins a fixed prefix to the structure's idDb, e.g. idDb 15 gives
                    ' "2|15". Only windows found in the dictionary and flagged haPonteAssociato
                    ' are loaded from the database.
                    If ClGlobal.prog.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiave) Then
                        'controllo se associazione con ponte ancora presente ed eliminazione se nelle prop della stuttrura se ho eliminato il ponte termico
                        If ClGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).haPonteAssociato Then
                            Dim modifica As Boolean = False
                            Dim finestra As New Finestra(Me.nomeDBRel, ClGlobal.prog, ClGlobal.folderTemp)
                            ' The Finestra is filled from the database by its integer id, so these
                            ' edits act on the stored record and not on the graphic structure.
                            finestra.RetrieveFromId(Me.nomeDBRel, CInt(pEdificio.Livelli(i).Strutture(z).idDb), Nothing)

                            'sistemo associazioni
                            For x = finestra.Finestre_Associazioni.Count - 1 To 0 Step -1
                                ' The enclosing loop counts down from the last index, so removing
                                ' entry x never changes the indexes still to be visited.
                                If finestra.Finestre_Associazioni(x).Tipo = 4 Then
                                    finestra.Finestre_Associazioni.Remove(finestra.Finestre_Associazioni(x))
                                    modifica = True
                                End If
                            Next
                            ' Writing happens only when at least one association was removed, so
                            ' windows with nothing to change cause no database write.
                            If modifica Then
                                finestra.writeOnDB(Me.nomeDBRel, False, False, False, Nothing)
                            End If
                        End If
                    End If
                End If
            Next
            For z = 0 To listaDaEliminare.Count - 1
                pEdificio.Livelli(i).Strutture.Remove(listaDaEliminare(z))
            Next

            ' Called inside the level loop, after that level's removals.
            clDati.AggiornaStrutture(pFolderTemp, progettoCorrente, Nothing)
        Next
    End Sub
    ''' <summary>
    ''' Because of On Error Resume Next, a failing statement is skipped and execution continues with
    ''' the next one. Unlike the horizontal variants, there is no duplicate check and no call to
    ''' AggiornaStrutture here. hSotto sets the bridge's HSotto, and a positive LunghezzaUtente
    ''' switches it to a manual measure.
    ''' </summary>
    Private Sub PontiTermici_AggiungiVerticale(ByVal x As Single, ByVal y As Single, ByVal idDB As Integer, ByVal GUIDOpaca As String, ByVal gruppo As String, ByVal LunghezzaUtente As Single, ByVal iBase As Integer, ByVal hSotto As Single, ByVal livello As Integer, ByVal versointerno As String, ByVal altriimp As List(Of String), Optional ByVal colore As Color = Nothing, Optional ByVal categoriaWizardPonti As Archivi.ElementiGrafici.Struttura.E_CATEGORIA_PONTE_WIZARD = 0)
        'colore sfondo in caso di ponti generici
        'colore finestra in caso di attribuzione automatica
        'iBase allineamento primitivo
        'hSotto diverso da 0 solo per attribuzione automatica
        On Error Resume Next
        ' An idDB of -1 creates nothing and leaves the level unchanged.
        If idDB = -1 Then Exit Sub

        'nuovo ponte termico
        Dim ponte As New Archivi.ElementiGrafici.Struttura
        ' A vertical bridge is drawn as a single point at (x, y) using the LinearePuntuale
        ' primitive.
        ponte.Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.LinearePuntuale, False, False)
        Dim p As New PointF(x, y)
        ponte.Grafica.Punti.Add(p)

        'colore della struttura
        If colore.IsEmpty Then colore = Color.FromArgb(153, 51, 204)
        ' An omitted colore arrives as Color.Empty, so the IsEmpty test above replaces it with the
        ' fixed RGB 153,51,204 before the brush and pen are made.
        ponte.Grafica.BrushInterno = New SolidBrush(colore)
        ' The new pen copies the width of the Linea already present on the primitive, so the
        ' Primitiva constructor must have set one.
        ponte.Grafica.Linea = New Pen(colore, ponte.Grafica.Linea.Width)

        ponte.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteVerticale
        ponte.Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.IngombroInterno
        ponte.idDb = idDB
        ponte.TabellaDB = "KT"

        ponte.Grafica.Layer = "PontiTermici_Verticali"

        ponte.Grafica.Livello = pEdificio.Livelli(livello).Nome
        ponte.Grafica.Gruppo = gruppo

        ' GUIDOpaca may carry several GUIDs separated by "|". Pontitermici_SistemaPercentuali
        ' splits it and pairs each GUID with the percentage at the same position.
        ponte.GUIDStrutturaAssociata = GUIDOpaca

        'categoria del wizard ponti
        ponte.categoriaWizardPonti = categoriaWizardPonti

        'sistemo percentuali
        ponte.SistemaPercentualiPonti()
        ' This call must come after GUIDStrutturaAssociata is assigned, because the function reads
        ' it. It returns the same structure it was given, now with its percentage string rebuilt.
        ponte = Pontitermici_SistemaPercentuali(livello, versointerno, altriimp, ponte)

        'se percentuale nulla esco
        If ponte.PercentualiAttribuzioneNulla Then Exit Sub

        ' Reached only when some share is still non-zero; a bridge whose shares all end at zero is
        ' discarded before it touches the level.
        ponte.Proprietà.EscludiSole = True

        'imposto altezza da terra del ponte (H2=0)
        ponte.HSotto = hSotto

        ' Zero or a negative length leaves the automatic measure in place.
        If LunghezzaUtente > 0 Then
            ponte.MisuraManuale = True
            ponte.ValoreManualeUtente = LunghezzaUtente
        End If

        pEdificio.Livelli(livello).Strutture.Add(ponte)
        ' GeneraCodice runs on the level's whole list after each insert, so the new bridge is
        ' handled together with the structures already there.
        pEdificio.Livelli(livello).Strutture.GeneraCodice()
    End Sub
    ''' <summary>
    ''' The duplicate check compares only H1 of existing horizontal bridges with HDaTerra. The
    ''' endpoints must match within 0.01 in either order. For example, an existing (0,0)-(5,0) at H1
    ''' 2.70 blocks a new (5,0.005)-(0,0) at 2.705 through the swapped comparison. A new bridge gets
    ''' H1 and H2 both equal to HDaTerra, and the data refresh runs after the insert.
    ''' </summary>
    Private Sub PontiTermici_AggiungiOrizzontale(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal idDB As Integer, ByVal GUIDOpaca As String, ByVal gruppo As String, ByVal soffitto As Boolean, ByVal HDaTerra As Single, ByVal livello As Integer, ByVal versointerno As String, ByVal altriimp As List(Of String), Optional ByVal colore As Color = Nothing, Optional ByVal categoriaWizardPonti As Archivi.ElementiGrafici.Struttura.E_CATEGORIA_PONTE_WIZARD = 0)
        'colore sfondo in caso di ponti generici
        'colore finestra in caso di attribuzione automatica
        On Error Resume Next
        If idDB = -1 Then Exit Sub


        For i = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            If pEdificio.Livelli(livello).Strutture(i).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteOrizzontale Then
                Dim ponte As Archivi.ElementiGrafici.Struttura
                ponte = pEdificio.Livelli(livello).Strutture(i)

                ' Bridges at a different height on the same segment are not duplicates, and H2 of
                ' the existing bridge is ignored here.
                If Math.Abs(ponte.H1 - HDaTerra) <= 0.01F Then
                    Dim xx1, xx2, yy1, yy2 As Single
                    ' First test: new point 1 against stored point 0, and new point 2 against
                    ' stored point 1.
                    xx1 = x1 - ponte.Grafica.Punti(0).X
                    yy1 = y1 - ponte.Grafica.Punti(0).Y
                    xx2 = x2 - ponte.Grafica.Punti(1).X
                    yy2 = y2 - ponte.Grafica.Punti(1).Y

                    xx1 = Math.Abs(xx1)
                    yy1 = Math.Abs(yy1)
                    xx2 = Math.Abs(xx2)
                    yy2 = Math.Abs(yy2)

                    If xx1 < 0.01F AndAlso yy1 < 0.01F AndAlso xx2 < 0.01F AndAlso yy2 < 0.01F Then
                        'aggiunto già presente
                        Exit Sub
                    End If

                    ' Second test with the new endpoints swapped, so a segment drawn in the
                    ' opposite direction also counts as already present.
                    xx1 = x2 - ponte.Grafica.Punti(0).X
                    yy1 = y2 - ponte.Grafica.Punti(0).Y
                    xx2 = x1 - ponte.Grafica.Punti(1).X
                    yy2 = y1 - ponte.Grafica.Punti(1).Y

                    xx1 = Math.Abs(xx1)
                    yy1 = Math.Abs(yy1)
                    xx2 = Math.Abs(xx2)
                    yy2 = Math.Abs(yy2)

                    If xx1 < 0.01F AndAlso yy1 < 0.01F AndAlso xx2 < 0.01F AndAlso yy2 < 0.01F Then
                        'aggiunto già presente
                        Exit Sub
                    End If
                End If
                ' This clears only the local reference; the structure stays in the level's list.
                ponte = Nothing
            End If
        Next

        'nuovo ponte termico
        Dim ponte2 As New Archivi.ElementiGrafici.Struttura
        ' A horizontal bridge is a two-point line, from (x1,y1) to (x2,y2).
        ponte2.Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.Linea, False, False)

        Dim p As New PointF(x1, y1)
        ponte2.Grafica.Punti.Add(p)
        p = New PointF(x2, y2)
        ponte2.Grafica.Punti.Add(p)

        'colore della struttura
        If colore.IsEmpty Then colore = Color.FromArgb(153, 51, 204)
        ponte2.Grafica.BrushInterno = New SolidBrush(colore)
        ponte2.Grafica.Linea = New Pen(colore, ponte2.Grafica.Linea.Width)

        ponte2.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteOrizzontale
        ponte2.Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.IngombroInterno
        ponte2.idDb = idDB
        ponte2.H1 = HDaTerra
        ponte2.H2 = HDaTerra
        ponte2.TabellaDB = "KT"

        ' soffitto selects the layer with the "S" suffix and is also stored in PonteSoffitto
        ' below.
        If soffitto Then
            ponte2.Grafica.Layer = "PontiTermici_OrizzontaliS"
        Else
            ponte2.Grafica.Layer = "PontiTermici_Orizzontali"
        End If

        ponte2.PonteSoffitto = soffitto

        ponte2.Grafica.Livello = pEdificio.Livelli(livello).Nome
        ponte2.Grafica.Gruppo = gruppo
        ponte2.GUIDStrutturaAssociata = GUIDOpaca

        'categoria wizard
        ponte2.categoriaWizardPonti = categoriaWizardPonti

        'sistemo percentuali
        ponte2.SistemaPercentualiPonti()
        ponte2 = Pontitermici_SistemaPercentuali(livello, versointerno, altriimp, ponte2)

        'se percentuale nulla esco
        If ponte2.PercentualiAttribuzioneNulla Then Exit Sub

        'nel caso del soffitto l'altezza non deve incidere sul volume, per cui forzo il ponte a 1m
        If soffitto Then ponte2.Altezza = 1

        ponte2.Proprietà.EscludiSole = True

        pEdificio.Livelli(livello).Strutture.Add(ponte2)
        pEdificio.Livelli(livello).Strutture.GeneraCodice()

        ' Refreshes the data right after the insert; a bridge that exited earlier, as a duplicate
        ' or with all shares zero, triggers no refresh.
        clDati.AggiornaStrutture(pFolderTemp, progettoCorrente, Nothing)
    End Sub
    ''' <summary>
    ''' Like AggiungiOrizzontale, this duplicate check looks at height: only a horizontal bridge with
    ''' the same two endpoints, in either order and within 0.01, and the same height at each of them
    ''' (H1 and H2, within 0.01) stops the insert.
    ''' </summary>
    Private Sub PontiTermici_AggiungiOrizzontale2(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal idDB As Integer, ByVal GUIDOpaca As String, ByVal gruppo As String, ByVal soffitto As Boolean, ByVal HDaTerra As Single, ByVal livello As Integer, ByVal H1 As Single, ByVal H2 As Single, ByVal versointerno As String, ByVal altriimp As List(Of String), Optional ByVal colore As Color = Nothing, Optional ByVal categoriaWizardPonti As Archivi.ElementiGrafici.Struttura.E_CATEGORIA_PONTE_WIZARD = 0)
        'nuova sub che permette di inserire ponti multipli nello stesso punto
        'colore sfondo in caso di ponti generici
        'colore finestra in caso di attribuzione automatica
        On Error Resume Next
        ' Because the heights are part of the match, bridges sharing a segment but differing in H1
        ' or H2 are all inserted. In the swapped test the heights are swapped along with the
        ' endpoints.
        If idDB = -1 Then Exit Sub


        For i = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            If pEdificio.Livelli(livello).Strutture(i).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteOrizzontale Then
                Dim ponte As Archivi.ElementiGrafici.Struttura
                ponte = pEdificio.Livelli(livello).Strutture(i)

                Dim xx1, xx2, yy1, yy2 As Single
                xx1 = x1 - ponte.Grafica.Punti(0).X
                yy1 = y1 - ponte.Grafica.Punti(0).Y
                xx2 = x2 - ponte.Grafica.Punti(1).X
                yy2 = y2 - ponte.Grafica.Punti(1).Y

                xx1 = Math.Abs(xx1)
                yy1 = Math.Abs(yy1)
                xx2 = Math.Abs(xx2)
                yy2 = Math.Abs(yy2)

                ' Direct order: the endpoints match position by position, and the stored H1 and H2
                ' must equal the given H1 and H2 within 0.01.
                If xx1 < 0.01F AndAlso yy1 < 0.01F AndAlso xx2 < 0.01F AndAlso yy2 < 0.01F AndAlso Math.Abs(ponte.H1 - H1) <= 0.01F AndAlso Math.Abs(ponte.H2 - H2) <= 0.01F Then
                    'aggiunto già presente
                    Exit Sub
                End If

                xx1 = x2 - ponte.Grafica.Punti(0).X
                yy1 = y2 - ponte.Grafica.Punti(0).Y
                xx2 = x1 - ponte.Grafica.Punti(1).X
                yy2 = y1 - ponte.Grafica.Punti(1).Y

                xx1 = Math.Abs(xx1)
                yy1 = Math.Abs(yy1)
                xx2 = Math.Abs(xx2)
                yy2 = Math.Abs(yy2)

                ' Reversed order pairs the stored H1 with the given H2. For example, a stored
                ' (0,0)-(4,0) with H1 1 and H2 3 blocks a new (4,0)-(0,0) with H1 3 and H2 1.
                If xx1 < 0.01F AndAlso yy1 < 0.01F AndAlso xx2 < 0.01F AndAlso yy2 < 0.01F AndAlso Math.Abs(ponte.H1 - H2) <= 0.01F AndAlso Math.Abs(ponte.H2 - H1) <= 0.01F Then
                    'aggiunto già presente
                    Exit Sub
                End If
                ponte = Nothing
            End If
        Next


        'nuovo ponte termico
        Dim ponte2 As New Archivi.ElementiGrafici.Struttura
        ponte2.Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.Linea, False, False)

        Dim p As New PointF(x1, y1)
        ponte2.Grafica.Punti.Add(p)
        p = New PointF(x2, y2)
        ponte2.Grafica.Punti.Add(p)

        'colore della struttura
        If colore.IsEmpty Then colore = Color.FromArgb(153, 51, 204)
        ponte2.Grafica.BrushInterno = New SolidBrush(colore)
        ponte2.Grafica.Linea = New Pen(colore, ponte2.Grafica.Linea.Width)

        ponte2.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteOrizzontale
        ponte2.Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.IngombroInterno
        ponte2.idDb = idDB
        ponte2.H1 = H1
        ponte2.H2 = H2
        ' Set only in this variant, alongside the H1 and H2 supplied by the caller.
        ponte2.DimensioniAuto = False
        ponte2.TabellaDB = "KT"

        If soffitto Then
            ponte2.Grafica.Layer = "PontiTermici_OrizzontaliS"
        Else
            ponte2.Grafica.Layer = "PontiTermici_Orizzontali"
        End If

        ponte2.PonteSoffitto = soffitto

        ponte2.Grafica.Livello = pEdificio.Livelli(livello).Nome
        ponte2.Grafica.Gruppo = gruppo
        ponte2.GUIDStrutturaAssociata = GUIDOpaca

        'categoria wizard
        ponte2.categoriaWizardPonti = categoriaWizardPonti

        'sistemo percentuali
        ponte2.SistemaPercentualiPonti()
        ponte2 = Pontitermici_SistemaPercentuali(livello, versointerno, altriimp, ponte2)

        'se percentuale nulla esco
        If ponte2.PercentualiAttribuzioneNulla Then Exit Sub

        'nel caso del soffitto l'altezza non deve incidere sul volume, per cui forzo il ponte a 1m
        If soffitto Then ponte2.Altezza = 1

        ponte2.Proprietà.EscludiSole = True

        pEdificio.Livelli(livello).Strutture.Add(ponte2)
        pEdificio.Livelli(livello).Strutture.GeneraCodice()

        clDati.AggiornaStrutture(pFolderTemp, progettoCorrente, Nothing)
    End Sub

    ''' <summary>
    ''' GUIDs and percentages are split on "|" and paired by position. Each associated structure
    ''' found on the level whose Verso equals versointerno, or whose lower-cased Verso appears in
    ''' altriimp, has its share set to "0". The function returns the same structure it received.
    ''' </summary>
    Private Function Pontitermici_SistemaPercentuali(livello As Integer, versointerno As String, altriimp As List(Of String), ponte2 As Archivi.ElementiGrafici.Struttura) As Archivi.ElementiGrafici.Struttura
        On Error Resume Next
        Dim struttureassociate As String() = ponte2.GUIDStrutturaAssociata.Split("|"c)
        Dim percentualiassociate As String() = ponte2.PercStrutturaAssociata.Split("|"c)
        Dim str_percentualiassociate As String = ""
        Dim cntInterni As Integer = 0
        Dim finestre As Boolean = True
        For y = 0 To struttureassociate.Length - 1
            'se indirizzo della struttura associata è lo stesso della finestra azzero la percentuale
            Dim struttura As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(livello).Strutture.Find(struttureassociate(y))

            If IsNothing(struttura) Then
                'impossibile trovare struttura cercata
                Continue For
            End If

            ' versointerno is compared case-sensitively, while altriimp is searched with the
            ' lower-cased Verso, so entries in altriimp match only when written in lower case.
            If struttura.Verso = versointerno OrElse altriimp.Contains(struttura.Verso.ToLower) Then
                percentualiassociate(y) = "0"
                cntInterni += 1
                ' One zeroed structure that is not a PareteFinestra is enough to cancel the
                ' redistribution below.
                If Not struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteFinestra Then finestre = False
            End If
            str_percentualiassociate += percentualiassociate(y)
            If y <> struttureassociate.Length - 1 Then str_percentualiassociate += "|"
        Next

        'se tutte le percentuali a 0 devo ridistribuirle
        If cntInterni > 0 AndAlso finestre Then
            str_percentualiassociate = ""
            ' When at least one share was zeroed and every zeroed one is a window wall, 100 is
            ' split evenly over the remaining entries, replacing their old values. For example,
            ' with four entries and one zeroed, p is 100/3, written "33.33", giving
            ' "33.33|0|33.33|33.33". ToString uses the current culture's decimal separator.
            Dim p As Single = 100 / (percentualiassociate.Length - cntInterni)
            For y = 0 To percentualiassociate.Length - 1
                If Not percentualiassociate(y) = "0" Then
                    percentualiassociate(y) = p.ToString("0.##")
                End If
                str_percentualiassociate += percentualiassociate(y)
                If y <> percentualiassociate.Length - 1 Then str_percentualiassociate += "|"
            Next
        End If
        ' The rebuilt string overwrites the one read at the start.
        ponte2.PercStrutturaAssociata = str_percentualiassociate

        Return ponte2
    End Function
#End Region

#Region "Coperture"
    ''' <summary>
    ''' Only Copertura and CoperturaVetrata raise an event, each passing the GUID and the idDb
    ''' converted to Integer; any other type does nothing.
    ''' </summary>
    Private Sub Coperture_InclinaFalda(ByVal id1 As Integer, ByVal id2 As Integer, ByVal struttura As Archivi.ElementiGrafici.Struttura)
        'id1 e id2 = nodo associato alla quota
        If struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura Then
            RaiseEvent Modifica_Copertura(struttura.GUID, CInt(struttura.idDb))
        ElseIf struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CoperturaVetrata Then
            RaiseEvent Modifica_CoperturaVetrata(struttura.GUID, CInt(struttura.idDb))
        End If
    End Sub

    ''' <summary>
    ''' Works on each level's Copertura structures with a 0.01 tolerance for closing a roof's own
    ''' outline and 0.05 for snapping between roofs. Roofs earlier in the list win, because their X
    ''' and Y are copied onto nearby vertices of the others. For example, roof 0 at (3.00, 2.00)
    ''' moves a vertex of roof 1 at (3.04, 1.97) to (3.00, 2.00). Z values are changed only for the
    ''' closing vertex.
    ''' </summary>
    Private Sub Coperture_CollassaPunti()
        On Error Resume Next
        For h = 0 To pEdificio.Livelli.Count - 1
            Dim lista As List(Of Archivi.ElementiGrafici.Struttura) = pEdificio.Livelli(h).Strutture.GetStrutture(Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura)
            For i As Integer = 0 To lista.Count - 1
                Dim struttura As Archivi.ElementiGrafici.Struttura = lista(i)
                For z As Integer = 0 To struttura.Grafica.Punti3D.Count - 1
                    Dim x As Single = struttura.Grafica.Punti3D(z).X
                    Dim y As Single = struttura.Grafica.Punti3D(z).Y

                    ' When the last 3D vertex lies on the first in plan, it takes the first
                    ' vertex's Z, so the closed outline has one height at its join.
                    If z = struttura.Grafica.Punti3D.Count - 1 Then
                        If Math.Abs(x - struttura.Grafica.Punti3D(0).X) < 0.01 Then
                            If Math.Abs(y - struttura.Grafica.Punti3D(0).Y) < 0.01 Then
                                struttura.Grafica.Punti3D(struttura.Grafica.Punti3D.Count - 1).Z = struttura.Grafica.Punti3D(0).Z
                            End If
                        End If
                    End If

                    ' Every other roof on the level is compared, and both its 3D vertices and its
                    ' 2D points are snapped to this vertex's X and Y.
                    For z1 As Integer = 0 To lista.Count - 1
                        If Not z1 = i Then
                            For ii As Integer = 0 To lista(z1).Grafica.Punti3D.Count - 1
                                If Math.Abs(x - lista(z1).Grafica.Punti3D(ii).X) < 0.05 Then
                                    If Math.Abs(y - lista(z1).Grafica.Punti3D(ii).Y) < 0.05 Then
                                        lista(z1).Grafica.Punti3D(ii).X = x
                                        lista(z1).Grafica.Punti3D(ii).Y = y
                                    End If
                                End If
                            Next
                            For ii As Integer = 0 To lista(z1).Grafica.Punti.Count - 1
                                If Math.Abs(x - lista(z1).Grafica.Punti(ii).X) < 0.05 Then
                                    If Math.Abs(y - lista(z1).Grafica.Punti(ii).Y) < 0.05 Then
                                        ' PointF is a structure, so the list entry is replaced
                                        ' with a new point rather than edited in place.
                                        lista(z1).Grafica.Punti(ii) = New PointF(x, y)
                                    End If
                                End If
                            Next
                        End If
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Finds an edge of poligono whose midpoint lies within 0.001 of an edge of one of the fili and
    ''' treats that edge as the base. The base's two vertices get height hmin, and every other
    ''' vertex is raised by its distance from the base line times tan(angolo), with angolo in
    ''' degrees. The result is an empty list when no edge lies on any filo.
    ''' </summary>
    Public Shared Function Coperture_CreaDaPoligono(ByVal poligono As WW.Math.Geometry.Polygon2D, ByVal angolo As Single, ByVal hmin As Single, ByVal fili As List(Of WW.Math.Geometry.Polygon2D), ByVal spessore As Single, ByVal livello As Integer) As List(Of WW.Math.Point3D)
        On Error Resume Next

        'differenziale per lo spessore della terrazza
        hmin -= ClGlobal.edificio.Livelli(livello).hNetta
        ' hmin is reduced by the level's hNetta and hSof and increased by spessore. For example,
        ' with hmin 10, hNetta 2.7, hSof 0.3 and spessore 0.25, the base height becomes 7.25.
        hmin -= ClGlobal.edificio.Livelli(livello).hSof
        hmin += spessore

        ' Repeating the first point closes the outline, so the y loop up to Count-2 also visits
        ' the edge back to the start; the same is done to each filo below.
        poligono.Add(poligono(0))
        Dim M As WW.Math.Point2D
        Dim linea As WW.Math.Geometry.Segment2D
        Dim nodo As Integer = -1

        For z = 0 To fili.Count - 1
            Dim filo As WW.Math.Geometry.Polygon2D
            filo = fili(z)
            filo.Add(filo(0))

            For y = 0 To poligono.Count - 2
                linea = New WW.Math.Geometry.Segment2D(poligono(y), poligono(y + 1))

                ' Zero-length edges, from repeated consecutive points, have no meaningful midpoint
                ' and are skipped.
                If Math.Abs(linea.GetLength) < 0.001 Then Continue For

                M = New WW.Math.Point2D((poligono(y).X + poligono(y + 1).X) / 2, (poligono(y).Y + poligono(y + 1).Y) / 2)

                'ricerco il lato contenente il punto M
                For v = 0 To filo.Count - 2
                    linea = New WW.Math.Geometry.Segment2D(filo(v), filo(v + 1))
                    ' The y loop does not stop on a match, so when several edges lie on the same
                    ' filo, the last one wins.
                    If Math.Abs(linea.GetDistance(M)) < 0.001 Then
                        nodo = y
                        Exit For
                    End If
                Next
            Next

            'ho trovato il lato contenente il punto M
            If Not nodo = -1 Then Exit For
        Next

        Dim ricostruisci As New List(Of WW.Math.Point3D)

        If Not nodo = -1 Then
            'per crearmi una lista di punti partenti dal punto in comune

            Dim listapunti As New WW.Math.Geometry.Polygon2D
            ' Removes the closing point added earlier so it does not appear twice after the
            ' rotation.
            poligono.RemoveAt(poligono.Count - 1) 'rimuovo ultimo perchè è uguale al primo

            ' The points are rotated to start at the base edge. For example, with five points and
            ' nodo 2, the order becomes 2, 3, 4, 0, 1.
            For i = nodo To poligono.Count - 1
                listapunti.Add(poligono(i))
            Next
            For i = 0 To nodo - 1
                listapunti.Add(poligono(i))
            Next

            Dim l As New WW.Math.Vector2D(listapunti(1).X - listapunti(0).X, listapunti(1).Y - listapunti(0).Y)
            ' An infinite line through the base edge; distances below are measured from it and not
            ' from the segment.
            Dim r As New WW.Math.Geometry.Line2D(listapunti(0), l)

            'primi due vertici senza quota variabile
            ricostruisci.Add(New WW.Math.Point3D(listapunti(0).X, listapunti(0).Y, hmin))
            ricostruisci.Add(New WW.Math.Point3D(listapunti(1).X, listapunti(1).Y, hmin))

            Dim segmento As Single

            ' The angle is converted from degrees to radians for Math.Tan.
            angolo = CSng(angolo * (Math.PI / 180))
            Dim r1 As Single

            'creo segmento e ricalcolo altezza
            For z = 2 To listapunti.Count - 1
                segmento = CSng(r.GetDistance(listapunti(z)))
                ' For example, a vertex 2 m from the base line with angolo 30 rises 2 × tan 30° ≈
                ' 1.155 above hmin.
                r1 = CSng(segmento * Math.Tan(angolo))
                ricostruisci.Add(New WW.Math.Point3D(listapunti(z).X, listapunti(z).Y, hmin + r1))
            Next
        End If

        ' Returns an empty list when no base edge was found.
        Return ricostruisci
    End Function

#End Region

End Class
End Namespace
