' Builds bill-of-materials summaries of a plant. Each Risultati_Gruppi_* routine walks
' Impianto.collOggetti and turns each object of one kind into a group record. It adds these to a
' list that the caller supplies or that the routine creates. It then folds records with matching
' keys into one by moving QuantiElementi, and drops records whose count has fallen to zero. The
' lists are ByRef, so the caller gets the merged list back even after passing Nothing, and entries
' already in a passed list take part in the merge. scopriLocale is separate from the lists: it
' follows each emitter's link chain toward a given manifold index and fills four parallel arrays
' with room name, loss, flow and GUID.
Imports System
Imports System.Data.SqlServerCe
Imports RensaTra
Imports TERMOLOG.Archivi.Elementi

''' <summary>
''' Holds only Shared routines and no fields, so nothing is kept between calls and no instance is
''' needed.
''' </summary>
Public Class clComputo




    ''' <summary>
    ''' Groups every object whose TipoOggetto equals tipoOggetto, then merges groups that share
    ''' material and diameter through SistemaLista; records already in Lista_Gruppi are merged
    ''' together with the new ones.
    ''' </summary>
    Public Shared Sub Risultati_Gruppi_Elementi(ByVal Impianto As clImpianto2, ByVal tipoOggetto As clClasseBase.E_TIPO_OGGETTO, Optional ByRef Lista_Gruppi As List(Of Gruppo_Elemento) = Nothing)

        Dim i As Integer = 0


        ' Creating the list here lets a caller pass a Nothing variable and read the filled list
        ' back through the ByRef parameter.
        If Lista_Gruppi Is Nothing Then Lista_Gruppi = New List(Of Gruppo_Elemento)

        ' Objects are scanned in collection order, so records sit in plant order until the merge
        ' reorders survivors.
        For Each oggetto As clClasseBase In Impianto.collOggetti

            If oggetto.TipoOggetto = tipoOggetto Then
                Dim gruppo As New Gruppo_Elemento


                ' Only the four listed kinds copy data; for any other tipoOggetto the record is
                ' still added with its default field values and still goes through SistemaLista.
                Select Case tipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.CURVA
                        gruppo.Produttore = CType(oggetto, clCurva).Marca
                        gruppo.Modello = CType(oggetto, clCurva).Modello
                        gruppo.Materiale = CType(oggetto, clCurva).Materiale
                        gruppo.Diametro = CType(oggetto, clCurva).Diametro
                        gruppo.Tipo = "Curva"

                    Case clClasseBase.E_TIPO_OGGETTO.T
                        gruppo.Produttore = CType(oggetto, clT).Marca
                        gruppo.Modello = CType(oggetto, clT).Modello
                        gruppo.Materiale = CType(oggetto, clT).Materiale
                        gruppo.Diametro = CType(oggetto, clT).Diametro
                        gruppo.Tipo = "T"

                    Case clClasseBase.E_TIPO_OGGETTO.RUBINETTO
                        gruppo.Produttore = CType(oggetto, clRubinetto).Marca
                        gruppo.Modello = CType(oggetto, clRubinetto).Modello
                        gruppo.Materiale = CType(oggetto, clRubinetto).Materiale
                        gruppo.Diametro = CType(oggetto, clRubinetto).Diametro
                        gruppo.Tipo = "Rubinetto"

                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA
                        gruppo.Produttore = CType(oggetto, clValvola).Marca
                        gruppo.Modello = CType(oggetto, clValvola).Modello
                        gruppo.Materiale = CType(oggetto, clValvola).Materiale
                        gruppo.Diametro = CType(oggetto, clValvola).Diametro
                        gruppo.Tipo = "Valvola"

                End Select


                ' Every matching object adds its own record here; duplicates are collapsed only
                ' afterwards.
                Lista_Gruppi.Add(gruppo)
                gruppo = Nothing
                i += 1
            End If
        Next

        ' SistemaLista edits and returns the same list object, and assigning it back keeps the
        ' caller's ByRef reference on the merged result.
        Lista_Gruppi = SistemaLista(Lista_Gruppi)


    End Sub

    ''' <summary>
    ''' Collapses records with equal Materiale and Diametro and returns the same list instance after
    ''' removing emptied records; the key is compared with = and no ToLower, unlike the maker and
    ''' code keys of the other routines.
    ''' </summary>
    Public Shared Function SistemaLista(ByVal lista As List(Of Gruppo_Elemento)) As List(Of Gruppo_Elemento)


        'Controllo presenza doppioni
        Dim lungh As Integer = lista.Count
        ' With On Error Resume Next any failing statement is skipped and the loops carry on, so a
        ' partly merged list is returned instead of an exception reaching the caller.
        On Error Resume Next
        Dim indice As Integer
        'trovaDoppioni
        For kk As Int16 = 0 To lungh - 1
            For hh As Int16 = 0 To lungh - 1
                ' Skipping kk = hh stops a record from absorbing itself and then zeroing its own
                ' count.
                If kk <> hh Then
                    If lista(kk).Materiale = lista(hh).Materiale And lista(kk).Diametro = lista(hh).Diametro And lista(hh).QuantiElementi > 0 Then 'se trovo 2 gruppi elementi con uguale diametro e materiale...
                        lista(kk).QuantiElementi += lista(hh).QuantiElementi 'aggiungo quelli più piccoli al più grande
                        lista(hh).QuantiElementi = 0 'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        ' Leaving after one transfer means each outer index moves at most one
                        ' partner's count; further matches are picked up by later kk values.
                        Exit For
                    End If
                End If
            Next hh
        Next kk
        'rimuovi doppioni(o elementi con lungh=0)
        indice = 0
        ' After a removal the remaining records shift down, so the scan restarts at 0 and ends
        ' only after a full pass finds no zero count. Records that arrived with a count of zero
        ' are removed as well.
        Do While indice < lista.Count
            If lista(indice).QuantiElementi = 0 Then
                lista.Remove(lista(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop


        Return lista
    End Function

    ''' <summary>
    ''' Lists every manifold with its material label, code, ports, centre distance and commercial
    ''' diameter, then merges records with the same maker and code, ignoring case, by summing
    ''' QuantiElementi.
    ''' </summary>
    Public Shared Sub Risultati_Gruppi_Collettori(ByVal Impianto As clImpianto2, Optional ByRef Lista_Collettori As List(Of Gruppo_Collettore) = Nothing)
        Dim i As Integer = 0


        If Lista_Collettori Is Nothing Then Lista_Collettori = New List(Of Gruppo_Collettore)

        For Each elemento As clClasseBase In Impianto.collOggetti

            ' CType below needs every object flagged by isCollettore to be a clCollettore; no On
            ' Error is active in this routine, so a mismatch throws to the caller.
            If elemento.isCollettore Then
                Dim gruppo As New Gruppo_Collettore
                Dim collettore As clCollettore = CType(elemento, clCollettore)

                ' MaterialeDB 0 maps to Acciaio, and every other value, not only 1, maps to Rame.
                If collettore.MaterialeDB = 0 Then gruppo.Materiale = "Acciaio" Else gruppo.Materiale = "Rame"
                gruppo.Produttore = collettore.Marca
                gruppo.Codice = collettore.codice
                gruppo.Descrizione = collettore.Descrizione
                gruppo.nporte = collettore.NPorte
                gruppo.Interasse = collettore.Interasse
                gruppo.Diametro = collettore.DiametroCommerciale

                Lista_Collettori.Add(gruppo)
                gruppo = Nothing
                i += 1
            End If

        Next

        'Controllo presenza doppioni
        'trovaDoppioni
        i = Lista_Collettori.Count
        ' The count is read once before merging; zeroed records stay in place until the removal
        ' loop, so every index stays valid during both passes.
        For ii As Int16 = 0 To i - 1
            ' The scan covers indices 0 to i - 1, the whole list including entries passed in.
            ' Maker and code are compared ignoring case.
            For jj As Int16 = 0 To i - 1
                ' Because And does not short-circuit, ToLower runs on both makers and both codes
                ' for every pair, so each record needs a non-Nothing Produttore and Codice or the
                ' routine throws.
                If ii <> jj Then
                    'se trovo 2 gruppi elementi con uguale produttore e codice...
                    If Lista_Collettori(ii).Produttore.ToLower = Lista_Collettori(jj).Produttore.ToLower And
                        Lista_Collettori(ii).Codice.ToLower = Lista_Collettori(jj).Codice.ToLower And
                        Lista_Collettori(jj).QuantiElementi > 0 Then
                        'aggiungo quelli più piccoli al più grande
                        Lista_Collettori(ii).QuantiElementi = Lista_Collettori(ii).QuantiElementi + Lista_Collettori(jj).QuantiElementi
                        'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        Lista_Collettori(jj).QuantiElementi = 0
                        Exit For
                    End If
                End If
            Next jj
        Next ii
        'rimuovi doppioni(o elementi con lungh=0)
        Dim indice As Integer = 0
        ' Same restart-from-zero sweep as in SistemaLista: only records whose count is zero are
        ' dropped.
        Do While indice < Lista_Collettori.Count
            If Lista_Collettori(indice).QuantiElementi = 0 Then
                Lista_Collettori.Remove(Lista_Collettori(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop

    End Sub
    ''' <summary>
    ''' Lists every generator with its fuel, power, flow, head and its type turned into text by
    ''' clGeneratore.FromTipoToText, then merges records with the same maker and code.
    ''' </summary>
    Public Shared Sub Risultati_Gruppi_Generatori(ByVal Impianto As clImpianto2, Optional ByRef Lista_Generatori As List(Of Gruppo_Generatore) = Nothing)
        Dim i As Integer = 0


        If Lista_Generatori Is Nothing Then Lista_Generatori = New List(Of Gruppo_Generatore)

        For Each elemento As clClasseBase In Impianto.collOggetti

            ' The cast on the next line relies on isGeneratore marking only clGeneratore objects;
            ' with no error handler here, any other object throws.
            If elemento.isGeneratore Then
                Dim gruppo As New Gruppo_Generatore
                Dim generatore As clGeneratore = CType(elemento, clGeneratore)


                gruppo.Materiale = generatore.Materiale
                gruppo.Produttore = generatore.Marca
                gruppo.Fluido = generatore.Fluido
                gruppo.Codice = generatore.codice
                gruppo.Descrizione = generatore.Descrizione
                gruppo.Tipo = clGeneratore.FromTipoToText(generatore.Tipo)
                gruppo.Combustibile = generatore.Combustibile
                gruppo.Potenza = generatore.Pot
                gruppo.Portata = generatore.Portata
                gruppo.Prevalenza = generatore.Prevalenza

                Lista_Generatori.Add(gruppo)
                gruppo = Nothing
                i += 1
            End If

        Next

        'Controllo presenza doppioni
        'trovaDoppioni
        i = Lista_Generatori.Count
        ' Only Produttore and Codice form the key, so two generators with one code but different
        ' Potenza merge, and the surviving record keeps its own power, description and other
        ' fields.
        For ii As Int16 = 0 To i - 1
            ' A partner is matched only while its count is still above zero.
            For jj As Int16 = 0 To i - 1
                If ii <> jj Then
                    'se trovo 2 gruppi elementi con uguale produttore e codice...
                    If Lista_Generatori(ii).Produttore.ToLower = Lista_Generatori(jj).Produttore.ToLower And
                        Lista_Generatori(ii).Codice.ToLower = Lista_Generatori(jj).Codice.ToLower And
                        Lista_Generatori(jj).QuantiElementi > 0 Then
                        'aggiungo quelli più piccoli al più grande
                        Lista_Generatori(ii).QuantiElementi = Lista_Generatori(ii).QuantiElementi + Lista_Generatori(jj).QuantiElementi
                        'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        Lista_Generatori(jj).QuantiElementi = 0
                        Exit For
                    End If
                End If
            Next jj
        Next ii
        'rimuovi doppioni(o elementi con lungh=0)
        Dim indice As Integer = 0
        ' Removing the zeroed records leaves one record per maker and code, holding the summed
        ' count.
        Do While indice < Lista_Generatori.Count
            If Lista_Generatori(indice).QuantiElementi = 0 Then
                Lista_Generatori.Remove(Lista_Generatori(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop


    End Sub
    ''' <summary>
    ''' Lists every radiator with certificate, Qn, n, water volume, and the unit loss and flow from
    ''' its calculation instance, then merges records by maker, model and type, ignoring case.
    ''' </summary>
    Public Shared Sub Risultati_Gruppi_Radiatori(ByVal Impianto As clImpianto2, Optional ByRef Lista_Radiatori As List(Of Gruppo_Radiatore) = Nothing)
        Dim i As Integer = 0
        If Lista_Radiatori Is Nothing Then Lista_Radiatori = New List(Of Gruppo_Radiatore)


        For Each elemento As clClasseBase In Impianto.collOggetti
            If elemento.isRadiatore Then
                Dim gruppo As New Gruppo_Radiatore
                gruppo.Produttore = CType(elemento, clRadiatore).Marca
                gruppo.Modello = CType(elemento, clRadiatore).Modello
                gruppo.Tipo = CType(elemento, clRadiatore).Tipo
                gruppo.NCertificato = CType(elemento, clRadiatore).Certificato
                gruppo.Qn = CType(elemento, clRadiatore).Qn
                gruppo.n = CType(elemento, clRadiatore).n
                gruppo.VolumeAcqua = CType(elemento, clRadiatore).Acqua
                ' Loss and flow come from istanzaCalcolo rather than the catalogue fields above;
                ' after merging, only the surviving record's values remain for its group.
                gruppo.perditaUnitaria = CType(elemento, clRadiatore).istanzaCalcolo.PerditaUnitaria
                gruppo.portata = CType(elemento, clRadiatore).istanzaCalcolo.Portata

                Lista_Radiatori.Add(gruppo)
                gruppo = Nothing
                i += 1
            End If
        Next

        'Controllo presenza doppioni
        'trovaDoppioni
        i = Lista_Radiatori.Count
        ' The key has three parts here, so two radiators of one model but a different Tipo stay as
        ' separate records.
        For ii As Int16 = 0 To i - 1
            For jj As Int16 = 0 To i - 1
                If ii <> jj Then
                    'se trovo 2 gruppi elementi con uguale produttore, modello e tipo...
                    If Lista_Radiatori(ii).Produttore.ToLower = Lista_Radiatori(jj).Produttore.ToLower And
                        Lista_Radiatori(ii).Modello.ToLower = Lista_Radiatori(jj).Modello.ToLower And
                        Lista_Radiatori(ii).Tipo.ToLower = Lista_Radiatori(jj).Tipo.ToLower And
                        Lista_Radiatori(jj).QuantiElementi > 0 Then
                        'aggiungo quelli più piccoli al più grande
                        Lista_Radiatori(ii).QuantiElementi = Lista_Radiatori(ii).QuantiElementi + Lista_Radiatori(jj).QuantiElementi
                        'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        Lista_Radiatori(jj).QuantiElementi = 0
                        Exit For
                    End If
                End If
            Next jj
        Next ii
        'rimuovi doppioni(o elementi con lungh=0)
        Dim indice As Integer = 0
        ' Sweep of zeroed records; as elsewhere, the scan restarts at 0 after each removal.
        Do While indice < Lista_Radiatori.Count
            If Lista_Radiatori(indice).QuantiElementi = 0 Then
                Lista_Radiatori.Remove(Lista_Radiatori(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop

    End Sub
    ''' <summary>
    ''' Mirrors the radiator routine for clVentilconvettore objects, taking Qn from QNom, and uses
    ''' the same three-part key and count merge.
    ''' </summary>
    Public Shared Sub Risultati_Gruppi_VentilConvettori(ByVal Impianto As clImpianto2, Optional ByRef Lista_VentilConvettori As List(Of Gruppo_VentilConvettore) = Nothing)
        Dim i As Integer = 0
        If Lista_VentilConvettori Is Nothing Then Lista_VentilConvettori = New List(Of Gruppo_VentilConvettore)


        For Each elemento As clClasseBase In Impianto.collOggetti

            If elemento.isVentilConvettore Then
                Dim gruppo As New Gruppo_VentilConvettore
                gruppo.Produttore = CType(elemento, clVentilconvettore).Marca
                gruppo.Modello = CType(elemento, clVentilconvettore).Modello
                gruppo.Tipo = CType(elemento, clVentilconvettore).Tipo
                gruppo.NCertificato = CType(elemento, clVentilconvettore).Certificato
                gruppo.Qn = CType(elemento, clVentilconvettore).QNom
                gruppo.n = CType(elemento, clVentilconvettore).n
                gruppo.VolumeAcqua = CType(elemento, clVentilconvettore).Acqua
                gruppo.perditaUnitaria = CType(elemento, clVentilconvettore).istanzaCalcolo.PerditaUnitaria
                gruppo.portata = CType(elemento, clVentilconvettore).istanzaCalcolo.Portata

                Lista_VentilConvettori.Add(gruppo)
                gruppo = Nothing
                i += 1
            End If
        Next

        'Controllo presenza doppioni
        'trovaDoppioni
        i = Lista_VentilConvettori.Count
        ' Merging is by maker, model and Tipo with ToLower on each, so each of those fields must
        ' be non-Nothing on every record.
        For ii As Int16 = 0 To i - 1
            For jj As Int16 = 0 To i - 1
                If ii <> jj Then
                    'se trovo 2 gruppi elementi con uguale produttore, modello e tipo...
                    If Lista_VentilConvettori(ii).Produttore.ToLower = Lista_VentilConvettori(jj).Produttore.ToLower And
                        Lista_VentilConvettori(ii).Modello.ToLower = Lista_VentilConvettori(jj).Modello.ToLower And
                        Lista_VentilConvettori(ii).Tipo.ToLower = Lista_VentilConvettori(jj).Tipo.ToLower And
                        Lista_VentilConvettori(jj).QuantiElementi > 0 Then
                        'aggiungo quelli più piccoli al più grande
                        Lista_VentilConvettori(ii).QuantiElementi = Lista_VentilConvettori(ii).QuantiElementi + Lista_VentilConvettori(jj).QuantiElementi
                        'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        Lista_VentilConvettori(jj).QuantiElementi = 0
                        Exit For
                    End If
                End If
            Next jj
        Next ii
        'rimuovi doppioni(o elementi con lungh=0)
        Dim indice As Integer = 0
        ' Drops every record emptied by the merge, leaving one record per key.
        Do While indice < Lista_VentilConvettori.Count
            If Lista_VentilConvettori(indice).QuantiElementi = 0 Then
                Lista_VentilConvettori.Remove(Lista_VentilConvettori(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop


    End Sub
    ''' <summary>
    ''' Lists every clPannello with maker, model, lambda, outer and inner diameter, material, pitch
    ''' and a length l, then merges records by maker, model and code, summing both the count and l.
    ''' </summary>
    Public Shared Sub Risultati_Gruppi_Pannelli(ByVal Impianto As clImpianto2, Optional ByRef Lista_Pannelli As List(Of Gruppo_Pannello) = Nothing)


        Dim i As Integer = 0
        If Lista_Pannelli Is Nothing Then Lista_Pannelli = New List(Of Gruppo_Pannello)


        Dim p As clPannello
        For Each elemento As clClasseBase In Impianto.collOggetti
            If elemento.isPannello Then

                p = CType(elemento, clPannello)
                Dim gruppo As New Gruppo_Pannello
                gruppo.Produttore = p.Marca
                gruppo.Modello = p.Modello
                gruppo.lambda = p.LambDat
                ' Tipo holds the panel's codice, so the three-part merge key below is really
                ' maker, model and code.
                gruppo.Tipo = p.codice
                gruppo.fiest = p.De
                gruppo.fiint = p.Di
                If p.Tubi.Count > 0 Then 'se vi è distribuzione tubi
                    gruppo.l = p.LunghezzaTubiEsecutivo 'utilizzo lunghezza totale tubi in place
                Else 'senò rettangolo blu
                    gruppo.l = p.istanzaCalcolo.LunghezzaDiCalcolo 'utilizzo dimensione rettangolo blu
                End If
                gruppo.materiale = p.Materiale
                ' The imposed pitch replaces the calculated one only while ImponiPasso is set;
                ' otherwise PassoImposto is ignored.
                If p.ImponiPasso Then
                    gruppo.passo = p.PassoImposto
                Else
                    gruppo.passo = p.PassoDiCalcolo
                End If


                Lista_Pannelli.Add(gruppo)
                gruppo = Nothing
                i += 1
            End If
        Next

        'Controllo presenza doppioni
        'trovaDoppioni
        i = Lista_Pannelli.Count
        For ii As Int16 = 0 To i - 1
            For jj As Int16 = 0 To i - 1
                If ii <> jj Then
                    'se trovo 2 gruppi elementi con uguale produttore, modello e tipo...
                    If Lista_Pannelli(ii).Produttore.ToLower = Lista_Pannelli(jj).Produttore.ToLower And
                        Lista_Pannelli(ii).Modello.ToLower = Lista_Pannelli(jj).Modello.ToLower And
                        Lista_Pannelli(ii).Tipo.ToLower = Lista_Pannelli(jj).Tipo.ToLower And
                        Lista_Pannelli(jj).QuantiElementi > 0 Then
                        'aggiungo quelli più piccoli al più grande
                        Lista_Pannelli(ii).QuantiElementi = Lista_Pannelli(ii).QuantiElementi + Lista_Pannelli(jj).QuantiElementi
                        'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        Lista_Pannelli(jj).QuantiElementi = 0
                        ' Length l is accumulated together with the count, so the merged record
                        ' carries the lengths of the panels it absorbed.
                        Lista_Pannelli(ii).l = Lista_Pannelli(ii).l + Lista_Pannelli(jj).l
                        Exit For
                    End If
                End If
            Next jj
        Next ii
        'rimuovi doppioni(o elementi con lungh=0)
        Dim indice As Integer = 0
        ' Records whose count was zeroed are removed, and their lengths survive only through the
        ' records that absorbed them.
        Do While indice < Lista_Pannelli.Count
            If Lista_Pannelli(indice).QuantiElementi = 0 Then
                Lista_Pannelli.Remove(Lista_Pannelli(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop


    End Sub
    ''' <summary>
    ''' For each radiator, reads one clValvolaTermostatica and one clValvoleDetentori by the
    ''' radiator's ID_DB_Valvola and ID_DB_Detentore and adds one record to each list, then merges
    ''' each list on its own by maker, model and Tipo. Tipo is the fixed text Valvola or Detentore
    ''' within each list, so in effect the key is maker and model.
    ''' </summary>
    Public Shared Sub Risultati_Gruppi_ValvDet_Radiatori(ByVal Impianto As clImpianto2, Optional ByRef Lista_Valvole As List(Of Gruppo_ValvoleDetentori_Radiatori) = Nothing, Optional ByRef Lista_Detentori As List(Of Gruppo_ValvoleDetentori_Radiatori) = Nothing)

        ' On Error Resume Next covers the reads and the merging: a failing readFromDB is skipped,
        ' and a record is still built from whatever values the object then holds.
        On Error Resume Next
        Dim i As Integer = 0
        If Lista_Valvole Is Nothing Then Lista_Valvole = New List(Of Gruppo_ValvoleDetentori_Radiatori)
        If Lista_Detentori Is Nothing Then Lista_Detentori = New List(Of Gruppo_ValvoleDetentori_Radiatori)
        'apri connessione
        Dim softConn As New SqlCeConnection
        Dim idValvola, idDetentore As Int32
        For Each elemento As clClasseBase In Impianto.collOggetti

            If elemento.isRadiatore Then

                idValvola = CType(elemento, clRadiatore).ID_DB_Valvola
                ' A new object per radiator means a failed read cannot carry the previous
                ' radiator's catalogue values into this record.
                Dim Val As New clValvolaTermostatica
                Val.readFromDB(idValvola, softConn)

                Dim gruppoVal As New Gruppo_ValvoleDetentori_Radiatori
                gruppoVal.Produttore = Val.Marca
                gruppoVal.Modello = Val.Modello
                ' Tipo takes the fixed label and Nome takes the catalogue type, so the merge below
                ' does not separate valves by catalogue type.
                gruppoVal.Tipo = "Valvola"
                gruppoVal.Nome = Val.Tipo
                gruppoVal.materiale = Val.Materiale
                gruppoVal.filettatura = Val.Diametro
                gruppoVal.kv = Val.Kv001
                gruppoVal.costo = Val.Costo

                Lista_Valvole.Add(gruppoVal)
                gruppoVal = Nothing


                ' The detentore is read even when the valve read failed, because errors only skip
                ' the single failing statement.
                idDetentore = CType(elemento, clRadiatore).ID_DB_Detentore
                Dim det As New clValvoleDetentori
                det.readFromDB(idDetentore, softConn)

                Dim gruppoDet As New Gruppo_ValvoleDetentori_Radiatori
                gruppoDet.Produttore = det.Marca
                gruppoDet.Modello = det.Modello
                gruppoDet.Nome = det.Tipo
                gruppoDet.Tipo = "Detentore"
                gruppoDet.materiale = det.Materiale
                gruppoDet.filettatura = det.Diametro
                gruppoDet.kv = det.kv001
                gruppoDet.costo = det.Costo

                Lista_Detentori.Add(gruppoDet)
                gruppoDet = Nothing

            End If
        Next
        ' The connection is closed before merging, since the merge steps work only on the
        ' in-memory lists.
        softConn.Close()

        ' Valves are merged first and detentori separately below under the same rules, so a valve
        ' and a detentore never combine.
        i = Lista_Valvole.Count
        'Controllo presenza doppioni
        'trovaDoppioni
        For ii As Int16 = 0 To i - 1
            For jj As Int16 = 0 To i - 1
                If ii <> jj Then
                    'se trovo 2 gruppi elementi con uguale produttore, modello e tipo...
                    If Lista_Valvole(ii).Produttore.ToLower = Lista_Valvole(jj).Produttore.ToLower And
                        Lista_Valvole(ii).Modello.ToLower = Lista_Valvole(jj).Modello.ToLower And
                        Lista_Valvole(ii).Tipo.ToLower = Lista_Valvole(jj).Tipo.ToLower And
                        Lista_Valvole(jj).QuantiElementi > 0 Then
                        'aggiungo quelli più piccoli al più grande
                        Lista_Valvole(ii).QuantiElementi = Lista_Valvole(ii).QuantiElementi + Lista_Valvole(jj).QuantiElementi
                        'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        Lista_Valvole(jj).QuantiElementi = 0
                        Exit For
                    End If
                End If
            Next jj
        Next ii
        'rimuovi doppioni(o elementi con lungh=0)
        Dim indice As Integer = 0
        ' Removes the valve records emptied by the merge; the scan restarts at 0 after each
        ' removal.
        Do While indice < Lista_Valvole.Count
            If Lista_Valvole(indice).QuantiElementi = 0 Then
                Lista_Valvole.Remove(Lista_Valvole(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop


        ' The count is reread for the second list, since i still holds the valve count.
        i = Lista_Detentori.Count
        'Controllo presenza doppioni
        'trovaDoppioni
        For ii As Int16 = 0 To i - 1
            For jj As Int16 = 0 To i - 1
                If ii <> jj Then
                    'se trovo 2 gruppi elementi con uguale produttore, modello e tipo...
                    If Lista_Detentori(ii).Produttore.ToLower = Lista_Detentori(jj).Produttore.ToLower And
                        Lista_Detentori(ii).Modello.ToLower = Lista_Detentori(jj).Modello.ToLower And
                        Lista_Detentori(ii).Tipo.ToLower = Lista_Detentori(jj).Tipo.ToLower And
                        Lista_Detentori(jj).QuantiElementi > 0 Then
                        'aggiungo quelli più piccoli al più grande
                        Lista_Detentori(ii).QuantiElementi = Lista_Detentori(ii).QuantiElementi + Lista_Detentori(jj).QuantiElementi
                        'azzero quello più piccolo in maniera da poterlo rimuovere dopo(devo togliere dalla lista solo quelli che hanno 0 n° pezzi).
                        Lista_Detentori(jj).QuantiElementi = 0
                        Exit For
                    End If
                End If
            Next jj
        Next ii
        'rimuovi doppioni(o elementi con lungh=0)
        indice = 0
        ' Final sweep for the detentore list, after which both ByRef lists hold one record per
        ' key.
        Do While indice < Lista_Detentori.Count
            If Lista_Detentori(indice).QuantiElementi = 0 Then
                Lista_Detentori.Remove(Lista_Detentori(indice))
                indice = 0
            Else
                indice += 1
            End If
        Loop
    End Sub

    '**********************************
    'funzione di riempimento delle liste emettitore, locali, perdite, portata che indicano: nome locale che si cerca, ID dell'emettitore presente nel locale, perdita e portata dell'emettitore sul percorso fra emettitore e collettore
    '**********************************
    Public Shared Sub scopriLocale(ByVal Impianto As clImpianto2, ByVal CalcoliImpianto As clCalcoliImpianto, ByVal NCollettore As Integer, ByVal Livello As String, ByRef emettitore() As String, ByRef locali() As String, ByRef perdite() As Double, ByRef portata() As Double, Optional ByVal SkipControllo As Boolean = False, Optional ByVal consideraLivelli As Boolean = True)

        ' Unless SkipControllo is set, an invalid calculation ends the call before the arrays are
        ' touched, so the caller's arrays come back unchanged.
        If Not SkipControllo Then
            If Not CalcoliImpianto.CalcoloValido Then Exit Sub
        End If

        ' From here any failing statement is skipped instead of ending the call, which also covers
        ' indices or lookups that fail inside the chain walks.
        On Error Resume Next

        Dim I, NextLink, ThisLink As Integer
        Dim NomeLocale As String = ""
        Dim idComponAttuale As String = ""
        Dim nYLOCALI As Integer = -1

        ' nYLOCALI goes from -1 to 0 at once, so from here the arrays have at least slot 0 and
        ' results start at index 1. ReDim Preserve keeps what the caller's arrays held at index 0
        ' and cuts any longer array down to that one slot.
        nYLOCALI += 1
        ReDim Preserve locali(nYLOCALI)
        ReDim Preserve perdite(nYLOCALI)
        ReDim Preserve portata(nYLOCALI)
        ReDim Preserve emettitore(nYLOCALI)


        ' Objects are visited by index because link values are indices into collOggetti, and
        ' NCollettore is compared with them as an index.
        For I = 0 To Impianto.collOggetti.Count - 1

            ' The With block supplies .istanzaDisegno on the lines that start a chain; it is the
            ' same object as Impianto.collOggetti(I).
            With Impianto.collOggetti(I)



                'RADIATORI
                If Impianto.collOggetti(I).isRadiatore Then

                    'controllo levelli
                    If consideraLivelli Then
                        ' The level filter applies only when consideraLivelli is True and Livello
                        ' is non-empty; a mismatch jumps past the radiator block to the next type
                        ' check.
                        If Livello <> "" Then
                            If Impianto.collOggetti(I).istanzaDisegno.Livello <> Livello Then
                                GoTo nextoggetto
                            End If
                        End If
                    End If

                    idComponAttuale = CType(Impianto.collOggetti(I), clRadiatore).GUID_Locale

                    ' A radiator with an empty room GUID adds no entry.
                    If idComponAttuale <> "" Then

                        ' Clearing the name first means that, if reading NomeLocale from Find's
                        ' result fails and is skipped, the entry gets an empty name instead of the
                        ' previous room's name.
                        NomeLocale = ""
                        NomeLocale = Impianto.collLocali.Find(idComponAttuale).NomeLocale

                        ' Link holds the index of the next object toward the manifold; the walk
                        ' stops when it becomes -1.
                        NextLink = .istanzaDisegno.Link

                        ThisLink = I

                        ' Example with NCollettore = 5: a radiator at I = 12 links to 8, which
                        ' links to 5. On the first pass 8 is not 5, so ThisLink = 8 and NextLink =
                        ' 5. If object 8's PerditaTot is not 0, the second pass matches and writes
                        ' the entry from object 8.
                        Do

                            If NextLink = NCollettore Then

                                ' All four arrays grow together so they stay parallel, with one
                                ' slot per emitter chain that reaches the manifold.
                                nYLOCALI += 1

                                ReDim Preserve locali(nYLOCALI)
                                ReDim Preserve perdite(nYLOCALI)
                                ReDim Preserve portata(nYLOCALI)
                                ReDim Preserve emettitore(nYLOCALI)

                                locali(nYLOCALI) = NomeLocale

                                ' ThisLink is the last object on the chain before the manifold, so
                                ' the loss, the flow and the GUID recorded are those of that
                                ' object, which is the emitter at I only when it links directly.
                                perdite(nYLOCALI) = Impianto.collOggetti.Item(ThisLink).istanzaCalcolo.PerditaTot

                                portata(nYLOCALI) = Impianto.collOggetti.Item(ThisLink).istanzaCalcolo.Portata

                                ' The slot was just added and starts as Nothing, so += leaves one
                                ' GUID followed by a | separator.
                                emettitore(nYLOCALI) += Impianto.collOggetti(ThisLink).GUID & "|"

                                Exit Do

                            Else

                                ThisLink = NextLink

                                ' The guard keeps a negative ThisLink from being used as an index
                                ' into collOggetti.
                                If ThisLink >= 0 Then NextLink = Impianto.collOggetti(ThisLink).istanzaDisegno.Link

                                ' A chain that ends at -1 never reached NCollettore, so no entry
                                ' is recorded for that emitter.
                                If NextLink = -1 Then Exit Do

                                If ThisLink <> -1 Then
                                    ' Objects are only checked for a zero loss after the first
                                    ' step, once ThisLink holds a link from the chain.
                                    If Impianto.collOggetti(ThisLink).istanzaCalcolo.PerditaTot = 0 Then
                                        Exit Do
                                    End If
                                End If


                            End If

                        Loop

                    End If


                End If
' Each label sits between type blocks, so a level mismatch skips only the rest of that block and
' the same object still goes through the next type check.
nextoggetto:

                'PANNELLI
                If Impianto.collOggetti(I).isPannello Then

                    'controllo levelli
                    If consideraLivelli Then
                        ' Panels use the same level filter as radiators, jumping to nextoggetto2
                        ' on a mismatch.
                        If Livello <> "" Then
                            If Impianto.collOggetti(I).istanzaDisegno.Livello <> Livello Then
                                GoTo nextoggetto2
                            End If
                        End If
                    End If

                    ' The room comes from clPannello.GUID_Locale; the chain walk below is the same
                    ' as for radiators.
                    idComponAttuale = CType(Impianto.collOggetti(I), clPannello).GUID_Locale

                    If idComponAttuale <> "" Then

                        NomeLocale = ""
                        ' Reset on the line before for the same reason as for radiators: a failed
                        ' lookup leaves an empty room name.
                        NomeLocale = Impianto.collLocali.Find(idComponAttuale).NomeLocale

                        NextLink = .istanzaDisegno.Link

                        ThisLink = I

                        Do

                            If NextLink = NCollettore Then

                                nYLOCALI += 1

                                ReDim Preserve locali(nYLOCALI)
                                ReDim Preserve perdite(nYLOCALI)
                                ReDim Preserve portata(nYLOCALI)
                                ReDim Preserve emettitore(nYLOCALI)

                                locali(nYLOCALI) = NomeLocale

                                ' As for radiators, loss and flow are those of the last object
                                ' before the manifold, not necessarily of the panel itself.
                                perdite(nYLOCALI) = Impianto.collOggetti.Item(ThisLink).istanzaCalcolo.PerditaTot

                                portata(nYLOCALI) = Impianto.collOggetti.Item(ThisLink).istanzaCalcolo.Portata

                                emettitore(nYLOCALI) += Impianto.collOggetti(ThisLink).GUID & "|"

                                Exit Do

                            Else

                                ThisLink = NextLink

                                If ThisLink >= 0 Then NextLink = Impianto.collOggetti(ThisLink).istanzaDisegno.Link

                                ' A chain ending at -1 records nothing for this panel.
                                If NextLink = -1 Then Exit Do

                                If ThisLink <> -1 Then
                                    If Impianto.collOggetti(ThisLink).istanzaCalcolo.PerditaTot = 0 Then
                                        Exit Do
                                    End If
                                End If


                            End If

                        Loop

                    End If


                End If
nextoggetto2:

                'VENTILCONVETTORI
                If Impianto.collOggetti(I).isVentilConvettore Then

                    'controllo levelli
                    If consideraLivelli Then
                        ' The same level filter applies to clVentilconvettore objects, jumping to
                        ' nextoggetto3 on a mismatch.
                        If Livello <> "" Then
                            If Impianto.collOggetti(I).istanzaDisegno.Livello <> Livello Then
                                GoTo nextoggetto3
                            End If
                        End If
                    End If

                    ' The room GUID comes from the clVentilconvettore cast, and an empty one adds
                    ' no entry.
                    idComponAttuale = CType(Impianto.collOggetti(I), clVentilconvettore).GUID_Locale

                    If idComponAttuale <> "" Then

                        NomeLocale = ""
                        NomeLocale = Impianto.collLocali.Find(idComponAttuale).NomeLocale

                        NextLink = .istanzaDisegno.Link

                        ThisLink = I

                        Do

                            If NextLink = NCollettore Then

                                nYLOCALI += 1

                                ReDim Preserve locali(nYLOCALI)
                                ReDim Preserve perdite(nYLOCALI)
                                ReDim Preserve portata(nYLOCALI)
                                ReDim Preserve emettitore(nYLOCALI)

                                locali(nYLOCALI) = NomeLocale

                                ' The loss, flow and GUID recorded here all come from the object
                                ' at ThisLink, the last step before NCollettore.
                                perdite(nYLOCALI) = Impianto.collOggetti.Item(ThisLink).istanzaCalcolo.PerditaTot

                                portata(nYLOCALI) = Impianto.collOggetti.Item(ThisLink).istanzaCalcolo.Portata

                                emettitore(nYLOCALI) += Impianto.collOggetti(ThisLink).GUID & "|"

                                Exit Do

                            Else

                                ThisLink = NextLink

                                If ThisLink >= 0 Then NextLink = Impianto.collOggetti(ThisLink).istanzaDisegno.Link

                                If NextLink = -1 Then Exit Do

                                If ThisLink <> -1 Then
                                    ' Any object on the chain with a zero PerditaTot after the
                                    ' first step ends the walk without an entry.
                                    If Impianto.collOggetti(ThisLink).istanzaCalcolo.PerditaTot = 0 Then
                                        Exit Do
                                    End If
                                End If


                            End If

                        Loop

                    End If


                End If
' Each object's pass ends here; objects of other kinds go through all three checks without adding
' anything.
nextoggetto3:

            End With

        Next

    End Sub


End Class
