' Copies the values a user edited in an HTML certificate form object back into the project, the
' building, its units and the region-specific input objects, then saves the parts that have their
' own storage. One method walks the form page by page. It picks the target unit and the
' building-level additional data, then updates identification and cadastral data, subalterni, the
' NZEB flag and energy plate, and scenario flags. After that come generators, notes, certifier
' data, region-specific fields and finally the registry entries for owners, managers and
' designers. It shares the class state prog, edificio, interoEdificio, GUID, folderTemp,
' risultati_2013 and the Emilia-Romagna input instances, which must be loaded before the call.
Imports System.Data.SqlServerCe
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Elementi

Namespace Elementi
Partial Public Class Attestato

#Region "Variabili Locali"

#End Region


    ''' <summary>
    ''' DatiGenerali is passed by reference and receives the address, civic number, GIS coordinates
    ''' and attestation notes. isAQE changes the Emilia-Romagna path: when true, building type, DIA
    ''' and the single first owner are read, and the remaining id mapping, the structure table and
    ''' the 2016 XML save are skipped.
    ''' </summary>
    Public Sub daIstanzaAPEHtmlARisultati(ByVal istanzaAPE As clApeHtml, ByRef DatiGenerali As DatiGeneraliPerStampa, ByVal isAQE As Boolean)
        ' Any runtime error jumps to the next statement, so a missing object such as an unmatched
        ' unit leaves its fields unchanged instead of aborting the import; steps added later must
        ' not assume earlier ones succeeded.
        On Error Resume Next

        ' True when the municipality has no assigned region; it is used only as the second
        ' argument for hot-water generators further down.
        Dim isITalia As Boolean = (prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.NonAssegnata)


        Dim unita As Termolog.Archivi.Edificio.UnitàImmobiliare
        ' Chooses the unit that receives per-unit data. With central heating, a whole-building
        ' certificate uses the first unit and otherwise the unit matching this certificate's GUID.
        ' Without central heating, SuperBonus projects use the first unit and the rest use the
        ' GUID match.
        If edificio.CENTRALIZZATO_Riscaldamento Then
            If interoEdificio Then
                unita = edificio.UnitàImmobiliari(0)
            Else
                unita = edificio.UnitàImmobiliari.Find(GUID)
            End If
        Else
            If prog.SuperBonus Then
                unita = edificio.UnitàImmobiliari(0)
            Else
                unita = edificio.UnitàImmobiliari.Find(GUID)
            End If
        End If

        ' Building-level additional data: SuperBonus projects use the project's own object.
        ' Otherwise a new cl_Dati_Aggiuntivi_Edificio is built from the data of the unit matched
        ' by risultati_2013.GUID_Certificazione, falling back to the project's object when no unit
        ' matches.
        Dim datiaggiuntivi As cl_Dati_Aggiuntivi_Edificio = Nothing
        If prog.SuperBonus Then
            datiaggiuntivi = prog.Dati_Aggiuntivi_Edificio
        Else
            Dim u As UnitàImmobiliare = edificio.UnitàImmobiliari.Find(risultati_2013.GUID_Certificazione)
            If u Is Nothing Then
                datiaggiuntivi = prog.Dati_Aggiuntivi_Edificio
            Else
                datiaggiuntivi = New cl_Dati_Aggiuntivi_Edificio(edificio.UnitàImmobiliari.Find(risultati_2013.GUID_Certificazione).Dati_Aggiuntivi)
            End If
        End If


        ' Certificate code and expiry date are copied for every region and project type.
        prog.NCertificato = istanzaAPE.generali.codiceIdentificativo
        prog.DataScadenzaCertificato = istanzaAPE.generali.validoFino
        ' The three checkboxes are tested in the order Cen, Aut, Gup and each true one overwrites
        ' the previous, so the last true one wins (Gup over Aut over Cen); with none ticked the
        ' stored value is kept. Lombardia stores the integer codes 1, 3 or 2, other regions the
        ' APE2015 enum.
        If prog.IsLombardia Then
            'if ape più basso
            If istanzaAPE.pagina1.Cen Then
                prog.OggettoAttestato = 1
            End If
            If istanzaAPE.pagina1.Aut Then
                prog.OggettoAttestato = 3
            End If
            If istanzaAPE.pagina1.Gup Then
                prog.OggettoAttestato = 2
            End If
        Else
            If istanzaAPE.pagina1.Cen Then
                prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO
            End If
            If istanzaAPE.pagina1.Aut Then
                prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
            End If
            If istanzaAPE.pagina1.Gup Then
                prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA
            End If

        End If

        prog.codiceEdificioScolastico = istanzaAPE.pagina1.codiceScuola
        ' CInt raises an error for a non-numeric count; under the error handler the stored count
        ' then stays as it was.
        prog.APE2015_NumeroUnitaImmobiliari = CInt(istanzaAPE.pagina1.nUnitaImm)
        ' The issue reason follows the same last-wins rule, tested in this order, so 'altro'
        ' overrides any other ticked reason; its free text is stored whichever box is ticked.
        If istanzaAPE.pagina1.nuovaCostruzione Then prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Nuova_costruzione
        If istanzaAPE.pagina1.passaggioProp Then prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.passaggio_di_proprieta
        If istanzaAPE.pagina1.locazione Then prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.locazione
        If istanzaAPE.pagina1.ristruttImp Then prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.ristrutturazione_importante
        If istanzaAPE.pagina1.riqEner Then prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.riqualificazione_energetica
        If istanzaAPE.pagina1.altro Then prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.altro
        prog.MotivoRilascio_ALTRO = istanzaAPE.pagina1.altroStr

        ' Address and civic number go to the print data passed by reference, while floor and
        ' interior go to the selected unit.
        DatiGenerali.DatiProgetto.Indirizzo = istanzaAPE.pagina1.IndirizzoEdificio
        DatiGenerali.DatiProgetto.NCivico = istanzaAPE.pagina1.NCivico
        unita.Dati_Aggiuntivi.NPiano = istanzaAPE.pagina1.nPiano
        unita.Dati_Aggiuntivi.Interno = istanzaAPE.pagina1.Interno
        ' Val reads the leading numeric part and returns 0 for blank or non-numeric text, and it
        ' always uses a period as decimal separator, so '45,5' becomes 45 and an empty coordinate
        ' becomes 0.
        DatiGenerali.DatiProgetto.CoordinateGISLat = Val(istanzaAPE.pagina1.CoordinateGISLat)
        DatiGenerali.DatiProgetto.CoordinateGISLon = Val(istanzaAPE.pagina1.CoordinateGISLon)
        ' When the exact year is unknown, the zero-based combo index is stored plus one as the
        ' interval and each interval gets a fixed representative year; combo index 2 gives
        ' interval 3 and year 1953. Interval 7 still reads the typed year, and any interval
        ' outside 1 to 7 keeps the previous year.
        If istanzaAPE.pagina1.annoEdificioNonSo Then
            prog.AnnoCostruzione_Intervallo = istanzaAPE.pagina1.annoEdificioCombo + 1
            Select Case prog.AnnoCostruzione_Intervallo
                Case 1 : prog.AnnoCostruzione = 1930
                Case 2 : prog.AnnoCostruzione = 1937
                Case 3 : prog.AnnoCostruzione = 1953
                Case 4 : prog.AnnoCostruzione = 1968
                Case 5 : prog.AnnoCostruzione = 1984
                Case 6 : prog.AnnoCostruzione = 1999
                Case 7 : prog.AnnoCostruzione = CInt(istanzaAPE.pagina1.annoEdificio)
            End Select
        Else
            ' Interval 0 records that an exact construction year was typed.
            prog.AnnoCostruzione_Intervallo = 0
            prog.AnnoCostruzione = CInt(istanzaAPE.pagina1.annoEdificio)
        End If
        prog.ComuneCatastale = istanzaAPE.pagina1.comuneCatastale

        ' Last GUID selected in the CENED20 component; comparing it with the building or unit GUID
        ' decides below, for Lombardia, whether cadastral data, notes and registry entries are
        ' written at building level or on a unit.
        Dim guidInfoAlEdificio As String = CENED20.ClCENED_Plus_2_0.GetLastGUID()

        Dim elencoSub As SubAlterni
        ' Building-level case: a whole-building certificate with more than one unit, or Lombardia
        ' with the last GUID equal to the building's. Section, sheet and parcel then go to
        ' datiaggiuntivi and its existing subalterno list is reused so entries can be overwritten
        ' by position; otherwise they go to the unit and a fresh list is started.
        If (interoEdificio AndAlso edificio.UnitàImmobiliari.Count > 1) OrElse (prog.IsLombardia AndAlso guidInfoAlEdificio = edificio.GUID) Then
            datiaggiuntivi.SezUrbana = istanzaAPE.pagina1.sezione
            datiaggiuntivi.Foglio = istanzaAPE.pagina1.foglio
            datiaggiuntivi.Particella = istanzaAPE.pagina1.particella
            If datiaggiuntivi.Subalterni IsNot Nothing Then
                elencoSub = datiaggiuntivi.Subalterni
            Else
                elencoSub = New SubAlterni
            End If
        Else
            unita.Dati_Aggiuntivi.SezUrbana = istanzaAPE.pagina1.sezione
            unita.Dati_Aggiuntivi.Foglio = istanzaAPE.pagina1.foglio
            unita.Dati_Aggiuntivi.Particella = istanzaAPE.pagina1.particella
            elencoSub = New SubAlterni
        End If

        ' Each of the four range pairs is written only when both ends are non-empty. Slot n is
        ' overwritten if the list already holds more than n entries, else the pair is appended, so
        ' on a fresh list with pair 1 blank, pair 2 lands at index 0. DaSub and ASub are always
        ' changed together to stay aligned.
        If istanzaAPE.pagina1.subDA1 <> "" AndAlso istanzaAPE.pagina1.subA1 <> "" Then
            If elencoSub.DaSub.Count > 0 Then
                elencoSub.DaSub.Item(0) = istanzaAPE.pagina1.subDA1
                elencoSub.ASub.Item(0) = istanzaAPE.pagina1.subA1
            Else
                elencoSub.DaSub.Add(istanzaAPE.pagina1.subDA1)
                elencoSub.ASub.Add(istanzaAPE.pagina1.subA1)
            End If
        End If
        If istanzaAPE.pagina1.subDA2 <> "" AndAlso istanzaAPE.pagina1.subA2 <> "" Then
            If elencoSub.DaSub.Count > 1 Then
                elencoSub.DaSub.Item(1) = istanzaAPE.pagina1.subDA2
                elencoSub.ASub.Item(1) = istanzaAPE.pagina1.subA2
            Else
                elencoSub.DaSub.Add(istanzaAPE.pagina1.subDA2)
                elencoSub.ASub.Add(istanzaAPE.pagina1.subA2)
            End If
        End If

        If istanzaAPE.pagina1.subDA3 <> "" AndAlso istanzaAPE.pagina1.subA3 <> "" Then
            If elencoSub.DaSub.Count > 2 Then
                elencoSub.DaSub.Item(2) = istanzaAPE.pagina1.subDA3
                elencoSub.ASub.Item(2) = istanzaAPE.pagina1.subA3
            Else
                elencoSub.DaSub.Add(istanzaAPE.pagina1.subDA3)
                elencoSub.ASub.Add(istanzaAPE.pagina1.subA3)
            End If
        End If
        If istanzaAPE.pagina1.subDA4 <> "" AndAlso istanzaAPE.pagina1.subA4 <> "" Then
            If elencoSub.DaSub.Count > 3 Then
                elencoSub.DaSub.Item(3) = istanzaAPE.pagina1.subDA4
                elencoSub.ASub.Item(3) = istanzaAPE.pagina1.subA4
            Else
                elencoSub.DaSub.Add(istanzaAPE.pagina1.subDA4)
                elencoSub.ASub.Add(istanzaAPE.pagina1.subA4)
            End If
        End If

        ' Extra subalterni replace the stored ones only when the form sends at least one entry;
        ' blank or whitespace entries are dropped, so a list made only of blanks empties AltriSub.
        If istanzaAPE.pagina1.altriSub.Count > 0 Then
            elencoSub.AltriSub.Clear()
            For ii = 0 To istanzaAPE.pagina1.altriSub.Count - 1
                If istanzaAPE.pagina1.altriSub(ii).Trim() <> "" Then elencoSub.AltriSub.Add(istanzaAPE.pagina1.altriSub(ii))
            Next
        End If

        ' Outside SuperBonus and Lombardia, a multi-unit whole-building certificate keeps the
        ' whole list on datiaggiuntivi, any other case flattens it with ToString into the unit's
        ' Subalterno. For SuperBonus or Lombardia, only when the last GUID is not the building's
        ' does the matched unit get the first 'from' value alone.
        If Not prog.SuperBonus AndAlso Not prog.IsLombardia Then
            If interoEdificio AndAlso edificio.UnitàImmobiliari.Count > 1 Then
                datiaggiuntivi.Subalterni = elencoSub
            Else
                unita.Dati_Aggiuntivi.Subalterno = elencoSub.ToString()
            End If
        Else
            If Not CENED20.ClCENED_Plus_2_0.GetLastGUID() = edificio.GUID Then
                Dim unit As UnitàImmobiliare = edificio.UnitàImmobiliari.Find(CENED20.ClCENED_Plus_2_0.GetLastGUID())
                unit.Dati_Aggiuntivi.Subalterno = elencoSub.DaSub(0)
            End If
        End If


        ' True exactly when the NZEB flag changes, since the stored value equals the negated new
        ' value only when the two differ; for example stored False and new True gives True. The
        ' new flag is saved before the plate is rebuilt, so the rebuild sees it.
        Dim ristrImportante As Boolean = (prog.EdificioEnergiaQuasiZero = Not istanzaAPE.pagina1.nzeb)
        prog.EdificioEnergiaQuasiZero = istanzaAPE.pagina1.nzeb
        If ristrImportante Then
            ' Trento rebuilds the energy plate with its own image class; other regions first load
            ' the global performance image from its input file into the image object and then call
            ' rigeneraTarga(False).
            If prog.IsTrento Then

                Dim imgPres As New clCertificazione_Immagini_Legge90_Trento(risultati_2013)
                imgPres.rigeneraTarga()

            Else
                Dim imgPres As New clCertificazione_Immagini_Legge90_NormativaNaevlarix(risultati_2013)
                Dim nomefile As String = Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER()
                imgPres.imgPrestazioneGlobale = CType(Strumenti.Immagini.CaricaImmagine(nomefile), Global.System.Drawing.Bitmap)
                imgPres.rigeneraTarga(False)
            End If
        End If

        ' Carica dati catastali
        unita.Dati_Aggiuntivi.DatiCatastaliGraffati.Clear()
        ' The unit's joined cadastral records were cleared just above and are rebuilt from the
        ' form, so an empty form list leaves the unit with none; each entry is copied field by
        ' field into a new cl_DatiCatastali.
        If istanzaAPE.pagina1.datiCatGraffati.Count > 0 Then
            For i = 0 To istanzaAPE.pagina1.datiCatGraffati.Count - 1
                Dim dato As APE_DatiGraffati = istanzaAPE.pagina1.datiCatGraffati.Item(i)
                Dim datoCat As New cl_DatiCatastali
                With datoCat
                    .ComuneCatastale = dato.ComuneCatastale
                    .CodiceCatastale = dato.CodiceCatastale
                    .Sezione = dato.Sezione
                    .Foglio = dato.Foglio
                    .Particella = dato.Particella
                    .SubAlterno = dato.SubAlterno
                End With
                unita.Dati_Aggiuntivi.DatiCatastaliGraffati.Add(datoCat)
                dato = Nothing
            Next
        End If


        ' One dictionary is passed to every aggiornaAnagrafica call below, so all registry updates
        ' of this import share the same map from string keys to integer ids.
        Dim idAnagrificheEstratte As New Dictionary(Of String, Integer)


        ' Trento and Emilia-Romagna AQE both overwrite the unit's Subalterno with the first 'from'
        ' value, replacing what the subalterno step above stored, so these blocks must run after
        ' it.
        If prog.IsTrento Then
            unita.Dati_Aggiuntivi.Subalterno = istanzaAPE.pagina1.subDA1 'In TRENTO viene inserito il subalterno dell'unità immobiliare, e non quello SOLO AL PIANO
            aggiornaAnagrafica(unita.Dati_Aggiuntivi.idTecnicoBlower, istanzaAPE.pagina1.TecnicoBlower, idAnagrificheEstratte)
        End If
        If prog.IsEmiliaRomagna AndAlso isAQE Then
            prog.DataDIA = istanzaAPE.pagina1.dataDIA
            prog.DIA = istanzaAPE.pagina1.numDIA
            unita.Dati_Aggiuntivi.Subalterno = istanzaAPE.pagina1.subDA1
            ' Building type and construction features are set on the 2015 input object and then
            ' copied into the 2016 one, which must hold the same values.
            istanzaDatiInput_ER_SACE_2015.IDTipologiaEdilizia = istanzaAPE.pagina1.tipEdil
            istanzaDatiInput_ER_SACE_2015.AltroTipologiaEdilizia = istanzaAPE.pagina1.tipEdilAltro

            istanzaDatiInput_ER_SACE_2015.IDCaratteristicheEdilizie = istanzaAPE.pagina1.tipCost
            istanzaDatiInput_ER_SACE_2015.AltroCaratteristicheEdilizie = istanzaAPE.pagina1.tipCostAltro

            istanzaDatiInput_ER_SACE_2015.Ruolo = istanzaAPE.pagina1.Ruolo
            istanzaSACE_2016.IDTipologiaEdilizia = istanzaDatiInput_ER_SACE_2015.IDTipologiaEdilizia
            istanzaSACE_2016.AltroTipologiaEdilizia = istanzaDatiInput_ER_SACE_2015.AltroTipologiaEdilizia
            istanzaSACE_2016.IDCaratteristicheEdilizie = istanzaDatiInput_ER_SACE_2015.IDCaratteristicheEdilizie
            istanzaSACE_2016.AltroCaratteristicheEdilizie = istanzaDatiInput_ER_SACE_2015.AltroCaratteristicheEdilizie
        End If

        ' Scenarios are first loaded for the unit when a centrally heated building has exactly one
        ' unit; if that set is missing or has no interventions, they are reloaded under this
        ' certificate's GUID. The REN updates below look up their scenarios in whichever set ends
        ' up here.
        Dim sced As Certificazione.Scenari = Nothing

        'Caso centralizzato con esistente modificato
        If ((edificio.CENTRALIZZATO_Riscaldamento) AndAlso (edificio.UnitàImmobiliari.Count = 1)) Then
            sced = New Certificazione.Scenari(unita.GUID, folderTemp)
            sced.Carica(True, "")
        End If

        'Caso decentrato o centralizzato con esistente standard
        If sced Is Nothing OrElse Not sced.HaInterventi Then
            sced = New Certificazione.Scenari(GUID, folderTemp)
            sced.Carica(True, "")
        End If

        'Parte di codice che si occupa di attivare o disattivare la ristrutturazione importante lega 90
        'per gli scenari REN1 REN2 etc..se questa viene attivata o disattivata in Instant CERT
        Dim salva As Boolean = False
        ' Each REN scenario present on the certificate receives the form's major-renovation flag
        ' both on its own object and on the matching scenario in sced, and marks that a save is
        ' needed. The scenario set is saved once, after all six, and only if at least one scenario
        ' exists.
        If LoScenario_REN1_Legge90 IsNot Nothing Then LoScenario_REN1_Legge90.RistrutturazioneImportante90 = istanzaAPE.pagina2.REN1RistImp : sced.Find(LoScenario_REN1_Legge90.GUID).RistrutturazioneImportante90 = istanzaAPE.pagina2.REN1RistImp : salva = True
        If LoScenario_REN2_Legge90 IsNot Nothing Then LoScenario_REN2_Legge90.RistrutturazioneImportante90 = istanzaAPE.pagina2.REN2RistImp : sced.Find(LoScenario_REN2_Legge90.GUID).RistrutturazioneImportante90 = istanzaAPE.pagina2.REN2RistImp : salva = True
        If LoScenario_REN3_Legge90 IsNot Nothing Then LoScenario_REN3_Legge90.RistrutturazioneImportante90 = istanzaAPE.pagina2.REN3RistImp : sced.Find(LoScenario_REN3_Legge90.GUID).RistrutturazioneImportante90 = istanzaAPE.pagina2.REN3RistImp : salva = True
        If LoScenario_REN4_Legge90 IsNot Nothing Then LoScenario_REN4_Legge90.RistrutturazioneImportante90 = istanzaAPE.pagina2.REN4RistImp : sced.Find(LoScenario_REN4_Legge90.GUID).RistrutturazioneImportante90 = istanzaAPE.pagina2.REN4RistImp : salva = True
        If LoScenario_REN5_Legge90 IsNot Nothing Then LoScenario_REN5_Legge90.RistrutturazioneImportante90 = istanzaAPE.pagina2.REN5RistImp : sced.Find(LoScenario_REN5_Legge90.GUID).RistrutturazioneImportante90 = istanzaAPE.pagina2.REN5RistImp : salva = True
        If LoScenario_REN6_Legge90 IsNot Nothing Then LoScenario_REN6_Legge90.RistrutturazioneImportante90 = istanzaAPE.pagina2.REN6RistImp : sced.Find(LoScenario_REN6_Legge90.GUID).RistrutturazioneImportante90 = istanzaAPE.pagina2.REN6RistImp : salva = True
        If salva Then sced.Salva(True)

        'Note chiusure e impianto
        If prog.IsEmiliaRomagna Then
            ' Emilia-Romagna notes on ventilation, lighting, NZEB, envelope, plants and BACS are
            ' stored on the 2015 input and mirrored into the 2016 input.
            istanzaDatiInput_ER_SACE_2015.DescrizioneVent = istanzaAPE.pagina2.noteVent
            istanzaDatiInput_ER_SACE_2015.DescrizioneIll = istanzaAPE.pagina2.noteIll
            istanzaDatiInput_ER_SACE_2015.DescrizioneNZEB = istanzaAPE.pagina2.Ed_EnQuasiZero
            istanzaDatiInput_ER_SACE_2015.DescrizioneInvolucro = istanzaAPE.pagina2.Desc_InvolRifProg
            istanzaDatiInput_ER_SACE_2015.DescrizioneImpianti = istanzaAPE.pagina2.Desc_ImpRifProg
            istanzaDatiInput_ER_SACE_2015.DescrizioneBACS = istanzaAPE.pagina2.Desc_SistBACS
            istanzaSACE_2016.DescrizioneVent = istanzaDatiInput_ER_SACE_2015.DescrizioneVent
            istanzaSACE_2016.DescrizioneIll = istanzaDatiInput_ER_SACE_2015.DescrizioneIll
            istanzaSACE_2016.DescrizioneNZEB = istanzaDatiInput_ER_SACE_2015.DescrizioneNZEB
            istanzaSACE_2016.DescrizioneInvolucro = istanzaDatiInput_ER_SACE_2015.DescrizioneInvolucro
            istanzaSACE_2016.DescrizioneImpianti = istanzaDatiInput_ER_SACE_2015.DescrizioneImpianti
            istanzaSACE_2016.DescrizioneBACS = istanzaDatiInput_ER_SACE_2015.DescrizioneBACS
        End If

        ' Impianti

        If Not IsNothing(istanzaAPE.pagina3.Impianti) Then

            'Impianto a generatori:
            Dim listCent As New List(Of String)
            ' Heating and cooling generators are updated with False as second argument; each
            ' distinct central plant GUID is collected once in listCent so that plant's generators
            ' are reloaded only once further down.
            If Not IsNothing(istanzaAPE.pagina3.Impianti.risc) AndAlso istanzaAPE.pagina3.Impianti.risc.Count > 0 Then
                For i = 0 To istanzaAPE.pagina3.Impianti.risc.Count - 1
                    aggiornaDatiGeneratore(istanzaAPE.pagina3.Impianti.risc(i), False)
                    If Not listCent.Contains(istanzaAPE.pagina3.Impianti.risc(i).GUID_CEN) Then listCent.Add(istanzaAPE.pagina3.Impianti.risc(i).GUID_CEN)
                Next
            End If
            If Not IsNothing(istanzaAPE.pagina3.Impianti.raff) AndAlso istanzaAPE.pagina3.Impianti.raff.Count > 0 Then
                For i = 0 To istanzaAPE.pagina3.Impianti.raff.Count - 1
                    aggiornaDatiGeneratore(istanzaAPE.pagina3.Impianti.raff(i), False)
                    If Not listCent.Contains(istanzaAPE.pagina3.Impianti.raff(i).GUID_CEN) Then listCent.Add(istanzaAPE.pagina3.Impianti.raff(i).GUID_CEN)
                Next
            End If
            If Not IsNothing(istanzaAPE.pagina3.Impianti.acs) AndAlso istanzaAPE.pagina3.Impianti.acs.Count > 0 Then
                For i = 0 To istanzaAPE.pagina3.Impianti.acs.Count - 1

                    ' Before a hot-water generator is updated, it is ticked when the heating
                    ' generator with the same GUID_GEN is ticked, so a generator shared by both
                    ' services is not left unchecked for hot water.
                    For ir = 0 To istanzaAPE.pagina3.Impianti.risc.Count - 1
                        If istanzaAPE.pagina3.Impianti.risc(ir).GUID_GEN = istanzaAPE.pagina3.Impianti.acs(i).GUID_GEN Then
                            If istanzaAPE.pagina3.Impianti.risc(ir).checked And istanzaAPE.pagina3.Impianti.acs(i).checked = False Then
                                istanzaAPE.pagina3.Impianti.acs(i).checked = True
                            End If
                        End If
                    Next

                    ' Hot-water generators are the only ones that receive isITalia.
                    aggiornaDatiGeneratore(istanzaAPE.pagina3.Impianti.acs(i), isITalia)
                    If Not listCent.Contains(istanzaAPE.pagina3.Impianti.acs(i).GUID_CEN) Then listCent.Add(istanzaAPE.pagina3.Impianti.acs(i).GUID_CEN)
                Next
            End If

            If Not IsNothing(istanzaAPE.pagina3.Impianti.fer) AndAlso istanzaAPE.pagina3.Impianti.fer.Count > 0 Then
                For i = 0 To istanzaAPE.pagina3.Impianti.fer.Count - 1
                    aggiornaDatiFER(istanzaAPE.pagina3.Impianti.fer(i))
                    ' Renewable entries may carry no central plant; an empty GUID_CEN is not
                    ' collected.
                    If istanzaAPE.pagina3.Impianti.fer(i).GUID_CEN <> "" Then
                        If Not listCent.Contains(istanzaAPE.pagina3.Impianti.fer(i).GUID_CEN) Then listCent.Add(istanzaAPE.pagina3.Impianti.fer(i).GUID_CEN)
                    End If
                Next
            End If

            If Not IsNothing(istanzaAPE.pagina3.Impianti.tras) AndAlso istanzaAPE.pagina3.Impianti.tras.Count > 0 Then
                For i = 0 To istanzaAPE.pagina3.Impianti.tras.Count - 1
                    aggiornaDatiTrasporto(istanzaAPE.pagina3.Impianti.tras(i))
                Next
            End If
            ' Only the first ventilation entry and the first lighting entry are read; any further
            ' rows are ignored.
            If Not IsNothing(istanzaAPE.pagina3.Impianti.vent) AndAlso istanzaAPE.pagina3.Impianti.vent.Count > 0 Then
                prog.Vent_AnnoInstallazione = istanzaAPE.pagina3.Impianti.vent(0).annoInstallazione
                prog.Vent_CodiceCatasto = istanzaAPE.pagina3.Impianti.vent(0).codiceCatasto
            End If
            If Not IsNothing(istanzaAPE.pagina3.Impianti.ill) AndAlso istanzaAPE.pagina3.Impianti.ill.Count > 0 Then
                prog.Ill_AnnoInstallazione = istanzaAPE.pagina3.Impianti.ill(0).annoInstallazione
                prog.Ill_CodiceCatasto = istanzaAPE.pagina3.Impianti.ill(0).codiceCatasto
            End If

            ' One database connection serves the whole reload loop and is closed after it; each
            ' collected plant reloads its generator inputs through it.
            Dim cn As SqlCeConnection = ApriConnessioneDB(False)

            'carico i generatori
            For Each guidCEN In listCent
                ' Skips empty GUIDs that heating, cooling or hot-water rows may have added to
                ' listCent.
                If guidCEN = "" Then Continue For
                Dim cen As cl_CentraleTermica = edificio.CentraliTermiche.Find(guidCEN)
                cen.Carica_INPUT_Generatori(edificio, prog, folderTemp, cn)
            Next

            clHelperDBSqlCE.ChiudiDB(cn)

        End If

        'note involucro, impianti e riepiloghi caratteristiche
        unita.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = istanzaAPE.pagina4.Legge90_InfoMiglioramentoPrestazioneEner
        ' Envelope, plant, renewable and general notes go to the project for whole-building
        ' certificates and to the unit otherwise, while the improvement information above always
        ' goes to the unit.
        If interoEdificio Then
            prog.NoteInvolucro = istanzaAPE.pagina4.Legge90_NoteInvolucro
            prog.NoteImpianto = istanzaAPE.pagina4.Legge90_NoteImpianto
            prog.NoteFER = istanzaAPE.pagina4.Legge90_NoteFER
            prog.NoteGenericheAttestato = istanzaAPE.pagina4.NoteGenericheAttestato
        Else
            unita.Dati_Aggiuntivi.NoteInvolucro = istanzaAPE.pagina4.Legge90_NoteInvolucro
            unita.Dati_Aggiuntivi.NoteImpianto = istanzaAPE.pagina4.Legge90_NoteImpianto
            unita.Dati_Aggiuntivi.NoteFER = istanzaAPE.pagina4.Legge90_NoteFER
            unita.Dati_Aggiuntivi.NoteGenericheAttestato = istanzaAPE.pagina4.NoteGenericheAttestato
        End If

        'Pagina 4
        'tipo certificazione
        If istanzaAPE.pagina4.Cert1 Then prog.TipoCertificatore = clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Ente_OrganismoPubblico
        ' Together with the Cert1 test above, the certifier type uses the last-wins rule in the
        ' order Cert1, Cert2, Cert3; with none ticked it stays unchanged.
        If istanzaAPE.pagina4.Cert2 Then prog.TipoCertificatore = clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato
        If istanzaAPE.pagina4.Cert3 Then prog.TipoCertificatore = clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.EnergyManager

        ' If the unit already has inspections, only the first one's date is updated. Otherwise one
        ' inspection is created only when the form states at least one took place, so the date is
        ' dropped when that flag is off.
        If unita.Dati_Aggiuntivi.Sopralluoghi.Count > 0 Then
            unita.Dati_Aggiuntivi.Sopralluoghi.Item(0).Data = istanzaAPE.pagina4.dataSopralluogo
        Else
            If istanzaAPE.pagina4.Legge90_EseguitoAlmenoUnSopralluogo Then
                unita.Dati_Aggiuntivi.Sopralluoghi.Add(New clSopralluogo("Sopralluogo", clSopralluogo.E_TIPO_SOPRALLUOGO.RILEVAZIONE_DATI_EDIFICIO))
                unita.Dati_Aggiuntivi.Sopralluoghi.Item(0).Data = istanzaAPE.pagina4.dataSopralluogo
            End If
        End If
        ' Lombardia always gets its fixed declaration text. Other regions pick the text by index 0
        ' or 1, and any other index keeps the previous text, while the index itself is always
        ' stored.
        If prog.IsLombardia Then
            prog.Dichiarazione_Indipendenza = "Attraverso l’asseverazione dell’Attestato di Prestazione Energetica il Soggetto certificatore contestualmente dichiara, ai sensi dell’articolo 47 del Decreto del Presidente della Repubblica 28 dicembre 2000, n. 445, di non trovarsi in nessuna delle condizioni di incompatibilità di cui al Decreto n. 6480 e s.m.i.."
        Else
            Select Case istanzaAPE.pagina4.DichiarazioneIndipendenzaIndex
                Case 0 : prog.Dichiarazione_Indipendenza = "Il sottoscritto certificatore, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale, DICHIARA di aver svolto con indipendenza ed imparzialità di giudizio l’attività di Soggetto Certificatore del sistema edificio impianto oggetto del presente attestato e l'assenza di conflitto di interessi ai sensi dell'art.3 del D.P.R. 16 aprile 2013, n. 75."
                Case 1 : prog.Dichiarazione_Indipendenza = "Dichiarazione di indipendenza specifica della Regione"
            End Select
        End If
        prog.DichiarazioneIndipendenzaIndice = istanzaAPE.pagina4.DichiarazioneIndipendenzaIndex

        ' For Lombardia the extra information becomes project notes when the last GUID is the
        ' building and unit notes otherwise; other regions store it in InfoAggiuntive_Attestato.
        If prog.IsLombardia Then
            If CENED20.ClCENED_Plus_2_0.GetLastGUID() = edificio.GUID Then
                prog.NoteAPE = istanzaAPE.pagina4.InfoAggiuntive
            Else
                unita.Dati_Aggiuntivi.NoteAPE = istanzaAPE.pagina4.InfoAggiuntive
            End If

        Else
            prog.InfoAggiuntive_Attestato = istanzaAPE.pagina4.InfoAggiuntive
        End If

        prog.DataRilascioCertificato = istanzaAPE.pagina4.Legge90_DataRilascioCertificato
        DatiGenerali.DatiProgetto.Note_Attestato = istanzaAPE.pagina4.note

        ' Form indices are translated to the input object's ids: methodology 0 becomes 3 and any
        ' other value 4; sub-methodology 0 becomes 12 and 1 becomes 11, and other values leave it
        ' unchanged.
        If prog.IsEmiliaRomagna Then
            'recupero dati per AQE e ACE
            If istanzaAPE.paginaExtra.IDTipoMetodologiaCalcolo = 0 Then
                istanzaDatiInput_ER_SACE_2015.IDTipoMetodologiaCalcolo = 3
            Else
                istanzaDatiInput_ER_SACE_2015.IDTipoMetodologiaCalcolo = 4
            End If

            Select Case istanzaAPE.paginaExtra.IDSottoTipoMetodologiaCalcolo
                Case 0
                    istanzaDatiInput_ER_SACE_2015.IDSottoTipoMetodologiaCalcolo = 12
                Case 1
                    istanzaDatiInput_ER_SACE_2015.IDSottoTipoMetodologiaCalcolo = 11
            End Select
            ' Only the non-AQE path fills the remaining ids and the 2016 object. Most zero-based
            ' indices are shifted by one, so index 2 gives id 3. Vertical closures and winter
            ' distribution use lookup tables instead: vertical index 1 gives 8, distribution index
            ' 3 gives 18, and unlisted indices keep the previous id.
            If Not isAQE Then


                istanzaDatiInput_ER_SACE_2015.IDOrigineDati = istanzaAPE.paginaExtra.IDOrigineDati + 1


                istanzaDatiInput_ER_SACE_2015.IDInterventoEdilizio = istanzaAPE.paginaExtra.IDInterventoEdilizio + 1
                istanzaDatiInput_ER_SACE_2015.IDCaratteristicheEdilizie = istanzaAPE.paginaExtra.IDCaratteristicheEdilizie + 1

                Select Case istanzaAPE.paginaExtra.IDChiusureVerticaliOpache
                    Case 0
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 1
                    Case 1
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 8
                    Case 2
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 9
                    Case 3
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 10
                    Case 4
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 11
                    Case 5
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 12
                    Case 6
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 13
                    Case 7
                        istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache = 14
                End Select
                istanzaDatiInput_ER_SACE_2015.IDChiusureCoperturaOpache = istanzaAPE.paginaExtra.IDChiusureCoperturaOpache + 1
                istanzaDatiInput_ER_SACE_2015.IDChiusureBasamento = istanzaAPE.paginaExtra.IDChiusureBasamento + 1
                istanzaDatiInput_ER_SACE_2015.IDChiusureTrasparenti = istanzaAPE.paginaExtra.IDChiusureTrasparenti + 1
                Select Case istanzaAPE.paginaExtra.IDSistemaDiDistribuzioneInvernale
                    Case 0
                        istanzaDatiInput_ER_SACE_2015.IDSistemaDiDistribuzioneInvernale = 1
                    Case 1
                        istanzaDatiInput_ER_SACE_2015.IDSistemaDiDistribuzioneInvernale = 16
                    Case 2
                        istanzaDatiInput_ER_SACE_2015.IDSistemaDiDistribuzioneInvernale = 17
                    Case 3
                        istanzaDatiInput_ER_SACE_2015.IDSistemaDiDistribuzioneInvernale = 18
                    Case 4
                        istanzaDatiInput_ER_SACE_2015.IDSistemaDiDistribuzioneInvernale = 19
                End Select
                istanzaDatiInput_ER_SACE_2015.AltroSistemaDiDistribuzioneInvernale = istanzaAPE.paginaExtra.ALTROSistemaDiDistribuzioneInvernale
                istanzaDatiInput_ER_SACE_2015.AltroOrigineDati = istanzaAPE.paginaExtra.ALTROOrigineDati
                istanzaDatiInput_ER_SACE_2015.AltroCaratteristicheEdilizie = istanzaAPE.paginaExtra.ALTROCaratteristicheEdilizie
                istanzaDatiInput_ER_SACE_2015.AltroChiusureVerticaliOpache = istanzaAPE.paginaExtra.ALTROChiusureVerticaliOpache
                istanzaDatiInput_ER_SACE_2015.AltroChiusureCoperturaOpache = istanzaAPE.paginaExtra.ALTROChiusureCoperturaOpache
                istanzaDatiInput_ER_SACE_2015.AltroChiusureBasamento = istanzaAPE.paginaExtra.ALTROChiusureBasamento
                istanzaDatiInput_ER_SACE_2015.AltroChiusureTrasparenti = istanzaAPE.paginaExtra.ALTROChiusureTrasparenti


                ' The 2016 object receives a copy of every value just set on the 2015 one, so a
                ' change to one mapping must be reflected here too.
                istanzaSACE_2016.IDTipoMetodologiaCalcolo = istanzaDatiInput_ER_SACE_2015.IDTipoMetodologiaCalcolo
                istanzaSACE_2016.IDSottoTipoMetodologiaCalcolo = istanzaDatiInput_ER_SACE_2015.IDSottoTipoMetodologiaCalcolo
                istanzaSACE_2016.IDOrigineDati = istanzaDatiInput_ER_SACE_2015.IDOrigineDati
                istanzaSACE_2016.IDInterventoEdilizio = istanzaDatiInput_ER_SACE_2015.IDInterventoEdilizio
                istanzaSACE_2016.IDCaratteristicheEdilizie = istanzaDatiInput_ER_SACE_2015.IDCaratteristicheEdilizie
                istanzaSACE_2016.IDChiusureVerticaliOpache = istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache
                istanzaSACE_2016.IDChiusureCoperturaOpache = istanzaDatiInput_ER_SACE_2015.IDChiusureCoperturaOpache
                istanzaSACE_2016.IDChiusureBasamento = istanzaDatiInput_ER_SACE_2015.IDChiusureBasamento
                istanzaSACE_2016.IDChiusureTrasparenti = istanzaDatiInput_ER_SACE_2015.IDChiusureTrasparenti
                istanzaSACE_2016.IDSistemaDiDistribuzioneInvernale = istanzaDatiInput_ER_SACE_2015.IDSistemaDiDistribuzioneInvernale
                istanzaSACE_2016.AltroSistemaDiDistribuzioneInvernale = istanzaDatiInput_ER_SACE_2015.AltroSistemaDiDistribuzioneInvernale
                istanzaSACE_2016.AltroOrigineDati = istanzaDatiInput_ER_SACE_2015.AltroOrigineDati
                istanzaSACE_2016.AltroCaratteristicheEdilizie = istanzaDatiInput_ER_SACE_2015.AltroCaratteristicheEdilizie
                istanzaSACE_2016.AltroChiusureVerticaliOpache = istanzaDatiInput_ER_SACE_2015.AltroChiusureVerticaliOpache
                istanzaSACE_2016.AltroChiusureCoperturaOpache = istanzaDatiInput_ER_SACE_2015.AltroChiusureCoperturaOpache
                istanzaSACE_2016.AltroChiusureBasamento = istanzaDatiInput_ER_SACE_2015.AltroChiusureBasamento
                istanzaSACE_2016.AltroChiusureTrasparenti = istanzaDatiInput_ER_SACE_2015.AltroChiusureTrasparenti

                ' Structure table rows from the form are applied to the 2016 object only.
                aggiornaDatiExtraStruttureER(istanzaSACE_2016, istanzaAPE.paginaExtra.TabellaStruttureSACE)

            End If

            'provvediamo a salvare i file XML per ACE e AQE
            istanzaDatiInput_ER_SACE_2015.SalvaXML()
            ' The 2015 input XML is saved in both cases, the 2016 XML only when not AQE, matching
            ' which objects were filled above.
            If Not isAQE Then
                istanzaSACE_2016.SalvaXML()
            End If

        Else
            'NON EMILIA ROMAGNA
            prog.EdificioPubblico = istanzaAPE.paginaExtra.pubblico
            ' Outside Emilia-Romagna, public status, building type, construction and roof choices
            ' go to the project, while frame, glazing and shading choices go to the unit, each
            ' with its 'other' free text.
            prog.EdificioUsoPubblico = istanzaAPE.paginaExtra.usopubblico

            prog.TipoEdificio = istanzaAPE.paginaExtra.TipoEdificio
            prog.TipoCostruttiva_APE_Legge90 = istanzaAPE.paginaExtra.TipoCostruttiva_APE_Legge90
            prog.Copertura_APE_Legge90 = istanzaAPE.paginaExtra.Copertura_APE_Legge90

            unita.Dati_Aggiuntivi.Telaio_APE_Legge90 = istanzaAPE.paginaExtra.Telaio_APE_Legge90
            unita.Dati_Aggiuntivi.Vetro_APE_Legge90 = istanzaAPE.paginaExtra.Vetro_APE_Legge90
            unita.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90 = istanzaAPE.paginaExtra.Ombreggiatura_APE_Legge90
            prog.TipoCostruttiva_ALTRO_APE_Legge90 = istanzaAPE.paginaExtra.TipoCostruttiva_ALTRO_APE_Legge90
            prog.Copertura_ALTRO_APE_Legge90 = istanzaAPE.paginaExtra.Copertura_ALTRO_APE_Legge90
            unita.Dati_Aggiuntivi.Telaio_ALTRO_APE_Legge90 = istanzaAPE.paginaExtra.Telaio_ALTRO_APE_Legge90
            unita.Dati_Aggiuntivi.Vetro_ALTRO_APE_Legge90 = istanzaAPE.paginaExtra.Vetro_ALTRO_APE_Legge90
            unita.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90 = istanzaAPE.paginaExtra.Ombreggiatura_ALTRO_APE_Legge90
            'Impianti FER
            If prog.IsLombardia Then
                ' For Lombardia the project's list of renewable plants is cleared and rebuilt from
                ' the form table, one new clImpiantoFER per row, so an empty table leaves it
                ' empty.
                Dim impianto As Progetto.clImpiantoFER
                prog.ImpiantiFER.Clear()
                For i = 0 To istanzaAPE.paginaExtra.TabellaFERAltroEd.Count - 1
                    Dim item As APE_FERAltroEd = istanzaAPE.paginaExtra.TabellaFERAltroEd(i)
                    impianto = New Progetto.clImpiantoFER
                    impianto.Nome = item.nome
                    impianto.Tipo = item.tipo
                    impianto.Potenza = item.potenza
                    impianto.Superficie = item.superficie
                    impianto.SezUrbana = item.sezUrbana
                    impianto.Foglio = item.foglio
                    impianto.Particella = item.particella
                    impianto.Subalterno = item.subalterno

                    prog.ImpiantiFER.Add(impianto)
                    item = Nothing
                Next

            End If
        End If

        ' The certifier is updated for every region and certificate type.
        aggiornaAnagrafica(prog.IDTecnicoCertificatore, istanzaAPE.pagina4.tecnicoCertificatore, idAnagrificheEstratte)


        ' Anagrafica
        If isAQE AndAlso prog.IsEmiliaRomagna Then

            ' Emilia-Romagna AQE keeps only the first owner of the first form entry, stored on the
            ' project for whole-building certificates and on the unit otherwise; when the form has
            ' no owner, Nothing is passed.
            If interoEdificio Then
                Dim proprietarioER As clAnagrafica
                If Not IsNothing(istanzaAPE.paginaAnag.proprietari) AndAlso istanzaAPE.paginaAnag.proprietari.Count > 0 AndAlso Not IsNothing(istanzaAPE.paginaAnag.proprietari(0).proprietari) AndAlso istanzaAPE.paginaAnag.proprietari(0).proprietari.Count > 0 Then
                    proprietarioER = istanzaAPE.paginaAnag.proprietari(0).proprietari(0)
                Else
                    proprietarioER = Nothing
                End If
                aggiornaAnagrafica(prog.IDProprietario, proprietarioER, idAnagrificheEstratte)
            Else
                Dim proprietarioER As clAnagrafica
                If Not IsNothing(istanzaAPE.paginaAnag.proprietari) AndAlso istanzaAPE.paginaAnag.proprietari.Count > 0 AndAlso Not IsNothing(istanzaAPE.paginaAnag.proprietari(0).proprietari) AndAlso istanzaAPE.paginaAnag.proprietari(0).proprietari.Count > 0 Then
                    proprietarioER = istanzaAPE.paginaAnag.proprietari(0).proprietari(0)
                Else
                    proprietarioER = Nothing
                End If
                aggiornaAnagrafica(unita.Dati_Aggiuntivi.IdProprietario, proprietarioER, idAnagrificheEstratte)

            End If

        Else


            'cerco quale voce della combo è guidInfoALEdificio, per assegnare al central heating
            If interoEdificio OrElse (prog.IsLombardia AndAlso guidInfoAlEdificio = edificio.GUID) Then
                ' Building-level case: each unit is matched to its form entry by GUID and up to
                ' four owners fill IdProprietario through IdProprietario4 by position; missing
                ' positions pass Nothing, so three owners fill slots 1 to 3 and slot 4 gets
                ' Nothing.
                For Each unità As UnitàImmobiliare In edificio.UnitàImmobiliari

                    'carica gli amministratori e proprietari
                    For Each intestatarioAPE As APE_ProprietariUnita In istanzaAPE.paginaAnag.proprietari
                        If intestatarioAPE.GUIDUnita = unità.GUID Then

                            Dim proprietarioER As clAnagrafica
                            If Not IsNothing(intestatarioAPE.proprietari) AndAlso intestatarioAPE.proprietari.Count > 0 Then
                                proprietarioER = intestatarioAPE.proprietari(0)
                            Else
                                proprietarioER = Nothing
                            End If
                            aggiornaAnagrafica(unità.Dati_Aggiuntivi.IdProprietario, proprietarioER, idAnagrificheEstratte)

                            If Not IsNothing(intestatarioAPE.proprietari) AndAlso intestatarioAPE.proprietari.Count > 1 Then
                                proprietarioER = intestatarioAPE.proprietari(1)
                            Else
                                proprietarioER = Nothing
                            End If
                            aggiornaAnagrafica(unità.Dati_Aggiuntivi.IdProprietario2, proprietarioER, idAnagrificheEstratte)

                            If Not IsNothing(intestatarioAPE.proprietari) AndAlso intestatarioAPE.proprietari.Count > 2 Then
                                proprietarioER = intestatarioAPE.proprietari(2)
                            Else
                                proprietarioER = Nothing
                            End If
                            aggiornaAnagrafica(unità.Dati_Aggiuntivi.IdProprietario3, proprietarioER, idAnagrificheEstratte)

                            If Not IsNothing(intestatarioAPE.proprietari) AndAlso intestatarioAPE.proprietari.Count > 3 Then
                                proprietarioER = intestatarioAPE.proprietari(3)
                            Else
                                proprietarioER = Nothing
                            End If
                            aggiornaAnagrafica(unità.Dati_Aggiuntivi.IdProprietario4, proprietarioER, idAnagrificheEstratte)

                        End If
                    Next
                Next
            Else
                ' Single-unit case: the first form entry's owners fill the selected unit's four
                ' owner slots by position, passing Nothing where the form has fewer than four.
                Dim proprietarioER As clAnagrafica
                If Not IsNothing(istanzaAPE.paginaAnag.proprietari) AndAlso istanzaAPE.paginaAnag.proprietari.Count > 0 AndAlso Not IsNothing(istanzaAPE.paginaAnag.proprietari(0).proprietari) AndAlso istanzaAPE.paginaAnag.proprietari(0).proprietari.Count > 0 Then
                    proprietarioER = istanzaAPE.paginaAnag.proprietari(0).proprietari(0)
                Else
                    proprietarioER = Nothing
                End If
                aggiornaAnagrafica(unita.Dati_Aggiuntivi.IdProprietario, proprietarioER, idAnagrificheEstratte)
                If Not IsNothing(istanzaAPE.paginaAnag.proprietari) AndAlso istanzaAPE.paginaAnag.proprietari.Count > 0 AndAlso Not IsNothing(istanzaAPE.paginaAnag.proprietari(0).proprietari) AndAlso istanzaAPE.paginaAnag.proprietari(0).proprietari.Count > 1 Then
                    proprietarioER = istanzaAPE.paginaAnag.proprietari(0).proprietari(1)
                Else
                    proprietarioER = Nothing
                End If
                aggiornaAnagrafica(unita.Dati_Aggiuntivi.IdProprietario2, proprietarioER, idAnagrificheEstratte)
                If Not IsNothing(istanzaAPE.paginaAnag.proprietari) AndAlso istanzaAPE.paginaAnag.proprietari.Count > 0 AndAlso Not IsNothing(istanzaAPE.paginaAnag.proprietari(0).proprietari) AndAlso istanzaAPE.paginaAnag.proprietari(0).proprietari.Count > 2 Then
                    proprietarioER = istanzaAPE.paginaAnag.proprietari(0).proprietari(2)
                Else
                    proprietarioER = Nothing
                End If
                aggiornaAnagrafica(unita.Dati_Aggiuntivi.IdProprietario3, proprietarioER, idAnagrificheEstratte)
                If Not IsNothing(istanzaAPE.paginaAnag.proprietari) AndAlso istanzaAPE.paginaAnag.proprietari.Count > 0 AndAlso Not IsNothing(istanzaAPE.paginaAnag.proprietari(0).proprietari) AndAlso istanzaAPE.paginaAnag.proprietari(0).proprietari.Count > 3 Then
                    proprietarioER = istanzaAPE.paginaAnag.proprietari(0).proprietari(3)
                Else
                    proprietarioER = Nothing
                End If
                aggiornaAnagrafica(unita.Dati_Aggiuntivi.IdProprietario4, proprietarioER, idAnagrificheEstratte)
            End If

        End If

        ' For Lombardia, when the last GUID is the selected unit, administrator and manager go to
        ' that unit; otherwise both go to the project and the manager is also copied to every
        ' unit. Other regions write both on the selected unit.
        If prog.IsLombardia Then
            If guidInfoAlEdificio = unita.GUID Then
                aggiornaAnagrafica(unita.Dati_Aggiuntivi.idAmministratore, istanzaAPE.paginaAnag.amministratore, idAnagrificheEstratte)
                aggiornaAnagrafica(unita.Dati_Aggiuntivi.IdResponsabile, istanzaAPE.paginaAnag.responsabile, idAnagrificheEstratte)
            Else
                aggiornaAnagrafica(prog.IDAmministratore, istanzaAPE.paginaAnag.amministratore, idAnagrificheEstratte)
                aggiornaAnagrafica(prog.IdResponsabile, istanzaAPE.paginaAnag.responsabile, idAnagrificheEstratte)
                For Each v As UnitàImmobiliare In edificio.UnitàImmobiliari
                    aggiornaAnagrafica(v.Dati_Aggiuntivi.IdResponsabile, istanzaAPE.paginaAnag.responsabile, idAnagrificheEstratte)
                Next
            End If


        Else
            aggiornaAnagrafica(unita.Dati_Aggiuntivi.idAmministratore, istanzaAPE.paginaAnag.amministratore, idAnagrificheEstratte)
            aggiornaAnagrafica(unita.Dati_Aggiuntivi.IdResponsabile, istanzaAPE.paginaAnag.responsabile, idAnagrificheEstratte)

        End If

        ' Designers, works director and builder are stored at project level in every case.
        aggiornaAnagrafica(prog.IDProgettistaArchitettonico, istanzaAPE.paginaAnag.progArchitettonico, idAnagrificheEstratte)
        aggiornaAnagrafica(prog.IDProgettistaIlluminazione, istanzaAPE.paginaAnag.progElettrico, idAnagrificheEstratte)
        aggiornaAnagrafica(prog.IDProgettistaSistemaRicambioAria, istanzaAPE.paginaAnag.progMeccanico, idAnagrificheEstratte)
        aggiornaAnagrafica(prog.IDProgettistaImpiantiTermici, istanzaAPE.paginaAnag.progImpianti, idAnagrificheEstratte)
        aggiornaAnagrafica(prog.IDDirettoreLavoriImpiantiTermici, istanzaAPE.paginaAnag.dirLavori, idAnagrificheEstratte)
        aggiornaAnagrafica(prog.IDCostruttore, istanzaAPE.paginaAnag.costruttore, idAnagrificheEstratte)


    End Sub

End Class
End Namespace
