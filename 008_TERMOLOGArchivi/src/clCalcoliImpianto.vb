' Runs the thermal and hydraulic sizing of the clImpianto2 given to New and writes every result
' back into the plant's elements. EffettuaCalcoloCompleto sets the order of the steps. It checks
' room percentages, copies panel structures into relazione.rel, and builds the tree with
' calcolo_CreaAlbero, which gives each element a Link index to its neighbour toward the generator.
' It then assigns temperatures and watts, checks the circuit, and runs calcolo_CalcolaAnelli for
' loops, flows, diameters, terminal sizes and losses, followed by the expansion vessel and
' velocities. The steps share element fields such as Link, Anello and Portata, plus
' DizionarioPannelli. Link values are positions in collOggetti, so adding or removing elements
' requires rebuilding the tree, and most methods resume past errors.
Imports System.Math
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti


Public Class clCalcoliImpianto

    ''' <summary>
    ''' Result flag read through CalcoloValido. EffettuaCalcoloCompleto clears it once the
    ''' percentage check passes and sets it again at its end. TaggaTubiCollettore does nothing while
    ''' it is False. When the user refuses the percentage check, the flag keeps whatever value an
    ''' earlier run left.
    ''' </summary>
    Private po_calcoloValido As Boolean


    Public ReadOnly Property CalcoloValido As Boolean
        Get
            Return po_calcoloValido
        End Get
    End Property

    ''' <summary>
    ''' The plant being calculated, set only by New. Every Link, ng, k and indice value in the
    ''' methods below is a position in its collOggetti. The order of that collection must therefore
    ''' not change between calcolo_CreaAlbero and the steps that read Link.
    ''' </summary>
    Private pImpianto As clImpianto2
    ''' <summary>
    ''' Maps a room GUID to the number of panels that point at that room. calcolo_SistemaTemperature
    ''' clears and refills it. calcolo_CalcolaAnelli reads it so that a panel alone in its room gets
    ''' the whole usable room area, while panels sharing a room get their Percentuale share. Read
    ''' before calcolo_SistemaTemperature runs, it holds the counts of an earlier run or nothing.
    ''' </summary>
    Public Property DizionarioPannelli As New Dictionary(Of String, Integer)


    ''' <summary>
    ''' trasferisce i pavimento preconfigurati per i pannelli all'interno della relazione
    ''' </summary>
    ''' <param name="FolderTemp"></param>
    ''' <remarks></remarks>
    Public Sub TrasferisciPavimentiPannelli(ByVal FolderTemp As String)

        ' A failed transfer for one panel is absorbed inside TrasferisciPavimento, and the loop
        ' moves on to the next panel.
        On Error Resume Next

        Dim pannello As clPannello
        Dim nomerel As String = System.IO.Path.Combine(FolderTemp, "relazione.rel")

        ' Only elements flagged isPannello are treated as clPannello. Each one goes through the
        ' shared TrasferisciPavimento with the same temporary folder. relazione.rel is therefore
        ' created by the first panel whose call finds it missing.
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).isPannello Then
                pannello = pImpianto.collOggetti(i)
                TrasferisciPavimento(pannello, FolderTemp)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Makes sure the structure a panel refers to through idPaVSofCop exists in relazione.rel
    ''' inside folderTemp. The file is first created from the empty relation template if it is
    ''' missing. Then, for an id above 0 that the relation database lacks but the main archive
    ''' Programma.Nome_db has, the structure is copied across. Example: id 12 found only in the
    ''' archive is copied; id 0, a negative id, or an id in neither database does nothing.
    ''' </summary>
    Public Shared Sub TrasferisciPavimento(ByVal pannello As clPannello, ByVal folderTemp As String)


        On Error Resume Next
        Dim nomerel As String = System.IO.Path.Combine(folderTemp, "relazione.rel")
        Dim NomeDB_relVuota As String = Programma.Nome_dbRelazioneVuota()

        ' The template is copied only when the file does not exist, so structures copied by
        ' earlier panels are kept. A failed copy is resumed and caught by the next check.
        If Not System.IO.File.Exists(nomerel) Then System.IO.File.Copy(NomeDB_relVuota, nomerel)
        ' Without the relation file there is nothing to check against, so the method ends without
        ' copying.
        If Not System.IO.File.Exists(nomerel) Then Exit Sub

        Dim nDeafult As Integer
        If pannello.idPaVSofCop > 0 Then
            ' The relation database is checked first, so a structure already present is never
            ' copied a second time.
            If clCollezioneOpache.EsisteID(nomerel, pannello.idPaVSofCop, "", "") = False Then
                If clCollezioneOpache.EsisteID(Programma.Nome_db, pannello.idPaVSofCop, "", "") = True Then
                    ' devo trasferire la struttura al db relazione
                    ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(folderTemp, "struttura", pannello.idPaVSofCop, Programma.Nome_db, False, nDeafult, "", "", Nothing)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Entry point for a full run. Usa442 is stored on the plant and forwarded to
    ''' calcolo_CalcolaAnelli, where it picks the 50 or 60 divisor in the radiator output. Verifica
    ''' is forwarded there too and makes panels use the imposed pitch, radiators the imposed count
    ''' and fan coils one unit. scenario reaches calcolo_SistemaTemperature to enable the insulation
    ''' reduction. MostraSconnessi comes back True when an element ends with zero flow and zero
    ''' loss.
    ''' </summary>
    Public Sub EffettuaCalcoloCompleto(ByVal Usa442 As Boolean, ByRef MostraSconnessi As Boolean, Optional ByVal Verifica As Boolean = False, Optional ByVal scenario As Boolean = False)

        'effettua il calcolo completo: test dei watt; gestione delle temperature; check del 
        'circuito; calcolo delle perdite; determinazine anelli; calcoli dimensionali
        If calcolo_TestaWattRadiatori() = False Then
            ' If the user answers No to the room percentage warning, the run stops here. Nothing
            ' is recalculated and the validity flag is left untouched.
            Return
        End If

        ' Cleared before the steps run. While the tree and results are being rebuilt,
        ' TaggaTubiCollettore will not colour pipes from half-computed losses.
        po_calcoloValido = False



        'I pavimenti che mancano vengono sistemati nel db di relazione (per il gapav)
        TrasferisciPavimentiPannelli(ClGlobal.folderTemp)


        ' Serve a verificare che siamo nel caso 442
        pImpianto.Usa442 = Usa442

        ' The tree must exist before the temperature step, because that step walks Link chains
        ' through TornaAlGeneratore. Passing True shows a status form while the tree is built.
        calcolo_CreaAlbero(True)

        ' Watts must be assigned before calcolo_CalcolaAnelli, which stops with a message when any
        ' terminal still has zero watts.
        calcolo_SistemaTemperature(scenario)

        ' Runs after the tree because it reads each element's Link. It uses Link to copy heights
        ' into pipe lengths and to load the valve kv values used later in the pressure losses.
        calcolo_CheckCircuito()

        ' CalcolaFi is passed as Not UsaDiametriImpostati, so catalogue diameters are chosen only
        ' when the user has not imposed them. calcolo_CheckCircuito has already zeroed FiInt in
        ' that same case.
        calcolo_CalcolaAnelli(True, Not pImpianto.UsaDiametriImpostati, Usa442, Verifica)

        ' Needs numElementi and the panel LunghezzaDiCalcolo values, which only
        ' calcolo_CalcolaAnelli sets.
        calcolo_VasoEspansione()

        ' Velocities use the final Portata and FiInt, so this step has to come after the diameter
        ' choice.
        calcola_VelocitàTubi()


        'check connettività finale
        MostraSconnessi = False
        Dim tuttiConnessi As Boolean = True
        Dim sb As New System.Text.StringBuilder
        ' An element with both Portata and PerditaTot exactly 0 was not reached by any terminal
        ' path. It is listed as Livello - codice and marked Selezionato so the drawing can
        ' highlight it. Example: an unlinked pipe T12 on level P1 adds the line P1 - T12.
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).istanzaCalcolo.Portata = 0 And pImpianto.collOggetti(i).istanzaCalcolo.PerditaTot = 0 Then
                tuttiConnessi = False
                MostraSconnessi = True
                sb.AppendLine(pImpianto.collOggetti(i).istanzaDisegno.Livello & " - " & pImpianto.collOggetti(i).codice)
                pImpianto.collOggetti(i).Selezionato = True
            End If
        Next
        If tuttiConnessi = False Then
            MsgBox(My.Resources.Uno_o_più_elementi_hanno_porta & vbCrLf & vbCrLf & sb.ToString & vbCrLf & My.Resources.Gli_elementi_sconnessi_saranno, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If


        ' Set even when disconnected elements were reported. It is also set when a validation
        ' inside calcolo_CalcolaAnelli ended that step early with a message, because those cases
        ' return normally to this method.
        po_calcoloValido = True

    End Sub


    ''' <summary>
    ''' Walks Link from element n toward the generator and returns the visited indices, with n
    ''' first. The list is returned only when the walk ends on a generator. A chain ending at -1 or
    ''' on another element, or one longer than the collection, yields an empty list. Example: 5
    ''' links to 3 and 3 to generator 0 gives [5, 3, 0]; if 3 linked to -1, the list [5, 3, -1]
    ''' would be cleared.
    ''' </summary>
    Private Function TornaAlGeneratore(ByVal n As Integer) As List(Of Integer)

        'torna al generatore controllando che l'ultimo elemento sia un generatore: se non è così torna l'elenco degli indici a vuoto

        On Error Resume Next
        Dim i As Integer = n
        Dim listaElem As New List(Of Integer)

        listaElem.Add(i)
        ' Each step adds one index. The bound on the list size against the collection count ends a
        ' Link cycle, which would otherwise never reach a generator.
        Do
            i = pImpianto.collOggetti(i).istanzaDisegno.Link
            listaElem.Add(i)
            ' OrElse stops before collOggetti(-1) is read when the chain runs out.
            If i = -1 OrElse pImpianto.collOggetti(i).isGeneratore Then
                Exit Do
            End If

        Loop Until listaElem.Count > pImpianto.collOggetti.Count

        If listaElem.Count > 0 Then
            ' The last entry decides validity. A -1 or a non-generator means the walk did not
            ' reach the source, so callers receive an empty list and keep their own temperatures.
            If listaElem(listaElem.Count - 1) = -1 OrElse pImpianto.collOggetti(listaElem(listaElem.Count - 1)).isGeneratore = False Then
                listaElem.Clear()
            End If
        End If

        Return listaElem

    End Function

    ''' <summary>
    ''' Gives every generator default temperatures and copies them into the plant. Each collector,
    ''' radiator, panel and fan coil then takes the generator's DeltaTemp and Tf when its Link chain
    ''' reaches one. Terminals also get their Watt from their room here. scenario True together with
    ''' the plant's Scenario_Isolamento scales every terminal's share by the insulation degree.
    ''' </summary>
    Private Sub calcolo_SistemaTemperature(Optional ByVal scenario As Boolean = False)


        On Error Resume Next

        Dim percLibera As Double
        Dim elencoElem As List(Of Integer)
        Dim rad As clRadiatore
        Dim ventil As clVentilconvettore
        Dim pan As clPannello
        Dim i As Integer
        Dim ultimoDeltaT As Double
        Dim ultimoTf As Double

        'Temperatura utenza
        Dim percUtenza As Double
        ' Filled through the ByRef argument of daLocaleAWatt. It is reset for each element because
        ' imported rooms and missing rooms leave it untouched.
        Dim wattVent As Double = 0 'perdita per ricambio aria


        'cerco la temperatura all'uscita del generatore
        For i = 0 To pImpianto.collOggetti.Count - 1
            ' A DeltaTemp or Tf of 0 or below is replaced by 10 and 65, written back to the
            ' generator. With several generators, the plant DeltaT and TMandata end up holding the
            ' values of the last one found.
            If pImpianto.collOggetti(i).isGeneratore Then
                If pImpianto.collOggetti(i).istanzaDisegno.DeltaTemp <= 0 Then
                    pImpianto.collOggetti(i).istanzaDisegno.DeltaTemp = 10
                End If
                If pImpianto.collOggetti(i).istanzaDisegno.Tf <= 0 Then
                    pImpianto.collOggetti(i).istanzaDisegno.Tf = 65
                End If
                pImpianto.DeltaT = pImpianto.collOggetti(i).istanzaDisegno.DeltaTemp
                pImpianto.TMandata = pImpianto.collOggetti(i).istanzaDisegno.Tf
            End If
        Next


        ' Rebuilt on each call so that panel counts from an earlier run do not add up.
        DizionarioPannelli.Clear()

        'Se c'è un isolamento utenza
        If scenario And pImpianto.Scenario_Isolamento Then
            ' Example: Scenario_IsolamentoGrado 20 gives percUtenza 0.8, cutting every terminal's
            ' watts by a fifth. Unless both flags are set, the factor is 1.
            percUtenza = 1 - (pImpianto.Scenario_IsolamentoGrado / 100)
        Else
            percUtenza = 1
        End If

        For i = 0 To pImpianto.collOggetti.Count - 1

            wattVent = 0

            If pImpianto.collOggetti(i).isCollettore Then
                ' Collectors get no watts, only the inherited temperatures below.
                elencoElem = TornaAlGeneratore(i)

            ElseIf pImpianto.collOggetti(i).isRadiatore Then

                ' Radiators, panels and fan coils share one watt rule. Room watts (plus
                ' ventilation when the room is not imported) are multiplied by (1 +
                ' Maggiorazione/100), by Percentuale/100 and by percUtenza. Example: an imported
                ' room of 1000 W, Maggiorazione 10, Percentuale 50, no scenario: 1000 * 1.1 * 0.5
                ' = 550 W.
                rad = pImpianto.collOggetti(i)

                'calcolo e assegnazione della percentuale libera
                percLibera = rad.Percentuale / 100

                'Aggiunto il percentuale utenza
                percLibera = percLibera * percUtenza

                'assegna i watt alla base degli elementi
                rad.Watt = daLocaleAWatt(pImpianto.collLocali.Find(rad.GUID_Locale), wattVent) * (1 + (rad.Maggiorazione / 100)) * percLibera
                ' WattScenario is overwritten only in scenario runs, so it holds the value from
                ' the last scenario calculation.
                If scenario Then rad.WattScenario = rad.Watt
                ' The ventilation share gets the same multipliers as the total, so it stays a
                ' consistent part of rad.Watt.
                rad.WattVentilazione = wattVent * ((1 + (rad.Maggiorazione / 100)) * percLibera)
                elencoElem = TornaAlGeneratore(i)


            ElseIf pImpianto.collOggetti(i).isPannello Then

                pan = pImpianto.collOggetti(i)

                'assegna i watt alla base degli elementi
                percLibera = pan.Percentuale / 100
                percLibera = percLibera * percUtenza
                pan.Watt = daLocaleAWatt(pImpianto.collLocali.Find(pan.GUID_Locale), wattVent) * (1 + (pan.Maggiorazione / 100)) * percLibera
                pan.WattVentilazione = wattVent * ((1 + (pan.Maggiorazione / 100)) * percLibera)
                If scenario Then pan.WattScenario = pan.Watt
                'creo anche una collezione di oggetti pannello associati a locali (in modo che l'utente veda anche la portata in locale)
                If Not DizionarioPannelli.ContainsKey(pan.GUID_Locale) Then
                    DizionarioPannelli.Add(pan.GUID_Locale, 1)
                Else
                    DizionarioPannelli(pan.GUID_Locale) += 1
                End If


                elencoElem = TornaAlGeneratore(i)

            ElseIf pImpianto.collOggetti(i).isVentilConvettore Then
                ventil = pImpianto.collOggetti(i)

                'calcolo e assegnazione della percentuale libera
                percLibera = ventil.Percentuale / 100
                percLibera = percLibera * percUtenza

                'assegna i watt alla base degli elementi
                ventil.Watt = daLocaleAWatt(pImpianto.collLocali.Find(ventil.GUID_Locale), wattVent) * (1 + (ventil.Maggiorazione / 100)) * percLibera
                ventil.WattVentilazione = wattVent * ((1 + (ventil.Maggiorazione / 100)) * percLibera)
                elencoElem = TornaAlGeneratore(i)

            Else

                ' Other element types keep their own temperatures and skip the copy below.
                GoTo continua

            End If

            ' TornaAlGeneratore returns a non-empty list only when its last index is a generator.
            ' The element then takes that generator's DeltaTemp and Tf, overwriting its own, and
            ' collectors are overwritten too. An empty list leaves the element's values as they
            ' were.
            If elencoElem.Count > 0 Then
                'copia l'ultimo elemento trovato nella lista ovvero lo avvio a monte
                ultimoDeltaT = pImpianto.collOggetti(elencoElem(elencoElem.Count - 1)).istanzaDisegno.DeltaTemp
                ultimoTf = pImpianto.collOggetti(elencoElem(elencoElem.Count - 1)).istanzaDisegno.Tf
                pImpianto.collOggetti(i).istanzaDisegno.DeltaTemp = ultimoDeltaT
                pImpianto.collOggetti(i).istanzaDisegno.Tf = ultimoTf
            End If


continua:
        Next

    End Sub

    ''' <summary>
    ''' Assegna i Watt di ventilazione e trasporta i watt del locale all'interno dell'elemento in base alla percentuale assegnata all'elemento
    ''' </summary>
    ''' <param name="locale"></param>
    ''' <param name="Wvent">Riceve la potenza di ventilazione</param>
    ''' <returns></returns>
    Public Shared Function daLocaleAWatt(ByVal locale As clLocaleImpianti, ByRef Wvent As Single) As Single
        ' Returns 0 for a missing room. For a room flagged Importato it returns only the stored
        ' Watt. In both cases Wvent is not written, so the caller must reset it. Otherwise Wvent
        ' is computed from volume, air changes and the inside-outside difference and is added to
        ' the room's watts.
        On Error Resume Next
        If locale Is Nothing Then Return 0

        If locale.Importato Then
            Return locale.Watt
        End If

        ' Example: Volume 50, NRicambiAria 0.5, 20 inside and -5 outside gives 0.34 * 50 * 0.5 *
        ' 25 = 212.5. A room of 1500 W then returns 1712.5.
        Wvent = 0.34 * locale.Volume * locale.NRicambiAria * (locale.TempInterna - locale.TempEsterna)
        Return locale.Watt + Wvent


    End Function

    ''' <summary>
    ''' Checks, room by room, that the Percentuale values of the radiators, fan coils and panels
    ''' serving a room add up to 100. When they do not, it asks the user whether to continue. It
    ''' returns False only when the user answers No; otherwise it returns True.
    ''' </summary>
    Public Function calcolo_TestaWattRadiatori() As Boolean

        On Error Resume Next
        Dim ok As Boolean = False
        Dim locale As clLocaleImpianti
        Dim messaggio As String
        ' A room collection created inside this method. Its Watt field is used as a running
        ' percentage total, not as watts.
        Dim elencoLocali As New clCollezioneLocaliImpianti


        'PRIMO GIRO: verifico se i watt ai radiatori o ventil conv. oppure pannelli è 100 per ogni locale
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            ' Radiators, fan coils and panels add into one total per room, found through the
            ' element's GUID_Locale.
            If pImpianto.collOggetti(i).isRadiatore Then
                locale = elencoLocali.Find(CType(pImpianto.collOggetti(i), clRadiatore).GUID_Locale)
                If locale IsNot Nothing Then
                    locale.Watt += CType(pImpianto.collOggetti(i), clRadiatore).Percentuale
                    elencoLocali.Add(locale)
                End If
            End If

            If pImpianto.collOggetti(i).isVentilConvettore Then
                locale = elencoLocali.Find(CType(pImpianto.collOggetti(i), clVentilconvettore).GUID_Locale)
                If locale IsNot Nothing Then
                    locale.Watt += CType(pImpianto.collOggetti(i), clVentilconvettore).Percentuale
                    elencoLocali.Add(locale)
                End If
            End If

            If pImpianto.collOggetti(i).isPannello Then
                locale = elencoLocali.Find(CType(pImpianto.collOggetti(i), clPannello).GUID_Locale)
                If locale IsNot Nothing Then
                    locale.Watt += CType(pImpianto.collOggetti(i), clPannello).Percentuale
                    elencoLocali.Add(locale)
                End If
            End If
        Next


        'SECONDO GIRO: verifico se i watt ai radiatori o ventil conv. sono 100 per ogni locale
        For Each locale In elencoLocali
            ' A tolerance of 1 absorbs rounding: totals of 90 or 101.5 prompt, 99.5 does not.
            If Math.Abs(locale.Watt - 100) > 1 Then
                messaggio = My.Resources.Attenzione_il_carico_ai_radiat & vbCrLf
                messaggio = messaggio & My.Resources.Locale1 & locale.NomeLocale & My.Resources._totale & Format(locale.Watt, "0.00") & vbCrLf
                messaggio = messaggio & My.Resources.Vuoi_continuare_con_il_calcolo
                ' No stops the whole calculation. Yes skips the remaining rooms, so at most one
                ' room is reported per run.
                If MsgBox(messaggio, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "TERMOLOG") = MsgBoxResult.No Then
                    elencoLocali = Nothing
                    Return ok
                Else
                    Exit For
                End If
            End If
        Next


        elencoLocali = Nothing
        ok = True
        Return ok

    End Function


    ''' <summary>
    ''' Prepares geometry before the tree is built. A radiator whose port other than port 0 touches
    ''' a port of another element on the same level is turned 180 degrees and its insertion point
    ''' moved. The method also gives a fresh GUID to every element whose GUID repeats one seen
    ''' earlier in collOggetti.
    ''' </summary>
    Public Sub Armonizza()


        'esco tranquillamente nel caso viene spostata la porta dal disegno di un radiatore collegato ad un
        ' collettore in modo da vederlo in maniera corretta nell'elenco

        On Error Resume Next

        Dim trovato As Boolean
        Dim ori_ElemX, ori_ElemY As Single
        Dim new_ElemX, new_ElemY As Single

        Dim origine_portaX, origine_portaY As Single
        Dim dest_portaX, dest_portaY As Single

        Dim delta_elemX, delta_elemY, deltacalc As Single
        Dim angleRad, dist As Single
        Dim d As Single
        Dim spostaX, spostaY As Single
        Dim quota As Single = 0.01
        ' GUIDs seen so far during the scan. A later element carrying one of them is recorded in
        ' IndiciGUIDDoppi.
        Dim distanzaTraRadiatoriOvlapped As New List(Of String)
        Dim IndiciGUIDDoppi As New List(Of Integer)

        ' Short loop variables limit this scan to 32767 elements.
        For i As Short = 0 To pImpianto.collOggetti.Count - 1

            If distanzaTraRadiatoriOvlapped.Contains(pImpianto.collOggetti(i).GUID) Then
                IndiciGUIDDoppi.Add(i)
            Else
                distanzaTraRadiatoriOvlapped.Add(pImpianto.collOggetti(i).GUID)
            End If

            trovato = False
            ' Every port of element i is compared with every port of every other element. The
            ' first coincident port on a same-level pairing for a radiator ends the search for
            ' that radiator.
            For j As Short = 0 To pImpianto.collOggetti(i).istanzaDisegno.Porte.Count - 1
                origine_portaX = pImpianto.collOggetti(i).istanzaDisegno.Porte(j).x
                origine_portaY = pImpianto.collOggetti(i).istanzaDisegno.Porte(j).y

                For k As Short = 0 To pImpianto.collOggetti.Count - 1
                    trovato = False
                    If k = i Then Continue For
                    For t As Short = 0 To pImpianto.collOggetti(k).istanzaDisegno.Porte.Count - 1
                        dest_portaX = pImpianto.collOggetti(k).istanzaDisegno.Porte(t).x
                        dest_portaY = pImpianto.collOggetti(k).istanzaDisegno.Porte(t).y

                        ' Two ports coincide when both X and Y differ by less than 0.01, which is
                        ' a square tolerance rather than a distance.
                        If Math.Abs(origine_portaX - dest_portaX) < quota AndAlso Math.Abs(origine_portaY - dest_portaY) < quota Then

                            If pImpianto.collOggetti(i).isRadiatore AndAlso pImpianto.collOggetti(i).istanzaDisegno.Livello = pImpianto.collOggetti(k).istanzaDisegno.Livello Then

                                ' When the match is already on port 0, the radiator stays as
                                ' drawn, but the first match still ends its search.
                                If Not j = 0 Then
                                    'sposto la porta

                                    Dim d1 As Single = 0
                                    Dim d2 As Single = 0
                                    Dim d3 As Single = 0

                                    ' d is never assigned in this method, so lunghImposta is 0 and
                                    ' the helper takes its 0.3 height branch. d1 to d3 only
                                    ' receive the helper's sizes.
                                    dist = Armonizza_GetDimensioneDisegno(d1, d2, d3, d)

                                    ' Converts Rotazione from degrees to radians and adds a
                                    ' quarter turn. This gives the direction along which dist is
                                    ' projected.
                                    angleRad = pImpianto.collOggetti(i).istanzaDisegno.Rotazione / 180 * PI
                                    angleRad += PI / 2

                                    delta_elemX = dist * Cos(angleRad)
                                    delta_elemY = dist * Sin(angleRad)


                                    ' With angleRad equal to PI, cos is -1 and sin is 0. The
                                    ' formulas below therefore reduce to new X = old X -
                                    ' delta_elemX and new Y = old Y + delta_elemY.
                                    angleRad = PI

                                    ori_ElemX = pImpianto.collOggetti(i).istanzaDisegno.Punti(0).X
                                    ori_ElemY = pImpianto.collOggetti(i).istanzaDisegno.Punti(0).Y
                                    new_ElemX = ori_ElemX + (delta_elemX * Cos(angleRad)) - (delta_elemY * Sin(angleRad))
                                    new_ElemY = ori_ElemY - (delta_elemX * Sin(angleRad)) - (delta_elemY * Cos(angleRad))

                                    ' Rotazione is not normalised, so an element at 270 becomes
                                    ' 450.
                                    pImpianto.collOggetti(i).istanzaDisegno.Rotazione += 180
                                    pImpianto.collOggetti(i).istanzaDisegno.Punti(0) = New PointF(new_ElemX, new_ElemY)

                                End If

                                trovato = True
                                Exit For

                            End If

                        End If
                    Next

                    If trovato Then Exit For

                Next

                If trovato Then Exit For

            Next

        Next

        'Inserisco i radiatori che condividono la stessa coordinata nella lista dei GUID indicizzati
        'In questo modo non vengono contati consecutivamente come indici nell'algoritmo degli anelli
        'Ad esempio se termino su un duplicato, il prossimo elemento caricato è il successivo, ma l'indice può 
        'coinvolgere in continuazione i duplicati senza mai motrare il prossimo elemento differente
        If Not IndiciGUIDDoppi.Count > 0 Then Exit Sub
        ' GUIDs are renewed only after the scan, so the comparison list stays stable. The first
        ' element with a given GUID keeps it; only the later repeats get new values.
        For i_DoppioGUID = 0 To IndiciGUIDDoppi.Count - 1
            pImpianto.collOggetti(IndiciGUIDDoppi(i_DoppioGUID)).GUID = System.Guid.NewGuid.ToString
        Next

    End Sub

    ''' <summary>
    ''' Restiuisce per alcune tipologie disegno gli ingombri lordi dell'elemento
    ''' </summary>
    ''' <param name="lElem">Larghezza dell'elemento disegno</param>
    ''' <param name="hElem">Altezza dell'elemento</param>
    ''' <param name="lPorta">Larghezza della porta</param>
    ''' <param name="lunghImposta">Imposta la lunghezza passata come parametro come altezza</param>
    ''' <returns></returns>
    Public Shared Function Armonizza_GetDimensioneDisegno(ByRef lElem As Single, ByRef hElem As Single, ByRef lPorta As Single, ByVal lunghImposta As Single) As Single

        ' Fills the sizes through ByRef arguments. Width is 0.06. Height is half of lunghImposta
        ' when it is positive (1.2 gives 0.6) and 0.3 otherwise. Port width is 0.
        lElem = 0.06
        If lunghImposta > 0 Then hElem = lunghImposta / 2 Else hElem = 0.3
        lPorta = 0


    End Function

    ''' <summary>
    ''' Snaps both ends of every pipe and adduction to a port of a non-pipe element on the same
    ''' level within RaggioCattura. The end point and the port with the same index are moved exactly
    ''' onto that port. Afterwards the 0.01 comparisons in calcolo_CreaAlbero find those joints even
    ''' when the drawing was imprecise.
    ''' </summary>
    Public Sub calcolo_ConnettiElementi()
        On Error Resume Next
        Dim trovato As Boolean
        Dim ori_elemX, ori_elemY As Single
        Dim dest_elemX, dest_elemY As Single
        Dim d As Single
        Dim f As Integer
        Dim quota As Single

        ' The capture radius comes from the plant rather than the fixed 0.01 used elsewhere, so a
        ' larger radius pulls in ends drawn further away. Example: a radius of 0.05 snaps an end
        ' lying 0.03 from a radiator port.
        quota = pImpianto.RaggioCattura

        For i As Short = 0 To pImpianto.collOggetti.Count - 1

            trovato = False

            If pImpianto.collOggetti(i).isTubo OrElse pImpianto.collOggetti(i).isAdduzione Then

                'associo a destra e a sinistra il tubo o adduzione che devo controllare
                For Direzione As Integer = 1 To 2
                    ' Direction 1 handles the first point and direction 2 the last. Intermediate
                    ' bends are never moved.
                    If Direzione = 1 Then
                        f = 0
                    Else
                        f = pImpianto.collOggetti(i).istanzaDisegno.Punti.Count - 1
                    End If

                    ori_elemX = pImpianto.collOggetti(i).istanzaDisegno.Punti(f).X
                    ori_elemY = pImpianto.collOggetti(i).istanzaDisegno.Punti(f).Y

                    For k As Short = 0 To pImpianto.collOggetti.Count - 1
                        trovato = False
                        ' Pipes and adductions are not snapped to each other here, only to other
                        ' element types.
                        If k = i OrElse pImpianto.collOggetti(k).isTubo OrElse pImpianto.collOggetti(k).isAdduzione Then
                            Continue For
                        End If
                        If Not pImpianto.collOggetti(i).istanzaDisegno.Livello = pImpianto.collOggetti(k).istanzaDisegno.Livello Then Continue For

                        'test del tubo: verifico se le sue due porte si connettono a qualcosa
                        For j As Short = 0 To pImpianto.collOggetti(k).istanzaDisegno.Porte.Count - 1

                            dest_elemX = pImpianto.collOggetti(k).istanzaDisegno.Porte(j).x
                            dest_elemY = pImpianto.collOggetti(k).istanzaDisegno.Porte(j).y

                            If Math.Abs(ori_elemX - dest_elemX) < quota AndAlso Math.Abs(ori_elemY - dest_elemY) < quota Then
                                pImpianto.collOggetti(i).istanzaDisegno.Punti(f) = New PointF(dest_elemX, dest_elemY)
                                ' Porte is indexed with the same f as Punti, so the port at that
                                ' index is replaced by one at the snapped coordinates.
                                pImpianto.collOggetti(i).istanzaDisegno.Porte(f) = New clPorta(dest_elemX, dest_elemY)
                                trovato = True
                                Exit For
                            End If
                        Next
                        ' The first element found with a port in range wins. Later candidates for
                        ' the same end are not checked.
                        If trovato = True Then Exit For
                    Next
                Next

            End If

        Next

    End Sub

    ''' <summary>
    ''' Used when the drawing has collectors but no generator. It adds a virtual generator, a
    ''' virtual clCollega beside it, and one virtual clProviene at port 0 of each collector, all
    ''' with IDCollega_Proviene set to virtuale. In calcolo_CreaAlbero a clProviene joins the
    ''' clCollega with the same id, and the collector joins the clProviene by coordinates. Each
    ''' collector is given its own clProviene, so each one gets a path to the generator.
    ''' </summary>
    Public Sub CreaGeneratoreVirtuale()
        On Error Resume Next

        ' When a real generator is present, nothing is added.
        If pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.GENERATORE) = True Then Exit Sub

        Dim dizCollettori As New Dictionary(Of Integer, clCollettore)

        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            ' Keys are collection indices, so each collector is added once.
            If pImpianto.collOggetti(i).isCollettore Then dizCollettori.Add(i, pImpianto.GetCollettore(i))
        Next
        'Se non ci sono punti di partenza è inutile creare il generatore
        If dizCollettori.Count <= 0 Then Exit Sub
        'creo un generatore
        Dim nuovoGen As New clGeneratore
        nuovoGen.Virtuale = True
        ' The virtual generator takes the plant-wide DeltaT and TMandata rather than defaults.
        nuovoGen.istanzaDisegno.DeltaTemp = pImpianto.DeltaT
        nuovoGen.istanzaDisegno.Tf = pImpianto.TMandata
        ' Generator and clCollega both sit at (0, 0) on the first building level. Their ports
        ' coincide, so the clCollega is reached from the generator by coordinates.
        nuovoGen.istanzaDisegno.Punti.Add(New PointF(0, 0))
        nuovoGen.istanzaDisegno.Porte.Add(New clPorta(0, 0))
        nuovoGen.istanzaDisegno.Livello = ClGlobal.edificio.Livelli(0).Nome
        pImpianto.collOggetti.Add(nuovoGen)
        'creo collega per i collettori
        Dim nuovoCollega As New clCollega
        nuovoCollega.Virtuale = True
        nuovoCollega.Descrizione = "virtuale"
        nuovoCollega.istanzaDisegno.Punti.Add(New PointF(0, 0))
        nuovoCollega.istanzaDisegno.Porte.Add(New clPorta(0, 0))
        nuovoCollega.IDCollega_Proviene = "virtuale"
        nuovoCollega.istanzaDisegno.Livello = ClGlobal.edificio.Livelli(0).Nome
        pImpianto.collOggetti.Add(nuovoCollega)

        'creo proviene per il generatore
        For Each kvp As KeyValuePair(Of Integer, clCollettore) In dizCollettori
            Dim nuovoProviene As New clProviene
            nuovoProviene.istanzaDisegno.Livello = kvp.Value.istanzaDisegno.Livello
            nuovoProviene.Virtuale = True
            nuovoProviene.Descrizione = "virtuale"
            nuovoProviene.IDCollega_Proviene = "virtuale"
            ' Placing the clProviene on the collector's port 0 lets the coordinate match in
            ' calcolo_CreaAlbero tie the collector to it.
            nuovoProviene.istanzaDisegno.Punti.Add(New PointF(kvp.Value.istanzaDisegno.Porte(0).x, kvp.Value.istanzaDisegno.Porte(0).y))
            nuovoProviene.istanzaDisegno.Porte.Add(New clPorta(kvp.Value.istanzaDisegno.Porte(0).x, kvp.Value.istanzaDisegno.Porte(0).y))
            pImpianto.collOggetti.Add(nuovoProviene)
        Next

    End Sub

    ''' <summary>
    ''' Removes every element flagged Virtuale, such as those added by CreaGeneratoreVirtuale.
    ''' Elements are gathered first and removed afterwards, because removing inside the index loop
    ''' would shift later positions and skip elements. The removal also shifts Link indices, so the
    ''' tree must be rebuilt afterwards.
    ''' </summary>
    Public Sub EliminaGeneratoreVirtuale()
        On Error Resume Next
        Dim i As Integer
        Dim col As New List(Of clClasseBase)

        For i = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).Virtuale Then
                col.Add(pImpianto.collOggetti(i))
            End If
        Next

        For i = 0 To col.Count - 1
            pImpianto.collOggetti.Remove(col(i))
        Next

    End Sub

    ''' <summary>
    ''' Builds the flow tree. Afterwards each reached element's Link holds the index of its
    ''' neighbour one step nearer the generator, and nomeLink holds that neighbour's code; unreached
    ''' elements keep -1. A first phase marks, outward from the generator, which port of each
    ''' element faces the already reached part. A second phase links every marked element through
    ''' that port. The generator is flagged GeneratoreConnesso when some element links directly to
    ''' it.
    ''' </summary>
    Public Sub calcolo_CreaAlbero(Optional ByVal ShowProgress As Boolean = False)

        On Error Resume Next

        Dim trovato As Boolean
        Dim ori_elemX, ori_elemY As Single
        Dim dest_elemX, dest_elemY As Single
        Dim d As Single
        Dim indiceGeneratore As Integer = -1
        Dim quotaConnessione As Single = 0.01

        'per ogni oggetto associo a livello grafico un elemento link e per ogni elemento associo un indiceConnessione
        'nella collezione indiciConnessione un valore pari a -1 vuol dire non assegnato, un valore pari a -2 vuol dire
        'errore per elemento sconnesso, un valore maggiore o uguale a 0 vuol dire connesso ad un oggetto
        Dim elencoDaGestire(pImpianto.collOggetti.Count - 1) As Integer
        Dim cloggetti As clCollezioneOggetti

        cloggetti = pImpianto.collOggetti
        ' Every run starts from a clean tree, so links from a previous run never survive.
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            pImpianto.collOggetti(i).istanzaDisegno.Link = -1
            pImpianto.collOggetti(i).istanzaDisegno.nomeLink = ""
            elencoDaGestire(i) = -1
        Next

        Dim f As frmStatus
        If ShowProgress Then
            f = New frmStatus
            f.StatoVisibile = True
            f.Stato = My.Resources.Sto_calcolando
            If (pImpianto.collOggetti.Count > 0) Then
                f.ProgressBar1.Maximum = (pImpianto.collOggetti.Count - 1) * 2
            End If
            f.ProgressBar1.Minimum = 0
            f.ProgressBar1.Value = 0
            f.Show()
        Else
            f = Nothing
        End If

        ' Geometry is corrected and pipe ends snapped before any port comparison, so the matching
        ' below works on the final coordinates.
        Armonizza()

        'Rimette le piccole quote rimaste di maggiore precisione alle coordinate per ottenere i collegamenti
        pImpianto.RicalcolaCodici()
        calcolo_ConnettiElementi()

        ' The sweep over all elements is repeated Count times. An element can only be marked after
        ' its neighbour toward the generator is, so repeating lets a chain propagate whatever the
        ' order in collOggetti. Example: with radiator 0, pipe 1 and generator 2, the first sweep
        ' marks pipe 1 and the second marks radiator 0.
        For i As Integer = 0 To cloggetti.Count - 1

            For k As Integer = 0 To cloggetti.Count - 1

                If elencoDaGestire(k) = -1 Then

                    '0) estraggo le coordinate dell'elemento origine
                    '1) cerco tutti gli elementi che hanno porte con le stesse coordinate
                    '2) se trovati msgbox per dire di connetterli -> forza return ripetizione algoritmo
                    '3) se non trovato l'elemento in iterazione è isolato, quindi va contrassegnato come ERRORE, ovvero indice connessione -2
                    '4) cerco tutti gli elementi che hanno indicea connessione -1 oppure positivo
                    ''NB non serve distinguere perche tanto i collettori hanno indiceConessione 0, che è proprio origine nei tubi ritornanti che vanno verso il collettore

                    trovato = False
                    For j As Integer = 0 To cloggetti(k).istanzaDisegno.Porte.Count - 1
                        ori_elemX = cloggetti(k).istanzaDisegno.Porte(j).x
                        ori_elemY = cloggetti(k).istanzaDisegno.Porte(j).y

                        For t As Integer = 0 To cloggetti.Count - 1
                            trovato = False
                            If t = k Then Continue For

                            For p As Integer = 0 To cloggetti(t).istanzaDisegno.Porte.Count - 1

                                dest_elemX = cloggetti(t).istanzaDisegno.Porte(p).x
                                dest_elemY = cloggetti(t).istanzaDisegno.Porte(p).y

                                ' A clProviene is joined by id, not by coordinates. It is reached
                                ' once a clCollega with the same IDCollega_Proviene has been
                                ' reached.
                                If cloggetti(k).isProviene Then
                                    If cloggetti(t).isCollega Then
                                        'verifica se questo elemento è collegato ad una altro collega che è connesso
                                        If CType(cloggetti(k), clProviene).IDCollega_Proviene = CType(cloggetti(t), clCollega).IDCollega_Proviene And Not elencoDaGestire(t) = -1 Then
                                            elencoDaGestire(k) = 1
                                            trovato = True
                                            Exit For
                                        End If
                                    End If
                                Else


                                    ' An ordinary element is reached when one of its ports lies
                                    ' within 0.01 on both axes of a port of a reached element or
                                    ' of a generator, on the same level.
                                    If Math.Abs(ori_elemX - dest_elemX) < quotaConnessione AndAlso Math.Abs(ori_elemY - dest_elemY) < quotaConnessione AndAlso (Not elencoDaGestire(t) = -1 Or cloggetti(t).isGeneratore) AndAlso cloggetti(k).istanzaDisegno.Livello = cloggetti(t).istanzaDisegno.Livello Then
                                        If cloggetti(k).isTubo Then
                                            ' A return pipe may only attach to another return
                                            ' pipe, a fan coil or a radiator. Return lines are
                                            ' therefore not joined to supply elements that share
                                            ' the same point.
                                            If CType(cloggetti(k), clTubo).Ritorno Then
                                                If cloggetti(t).isTubo Then
                                                    If CType(cloggetti(t), clTubo).Ritorno Then
                                                        elencoDaGestire(k) = j
                                                        trovato = True
                                                        Exit For
                                                    End If
                                                Else
                                                    If cloggetti(t).isVentilConvettore Then
                                                        elencoDaGestire(k) = j
                                                        trovato = True
                                                        Exit For
                                                    End If
                                                    If cloggetti(t).isRadiatore Then
                                                        elencoDaGestire(k) = j
                                                        trovato = True
                                                        Exit For
                                                    End If
                                                End If

                                            Else
                                                elencoDaGestire(k) = j
                                                trovato = True
                                                Exit For
                                            End If
                                        Else
                                            elencoDaGestire(k) = j
                                            trovato = True
                                            Exit For
                                        End If
                                    End If
                                End If

                            Next

                            If trovato = True Then Exit For
                        Next
                        If trovato = True Then Exit For
                    Next

                End If

                ' indiceGeneratore ends as the last generator in the collection, and only that one
                ' is checked for GeneratoreConnesso.
                If cloggetti(k).isGeneratore Then
                    indiceGeneratore = k
                End If

            Next

        Next

        If ShowProgress Then
            f.ProgressBar1.Value = 0
        End If

        'TROVO IL LINK A CIASCUN OGGETTO
        For i As Integer = 0 To cloggetti.Count - 1

            'controlla che non sia una radice
            If elencoDaGestire(i) = -1 Then
                ' Unreached elements keep Link -1 and go straight to the generator check.
                GoTo isolato
            End If
            'se provine vede solo se è collegato
            trovato = False
            ' A clProviene has no facing port to test; it is linked purely by id below.
            If Not cloggetti(i).isProviene Then
                ori_elemX = cloggetti(i).istanzaDisegno.Porte(elencoDaGestire(i)).x
                ori_elemY = cloggetti(i).istanzaDisegno.Porte(elencoDaGestire(i)).y
            End If
            'cerco l'elemento con porta -1 che trovo e lo connetto
            For j As Integer = 0 To cloggetti.Count - 1
                If i = j Then Continue For

                For k As Integer = 0 To cloggetti(j).istanzaDisegno.Porte.Count - 1

                    dest_elemX = cloggetti(j).istanzaDisegno.Porte(k).x
                    dest_elemY = cloggetti(j).istanzaDisegno.Porte(k).y

                    If cloggetti(i).isProviene Then

                        ' The first clCollega in collection order with the same id is taken.
                        If cloggetti(j).isCollega Then
                            'In questo caso l'elemento proviene con link al collega, se questo è collegato, allora l'elemento è connesso
                            If CType(cloggetti(i), clProviene).IDCollega_Proviene = CType(cloggetti(j), clCollega).IDCollega_Proviene Then
                                trovato = True
                                cloggetti(i).istanzaDisegno.Link = j
                                cloggetti(i).istanzaDisegno.nomeLink = cloggetti(j).codice
                                Exit For
                            End If

                        End If

                    Else

                        If Math.Abs(ori_elemX - dest_elemX) < quotaConnessione AndAlso Math.Abs(ori_elemY - dest_elemY) < quotaConnessione AndAlso cloggetti(i).istanzaDisegno.Livello = cloggetti(j).istanzaDisegno.Livello Then
                            ' The neighbour is accepted unless it faces back through that same
                            ' port, which would make it a downstream element using this point as
                            ' its own upstream side. A generator is always accepted. This keeps
                            ' Link pointing toward the generator.
                            If Not elencoDaGestire(j) = k OrElse cloggetti(j).isGeneratore Then
                                trovato = True
                                cloggetti(i).istanzaDisegno.Link = j
                                cloggetti(i).istanzaDisegno.nomeLink = cloggetti(j).codice
                                Exit For
                            End If
                        End If

                    End If

                Next

                If trovato Then Exit For
            Next

isolato:
            ' Only elements whose Link is exactly the generator index set GeneratoreConnesso. If
            ' none does, the flag keeps its previous value.
            If indiceGeneratore <> -1 Then
                'Verifica se l'elemento è collegato al generatore
                If cloggetti(i).istanzaDisegno.Link = indiceGeneratore Then

                    cloggetti(indiceGeneratore).istanzaDisegno.GeneratoreConnesso = True

                End If
            End If

        Next

        If ShowProgress Then
            f.Dispose()
            f = Nothing
        End If


    End Sub


    ''' <summary>
    ''' Prepares elements for the loss calculation using the tree. A generator or collector passes
    ''' its hDaTerra to the LAggiuntiva of a pipe linked to it. Pipes and adductions linked to a
    ''' collector get their length recomputed. Pipe diameters are cleared when they are to be
    ''' recalculated, and valve and lockshield kv values are loaded into radiators. A panel linked
    ''' straight to a pipe triggers one warning at the end.
    ''' </summary>
    Public Sub calcolo_CheckCircuito()


        On Error Resume Next


        Dim i, f As Integer
        Dim okAd1 As Boolean = False
        Dim tubo As clTubo
        Dim adduz As clAdduzione
        Dim d As Single
        ' Holds Not UsaDiametriImpostati, so it is True when diameters are to be chosen by
        ' calcolo_CalcolaAnelli.
        Dim USADIAMETRIIMPOST As Boolean = Not pImpianto.UsaDiametriImpostati
        Dim radiatore As clRadiatore


        'colleziono le valvole usate
        Dim dizValvole As New Dictionary(Of Integer, clValvolaTermostatica)
        Dim dizDetentori As New Dictionary(Of Integer, clValvoleDetentori)


        For i = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).isPannello Then
                If pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then
                    f = pImpianto.collOggetti(i).istanzaDisegno.Link
                    ' One panel is enough to show the message; the flag is never cleared inside
                    ' the loop.
                    If pImpianto.collOggetti(f).isTubo Then okAd1 = True
                End If
            Else

                If pImpianto.collOggetti(i).isGeneratore Then
                    If pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then
                        f = pImpianto.collOggetti(i).istanzaDisegno.Link
                        If pImpianto.collOggetti(f).isTubo Then
                            ' For a pipe hanging from a generator or collector, only LAggiuntiva
                            ' is set here. Its length is recomputed only in the pipe branch, when
                            ' the pipe itself links to a collector.
                            CType(pImpianto.collOggetti(f), clTubo).LAggiuntiva = CType(pImpianto.collOggetti(i), clGeneratore).istanzaDisegno.hDaTerra
                        End If
                    End If
                Else

                    If pImpianto.collOggetti(i).isCollettore Then
                        If pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then
                            f = pImpianto.collOggetti(i).istanzaDisegno.Link
                            If pImpianto.collOggetti(f).isTubo Then
                                CType(pImpianto.collOggetti(f), clTubo).LAggiuntiva = CType(pImpianto.collOggetti(i), clCollettore).istanzaDisegno.hDaTerra
                            End If
                        End If
                    Else

                        If pImpianto.collOggetti(i).isTubo Then

                            'Riporto piano per gruppi ad LaInt = 0
                            If USADIAMETRIIMPOST Then
                                ' Zeroing FiInt makes calcolo_CalcolaAnelli pick a catalogue
                                ' diameter instead of keeping the drawn one.
                                CType(pImpianto.collOggetti(i), clTubo).FiInt = 0
                            End If

                            If pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then
                                f = pImpianto.collOggetti(i).istanzaDisegno.Link
                                If pImpianto.collOggetti(f).isCollettore Then
                                    tubo = CType(pImpianto.collOggetti(i), clTubo)
                                    tubo.LAggiuntiva = CType(pImpianto.collOggetti(f), clCollettore).istanzaDisegno.hDaTerra
                                    ' CalcolaL receives the drawn points and the collector height,
                                    ' so the rise to the collector is counted in the pipe length.
                                    tubo.istanzaCalcolo.CalcolaL(tubo.istanzaDisegno.Punti, tubo.LAggiuntiva)
                                End If
                            End If

                        Else

                            If pImpianto.collOggetti(i).isAdduzione Then
                                If pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then
                                    f = pImpianto.collOggetti(i).istanzaDisegno.Link
                                    If pImpianto.collOggetti(f).isCollettore Then
                                        adduz = pImpianto.collOggetti(i)
                                        adduz = pImpianto.collOggetti(i)
                                        adduz.LAggiuntiva = CType(pImpianto.collOggetti(f), clCollettore).istanzaDisegno.hDaTerra
                                        adduz.istanzaCalcolo.CalcolaL(adduz.istanzaDisegno.Punti, adduz.LAggiuntiva)
                                    End If
                                End If
                            Else

                                'VALVOLE TERMOSTATICHE
                                If pImpianto.collOggetti(i).isRadiatore Then

                                    radiatore = CType(pImpianto.collOggetti(i), clRadiatore)

                                    ' IsNumeric skips empty or text ids. Each distinct id is read
                                    ' from the database once per call and shared by all radiators
                                    ' using it.
                                    If IsNumeric(radiatore.ID_DB_Valvola) Then
                                        If Not dizValvole.ContainsKey(radiatore.ID_DB_Valvola) Then
                                            Dim nuovaValvola As New clValvolaTermostatica
                                            nuovaValvola.readFromDB(radiatore.ID_DB_Valvola)
                                            dizValvole.Add(radiatore.ID_DB_Valvola, nuovaValvola)
                                        End If

                                        ' A valve record whose ID is 0 after loading leaves kvVal
                                        ' unchanged.
                                        If dizValvole(radiatore.ID_DB_Valvola).ID <> 0 Then
                                            radiatore.kvVal = dizValvole(radiatore.ID_DB_Valvola).Kv001
                                        End If

                                    End If

                                    'DETENTORI
                                    If IsNumeric(radiatore.ID_DB_Detentore) Then
                                        If Not dizDetentori.ContainsKey(radiatore.ID_DB_Detentore) Then
                                            Dim nuovoDetentore As New clValvoleDetentori
                                            nuovoDetentore.readFromDB(radiatore.ID_DB_Detentore)
                                            dizDetentori.Add(radiatore.ID_DB_Detentore, nuovoDetentore)
                                        End If

                                        ' The lockshield kv is copied only when the loaded record
                                        ' has a Tipo or a Descrizione. Otherwise kvDet keeps its
                                        ' previous value.
                                        If Not IsNothing(dizDetentori(radiatore.ID_DB_Detentore).Tipo) OrElse Not IsNothing(dizDetentori(radiatore.ID_DB_Detentore).Descrizione) Then
                                            radiatore.kvDet = dizDetentori(radiatore.ID_DB_Detentore).kv001
                                        End If

                                    End If

                                End If


                            End If

                        End If

                    End If


                End If

            End If
        Next


        If okAd1 Then
            MsgBox(My.Resources.Attenzione_alcuni_pannelli_non, MsgBoxStyle.Information, "TERMOLOG")
        End If

    End Sub

    ''' <summary>
    ''' Derives a panel's layer data from its opaque structure. One chosen layer gives the
    ''' insulation thickness Sp and resistance Rp, and Sm is the panel depth minus Sp. LambdaM comes
    ''' from the first layer below the panel depth, and Rs is the sum of thickness over lambda for
    ''' those layers. When the structure is Nothing, the panel is left unchanged.
    ''' </summary>
    Public Sub calcolo_PreCalcolaPannello(ByVal StrutturaOpaca As Opaca, ByVal pannello As clPannello)

        On Error Resume Next

        If StrutturaOpaca Is Nothing Then Exit Sub


        'ricerca primo strato di materiale che può influire sulla conduttibilità del pannello
        'indice ultima dimensione che è ancora valida per poter eseguire il calcolo del pavimento minimo
        Dim indiceV As Integer

        ' For roofs and ceilings the chosen layer is the last one, or the one before it if the
        ' last has Tipo 0. For floors, indiceV starts at 0 and moves to 1 when the first layer has
        ' Tipo 0. Any other type uses layer 0.
        Select Case StrutturaOpaca.TipoOpaca

            Case Opaca.E_TIPO.COPERTURA, Opaca.E_TIPO.SOFFITTO

                indiceV = StrutturaOpaca.Materiali.Count - 1
                If StrutturaOpaca.Materiali(indiceV).Tipo = 0 Then indiceV = indiceV - 1

            Case Opaca.E_TIPO.PAVIMENTO
                If StrutturaOpaca.Materiali(indiceV).Tipo = 0 Then indiceV = indiceV + 1

        End Select

        ' Thicknesses are stored in millimetres. Example: 30 mm at Lambda 0.035 gives Sp 0.03 m
        ' and Rp 0.03 / 0.035 = 0.857. With Profondità 0.08 m, Sm is then 0.05 m.
        Dim Spessore_isoTot As Double = StrutturaOpaca.Materiali(indiceV).Spessore / 1000 ' metri
        Dim Resistenza_iso As Double = StrutturaOpaca.Materiali(indiceV).Spessore / 1000 / StrutturaOpaca.Materiali(indiceV).Lambda
        Dim spessorepavim_tot As Double = pannello.Profondità - Spessore_isoTot

        Dim resistenzapavim_tot As Double
        Dim Conduttivita_Portante As Double
        Dim spessorePav_Strato As Double
        Dim elencoMateriali As List(Of Materiale)
        Dim i As Integer

        ' Profondità is in metres, so it is passed in millimetres to get the layers after the
        ' panel.
        elencoMateriali = StrutturaOpaca.SottoStrutturaDopo(CSng(1000 * pannello.Profondità))

        If elencoMateriali.Count > 0 Then
            Conduttivita_Portante = elencoMateriali(0).Lambda
        End If

        ' Calcolo delle resistenze
        For i = 0 To elencoMateriali.Count - 1

            ' Layers with Lambda 0 are skipped to avoid dividing by zero.
            If elencoMateriali(i).Lambda = 0 Then Continue For

            ' Layers of Tipo 0 count with a thickness of 1 m, so they add 1/Lambda. Example: 20 mm
            ' at Lambda 1.4 plus a Tipo 0 layer at Lambda 5 gives 0.0143 + 0.2 = 0.2143.
            If elencoMateriali(i).Tipo <> 0 Then
                spessorePav_Strato = elencoMateriali(i).Spessore / 1000
            Else
                spessorePav_Strato = 1
            End If
            resistenzapavim_tot += spessorePav_Strato / elencoMateriali(i).Lambda

        Next

        '----------------------------------------------------------
        With pannello
            .Rs = resistenzapavim_tot
            .Rp = Resistenza_iso
            .LambdaM = Conduttivita_Portante
            .Sm = spessorepavim_tot
            .Sp = Spessore_isoTot
            .Pavimento = StrutturaOpaca.Nome
        End With


    End Sub


    ''' <summary>
    ''' Core of the sizing run, in phases. It resets results and loads panel structures and valve kv
    ''' values, checks rooms and terminal watts, then names loops. It sums each terminal's flow onto
    ''' the elements of its loop and sets temperatures, then sizes panels and optionally picks pipe
    ''' diameters. Finally it sizes radiators and fan coils and accumulates pressure losses up to
    ''' the generator. A validation failure shows a message and returns with what was computed so
    ''' far.
    ''' </summary>
    Public Sub calcolo_CalcolaAnelli(Optional ByVal ShowProgress As Boolean = False, Optional ByVal CalcolaFi As Boolean = False, Optional ByVal Usa442 As Boolean = False, Optional ByVal Verifica As Boolean = False)

        On Error Resume Next

        Dim independentFrmOFF As frmStatus = Nothing
        Dim okAccum, Analizzato, found As Boolean
        Dim indexPunto As Integer
        Dim r As Integer
        Dim k, i, ndest As Integer
        Dim DeltaT As Single
        Dim y, indicedest, loop1 As Integer
        Dim portataLocale, Qv, Distr, area As Single, ultMoltiDeltaT, newFo(1), tf As Single
        Dim x As Integer
        Dim elemLink As clClasseBase
        Dim ng, nTubo, n440 As Integer
        Dim temperaturaMediaImpianto As Single
        Dim contatemperatura As Integer
        Dim dizOpache As New Dictionary(Of Integer, Opaca)
        Dim StrutturaOpaca As Opaca = Nothing
        Dim IsoTot As Single = 0
        Dim debug As Integer
        Dim Potenza_tmp, Delta_t_unitesimo_radiatore As Single
        Dim elencoAnelli As Integer
        Dim anelloTerminale As String
        Dim tp As Single
        Dim perditaAccum As Single

        Dim dizDetentori As New Dictionary(Of Integer, clValvoleDetentori)
        Dim dizValvole As New Dictionary(Of Integer, clValvolaTermostatica)
        Dim valvola As clValvolaTermostatica
        Dim detentore As clValvoleDetentori

        Dim messaggioRadiatori As String = "" ' messaggio relativo ai radiatori con resa non valida

        'aggiorno le colcolezioni di materiali
        Dim NomeDBrel As String = ClGlobal.File_DB
        ' Materials are checked in the relation database before panel structures are read from it.
        If NomeDBrel <> "" Then clCollezioneMateriali.ControllaPresenzaMateriali(NomeDBrel)

        Dim messaggio As String = "" ' messaggio relativo ad elementi da avvertire all'utente

        For i = 0 To pImpianto.collOggetti.Count - 1
            With pImpianto.collOggetti(i)
                ' Flows, losses, return temperatures and loop names are zeroed first, because the
                ' later steps only add to them or keep maxima.
                .istanzaCalcolo.Portata = 0
                .istanzaCalcolo.PerditaTot = 0
                .istanzaCalcolo.PerditaUnitaria = 0
                .istanzaDisegno.Tr = 0
                .istanzaDisegno.Anello = ""
                ' The mean covers only elements with a positive Tf, so unassigned elements do not
                ' pull it down.
                If .istanzaDisegno.Tf > 0 Then
                    temperaturaMediaImpianto += .istanzaDisegno.Tf
                    ultMoltiDeltaT += .istanzaDisegno.DeltaTemp
                    contatemperatura += 1
                End If
            End With

            If pImpianto.collOggetti(i).isPannello Then

                'calcolo e porto all'interno dell'elemento pannello le rileva per il suo dimensionamento
                With CType(pImpianto.collOggetti(i), clPannello)
                    StrutturaOpaca = Nothing
                    ' Each structure id is read once and reused by all panels pointing at it. An
                    ' id of 0 or less passes Nothing, which leaves the panel's layer data as it
                    ' was.
                    If .idPaVSofCop > 0 Then
                        If Not dizOpache.ContainsKey(.idPaVSofCop) Then
                            Dim nuovaopaca As New Opaca
                            nuovaopaca.RetrieveFromId(NomeDBrel, .idPaVSofCop)
                            dizOpache.Add(.idPaVSofCop, nuovaopaca)
                        End If
                        StrutturaOpaca = dizOpache(.idPaVSofCop)
                    End If
                    calcolo_PreCalcolaPannello(StrutturaOpaca, CType(pImpianto.collOggetti(i), clPannello))
                    ' The warning triggers when LambdaM is below 0.1. At most four panels are
                    ' listed, debug counts every panel with the problem, and when there are
                    ' more than four a closing line says that others share the problem.
                    If .LambdaM < 0.1 Then
                        If debug < 4 Then
                            messaggio = messaggio & _
                                String.Format("Il pannello {0} del locale {1} è immerso in uno strato isolante, quindi la sua resa può essere molto bassa. Controlla gli strati del pavimento o la profondità del pannello", .Descrizione, pImpianto.collLocali.Find(CType(pImpianto.collOggetti(i), clPannello).GUID_Locale).NomeLocale)
                            messaggio = messaggio & vbCrLf
                            messaggio = messaggio & vbCrLf
                        End If
                        debug += 1
                    End If

                End With

            Else

                If pImpianto.collOggetti(i).isRadiatore Then

                    With CType(pImpianto.collOggetti(i), clRadiatore)
                        ' Kv values are loaded only for positive numeric ids, each id read once
                        ' and shared.
                        If IsNumeric(.ID_DB_Valvola) AndAlso .ID_DB_Valvola > 0 Then
                            If Not dizValvole.ContainsKey(.ID_DB_Valvola) Then
                                valvola = New clValvolaTermostatica
                                valvola.readFromDB(.ID_DB_Valvola)
                                dizValvole.Add(.ID_DB_Valvola, valvola)
                            End If
                            valvola = dizValvole(.ID_DB_Valvola)
                            .kvVal = valvola.Kv001
                        End If
                        If IsNumeric(.ID_DB_Detentore) AndAlso .ID_DB_Detentore > 0 Then
                            If Not dizDetentori.ContainsKey(.ID_DB_Detentore) Then
                                detentore = New clValvoleDetentori
                                detentore.readFromDB(.ID_DB_Detentore)
                                dizDetentori.Add(.ID_DB_Detentore, detentore)
                            End If
                            detentore = dizDetentori(.ID_DB_Detentore)
                            .kvDet = detentore.kv001
                        End If

                    End With

                End If

            End If

        Next


        ' Turns the sums into a mean water temperature: mean Tf minus half the mean DeltaTemp.
        ' Example: mean Tf 70 and mean DeltaTemp 10 give 65. That value later selects water
        ' density and viscosity for the pressure losses.
        If contatemperatura > 0 Then
            temperaturaMediaImpianto /= contatemperatura
            ultMoltiDeltaT /= contatemperatura
            temperaturaMediaImpianto = temperaturaMediaImpianto - (ultMoltiDeltaT / 2)
        End If


        If messaggio <> "" Then
            If debug > 4 Then
                messaggio = messaggio & "Altri pannelli non elencati hanno lo stesso problema."
            End If
            MsgBox(messaggio, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If


        ' ultMoltiDeltaT is no longer needed once the mean is formed, so it is reset.
        ultMoltiDeltaT = 0

        ' Without rooms no terminal can have watts, so nothing further is computed.
        If pImpianto.collLocali.Count = 0 Then
            MsgBox("Impianto non calcolabile: mancano i locali e le potenze necessarie al calcolo", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
            Exit Sub
        End If


        'TEST DEL CALCOLO DI DIMENSIONAMENTO
        'TEST-0 CONTROLLO DI TUTTI GLI ELEMENTI SE NON SONO COLLEGATI AD UN LOCALE: IN QUEL CASO SEGNALIAMO L'ELENCO
        Dim filtromsg As String = ""
        Dim daCorreggere As Boolean = False
        Dim wattdaassegnare As Boolean = False
        Dim wattdaassegnareRad As Boolean = False
        Dim wattdaassegnareVentilconv As Boolean = False
        ' All elements are scanned before reporting, so the message lists every terminal lacking a
        ' room. Missing rooms are reported before zero watts.
        For i = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).isPannello Then
                If CType(pImpianto.collOggetti(i), clPannello).Watt = 0 Then wattdaassegnare = True
                If CType(pImpianto.collOggetti(i), clPannello).GUID_Locale = "" Then filtromsg &= "Il pannello " & CType(pImpianto.collOggetti(i), clPannello).codice & " non è associato a nessun locale" & vbCrLf
            End If
            If pImpianto.collOggetti(i).isRadiatore Then
                If CType(pImpianto.collOggetti(i), clRadiatore).Watt = 0 Then wattdaassegnareRad = True
                If CType(pImpianto.collOggetti(i), clRadiatore).GUID_Locale = "" Then filtromsg &= "Il radiatore " & CType(pImpianto.collOggetti(i), clRadiatore).codice & " non è associato a nessun locale" & vbCrLf
            End If
            If pImpianto.collOggetti(i).isVentilConvettore Then
                If CType(pImpianto.collOggetti(i), clVentilconvettore).Watt = 0 Then wattdaassegnareVentilconv = True
                If CType(pImpianto.collOggetti(i), clVentilconvettore).GUID_Locale = "" Then filtromsg &= "Il ventilconvettore " & CType(pImpianto.collOggetti(i), clVentilconvettore).codice & " non è associato a nessun locale" & vbCrLf
            End If
        Next

        If filtromsg <> "" Then
            MsgBox(filtromsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
            Exit Sub
        End If


        'TEST-1: SE UN ELEMENTO HA POTENZA PARI A ZERO, allora do un messaggio che non ho potuto calcolare con i watt calcolati dal TERMOLOG
        '(infatti significa che il locale ha richiesta zero oppure negativa)
        If wattdaassegnare Then
            ' Each terminal type has its own message. Panels are checked first, then radiators,
            ' then fan coils, and only the first failing type is reported.
            MsgBox(My.Resources.Controlla_i_dati_dei_locali_ho, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
            Exit Sub
        End If

        If wattdaassegnareRad Then
            MsgBox(My.Resources.Controlla_i_dati_dei_locali_ho0, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
            Exit Sub
        End If

        If wattdaassegnareVentilconv Then
            MsgBox(My.Resources.Controlla_i_dati_dei_locali_ho1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
            Exit Sub
        End If

        If ShowProgress Then
            independentFrmOFF = New frmStatus
            If (pImpianto.collOggetti.Count > 0) Then
                independentFrmOFF.ProgressBar1.Maximum = pImpianto.collOggetti.Count
            End If
        End If

        ' Loop naming. Each linked terminal walks up its Link chain, collecting elements that are
        ' unnamed or whose name does not belong to a terminal. On meeting a terminal's element
        ' with a name, it adopts that name for itself and the collected elements. Otherwise it
        ' gets a new name such as Anello 0001, appended to every collected element. An element
        ' shared by several terminals therefore accumulates names, e.g. Anello 0001Anello 0002.
        For i = 0 To pImpianto.collOggetti.Count - 1

            'prendo un oggetto per ogni percorso finale di un tubo verso il generatore
            If pImpianto.collOggetti(i).isTerminale AndAlso pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then

                'cerco secondo percorso: solo se è il ritorno porto l'anello
                k = 0
                indexPunto = i
                Dim indicitubi As New List(Of Integer)
                Do

                    'assegno al tubo di ritorno l'anello
                    indexPunto = pImpianto.collOggetti(indexPunto).istanzaDisegno.Link

                    'se ho incontrato il generatore significa che posso uscire dal do
                    If pImpianto.collOggetti(indexPunto).isGeneratore Then Exit Do
                    If pImpianto.collOggetti(indexPunto).istanzaDisegno.Anello <> "" Then

                        If pImpianto.collOggetti(indexPunto).isTerminale Then
                            'Aggiorna l'anello al terminale
                            pImpianto.collOggetti(i).istanzaDisegno.Anello = pImpianto.collOggetti(indexPunto).istanzaDisegno.Anello
                            'In questo caso DEVONO sovrascrivere l'anello a tutti i tubi che sono stati trovati
                            For u_IndiciTubi = 0 To indicitubi.Count - 1
                                pImpianto.collOggetti(indicitubi(u_IndiciTubi)).istanzaDisegno.Anello = pImpianto.collOggetti(indexPunto).istanzaDisegno.Anello
                            Next
                            Exit Do
                        Else
                            indicitubi.Add(indexPunto)
                        End If

                    Else
                        indicitubi.Add(indexPunto)
                    End If

                    ' k counts steps, so a Link cycle ends the walk after Count steps.
                    k += 1

                    If indexPunto = -1 Then Exit Do
                Loop Until pImpianto.collOggetti(indexPunto).isGeneratore Or k > pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti(i).istanzaDisegno.Anello = "" Then

                    elencoAnelli += 1
                    ' The number is padded to four digits, so names up to Anello 9999 have equal
                    ' length.
                    pImpianto.collOggetti(i).istanzaDisegno.Anello = String.Format("Anello {0}", Format(elencoAnelli, "0000"))
                    'In questo caso DEVONO sovrascrivere l'anello a tutti i tubi che sono stati trovati
                    For u_IndiciTubi = 0 To indicitubi.Count - 1
                        ' Names are appended rather than assigned. The later InStr tests rely on
                        ' this: an element carrying several names receives flow from each of their
                        ' terminals.
                        pImpianto.collOggetti(indicitubi(u_IndiciTubi)).istanzaDisegno.Anello &= pImpianto.collOggetti(i).istanzaDisegno.Anello
                    Next

                End If

            End If

        Next

        'Aggiungi un codice anello anche al terminale del tubo
        For i = 0 To pImpianto.collOggetti.Count - 1
            ' Elements still unnamed but linked take the name of the element they link to, except
            ' when that element is a collector.
            If Not pImpianto.collOggetti(i).istanzaDisegno.Link = -1 Then
                If pImpianto.collOggetti(i).istanzaDisegno.Anello = "" Then
                    indexPunto = pImpianto.collOggetti(i).istanzaDisegno.Link
                    If Not pImpianto.collOggetti(indexPunto).isCollettore Then
                        pImpianto.collOggetti(i).istanzaDisegno.Anello = pImpianto.collOggetti(indexPunto).istanzaDisegno.Anello
                    End If
                End If
            End If
        Next


        For i = 0 To pImpianto.collOggetti.Count - 1

            If ShowProgress Then independentFrmOFF.ProgressBar1.Value = i

            'ORA posso andare dal terminale indietro per trovare tutti i percorsi singoli e sommare (solo quando trovo un tubo il flusso della portata)
            If pImpianto.collOggetti(i).isRadiatore And pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then
                Analizzato = False
                okAccum = False
                If Analizzato = False Then

                    k = i 'punto sulla prima partenza (terminale)
                    indexPunto = k
                    Qv = 0
                    DeltaT = 0
                    tf = 0
                    loop1 = 0

                    'se trovo un collettore su partenza valida per il calcolo
                    Do
                        If pImpianto.collOggetti(k).isCollettore And DeltaT = 0 Then

                            DeltaT = pImpianto.collOggetti(k).istanzaDisegno.DeltaTemp
                            tf = pImpianto.collOggetti(k).istanzaDisegno.Tf
                            ng = k

                        End If


                        If pImpianto.collOggetti(k).isRadiatore And k = indexPunto Then

                            Qv = Qv + CType(pImpianto.collOggetti(k), clRadiatore).Watt

                        End If

                        'vado al successivo
                        k = pImpianto.collOggetti(k).istanzaDisegno.Link
                        loop1 += 1
                        If k = -1 Then Exit Do

                        'se trovo il generatore esce -> ma non ci dovrebbe essere perche è un loop su raducci
                    Loop Until pImpianto.collOggetti(k).isGeneratore = True Or loop1 > pImpianto.collOggetti.Count - 1

                    'se esco col contatore significa che sono su percorso errato
                    If loop1 > pImpianto.collOggetti.Count - 1 Then
                        ' Reaching Count steps means the chain loops or never ends at a generator,
                        ' so the run stops.
                        MsgBox(My.Resources.Non_riesco_a_raggiungere_la_po, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
                        Exit Sub
                    End If

                    'ok adesso ho finito, ma devo rifare il loop salvando il delta temperatura:
                    'se sono qui o ho DeltaT>0 oppure sono arrivato al generatore, f punta al collettore come se avessi trovato il collettore
                    If DeltaT = 0 Then
                        DeltaT = pImpianto.collOggetti(k).istanzaDisegno.DeltaTemp
                        tf = pImpianto.collOggetti(k).istanzaDisegno.Tf
                        ng = k
                    End If

                    If DeltaT = 0 Then
                        MsgBox(My.Resources.Delta_T_non_assegnato_ai_colle, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
                        Exit Sub
                    End If

                    ' Example: 1163 W with DeltaT 10 gives 1163 / 10 / 1.163 = 100. That flow is
                    ' added to every element whose Anello contains this radiator's loop name, and
                    ' to the generator when the walk ended on it.
                    portataLocale = Qv / DeltaT / 1.163
                    anelloTerminale = pImpianto.collOggetti(indexPunto).istanzaDisegno.Anello


                    For x = 0 To pImpianto.collOggetti.Count - 1
                        If InStr(pImpianto.collOggetti(x).istanzaDisegno.Anello, anelloTerminale) Then
                            pImpianto.collOggetti(x).istanzaCalcolo.Portata += portataLocale
                        End If
                    Next
                    If pImpianto.collOggetti(k).isGeneratore Then
                        pImpianto.collOggetti(k).istanzaCalcolo.Portata += portataLocale
                    End If

                    'Assegnazione delle temperature di ritorno e mandata in base alla portat alocale (assegna alla fine del tubo e non al radiatore)
                    k = indexPunto
                    ' Temperatures along the path. For each radiator met before ng, Potenza_tmp
                    ' sums the Watt of the radiators from it up to ng. Tr is tf minus that power
                    ' divided by 1.163 times the flow, and Tf adds back the radiator's own share.
                    ' Example for a single radiator: Tr = tf - DeltaT and Tf = tf, so tf 70 with
                    ' DeltaT 10 gives 60 and 70.
                    Do
                        If pImpianto.collOggetti(k).isRadiatore Then
                            r = k
                            Potenza_tmp = 0
                            Do
                                If pImpianto.collOggetti(r).isRadiatore Then
                                    Potenza_tmp += CType(pImpianto.collOggetti(r), clRadiatore).Watt
                                End If
                                r = pImpianto.collOggetti(r).istanzaDisegno.Link
                            Loop Until r = ng

                            Delta_t_unitesimo_radiatore = CType(pImpianto.collOggetti(k), clRadiatore).Watt / portataLocale / 1.163
                            pImpianto.collOggetti(k).istanzaDisegno.Tr = tf - Potenza_tmp / 1.163 / portataLocale
                            pImpianto.collOggetti(k).istanzaDisegno.Tf = pImpianto.collOggetti(k).istanzaDisegno.Tr + Delta_t_unitesimo_radiatore
                        End If
                        k = pImpianto.collOggetti(k).istanzaDisegno.Link
                        If k = -1 Then Exit Do
                    Loop Until k = ng

                End If

            End If


            'ORA posso andare dal terminale indietro per trovare tutti i percorsi singoli e sommare (solo quando trovo un tubo il flusso della portata)
            If pImpianto.collOggetti(i).isVentilConvettore And pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then

                ' Fan coils follow the same flow and temperature steps as radiators, using the fan
                ' coil's Watt.
                Analizzato = False
                okAccum = False

                If Analizzato = False Then

                    k = i 'punto sulla prima partenza (terminale)
                    indexPunto = k
                    Qv = 0
                    DeltaT = 0
                    tf = 0
                    loop1 = 0

                    'se trovo un collettore su partenza valida per il calcolo
                    Do
                        If pImpianto.collOggetti(k).isCollettore And DeltaT = 0 Then

                            DeltaT = pImpianto.collOggetti(k).istanzaDisegno.DeltaTemp
                            tf = pImpianto.collOggetti(k).istanzaDisegno.Tf
                            ng = k

                        End If


                        If pImpianto.collOggetti(k).isVentilConvettore And k = indexPunto Then

                            Qv = Qv + CType(pImpianto.collOggetti(k), clVentilconvettore).Watt

                        End If

                        'vado al successivo
                        k = pImpianto.collOggetti(k).istanzaDisegno.Link
                        loop1 += 1
                        If k = -1 Then Exit Do

                        'se trovo il generatore esce -> ma non ci dovrebbe essere perche è un loop su raducci
                    Loop Until pImpianto.collOggetti(k).isGeneratore = True Or loop1 > pImpianto.collOggetti.Count - 1

                    'se esco col contatore significa che sono su percorso errato
                    If loop1 > pImpianto.collOggetti.Count - 1 Then
                        MsgBox(My.Resources.Non_riesco_a_raggiungere_la_po0, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
                        Exit Sub
                    End If

                    'ok adesso ho finito, ma devo rifare il loop salvando il delta temperatura:
                    'se sono qui o ho DeltaT>0 oppure sono arrivato al generatore, f punta al collettore come se avessi trovato il collettore
                    If DeltaT = 0 Then
                        DeltaT = pImpianto.collOggetti(k).istanzaDisegno.DeltaTemp
                        tf = pImpianto.collOggetti(k).istanzaDisegno.Tf
                        ng = k
                    End If

                    If DeltaT = 0 Then
                        MsgBox(My.Resources.Delta_T_non_assegnato_ai_colle, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
                        Exit Sub
                    End If
                    portataLocale = (Qv / DeltaT / 1.163)
                    anelloTerminale = pImpianto.collOggetti(indexPunto).istanzaDisegno.Anello
                    For x = 0 To pImpianto.collOggetti.Count - 1
                        If InStr(pImpianto.collOggetti(x).istanzaDisegno.Anello, anelloTerminale) Then
                            pImpianto.collOggetti(x).istanzaCalcolo.Portata += portataLocale
                        End If
                    Next
                    If pImpianto.collOggetti(k).isGeneratore Then
                        pImpianto.collOggetti(k).istanzaCalcolo.Portata += portataLocale
                    End If

                    'Assegnazione delle temperature di ritorno e mandata in base alla portat alocale (assegna alla fine del tubo e non al radiatore)
                    k = indexPunto
                    Do
                        If pImpianto.collOggetti(k).isVentilConvettore Then
                            r = k
                            Potenza_tmp = 0
                            Do
                                If pImpianto.collOggetti(r).isVentilConvettore Then
                                    Potenza_tmp += CType(pImpianto.collOggetti(r), clVentilconvettore).Watt
                                End If
                                r = pImpianto.collOggetti(r).istanzaDisegno.Link
                            Loop Until r = ng

                            Delta_t_unitesimo_radiatore = CType(pImpianto.collOggetti(k), clVentilconvettore).Watt / portataLocale / 1.163
                            pImpianto.collOggetti(k).istanzaDisegno.Tr = tf - Potenza_tmp / 1.163 / portataLocale
                            pImpianto.collOggetti(k).istanzaDisegno.Tf = pImpianto.collOggetti(k).istanzaDisegno.Tr + Delta_t_unitesimo_radiatore

                        End If
                        k = pImpianto.collOggetti(k).istanzaDisegno.Link
                        If k = -1 Then Exit Do
                    Loop Until k = ng

                End If

            End If


            'ORA posso andare dal terminale indietro per trovare tutti i percorsi singoli e sommare (solo quando trovo un tubo il flusso della portata)
            If pImpianto.collOggetti(i).isPannello And pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then

                ' Panels take DeltaT and tf from the chain like the other terminals. Their flow,
                ' however, comes from the panel heat-transfer calculation instead of Watt /
                ' DeltaT.
                Analizzato = False
                okAccum = False


                If Analizzato = False Then

                    k = i 'punto sulla prima partenza (terminale)
                    indexPunto = k
                    Qv = 0

                    DeltaT = 0
                    tf = 0
                    loop1 = 0

                    'se trovo un collettore su partenza valida per il calcolo
                    Do
                        If pImpianto.collOggetti(k).isCollettore And DeltaT = 0 Then
                            DeltaT = pImpianto.collOggetti(k).istanzaDisegno.DeltaTemp
                            tf = pImpianto.collOggetti(k).istanzaDisegno.Tf
                            ng = k

                        End If

                        k = pImpianto.collOggetti(k).istanzaDisegno.Link
                        loop1 += 1
                        If k = -1 Then Exit Do

                        'se trovo il generatore esce -> ma non ci dovrebbe essere perche è un loop su raducci
                    Loop Until pImpianto.collOggetti(k).isGeneratore = True Or loop1 > pImpianto.collOggetti.Count - 1


                    'se esco col contatore significa che sono su percorso errato
                    If loop1 > pImpianto.collOggetti.Count - 1 Then
                        MsgBox(My.Resources.Non_riesco_a_raggiungere_la_po1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
                        Exit Sub
                    End If

                    'ok adesso ho finito, ma devo rifare il loop salvando il delta temperatura:
                    'se sono qui o ho DeltaT>0 oppure sono arrivato al generatore, f punta al collettore come se avessi trovato il collettore
                    If DeltaT = 0 Then
                        DeltaT = pImpianto.collOggetti(k).istanzaDisegno.DeltaTemp
                        tf = pImpianto.collOggetti(k).istanzaDisegno.Tf
                        ng = k
                    End If


                    If DeltaT = 0 Then
                        MsgBox(My.Resources.Delta_T_non_assegnato_ai_colle, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
                        Exit Sub
                    End If

                    Dim pannell As New clPannello
                    Dim portataAdd As Single = 0
                    Dim potenzaAdd As Single = 0
                    Dim areainf As Single = 0
                    Dim MaxQ As Boolean = False
                    Dim qratio, qCalcolato As Single
                    pannell = pImpianto.collOggetti(i)
                    ' Wadd collects the heat already delivered by the adduction pipes feeding this
                    ' panel.
                    pannell.Wadd = 0
                    portataLocale = 0

                    'Verifica della potenza assorbita dalle adduzioni per diminuire quella del pannello
                    If pannell.CollAdduzioni.Count > 0 Then
                        For ii = 0 To pannell.CollAdduzioni.Count - 1
                            ' Each adduction is treated as a strip of its own pitch, with area =
                            ' Passo / 100 times its length. Example: Passo 20 cm over 5 m gives 1
                            ' m2, and its output per m2 times that area is subtracted from the
                            ' panel's demand. The literal 0 passed as g discards the flow result
                            ' for adductions.
                            area = pannell.CollAdduzioni(ii).Passo / 100 * pannell.CollAdduzioni(ii).istanzaCalcolo.LunghezzaDiCalcolo
                            With pannell
                                .PassoDiCalcolo = pannell.CollAdduzioni(ii).Passo 'in cm
                                portataAdd = calcola_Q_verso_Alto(pannell, 0, tp, 0, area)
                            End With
                            potenzaAdd += portataAdd * area
                        Next
                        pannell.Wadd = potenzaAdd

                        'Va gestito il problema quando c'è più potenza dell'addotmandata necessaria
                        If (pannell.Watt - potenzaAdd) <= 0 Then
                            ' When the adductions already cover the demand, the panel is not
                            ' sized. Distribution then jumps ahead with portataLocale still at the
                            ' 0 it was reset to above.
                            MsgBox(pImpianto.collLocali.Find(CType(pImpianto.collOggetti(i), clPannello).GUID_Locale).NomeLocale & My.Resources._La_potenza_richiesta_è_già_fo, MsgBoxStyle.Information, "TERMOLOG")
                            GoTo distribuisciPortata
                        End If
                    End If

                    ' A densified zone (PassoInf over AreaInf) adds its output to potenzaAdd, and
                    ' its area is removed from the main panel area below.
                    If pannell.Infittisci Then
                        pannell.PassoDiCalcolo = pannell.PassoInf
                        portataAdd = calcola_Q_verso_Alto(pannell, 0, tp, 0, pannell.AreaInf)
                        potenzaAdd += portataAdd * pannell.AreaInf
                        areainf = pannell.AreaInf
                    End If
                    pannell.RichiestaIntegrazione = False
                    Dim perudilieu As Single = pannell.Percentuale / 100
                    Dim AreaPannNetta As Single

                    ' Net panel area. A panel drawn as such uses its AreaPannello. Otherwise it
                    ' gets the whole usable room area when it is alone in its room, or its
                    ' Percentuale share, minus the densified area. Example: 20 m2, Percentuale 50
                    ' with two panels in the room and areainf 2 gives 20 * 0.5 - 2 = 8.
                    If pannell.DisegnoComePannello Then
                        AreaPannNetta = pannell.AreaPannello
                        areainf = 0
                    Else
                        If DizionarioPannelli.ContainsKey(pannell.GUID_Locale) Then
                            If DizionarioPannelli(pannell.GUID_Locale) = 1 Then
                                AreaPannNetta = pannell.AreaUtileLocale - areainf

                            Else
                                AreaPannNetta = pannell.AreaUtileLocale * perudilieu - areainf
                            End If

                        Else
                            AreaPannNetta = pannell.AreaUtileLocale * perudilieu - areainf
                        End If
                        pannell.AreaPannello = AreaPannNetta
                    End If

                    ' qratio is the output needed per m2. Example: 1200 W, minus 200 W from
                    ' adductions, over 20 m2 gives 50.
                    If Not AreaPannNetta = 0 Then
                        qratio = ((pannell.Watt - potenzaAdd)) / AreaPannNetta
                    End If

                    If qratio > 0 Then
                        ' With an imposed pitch, or in Verifica mode, only that pitch is computed
                        ' (30 cm when none is set). It is accepted whatever its output.
                        If (pannell.ImponiPasso AndAlso pannell.PassoImposto > 0) OrElse Verifica Then
                            If pannell.PassoImposto = 0 Then pannell.PassoImposto = 30
                            pannell.PassoDiCalcolo = pannell.PassoImposto
                            ' g is ByRef, so this call writes the panel flow into portataLocale
                            ' and the floor temperature into tp. The last call made decides both
                            ' values.
                            qCalcolato = calcola_Q_verso_Alto(pannell, portataLocale, tp, areainf, AreaPannNetta)
                            MaxQ = True
                        Else
                            Dim ArrayPassi() As String
                            Dim UboundArrayPassi As Integer
                            Dim j As Int16
                            ' Passi is a semicolon list tried from its last entry to its first,
                            ' with commas read as decimal points. The first pitch whose output
                            ' exceeds qratio is accepted. Example: for 10;15;20, the 20 cm pitch
                            ' is tried first and 10 cm last.
                            ArrayPassi = Split(pannell.Passi, ";")
                            UboundArrayPassi = UBound(ArrayPassi)

                            For j = UboundArrayPassi To 0 Step -1
                                If ArrayPassi(j) = 0 Then Continue For
                                pannell.PassoDiCalcolo = Val(Replace(ArrayPassi(j), ",", "."))
                                If pannell.PassoDiCalcolo > 0 Then
                                    qCalcolato = calcola_Q_verso_Alto(pannell, portataLocale, tp, areainf, AreaPannNetta)
                                    If qCalcolato > qratio Then
                                        MaxQ = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If

                    Dim AreaTubonumeratore As Double = 10000
                    ' No pitch met the demand, so the panel is flagged RichiestaIntegrazione. A
                    ' negative qratio gets the densification message. A zero usable area is
                    ' reported and the panel selected.
                    If MaxQ = False Then
                        'Il pannello qui viene flaggato come richiesta integrazione
                        pannell.RichiestaIntegrazione = True
                        'Messaggio stato su ciò che manca per il calcolo del pannello
                        Dim locale As clLocaleImpianti = pImpianto.collLocali.Find(pannell.GUID_Locale)
                        If qratio < 0 Then
                            MsgBox(My.Resources.Pannello_del_locale & locale.NomeLocale & My.Resources._L_infittimento_specificato_è_, MsgBoxStyle.Information, "TERMOLOG")
                        Else
                            If pannell.AreaUtileLocale = 0 Then
                                MsgBox($"Pannello [{pannell.codice}] nel locale [{locale.NomeLocale}]: locale non specificato o area nulla", MsgBoxStyle.Information, "TERMOLOG")
                                CType(pImpianto.collOggetti(i), clPannello).Selezionato = True
                            End If
                            ' Pipe length from area and a pitch in cm: area * 10000 / Passo / 100.
                            ' Example: 20 m2 at 20 cm gives 100. A densified 2 m2 at 10 cm adds
                            ' 20.
                            pImpianto.collOggetti(i).istanzaCalcolo.LunghezzaDiCalcolo = (((pannell.AreaUtileLocale * perudilieu) - areainf) * (AreaTubonumeratore)) / pannell.PassoDiCalcolo / 100

                            If pannell.PassoInf > 0 Then
                                pImpianto.collOggetti(i).istanzaCalcolo.LunghezzaDiCalcolo += (areainf * AreaTubonumeratore) / pannell.PassoInf / 100
                            End If
                        End If
                        locale = Nothing

                        pannell.Tp = tp
                        pannell.Q = qratio
                        ' WattGenerati is the usable room share times the last computed output per
                        ' m2, without removing the densified area.
                        pannell.WattGenerati = pannell.AreaUtileLocale * perudilieu * qCalcolato

                        pannell.qPannello = qCalcolato
                    Else
                        pImpianto.collOggetti(i).istanzaCalcolo.LunghezzaDiCalcolo = (((pannell.AreaUtileLocale * perudilieu) - areainf) * (AreaTubonumeratore)) / pannell.PassoDiCalcolo / 100
                        If pannell.PassoInf > 0 Then
                            pImpianto.collOggetti(i).istanzaCalcolo.LunghezzaDiCalcolo += (areainf * AreaTubonumeratore) / pannell.PassoInf / 100
                        End If

                        pannell.Tp = tp
                        pannell.Q = qratio
                        pannell.WattGenerati = pannell.AreaUtileLocale * perudilieu * qCalcolato

                        pannell.qPannello = qCalcolato
                    End If

                    ' WattGeneratiTotali is DeltaTemp times flow times 1.16. Example: DeltaTemp 5
                    ' and flow 100 give 580.
                    pannell.WattGeneratiTotali = pannell.istanzaDisegno.DeltaTemp * portataLocale * 1.16

distribuisciPortata:
                    ' Distribution works as for radiators: the panel flow goes to every element
                    ' whose loop name contains this panel's loop.
                    anelloTerminale = pImpianto.collOggetti(indexPunto).istanzaDisegno.Anello

                    For x = 0 To pImpianto.collOggetti.Count - 1
                        If InStr(pImpianto.collOggetti(x).istanzaDisegno.Anello, anelloTerminale) Then
                            pImpianto.collOggetti(x).istanzaCalcolo.Portata += portataLocale
                        End If
                    Next
                    If pImpianto.collOggetti(k).isGeneratore Then
                        pImpianto.collOggetti(k).istanzaCalcolo.Portata += portataLocale
                    End If
                    k = indexPunto

                End If

            End If

        Next

        If ShowProgress Then
            independentFrmOFF = Nothing
        End If


        'imposto i tubi che devono rientrare in una certa valore detta velocità (ProgTubi)

        If CalcolaFi Then
            ' Diameter choice. For each linked pipe, the catalogue for its material is reloaded
            ' and the entry whose velocity for the pipe's flow is closest to the target is kept.
            ' Pipes with LivelloTubazione 1 aim at VmediaAnelli; the rest aim at VmediaPrincipale.
            Dim cl As clTubo
            Dim vm As Single
            Dim indiceMin, kk As Integer
            Dim fiEsatto As Boolean
            Dim distTubo As Single
            Dim distTubo_min As Single
            Dim fiProvvisoria As Single
            Dim maxpromissorio As Single
            Dim vmm As Single
            Dim cltubo As clTubo
            Dim ClTuboJaw As clTubo = Nothing
            If ShowProgress Then
                independentFrmOFF = New frmStatus
                independentFrmOFF.ProgressBar1.Maximum = pImpianto.collOggetti.Count
            End If
            cl = Nothing
            For i = 0 To pImpianto.collOggetti.Count - 1

                If ShowProgress Then
                    independentFrmOFF.ProgressBar1.Value = i + 1
                End If

                'assegna fi a tutti i tubi
                If pImpianto.collOggetti(i).isTubo And pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then

                    cl = pImpianto.collOggetti(i)
                    If pImpianto.VmediaPrincipale > 0 Then
                        'diametro provvisorio in base alla velocità media principale
                        fiProvvisoria = 2 * Math.Sqrt(pImpianto.collOggetti(i).istanzaCalcolo.Portata / (pImpianto.VmediaPrincipale * 1000 * 3600) / PI) * 1000
                    End If

                    indiceMin = -1
                    distTubo = 0
                    distTubo_min = 0
                    'Recupero velocità media da assegnare all'elemento
                    If CType(pImpianto.collOggetti(i), clTubo).LivelloTubazione = 1 Then
                        vm = pImpianto.VmediaAnelli
                    Else
                        vm = pImpianto.VmediaPrincipale
                    End If


                    clCollezioneStaticaTubi.Ricarica(CType(pImpianto.collOggetti(i), clTubo).Materiale)

                    kk = 1
                    ClTuboJaw = Nothing
                    For Each cltubo In clCollezioneStaticaTubi.collezioneTubi
                        'lascio il controllo Fiint <> 0 se ci sono tubi senza diametro interno
                        If cltubo.FiInt = 0 Then Continue For
                        ' Velocity is Portata / (PI * (FiInt / 2000)^2) / 3600000. Example: flow
                        ' 360 and FiInt 20 give 360 / 0.000314 / 3600000, about 0.32.
                        Dim vellocalc As Double = (CType(pImpianto.collOggetti(i), clTubo).istanzaCalcolo.Portata) / (PI * (cltubo.FiInt / 2000) ^ 2)
                        vellocalc = vellocalc / 3600000
                        distTubo = Math.Abs(vellocalc - vm)


                        ' The first usable entry always seeds the minimum. A later entry replaces
                        ' it only when strictly closer, so ties keep the earlier catalogue entry.
                        If kk = 1 OrElse distTubo < distTubo_min Then

                            indiceMin = kk
                            distTubo_min = distTubo
                            ClTuboJaw = cltubo
                        End If
                        kk = kk + 1
                    Next
                    ' A catalogue with no entry having FiInt leaves the pipe's diameters
                    ' unchanged.
                    If indiceMin <> -1 AndAlso ClTuboJaw IsNot Nothing Then
                        CType(pImpianto.collOggetti(i), clTubo).FiInt = ClTuboJaw.FiInt
                        CType(pImpianto.collOggetti(i), clTubo).FiExt = ClTuboJaw.FiExt
                        CType(pImpianto.collOggetti(i), clTubo).idDB = ClTuboJaw.idDB
                    End If

                End If

            Next


            If ShowProgress Then
                independentFrmOFF = Nothing
            End If


        End If


        'assegna watt a ciascun elemento terminale e calcola le perdite di carico
        If ShowProgress Then
            independentFrmOFF = New frmStatus
            If (pImpianto.collOggetti.Count > 0) Then independentFrmOFF.ProgressBar1.Maximum = pImpianto.collOggetti.Count
        End If

        For i = 0 To pImpianto.collOggetti.Count - 1

            If ShowProgress Then independentFrmOFF.ProgressBar1.Value = i

            ' Sizing and losses per terminal. The first element linking to the terminal decides
            ' the path. A return pipe receives the terminal's flow and sets okAccum. Any other
            ' element sets Analizzato, which skips loss accumulation for this terminal. When
            ' nothing links to the terminal, both stay False and only the supply path is summed.
            If pImpianto.collOggetti(i).isTerminale Then

                'cerco l'elemento collegato al terminale: solo se è un tubo di ritorno porto la portata
                Analizzato = False
                okAccum = False
                For k = 0 To pImpianto.collOggetti.Count - 1
                    If k <> i And pImpianto.collOggetti(k).istanzaDisegno.Link = i Then
                        If Not (pImpianto.collOggetti(k).isTubo And CType(pImpianto.collOggetti(k), clTubo).Ritorno) Then
                            Analizzato = True
                        Else
                            pImpianto.collOggetti(k).istanzaCalcolo.Portata = pImpianto.collOggetti(i).istanzaCalcolo.Portata
                            okAccum = True
                        End If
                        Exit For
                    End If
                Next

                If pImpianto.collOggetti(i).isVentilConvettore Then

                    Dim ventil As clVentilconvettore = CType(pImpianto.collOggetti(i), clVentilconvettore)
                    Dim tMandata, tAmbiente As Double
                    Dim portataNom As Double = ventil.GNom
                    Dim potenzaNom As Double = ventil.QNom
                    Dim calore As Double = 1
                    ' Fan coil output is scaled from nominal data. Example: QNom 2000 and GNom 400
                    ' give deltaNom 5 and deltaRif 70 - 2.5 - 20 = 47.5. With Tf 45, DeltaTemp 5,
                    ' room 20 and flow equal to GNom, resa = 2000 / 47.5 * 22.5 = 947.4.
                    Dim deltaNom As Double = potenzaNom / (calore * portataNom)
                    Dim deltaRif As Double = 70 - deltaNom / 2 - 20
                    tMandata = ventil.istanzaDisegno.Tf
                    tAmbiente = pImpianto.collLocali.Find(ventil.GUID_Locale).TempInterna
                    Dim resa As Double = potenzaNom / deltaRif * (tMandata - ventil.istanzaDisegno.DeltaTemp / 2 - tAmbiente) * (ventil.istanzaCalcolo.Portata / portataNom) ^ ventil.n

                    ' Zero output or zero flow leaves the fan coil with no units, no sizes and no
                    ' output.
                    If resa <> 0 And ventil.istanzaCalcolo.Portata > 0 Then
                        If Verifica Then
                            ventil.numElementi = 1
                        Else
                            ' Example: 1500 / 947.4 = 1.58, plus 0.5 gives 2.08, so 2 units. CInt
                            ' rounds exact halves to even, so 2.5 also gives 2.
                            ventil.numElementi = CInt(ventil.Watt / resa + 0.5)
                        End If
                        ventil.WattGenerati = ventil.numElementi * resa
                    Else
                        ventil.numElementi = 0
                        ventil.Larghezza = 0
                        ventil.Altezza = 0
                        ventil.Profondità = 0
                        ventil.WattGenerati = 0
                    End If

                ElseIf pImpianto.collOggetti(i).isRadiatore Then

                    Dim radiatore As clRadiatore = CType(pImpianto.collOggetti(i), clRadiatore)
                    Dim tMandataRad As Double = radiatore.istanzaDisegno.Tf
                    Dim tRitornoRad As Double = radiatore.istanzaDisegno.Tf - radiatore.istanzaDisegno.DeltaTemp
                    Dim tAmbienteRad As Double = pImpianto.collLocali.Find(radiatore.GUID_Locale).TempInterna
                    If radiatore.Qn = 0 OrElse radiatore.n = 0 Then
                        ' The message is overwritten for each radiator with invalid data, so the
                        ' one shown at the end names the last radiator found.
                        messaggioRadiatori = String.Format("Radiatore {0}: la resa Qn o l'esponente n non sono validi: impongo una emissione di 60 Watt", radiatore.codice)
                    End If
                    Dim nElementi As Integer
                    ' Output per element is a coefficient times Qn times ((mean water temperature
                    ' - room) / 50, or / 60 without Usa442) raised to n. Example: coefficient 1,
                    ' Qn 100, Tf 70, DeltaTemp 10, room 20, Usa442: (65 - 20) / 50 = 0.9, and
                    ' 0.9^1.3 = 0.872, so 87.2 W.
                    Dim resaElemento As Double = radiatore.GetCoefficienti(0, 0, 0, 0, pImpianto.Altezza) * radiatore.Qn * ((((tMandataRad + tRitornoRad) / 2) - tAmbienteRad) / IIf(Usa442, 50.0, 60.0)) ^ radiatore.n
                    ' A zero, NaN or infinite output is replaced by 60, so the element count stays
                    ' finite.
                    If Not (resaElemento <> 0 AndAlso Not Double.IsNaN(resaElemento)) OrElse Double.IsInfinity(resaElemento) Then
                        resaElemento = 60
                    End If
                    ' Example: 550 / 87.2 = 6.31, plus 0.5 gives 6.81, so 7 elements. An imposed
                    ' count or Verifica replaces this with PassoImposto, and 0 is raised to 1.
                    nElementi = CInt(radiatore.Watt / resaElemento + 0.5)
                    If radiatore.ImponiPasso Or Verifica Then
                        nElementi = CInt(radiatore.PassoImposto)
                    End If
                    If nElementi = 0 Then nElementi = 1
                    radiatore.Efficienza = resaElemento
                    ' Width is the element count times the per-element size c. Zero flow clears
                    ' the radiator's sizes and output.
                    If resaElemento <> 0 And radiatore.istanzaCalcolo.Portata > 0 Then
                        radiatore.numElementi = nElementi
                        radiatore.Larghezza = nElementi * radiatore.c
                        radiatore.Altezza = radiatore.a
                        radiatore.Profondità = radiatore.d
                        radiatore.WattGenerati = radiatore.numElementi * resaElemento
                    Else
                        radiatore.numElementi = 0
                        radiatore.Larghezza = 0
                        radiatore.Altezza = 0
                        radiatore.Profondità = 0
                        radiatore.WattGenerati = 0
                    End If

                End If

                If Not Analizzato Then

                    indexPunto = i
                    perditaAccum = 0
                    ' Return branch. It walks down the return pipes, each time finding the element
                    ' that links to the current one and passing the flow on. It then adds the
                    ' losses from the first collector up to the generator. Both parts use norad
                    ' True, so terminal valves are not counted here.
                    If okAccum Then
                        'percorro i tubi di ritorno fino all'ultimo collegato
                        Do
                            ' Return pipes are evaluated with tmedia 0, so density and viscosity
                            ' at 0 apply to them.
                            perditaAccum += calcolo_Perdita(k, True, 0)
                            For r = 0 To pImpianto.collOggetti.Count - 1
                                If pImpianto.collOggetti(r).istanzaDisegno.Link = k Then Exit For
                            Next
                            ' The For ends with r equal to Count when no element links to k, and
                            ' that ends the downward walk.
                            If r - 1 = pImpianto.collOggetti.Count - 1 Then Exit Do
                            pImpianto.collOggetti(r).istanzaCalcolo.Portata = pImpianto.collOggetti(k).istanzaCalcolo.Portata
                            k = r
                        Loop

                        k = indexPunto
                        found = False
                        Do
                            If pImpianto.collOggetti(k).isCollettore Then found = True
                            If found Then
                                perditaAccum += calcolo_Perdita(k, True, temperaturaMediaImpianto)
                            End If
                            k = pImpianto.collOggetti(k).istanzaDisegno.Link
                            If k = -1 Then Exit Do
                        Loop Until pImpianto.collOggetti(k).isGeneratore
                    End If

                    ' Supply path. Losses add up from the terminal toward the generator. Each
                    ' element keeps the largest running total among all terminals passing through
                    ' it.
                    k = indexPunto
                    Do
                        perditaAccum += calcolo_Perdita(k, False, temperaturaMediaImpianto)
                        If perditaAccum > pImpianto.collOggetti(k).istanzaCalcolo.PerditaTot Then
                            pImpianto.collOggetti(k).istanzaCalcolo.PerditaTot = perditaAccum
                        End If
                        k = pImpianto.collOggetti(k).istanzaDisegno.Link
                        If k = -1 Then Exit Do
                    Loop Until pImpianto.collOggetti(k).isGeneratore

                    ' The generator where the walk stopped gets the largest total over all
                    ' terminals. Htotale reads that value for the first generator.
                    If k >= 0 AndAlso pImpianto.collOggetti(k).isGeneratore Then
                        If perditaAccum > pImpianto.collOggetti(k).istanzaCalcolo.PerditaTot Then
                            pImpianto.collOggetti(k).istanzaCalcolo.PerditaTot = perditaAccum
                        End If
                    End If

                End If

            End If

        Next

        If ShowProgress Then
            independentFrmOFF = Nothing
        End If

        If messaggioRadiatori <> "" Then
            MsgBox(messaggioRadiatori, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub


    ''' <summary>
    ''' Verifica se il tubo contiene l'acciaio, se è un tubo viene passata la sua fiint e fiext
    ''' </summary>
    ''' <param name="nTubo"></param>
    ''' <returns></returns>
    Private Function isTuboAcciaio(ByVal nTubo As Integer, ByRef fint As Single, ByRef fiext As Single) As Boolean

        ' Returns the pipe's inner and outer diameters through ByRef. The result is True when the
        ' material name contains acciaio in any letter case.
        On Error Resume Next

        Dim tuboi As clTubo = CType(pImpianto.collOggetti(nTubo), clTubo)

        fint = tuboi.FiInt
        fiext = tuboi.FiExt

        If tuboi.Materiale.ToLower.Contains("acciaio") Then Return True

        Return False

    End Function


    ''' <summary>
    ''' Returns the pressure loss of element i for its current Portata and stores the unit value in
    ''' PerditaUnitaria. Pipes, panels and adductions give unit loss times length; fittings, valves,
    ''' taps and collectors use Csi with velocity or kv. Radiators and fan coils add valve and
    ''' lockshield kv losses unless norad is True, in which case they contribute 0. tmedia selects
    ''' density and viscosity.
    ''' </summary>
    Private Function calcolo_Perdita(ByVal i As Integer, Optional ByVal norad As Boolean = False, Optional ByVal tmedia As Single = 0) As Single

        On Error Resume Next


        Dim tubonumeratore As Single
        Dim lung, fiint, fiext As Single
        Dim Kv, KR, velocita, portata As Single
        Dim reyn, dens As Single
        Dim TipolocaPan, TuboAcciaio, Pres, x As Single
        Dim di_meter As Double
        Dim velocita_meter_secon, Reynolds, perdita As Single
        Dim A, B, C As Single

        portata = pImpianto.collOggetti(i).istanzaCalcolo.Portata

        'A) Calcola perdita unitaria assoluta

        If pImpianto.collOggetti(i).isTubo OrElse pImpianto.collOggetti(i).isPannello OrElse pImpianto.collOggetti(i).isAdduzione Then
            ' Abs keeps a negative stored length from producing a negative loss. Pipes marked
            ' MandataERitorno count their length twice.
            lung = Abs(pImpianto.collOggetti(i).istanzaCalcolo.LunghezzaDiCalcolo)
            If pImpianto.collOggetti(i).isTubo AndAlso CType(pImpianto.collOggetti(i), clTubo).MandataERitorno Then
                lung *= 2
            End If
            If pImpianto.collOggetti(i).isTubo Then
                isTuboAcciaio(i, fiint, fiext)
            End If
        Else
            lung = 1
        End If

        'calcolo della perdita specifica:

        Dim nu As Single = calc_CalcolaNu(tmedia)
        ' Density and kinematic viscosity are taken at tmedia. Example: at 20 they are about
        ' 998.16 and 1.0154e-6.
        Dim [me] As Single = calc_CalcolaMassaVolumica(tmedia)
        Dim perdita_Formule_Alloggio As Boolean = True

        Kv = 1
        With pImpianto.collOggetti(i)
            Select Case .TipoOggetto

                Case clClasseBase.E_TIPO_OGGETTO.PANNELLO, clClasseBase.E_TIPO_OGGETTO.ADDUZIONE

                    If .isPannello Then
                        di_meter = CType(pImpianto.collOggetti(i), clPannello).Di / 1000
                    Else
                        di_meter = CType(pImpianto.collOggetti(i), clAdduzione).Di / 1000
                    End If
                    velocita_meter_secon = portata / (PI * (di_meter / 2) ^ 2)
                    velocita_meter_secon = velocita_meter_secon / 3600000
                    Reynolds = velocita_meter_secon * di_meter / nu

                    ' Example at 20 degrees with di 0.016 m and velocity 0.5: Reynolds is 0.5 *
                    ' 0.016 / 1.0154e-6, about 7880, so the 14.68 formula applies. Below 2000, the
                    ' 1153983 formula applies instead.
                    If Reynolds > 2000 Then
                        If perdita_Formule_Alloggio Then
                            perdita = 14.68 * nu ^ 0.25 * [me] * portata ^ 1.75 / (di_meter * 1000) ^ 4.75
                        Else
                            perdita = 3.3 * nu ^ 0.13 * [me] * portata ^ 1.87 / (di_meter * 1000) ^ 5.01
                        End If
                    Else
                        perdita = 1153983 * nu * portata * [me] / (di_meter * 1000) ^ 4
                    End If

                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita
                    'ho esploso la l richiesta dalla formula della perdita di carico
                    calcolo_Perdita = perdita * lung

                Case clClasseBase.E_TIPO_OGGETTO.TUBO

                    di_meter = CType(pImpianto.collOggetti(i), clTubo).FiInt / 1000
                    ' With FiInt 0 the outer diameter is used instead, so the division stays
                    ' finite.
                    If di_meter = 0 Then di_meter = CType(pImpianto.collOggetti(i), clTubo).FiExt / 1000 'valore temporaneo
                    velocita_meter_secon = portata / (PI * (di_meter / 2) ^ 2)
                    velocita_meter_secon = velocita_meter_secon / 3600000
                    Reynolds = velocita_meter_secon * di_meter / nu
                    If Reynolds > 2000 Then
                        ' Low roughness uses the 1.75 power law and medium roughness the 1.87 one.
                        Select Case CType(pImpianto.collOggetti(i), clTubo).Rugosita
                            Case clTubo.E_RUGOSITA.BASSA
                                perdita = 14.68 * nu ^ 0.25 * [me] * portata ^ 1.75 / (di_meter * 1000) ^ 4.75
                            Case clTubo.E_RUGOSITA.MEDIA
                                perdita = 3.3 * nu ^ 0.13 * [me] * portata ^ 1.87 / (di_meter * 1000) ^ 5.01
                            Case clTubo.E_RUGOSITA.ALTA

                        End Select
                    Else
                        perdita = 1153983 * nu * portata * [me] / (di_meter * 1000) ^ 4
                    End If

                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita
                    'ho esploso la l richiesta dalla formula della perdita di carico
                    calcolo_Perdita = perdita * lung

                Case clClasseBase.E_TIPO_OGGETTO.RUBINETTO

                    'determinazione kv del rubinetto (solitamente fornito)
                    di_meter = CType(pImpianto.collOggetti(i), clRubinetto).Diametro / 1000

                    'determino la velocita' e sostituisco la Kv assoluta al Csi
                    If di_meter <> 0 Then velocita_meter_secon = portata / (PI * (di_meter / 2) ^ 2)

                    ' When di_meter was 0 the velocity was never set and stays 0, so the direct
                    ' method yields no loss.
                    velocita_meter_secon = velocita_meter_secon / 3600000
                    ' With the direct method the loss is Csi * density * v^2 / (2 * 9.81).
                    ' Otherwise it is 102 * (flow / kv001)^2, and a kv of 0 or less leaves it at
                    ' 0. Example: flow 0.5 with kv001 1 gives 102 * 0.25 = 25.5.
                    If .MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                        perdita = .Csi * [me] * velocita_meter_secon ^ 2 / (2 * 9.81)
                    Else
                        If CType(pImpianto.collOggetti(i), clRubinetto).kv001 > 0 Then
                            perdita = 102 * (portata / CType(pImpianto.collOggetti(i), clRubinetto).kv001) ^ 2
                        End If

                    End If
                    If perdita < 0 Then perdita = 0
                    calcolo_Perdita = perdita
                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita

                Case clClasseBase.E_TIPO_OGGETTO.VALVOLA

                    'determinazione kv della valvola (solitamente fornito)
                    di_meter = CType(pImpianto.collOggetti(i), clValvola).Diametro / 1000

                    'determino la velocita' e sostituisco la Kv assoluta al Csi
                    If di_meter <> 0 Then velocita_meter_secon = portata / (PI * (di_meter / 2) ^ 2)

                    velocita_meter_secon = velocita_meter_secon / 3600000
                    ' Valves, tees and bends repeat the tap rule with their own diameter, Csi and
                    ' kv001.
                    If .MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                        perdita = .Csi * [me] * velocita_meter_secon ^ 2 / (2 * 9.81)
                    Else
                        If CType(pImpianto.collOggetti(i), clValvola).kv001 > 0 Then
                            perdita = 102 * (portata / CType(pImpianto.collOggetti(i), clValvola).kv001) ^ 2
                        End If

                    End If
                    If perdita < 0 Then perdita = 0
                    calcolo_Perdita = perdita
                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita

                Case clClasseBase.E_TIPO_OGGETTO.T

                    'determinazione kv del T (solitamente fornito)
                    di_meter = CType(pImpianto.collOggetti(i), clT).Diametro / 1000

                    'determino la velocita' e sostituisco la Kv assoluta al Csi
                    If di_meter <> 0 Then velocita_meter_secon = portata / (PI * (di_meter / 2) ^ 2)

                    velocita_meter_secon = velocita_meter_secon / 3600000
                    If .MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                        perdita = .Csi * [me] * velocita_meter_secon ^ 2 / (2 * 9.81)
                    Else
                        If CType(pImpianto.collOggetti(i), clT).kv001 > 0 Then
                            perdita = 102 * (portata / CType(pImpianto.collOggetti(i), clT).kv001) ^ 2
                        End If

                    End If
                    If perdita < 0 Then perdita = 0
                    calcolo_Perdita = perdita
                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita

                Case clClasseBase.E_TIPO_OGGETTO.CURVA

                    'determinazione kv della curva (solitamente fornito)
                    di_meter = CType(pImpianto.collOggetti(i), clCurva).Diametro / 1000

                    'determino la velocita' e sostituisco la Kv assoluta al Csi
                    If di_meter <> 0 Then velocita_meter_secon = portata / (PI * (di_meter / 2) ^ 2)

                    velocita_meter_secon = velocita_meter_secon / 3600000
                    If .MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                        perdita = .Csi * [me] * velocita_meter_secon ^ 2 / (2 * 9.81)
                    Else
                        If CType(pImpianto.collOggetti(i), clCurva).kv001 > 0 Then
                            perdita = 102 * (portata / CType(pImpianto.collOggetti(i), clCurva).kv001) ^ 2
                        End If

                    End If


                    If perdita < 0 Then perdita = 0
                    calcolo_Perdita = perdita
                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita

                Case clClasseBase.E_TIPO_OGGETTO.COLLETTORE

                    'determinazione Coefficienti del collettore
                    di_meter = CType(pImpianto.collOggetti(i), clCollettore).DiametroInterno / 1000

                    'determino la velocita' e sostituisco la Kv assoluta al Csi
                    If di_meter <> 0 Then velocita_meter_secon = portata / (PI * (di_meter / 2) ^ 2)

                    velocita_meter_secon = velocita_meter_secon / 3600000
                    ' Collectors add a supply part and a return part. Each part is counted only
                    ' when its coefficient is positive.
                    If .MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO Then
                        If CType(pImpianto.collOggetti(i), clCollettore).Csi > 0 Then
                            perdita = CType(pImpianto.collOggetti(i), clCollettore).Csi * [me] * velocita_meter_secon ^ 2 / (2 * 9.81)

                        End If
                        If CType(pImpianto.collOggetti(i), clCollettore).CsiRitorno > 0 Then
                            perdita += CType(pImpianto.collOggetti(i), clCollettore).CsiRitorno * [me] * velocita_meter_secon ^ 2 / (2 * 9.81)

                        End If
                    Else
                        If CType(pImpianto.collOggetti(i), clCollettore).kv001_mandata > 0 Then
                            perdita = 102 * (portata / CType(pImpianto.collOggetti(i), clCollettore).kv001_mandata) ^ 2
                        End If
                        If CType(pImpianto.collOggetti(i), clCollettore).kv001_ritorno > 0 Then
                            perdita += 102 * (portata / CType(pImpianto.collOggetti(i), clCollettore).kv001_ritorno) ^ 2
                        End If

                    End If


                    If perdita < 0 Then perdita = 0
                    calcolo_Perdita = perdita
                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita

                Case clClasseBase.E_TIPO_OGGETTO.RADIATORE
                    ' trovo le perdite delle valvole del radiatore
                    If Not norad Then
                        ' Lockshield and valve each add 102 * (flow / kv)^2 when their kv is
                        ' non-zero. Example: flow 0.2 and kv 0.5 give 102 * 0.16 = 16.32 per
                        ' device.
                        Dim pv As Single = 0

                        If CType(pImpianto.collOggetti(i), clRadiatore).kvDet <> 0 Then pv += 102 * (portata / CType(pImpianto.collOggetti(i), clRadiatore).kvDet) ^ 2

                        If CType(pImpianto.collOggetti(i), clRadiatore).kvVal <> 0 Then pv += 102 * (portata / CType(pImpianto.collOggetti(i), clRadiatore).kvVal) ^ 2

                        calcolo_Perdita = pv
                        pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = pv
                    End If

                Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI
                    'trovo le perdite delle valvole del ventilconvettore
                    If Not norad Then
                        ' Fan coils use the same two kv terms as radiators.
                        Dim pv As Single = 0

                        If CType(pImpianto.collOggetti(i), clVentilconvettore).kvDet <> 0 Then pv += 102 * (portata / CType(pImpianto.collOggetti(i), clVentilconvettore).kvDet) ^ 2

                        If CType(pImpianto.collOggetti(i), clVentilconvettore).kvVal <> 0 Then pv += 102 * (portata / CType(pImpianto.collOggetti(i), clVentilconvettore).kvVal) ^ 2

                        calcolo_Perdita = pv
                        pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = pv
                    End If

                ' Other types get Kv 0, so their loss is 0.
                Case Else

                    'non si devono versare perdite per gli altri elementi
                    Kv = 0

                    velocita_meter_secon = velocita_meter_secon / 3600000
                    perdita = lung * Kv * (A * velocita_meter_secon ^ 2 + B * velocita_meter_secon + C)
                    If perdita < 0 Then perdita = 0
                    calcolo_Perdita = perdita
                    pImpianto.collOggetti(i).istanzaCalcolo.PerditaUnitaria = perdita

            End Select

        End With

        Return calcolo_Perdita

    End Function

    Private Function calc_CalcolaMassaVolumica(ByVal t As Single) As Single

        ' Water density as a polynomial in t. Example: t 0 gives 1000.18576 and t 20 about 998.16.
        Return 1000.18576 + 0.007136 * t - 0.005718 * t ^ 2 + 0.00001468 * t ^ 3

    End Function

    Private Function calc_CalcolaNu(ByVal t As Single) As Single

        ' Kinematic viscosity as a polynomial scaled by 1e-6. Example: t 0 gives 1.67952e-6 and t
        ' 20 about 1.0154e-6.
        Return 0.000001 * (1.67952 - 0.042328 * t + 0.000499 * t ^ 2 - 0.00000214 * t ^ 3)

    End Function


    ''' <summary>
    ''' Sizes the expansion vessel from the plant water content and writes it to
    ''' pImpianto.VasoCalcolato. The content adds up the pipe content from CalcolaLunghezzaTubi
    ''' times 1000, radiator water per element times numElementi, and fan coil water. It also adds
    ''' panel tube cross-section times LunghezzaDiCalcolo, plus CapacitaAggiuntive.
    ''' </summary>
    Public Function calcolo_VasoEspansione() As Double


        On Error Resume Next

        Dim i As Integer
        Dim PerazioneCaldaia As Double = 0
        Dim maxStruct As Double = 0
        Dim volConten As Double = 0 'contenuto d'acqua dell'impianto in litri
        Dim acquaElemento As Single
        Dim quantita As Single
        Dim areatubo As Single
        Dim volumeTubi As Single
        Dim val, val1 As Double
        Dim px_dx As Double
        Dim listaTubi As List(Of GruppoTubo) = Nothing
        Dim nTubi As Integer = 0

        'contenuto d'acqua delle tubazioni
        volumeTubi = CalcolaLunghezzaTubi(listaTubi, nTubi) * 1000

        For i = 0 To pImpianto.collOggetti.Count - 1

            If pImpianto.collOggetti(i).isRadiatore Then
                acquaElemento = CType(pImpianto.collOggetti(i), clRadiatore).Acqua
                quantita = CType(pImpianto.collOggetti(i), clRadiatore).numElementi
                volConten += acquaElemento * quantita
            End If

            If pImpianto.collOggetti(i).isVentilConvettore Then
                acquaElemento = CType(pImpianto.collOggetti(i), clVentilconvettore).Acqua
                volConten += acquaElemento
            End If

            If pImpianto.collOggetti(i).isPannello Then
                'area del tubo del pannello
                areatubo = CType(pImpianto.collOggetti(i), clPannello).Di / 1000
                ' Panel tube area from Di in mm. Example: Di 16 gives PI * 0.008^2 = 0.000201,
                ' which times 100 of tube length is 0.0201.
                areatubo = PI * (areatubo / 2) ^ 2
                quantita = CType(pImpianto.collOggetti(i), clPannello).istanzaCalcolo.LunghezzaDiCalcolo
                volConten += areatubo * quantita
            End If

        Next

        volConten += volumeTubi
        volConten += pImpianto.CapacitaAggiuntive
        ' Pressures are formed from heights divided by 10 with 1 added. Example:
        ' PressioneSicurezza 3 and DistanzaVasoValvola 0 give 4. AltezzaIdrostatica 10 and
        ' MaggiorazioneBattente 3 give 2.3, so px_dx = (4 - 2.3) / 4 = 0.425.
        val = pImpianto.PressioneSicurezza + pImpianto.DistanzaVasoValvola / 10 + 1           'pressione assoluta massima
        val1 = (pImpianto.AltezzaIdrostatica / 10) + (pImpianto.MaggiorazioneBattente / 10) + 1                        'pressione di precarica
        ' Continuing the example, a content of 200 gives 200 * 0.035 / 0.425 = 16.5. Equal
        ' pressures make px_dx 0 and the result infinite.
        px_dx = (val - val1) / val

        'volume vaso necessario in litri
        pImpianto.VasoCalcolato = volConten * 0.035 / px_dx

    End Function


    ''' <summary>
    ''' Collects one GruppoTubo per pipe on each radiator or fan coil path and one per panel, then
    ''' removes repeats by collection index. It returns the sum of Lungh * PI * (FiInt / 2000)^2, an
    ''' internal volume rather than a length. The list and the count come back through the ByRef
    ''' arguments. Example: 10 m at FiInt 20 adds 10 * PI * 0.01^2 = 0.00314.
    ''' </summary>
    Public Function CalcolaLunghezzaTubi(Optional ByRef Lista_GruppiTubi As List(Of GruppoTubo) = Nothing, Optional ByRef NMaxTubi As Integer = 0) As Single

        On Error Resume Next

        Dim UnicoTubo As Boolean
        Dim USADIAMETRIIMPOST As Boolean
        Dim f As Integer
        Dim k, kk As Integer
        Dim kLink As Integer
        Dim Where, DoEsci, l, lil As Boolean
        Dim indicilunghMandata As New List(Of String)

        If Lista_GruppiTubi Is Nothing Then Lista_GruppiTubi = New List(Of GruppoTubo)
        Cursor.Current = Cursors.WaitCursor

        Dim cl As clTubo
        Dim clp As clPannello

        ' Legge i tubi non collettori con degli elementi dell'impianto
        For k = 0 To pImpianto.collOggetti.Count - 1

            If pImpianto.collOggetti(k).isVentilConvettore Or pImpianto.collOggetti(k).isRadiatore Then

                'controllo se c'è almeno un collegato al radiatore (es: tubo)
                UnicoTubo = False
                DoEsci = False

                ' Only the first element linking to the terminal is inspected. A return pipe gets
                ' the terminal's flow and sets DoEsci; anything else sets UnicoTubo, and the
                ' terminal is skipped. When nothing links to the terminal, both stay False.
                For kk = 0 To pImpianto.collOggetti.Count - 1

                    If kk = k Then Continue For

                    If Not pImpianto.collOggetti(kk).istanzaDisegno.Link = k Then Continue For
                    If pImpianto.collOggetti(kk).isTubo Then
                        If CType(pImpianto.collOggetti(kk), clTubo).Ritorno Then
                            pImpianto.collOggetti(kk).istanzaCalcolo.Portata = pImpianto.collOggetti(k).istanzaCalcolo.Portata
                            DoEsci = True
                        Else
                            UnicoTubo = True
                        End If
                    Else
                        UnicoTubo = True
                    End If
                    Exit For

                Next

                If Not UnicoTubo Then

                    lil = True
                    f = k

                    ' in base alla portata del radiatore trovo i tubi a monte

                    If DoEsci Then

                        ' Walks down the return pipes from the one linking to the terminal, each
                        ' time taking the element that links to the current one, until none does.
                        Do

                            If pImpianto.collOggetti(kk).isTubo Then

                                Dim gr = New GruppoTubo
                                gr.nDellaCollezione = kk
                                cl = pImpianto.collOggetti(kk)
                                gr.Materiale = cl.Materiale
                                gr.FiInt = cl.FiInt
                                gr.FiEst = cl.FiExt
                                ' Pipes marked MandataERitorno count twice their length, and Costo
                                ' is that length times the unit cost.
                                gr.Lungh = pImpianto.collOggetti(kk).istanzaCalcolo.LunghezzaDiCalcolo * IIf(cl.MandataERitorno, 2, 1)
                                gr.Costo = gr.Lungh * pImpianto.collOggetti(kk).Costo
                                gr.Codice = pImpianto.collOggetti(kk).codice
                                Lista_GruppiTubi.Add(gr)
                                gr = Nothing
                                NMaxTubi += 1

                            End If

                            'cerca l'elemento collegato al tubo corrente
                            For kLink = 0 To pImpianto.collOggetti.Count - 1
                                ' kLink ends at Count when no element links to kk, and that ends
                                ' the walk.
                                If pImpianto.collOggetti(kLink).istanzaDisegno.Link = kk Then Exit For
                            Next
                            'se non ce nessun tubo sotto, esco
                            If kLink - 1 = pImpianto.collOggetti.Count - 1 Then Exit Do

                            kk = kLink

                        Loop


                        'estrazione lunghezza tubazioni di ritorno

                        kk = f
                        l = False

                        ' Then walks up from the terminal to the generator adding every pipe.
                        ' Pipes before and after the first collector are recorded the same way.
                        Do

                            If pImpianto.collOggetti(kk).isCollettore Then l = True

                            If l Then

                                If pImpianto.collOggetti(kk).isTubo Then

                                    cl = pImpianto.collOggetti(kk)

                                    Dim gr = New GruppoTubo
                                    gr.nDellaCollezione = kk
                                    gr.Materiale = cl.Materiale
                                    gr.FiInt = cl.FiInt
                                    gr.FiEst = cl.FiExt
                                    gr.Codice = pImpianto.collOggetti(kk).codice
                                    If cl.MandataERitorno Then
                                        gr.Lungh = pImpianto.collOggetti(kk).istanzaCalcolo.LunghezzaDiCalcolo * 2
                                    Else
                                        gr.Lungh = pImpianto.collOggetti(kk).istanzaCalcolo.LunghezzaDiCalcolo
                                    End If
                                    gr.Costo = gr.Lungh * pImpianto.collOggetti(kk).Costo
                                    Lista_GruppiTubi.Add(gr)
                                    gr = Nothing
                                    NMaxTubi += 1

                                End If

                            Else

                                If pImpianto.collOggetti(kk).isTubo Then

                                    Dim gr = New GruppoTubo
                                    gr.nDellaCollezione = kk
                                    cl = pImpianto.collOggetti(kk)
                                    gr.Materiale = cl.Materiale
                                    gr.FiInt = cl.FiInt
                                    gr.FiEst = cl.FiExt
                                    gr.Lungh = pImpianto.collOggetti(kk).istanzaCalcolo.LunghezzaDiCalcolo * IIf(cl.MandataERitorno, 2, 1)
                                    gr.Costo = gr.Lungh * pImpianto.collOggetti(kk).Costo
                                    gr.Codice = pImpianto.collOggetti(kk).codice
                                    Lista_GruppiTubi.Add(gr)
                                    gr = Nothing
                                    NMaxTubi += 1

                                End If

                            End If
                            kk = pImpianto.collOggetti(kk).istanzaDisegno.Link
                            If kk = -1 Then Exit Do

                        Loop Until pImpianto.collOggetti(kk).isGeneratore

                    Else

                        'terminale senza tubo di ritorno collegato
                        kk = k

                        ' Terminal without a return pipe: the walk goes up to the generator adding
                        ' pipes. It stops at the first pipe whose GUID an earlier terminal already
                        ' added, because the rest of that path is already listed.
                        Do

                            If pImpianto.collOggetti(kk).isTubo Then

                                cl = pImpianto.collOggetti(kk)

                                Dim gr = New GruppoTubo
                                gr.nDellaCollezione = kk
                                gr.Materiale = cl.Materiale
                                gr.FiInt = cl.FiInt
                                gr.FiEst = cl.FiExt
                                gr.Codice = pImpianto.collOggetti(kk).codice
                                If cl.MandataERitorno Then
                                    gr.Lungh = pImpianto.collOggetti(kk).istanzaCalcolo.LunghezzaDiCalcolo * 2
                                Else
                                    gr.Lungh = pImpianto.collOggetti(kk).istanzaCalcolo.LunghezzaDiCalcolo
                                End If
                                gr.Costo = gr.Lungh * pImpianto.collOggetti(kk).Costo

                                If indicilunghMandata.Contains(cl.GUID) Then
                                    Exit Do
                                Else
                                    Lista_GruppiTubi.Add(gr)
                                    indicilunghMandata.Add(cl.GUID)
                                End If

                                gr = Nothing
                                NMaxTubi += 1

                            End If

                            kk = pImpianto.collOggetti(kk).istanzaDisegno.Link
                            If kk = -1 Then Exit Do

                        Loop Until pImpianto.collOggetti(kk).isGeneratore

                    End If

                End If

            End If

        Next

        'aggiunta per lista tubi senza collegamenti consecutivi
        For k = 0 To pImpianto.collOggetti.Count - 1
            ' Every panel is added as a group with its Di, De and computed coil length.
            If pImpianto.collOggetti(k).isPannello Then
                Dim gr = New GruppoTubo
                gr.nDellaCollezione = k
                clp = CType(pImpianto.collOggetti(k), clPannello)
                gr.Materiale = clp.Materiale
                gr.FiInt = clp.Di
                gr.FiEst = clp.De
                gr.Codice = pImpianto.collOggetti(k).codice
                gr.Lungh = pImpianto.collOggetti(k).istanzaCalcolo.LunghezzaDiCalcolo
                gr.Costo = gr.Lungh * pImpianto.collOggetti(k).Costo
                Lista_GruppiTubi.Add(gr)
                gr = Nothing
                NMaxTubi += 1
            End If
        Next

        Dim Nmax = NMaxTubi - 1

        'elimino i gruppi duplicati
        For r = 0 To Nmax

            ' Duplicates share nDellaCollezione. For each r, the first other entry with the same
            ' index is removed and the count lowered. r stops once it passes the shrinking count.
            If r > NMaxTubi - 1 Then Exit For

            For rr = 0 To NMaxTubi - 1

                If r = rr Then Continue For

                If Lista_GruppiTubi(r).nDellaCollezione = Lista_GruppiTubi(rr).nDellaCollezione Then

                    Lista_GruppiTubi.Remove(Lista_GruppiTubi(rr))
                    NMaxTubi -= 1
                    Exit For

                End If

            Next

        Next
        ' FiInt in mm divided by 2000 gives the radius in metres.
        Dim faceAc As Single = 2000
        Dim tt As Integer = 0
        Dim lunghezzatubi As Single = 0
        For Each elem In Lista_GruppiTubi
            'somma il volume interno dei tubi
            lunghezzatubi = lunghezzatubi + elem.Lungh * (PI * (elem.FiInt / faceAc) ^ 2)
        Next

        CalcolaLunghezzaTubi = lunghezzatubi

        Cursor.Current = Cursors.Default

    End Function


    ''' <summary>
    ''' Computes velocity for every pipe, adduction and panel from Portata and inner diameter, and
    ''' stores it in istanzaCalcolo.Velocita. It keeps the plant maximum and minimum. When VerificaV
    ''' is on, it records elements outside the plant limits through calcola_VelocitàTubi_Aggiungi.
    ''' </summary>
    Public Sub calcola_VelocitàTubi()

        'Determina le velocità oltre la quale un tubo risulta fuori norma o come da tabella consigliata

        On Error Resume Next


        Dim i, k As Short
        Dim portata As Single
        Dim velocita As Single

        ' Warnings restart from zero. Max and min start at opposite extremes, so the first value
        ' replaces both.
        pImpianto.nWarning_VelocitaTubi = 0
        pImpianto.VelocitaMaxCalcolata = Single.MinValue
        pImpianto.VelocitaMinCalcolata = Single.MaxValue


        For i = 0 To pImpianto.collOggetti.Count - 1

            If pImpianto.collOggetti(i).isTubo Then
                portata = pImpianto.collOggetti(i).istanzaCalcolo.Portata

                'calcola velocita'
                Dim cltubo As clTubo = pImpianto.GetTubo(i)
                ' A pipe with FiInt 0 gets velocity 0. That value still enters the minimum but is
                ' never flagged.
                If cltubo.FiInt <> 0 Then velocita = portata / (PI * (cltubo.FiInt / 2000) ^ 2) Else velocita = 0

                velocita = velocita / 3600000
                cltubo.istanzaCalcolo.Velocita = velocita

                pImpianto.VelocitaMaxCalcolata = Math.Max(velocita, pImpianto.VelocitaMaxCalcolata)
                pImpianto.VelocitaMinCalcolata = Math.Min(velocita, pImpianto.VelocitaMinCalcolata)

                If pImpianto.VerificaV And velocita > 0 Then calcola_VelocitàTubi_Aggiungi(velocita, i, k)
            End If

        Next

        'Calcola anche le addotte
        k = pImpianto.nWarning_VelocitaTubi

        For i = 0 To pImpianto.collOggetti.Count - 1

            If pImpianto.collOggetti(i).isAdduzione Then

                Dim cladduz As clAdduzione = pImpianto.GetAdduzione(i)

                portata = pImpianto.collOggetti(i).istanzaCalcolo.Portata
                velocita = portata / (PI * (cladduz.Di / 2000) ^ 2)
                velocita = velocita / 3600000
                cladduz.istanzaCalcolo.Velocita = velocita

                pImpianto.VelocitaMaxCalcolata = Math.Max(velocita, pImpianto.VelocitaMaxCalcolata)
                pImpianto.VelocitaMinCalcolata = Math.Min(velocita, pImpianto.VelocitaMinCalcolata)

                If pImpianto.VerificaV And velocita > 0 Then calcola_VelocitàTubi_Aggiungi(velocita, i, k)
            End If

        Next

        k = pImpianto.nWarning_VelocitaTubi

        'calcola le velocità dei tubi nei pannelli
        For i = 0 To pImpianto.collOggetti.Count - 1

            If pImpianto.collOggetti(i).isPannello Then
                Dim clpan As clPannello = pImpianto.GetPannello(i)
                portata = pImpianto.collOggetti(i).istanzaCalcolo.Portata
                velocita = portata / (PI * (CType(pImpianto.collOggetti(i), clPannello).Di / 2000) ^ 2)
                velocita = velocita / 3600000 : clpan.istanzaCalcolo.Velocita = velocita
                pImpianto.VelocitaMaxCalcolata = Math.Max(velocita, pImpianto.VelocitaMaxCalcolata)
                pImpianto.VelocitaMinCalcolata = Math.Min(velocita, pImpianto.VelocitaMinCalcolata)
                If pImpianto.VerificaV And velocita > 0 Then calcola_VelocitàTubi_Aggiungi(velocita, i, k)
            End If

        Next

        ' With no pipes, adductions or panels, the sentinels are turned back into 0.
        If pImpianto.VelocitaMaxCalcolata = Single.MinValue Then pImpianto.VelocitaMaxCalcolata = 0
        If pImpianto.VelocitaMinCalcolata = Single.MaxValue Then pImpianto.VelocitaMinCalcolata = 0

    End Sub

    ''' <summary>
    ''' Appends the element index and velocity to the plant warning arrays when the velocity is
    ''' above VelocitaMax or below VelocitaMin; each limit applies only when positive. Too-fast
    ''' values are stored negative and too-slow values positive, so the sign tells them apart. The
    ''' arrays are resized to the new count and filled at that index, leaving slot 0 unused.
    ''' Example: VelocitaMax 1.0 and velocity 1.3 store -1.3.
    ''' </summary>
    Private Function calcola_VelocitàTubi_Aggiungi(ByVal velocita As Double, ByVal k As Integer, ByVal indice As Integer) As Object

        On Error Resume Next

        'tubo caldo con velocita' fuori dal range

        If velocita > pImpianto.VelocitaMax AndAlso pImpianto.VelocitaMax > 0 Then
            pImpianto.nWarning_VelocitaTubi += 1
            ReDim Preserve pImpianto.IndiciOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi)
            ReDim Preserve pImpianto.VelocitaOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi)
            pImpianto.IndiciOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi) = k
            pImpianto.VelocitaOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi) = -velocita

        End If

        If velocita < pImpianto.VelocitaMin AndAlso pImpianto.VelocitaMin > 0 Then
            pImpianto.nWarning_VelocitaTubi += 1
            ReDim Preserve pImpianto.IndiciOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi)
            ReDim Preserve pImpianto.VelocitaOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi)
            pImpianto.IndiciOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi) = k
            pImpianto.VelocitaOggetti_VelocitaTubi(pImpianto.nWarning_VelocitaTubi) = velocita
        End If

    End Function

    ''' <summary>
    ''' For collector NCollettore, marks the terminal-path pipe with the largest loss in red and the
    ''' one with the smallest in blue. Each terminal walks up Link until the next element is the
    ''' collector. It records the room name, the PerditaTot of the element just below the collector,
    ''' and the last pipe (or adduction, for panels) seen on the way. A walk that meets Link -1 or a
    ''' zero PerditaTot records nothing.
    ''' </summary>
    Public Sub TaggaTubiCollettore(ByVal NCollettore As Integer)

        ' The losses must come from a finished run.
        If Not Me.CalcoloValido Then Exit Sub

        On Error Resume Next

        Dim i, k, x As Integer
        Dim nUsu As Integer
        Dim nomeLoca As String = ""
        Dim nCount As Integer = 0
        ' The arrays start with one slot and grow with ReDim Preserve as paths are recorded; nUsu
        ' counts them.
        Dim element(nCount) As String
        Dim v(nCount) As Single
        Dim ind(nCount) As Integer

        Dim indexIn, indexOut As Integer
        Dim vm As Single = Single.MinValue
        Dim vpico As Single = Single.MaxValue
        Dim lastZero As Integer = -1


        For i = 0 To pImpianto.collOggetti.Count - 1

            ' All marks are cleared first, so only this collector's results remain.
            pImpianto.collOggetti(i).Bollino = clClasseBase.E_BOLLINO.E_NULLO

            If pImpianto.collOggetti(i).isTerminale Then
                lastZero = -1
                'assegno il bollino al radiatore se esiste una porta a pressione massima e l'altra minima

                If pImpianto.collOggetti(i).isVentilConvettore Then
                    nomeLoca = pImpianto.collLocali.Find(CType(pImpianto.collOggetti(i), clVentilconvettore).GUID_Locale).NomeLocale
                    indexIn = pImpianto.collOggetti(i).istanzaDisegno.Link
                    indexOut = -1
                    Do

                        If indexIn = NCollettore Then
                            'trova sempre il valore relativo al taggbollo tubo nella stessa tratta
                            ReDim Preserve element(nUsu)
                            ReDim Preserve v(nUsu)
                            ReDim Preserve ind(nUsu)
                            element(nUsu) = nomeLoca
                            v(nUsu) = pImpianto.collOggetti(indexOut).istanzaCalcolo.PerditaTot
                            ind(nUsu) = lastZero
                            nUsu += 1
                            Exit Do
                        End If

                        indexOut = indexIn
                        indexIn = pImpianto.collOggetti(indexOut).istanzaDisegno.Link

                        ' lastZero only moves to pipes that still have an upstream element.
                        If indexIn <> -1 AndAlso TypeOf pImpianto.collOggetti(indexOut) Is clTubo Then lastZero = indexOut
                        If indexIn = -1 Or pImpianto.collOggetti(indexOut).istanzaCalcolo.PerditaTot = 0 Then Exit Do
                    Loop

                ElseIf pImpianto.collOggetti(i).isRadiatore Then
                    nomeLoca = pImpianto.collLocali.Find(CType(pImpianto.collOggetti(i), clRadiatore).GUID_Locale).NomeLocale
                    indexIn = pImpianto.collOggetti(i).istanzaDisegno.Link
                    indexOut = -1
                    Do

                        If indexIn = NCollettore Then
                            'trova sempre il valore relativo al taggbollo tubo nella stessa tratta
                            ReDim Preserve element(nUsu)
                            ReDim Preserve v(nUsu)
                            ReDim Preserve ind(nUsu)
                            element(nUsu) = nomeLoca
                            v(nUsu) = pImpianto.collOggetti(indexOut).istanzaCalcolo.PerditaTot
                            ind(nUsu) = lastZero
                            nUsu += 1
                            Exit Do
                        End If

                        indexOut = indexIn
                        If indexOut = -1 Then Exit Do
                        indexIn = pImpianto.collOggetti(indexOut).istanzaDisegno.Link

                        If indexIn <> -1 AndAlso TypeOf pImpianto.collOggetti(indexOut) Is clTubo Then lastZero = indexOut
                        If indexIn = -1 Or pImpianto.collOggetti(indexOut).istanzaCalcolo.PerditaTot = 0 Then Exit Do
                    Loop

                ElseIf pImpianto.collOggetti(i).isPannello Then

                    nomeLoca = pImpianto.collLocali.Find(CType(pImpianto.collOggetti(i), clPannello).GUID_Locale).NomeLocale
                    indexIn = pImpianto.collOggetti(i).istanzaDisegno.Link
                    indexOut = -1
                    Do

                        If indexIn = NCollettore Then
                            'trova sempre il valore relativo al taggbollo tubo nella stessa tratta
                            ReDim Preserve element(nUsu)
                            ReDim Preserve v(nUsu)
                            ReDim Preserve ind(nUsu)
                            element(nUsu) = nomeLoca
                            v(nUsu) = pImpianto.collOggetti(indexOut).istanzaCalcolo.PerditaTot
                            ind(nUsu) = lastZero
                            nUsu += 1
                            Exit Do
                        End If

                        indexOut = indexIn
                        If indexOut <> -1 Then indexIn = pImpianto.collOggetti(indexOut).istanzaDisegno.Link

                        If indexIn <> -1 AndAlso TypeOf pImpianto.collOggetti(indexOut) Is clAdduzione Then lastZero = indexOut
                        If indexIn = -1 OrElse (indexOut <> -1 AndAlso pImpianto.collOggetti(indexOut).istanzaCalcolo.PerditaTot = 0) OrElse pImpianto.collOggetti(indexOut).isGeneratore Then Exit Do

                    Loop


                End If

            End If

        Next

        ' Example: recorded losses 1200, 800 and 1500 mark the pipe of the 1500 path red and that
        ' of the 800 path blue. With no recorded paths, both indices stay -1 and nothing is
        ' marked.
        vm = 0
        vpico = Single.MaxValue
        lastZero = -1
        indexOut = -1

        For x = 0 To nUsu - 1

            If v(x) > vm Then
                vm = v(x)
                lastZero = ind(x)
            End If

            If v(x) < vpico Then
                vpico = v(x)
                indexOut = ind(x)
            End If

        Next


        If Not lastZero < 0 Then pImpianto.collOggetti(lastZero).Bollino = clClasseBase.E_BOLLINO.E_ROSSO

        If Not indexOut < 0 Then pImpianto.collOggetti(indexOut).Bollino = clClasseBase.E_BOLLINO.E_BLU


    End Sub

    ''' <summary>
    ''' Clears every mark set by TaggaTubiCollettore.
    ''' </summary>
    Public Sub DeTaggaTubi()

        On Error Resume Next

        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            pImpianto.collOggetti(i).Bollino = clClasseBase.E_BOLLINO.E_NULLO
        Next

    End Sub

    ''' <summary>
    ''' Stores the plant that all methods work on; nothing is calculated until a method is called.
    ''' </summary>
    Public Sub New(ByVal ImpiantoDaCalcolare As clImpianto2)

        pImpianto = ImpiantoDaCalcolare

    End Sub

    ''' <summary>
    ''' Calcola il flusso per unità di superficie expressa in kcal/(mq*h)
    ''' </summary>
    ''' <param name="g">Fattore correttivo per l'erogazione di K calorie per Gradi C al m2</param>
    ''' <param name="tp">Ritorna la Tp raggiunta</param>
    ''' <param name="AreaDaTogliere"></param>
    ''' <returns></returns>
    Public Shared Function calcola_Q_verso_Alto(ByVal Pannello As clPannello, ByRef g As Single, ByRef tp As Single, ByVal AreaDaTogliere As Single, ByVal Areainf As Single) As Single

        ' Returns the output per m2 of a panel. Through ByRef it also returns tp, the floor
        ' temperature, and g, a flow equal to UsuFin / (1.16 * DeltaTemp) times a correction. The
        ' log-mean difference uses supply Tf, return Tf - DeltaTemp and room Ta. The area is
        ' Areainf when that is non-zero, otherwise the usable room area times Percentuale, minus
        ' AreaDaTogliere in both cases.
        On Error Resume Next

        'VARIABILI RAGGRUPPATE
        With Pannello

            Dim UsuFin As Single

            Dim areaL As Single
            Dim B, beta, deltaTm, Ts_integrata As Single
            Dim Ta, de_Tp, Lambat, spess, lambmat As Single
            Dim Rp, Sm As Single
            Dim Tsm, Tritorno As Single


            Tsm = .istanzaDisegno.Tf
            Ts_integrata = .istanzaDisegno.DeltaTemp
            Tritorno = Tsm - Ts_integrata

            ' Log-mean example: Tf 40, DeltaTemp 5 and Ta 20 give 5 / ln(20 / 15) = 5 / 0.2877 =
            ' 17.4. Return water at or below Ta makes the logarithm undefined.
            Ta = .Ta               'TEMPERATURA UTENZA
            beta = 1.15             'per acciaio o piombo

            'differenza di temperatura media logaritmica
            de_Tp = (Tsm - Tritorno) / Log((Tsm - Ta) / (Tritorno - Ta))

            If Areainf = 0 Then
                areaL = .AreaUtileLocale * .Percentuale / 100 'Incidenza dell'arredamento p%
            Else
                areaL = Areainf
            End If

            ' De and Di are in mm and PassoDiCalcolo in cm; they are converted here to metres. The
            ' wall thickness is half the diameter difference.
            Dim de As Single = .De / 1000
            Dim passo As Single = .PassoDiCalcolo / 100
            Lambat = .LambDat
            spess = Math.Abs(.De - .Di) / 2000
            lambmat = .LambdaM
            Rp = .Rp
            Sm = .Sm

            ' Total output is area times the log-mean difference times B and the four correction
            ' factors fp, fi, fm and fd.
            UsuFin = (areaL - AreaDaTogliere) * de_Tp * cal_B(de, passo, Lambat, spess, lambmat, Rp, Sm) * cal_fp(lambmat, Rp) * cal_fi(passo, Rp) * cal_fm(Sm, passo, Rp) * cal_fd(de, passo, Rp)

            ' Floor temperature from the output per m2: tp = Ta + (q / 8.92)^(1/1.1). Example: q
            ' 80 gives 8.97, which raised to 0.909 is 7.35, so tp is 27.35 with Ta 20.
            tp = Ta + (UsuFin / ((areaL - AreaDaTogliere) * 8.92)) ^ (1 / 1.1)

            Dim RTerre As Single = 10.8 'supposta 5 cm marmettino

            Dim RAria As Single = 20 'supposta area ventilata

            Dim prod As Single = (((1 / RTerre) + .Rp + (.Sm / .LambdaM)) / .Rs) + ((areaL - AreaDaTogliere) * (Ta - RAria) / (UsuFin * .Rs))
            Dim tem As Single = 1 + prod
            ' The correction is dropped when Rs is not positive.
            If .Rs <= 0 Then tem = 1

            ' Example: UsuFin 1000, DeltaTemp 5 and tem 1 give g = 1000 / 5.8 = 172.4.
            g = UsuFin / (1.16 * Ts_integrata) * tem

            calcola_Q_verso_Alto = UsuFin / (areaL - AreaDaTogliere)

        End With

    End Function

    ''' <summary>
    ''' Returns 1/b. b is 1/6.7 plus a constant times the four correction factors, the pitch, and a
    ''' difference of logarithmic wall terms for the tube and a 2 mm layer.
    ''' </summary>
    Private Shared Function cal_B(ByVal de As Single, ByVal Passo As Single, ByVal lambdat As Single, ByVal spessoretubo As Single, ByVal lambdam As Single, ByVal rp As Single, ByVal sm As Single) As Single

        On Error Resume Next

        Dim RTerre As Single = 6.7
        Dim Spessoreutenza As Single = 0.002
        Dim lambdautenza As Single = 0.35
        Dim lambdapav As Single = 0.35

        Dim b As Single = (1 / RTerre) + 0.35014087480216977 * cal_fp(lambdam, rp) * cal_fi(Passo, rp) * cal_fm(sm, Passo, rp) * cal_fd(de, Passo, rp) * Passo * ((1 / (2 * lambdat)) * Log(de / (de - (2 * spessoretubo))) - (1 / (2 * lambdapav)) * Log(de / (de - (2 * Spessoreutenza))))
        cal_B = 1 / b

    End Function

    Private Shared Function cal_fp(ByVal lambdam As Single, ByVal rp As Single) As Single

        Dim rTerre As Single = 10.8
        Dim sm As Single = 0.045
        Dim lambdam_ipot As Single = 1
        ' Ratio of a reference resistance, built with lambda 1, to the actual one. Example:
        ' lambdam 1 and rp 0 give 1; lambdam 1.2 and rp 0.05 give 0.1376 / 0.1801 = 0.764.
        Return (1 / rTerre + sm / lambdam_ipot) / (1 / rTerre + sm / lambdam + rp)

    End Function

    Private Shared Function cal_fi(ByVal Passo As Single, ByVal rp As Single) As Single

        ' The exponent is 1 - Passo / 0.075, so a 7.5 cm pitch gives a factor of 1. aa falls
        ' linearly with rp in three 0.05 steps from 1.23, and rp of 0 or below, or above 0.15,
        ' takes 1.134. Example: rp 0.075 gives aa 1.172, and a 15 cm pitch gives 1.172^-1 = 0.853.
        Dim ba As Single = 1 - (Passo / 0.075)
        Dim aa As Single
        If rp > 0 And rp <= 0.05 Then
            aa = 1.23 + ((-0.042) * rp / 0.05)
        ElseIf rp > 0.05 And rp <= 0.1 Then
            aa = 1.188 + ((-0.032) * (rp - 0.05) / 0.05)
        ElseIf rp > 0.1 And rp <= 0.15 Then
            aa = 1.156 + ((-0.022) * (rp - 0.1) / 0.05)
        Else
            aa = 1.134
        End If
        cal_fi = (aa ^ ba)

    End Function

    Private Shared Function cal_fm(ByVal sm As Single, ByVal Passo As Single, ByVal rp As Single) As Single

        ' The exponent is 100 * (0.045 - sm), so a 0.045 screed gives 1 and 0.065 gives am^-2.
        Dim am As Single = calcolaam(Passo, rp)
        Dim bm As Single = 100 * (0.045 - (sm))
        cal_fm = am ^ bm

    End Function

    ''' <summary>
    ''' Lookup in an 8 by 4 table with 1-based indices. The row is the pitch nearest Passo, without
    ''' interpolation; the column is the rp nearest. The value is then interpolated linearly in rp
    ''' toward the next column. Ties go to the lower index. Example: Passo 0.16 and rp 0.07 use row
    ''' 4, columns 2 and 3: 1.046 + (1.035 - 1.046) * 0.4 = 1.0416.
    ''' </summary>
    Private Shared Function calcolaam(ByVal Passo As Single, ByVal rp As Single) As Single

        On Error Resume Next

        Dim V(8, 4) As Single
        Dim pp(8) As Single
        Dim rpp(4) As Single
        Dim minpp, minrpp, d As Single
        Dim indrpp, indpp As Integer

        V(1, 1) = 1.069
        V(2, 1) = 1.066
        V(3, 1) = 1.063
        V(4, 1) = 1.057
        V(5, 1) = 1.051
        V(6, 1) = 1.048
        V(7, 1) = 1.0395
        V(8, 1) = 1.03

        V(1, 2) = 1.056
        V(2, 2) = 1.053
        V(3, 2) = 1.05
        V(4, 2) = 1.046
        V(5, 2) = 1.041
        V(6, 2) = 1.038
        V(7, 2) = 1.031
        V(8, 2) = 1.024

        V(1, 3) = 1.043
        V(2, 3) = 1.041
        V(3, 3) = 1.039
        V(4, 3) = 1.035
        V(5, 3) = 1.0315
        V(6, 3) = 1.0295
        V(7, 3) = 1.024
        V(8, 3) = 1.018

        V(1, 4) = 1.037
        V(2, 4) = 1.035
        V(3, 4) = 1.0335
        V(4, 4) = 1.0305
        V(5, 4) = 1.0275
        V(6, 4) = 1.026
        V(7, 4) = 1.021
        V(8, 4) = 1.016

        pp(1) = 0.05
        pp(2) = 0.075
        pp(3) = 0.1
        pp(4) = 0.15
        pp(5) = 0.2
        pp(6) = 0.225
        pp(7) = 0.3
        pp(8) = 0.375

        rpp(1) = 0
        rpp(2) = 0.05
        rpp(3) = 0.1
        rpp(4) = 0.15

        minrpp = 1000000000000.0#
        For i = 1 To 4
            d = Abs(rp - rpp(i))
            If minrpp > d Then

                minrpp = d
                indrpp = i

            End If
        Next i


        minpp = 1000000000000.0#
        For i = 1 To 8
            d = Abs(Passo - pp(i))
            If minpp > d Then

                minpp = d
                indpp = i

            End If
        Next i

        ' When the nearest column is the last, the previous one serves as the lower point, so rp
        ' above 0.15 extrapolates along the last segment.
        If indrpp = 4 Then

            calcolaam = V(indpp, indrpp - 1) + (V(indpp, indrpp) - V(indpp, indrpp - 1)) * (rp - rpp(indrpp - 1)) / (rpp(indrpp) - rpp(indrpp - 1))

        Else
            calcolaam = V(indpp, indrpp) + ((V(indpp, indrpp + 1) - V(indpp, indrpp)) * (rp - rpp(indrpp)) / (rpp(indrpp + 1) - rpp(indrpp)))
        End If

    End Function

    Private Shared Function cal_fd(ByVal de As Single, ByVal Passo As Single, ByVal rp As Single) As Single

        Dim ad As Single = calcolaad(Passo, rp)
        ' The exponent is 250 * (de - 0.02), so a 0.02 tube gives 1 and 0.016 gives ad^-1.
        Dim bd As Single = 250 * (de - 0.02)
        cal_fd = ad ^ bd

    End Function

    ''' <summary>
    ''' Same nearest-row, interpolated-column lookup as calcolaam, on its own table. Example: Passo
    ''' 0.1 and rp 0.1 fall exactly on row 3, column 3, giving 1.022.
    ''' </summary>
    Private Shared Function calcolaad(ByVal Passo As Single, ByVal rp As Single) As Single

        On Error Resume Next

        Dim V(8, 4) As Single
        Dim pp(8) As Single
        Dim rpp(4) As Single
        Dim minpp, minrpp, d As Single
        Dim indrpp, indpp As Integer

        V(1, 1) = 1.013
        V(2, 1) = 1.021
        V(3, 1) = 1.029
        V(4, 1) = 1.04
        V(5, 1) = 1.046
        V(6, 1) = 1.049
        V(7, 1) = 1.053
        V(8, 1) = 1.056

        V(1, 2) = 1.013
        V(2, 2) = 1.019
        V(3, 2) = 1.025
        V(4, 2) = 1.034
        V(5, 2) = 1.04
        V(6, 2) = 1.043
        V(7, 2) = 1.049
        V(8, 2) = 1.051

        V(1, 3) = 1.012
        V(2, 3) = 1.016
        V(3, 3) = 1.022
        V(4, 3) = 1.029
        V(5, 3) = 1.035
        V(6, 3) = 1.038
        V(7, 3) = 1.044
        V(8, 3) = 1.046

        V(1, 4) = 1.011
        V(2, 4) = 1.014
        V(3, 4) = 1.018
        V(4, 4) = 1.024
        V(5, 4) = 1.03
        V(6, 4) = 1.033
        V(7, 4) = 1.039
        V(8, 4) = 1.042

        pp(1) = 0.05
        pp(2) = 0.075
        pp(3) = 0.1
        pp(4) = 0.15
        pp(5) = 0.2
        pp(6) = 0.225
        pp(7) = 0.3
        pp(8) = 0.375

        rpp(1) = 0
        rpp(2) = 0.05
        rpp(3) = 0.1
        rpp(4) = 0.15

        minrpp = 1000000000000.0#
        For i = 1 To 4
            d = Abs(rp - rpp(i))
            If minrpp > d Then

                minrpp = d
                indrpp = i

            End If
        Next i


        minpp = 1000000000000.0#
        For i = 1 To 8
            d = Abs(Passo - pp(i))
            If minpp > d Then

                minpp = d
                indpp = i

            End If
        Next i

        If indrpp = 4 Then

            calcolaad = V(indpp, indrpp - 1) + (V(indpp, indrpp) - V(indpp, indrpp - 1)) * (rp - rpp(indrpp - 1)) / (rpp(indrpp) - rpp(indrpp - 1))

        Else
            calcolaad = V(indpp, indrpp) + ((V(indpp, indrpp + 1) - V(indpp, indrpp)) * (rp - rpp(indrpp)) / (rpp(indrpp + 1) - rpp(indrpp)))
        End If

    End Function

    Public ReadOnly Property Gtotale() As Double
        Get
            ' Flow of the first generator in the collection. The property stays 0 when none
            ' exists.
            For i As Integer = 0 To pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti(i).isGeneratore Then
                    Dim gen As clGeneratore = CType(pImpianto.collOggetti(i), clGeneratore)
                    Gtotale = gen.istanzaCalcolo.Portata
                    Exit For
                End If
            Next


        End Get
    End Property

    ''' <summary>
    ''' PerditaTot of the first generator. 0 when there is none.
    ''' </summary>
    Public ReadOnly Property Htotale() As Double
        Get
            For i As Integer = 0 To pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti(i).isGeneratore Then
                    Dim gen As clGeneratore = CType(pImpianto.collOggetti(i), clGeneratore)
                    Htotale = gen.istanzaCalcolo.PerditaTot
                    Exit For
                End If
            Next

        End Get
    End Property


    Public ReadOnly Property NumEltotale() As Double
        Get
            Dim NumElem As Integer
            ' Sums the element counts of radiators only; fan coil units are not included.
            For i As Integer = 0 To pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti(i).isRadiatore Then
                    Dim rad As clRadiatore = CType(pImpianto.collOggetti(i), clRadiatore)
                    NumElem += rad.numElementi
                End If
            Next
            NumEltotale = NumElem
        End Get
    End Property


End Class
