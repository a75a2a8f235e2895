' Fills a clApeHtml energy-certificate model page by page. It sets the general data and regional
' logo, then page 1 (identity, cadastral data, services, performance images) and page 2
' (consumption per energy carrier, global indices, renovation scenarios). Page 3 holds envelope
' and plant values, page 4 notes, certifier and inspections, then a region-dependent extra page
' and the people linked to the building. Inputs are the partial class's own state (risultati_2013,
' GUID, interoEdificio, folderTemp, the REN scenario objects and the Emilia-Romagna input
' instances) plus the global project and building in ClGlobal. The unit chosen early on, ui, and
' its additional data dg feed most later sections, so that choice must run before everything that
' reads them. Lombardia reads many values from the CENED calculation object instead of
' risultati_2013, while Trento and Emilia-Romagna add their own blocks.
Option Explicit On
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.confrontoTermolog
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Progetto

Namespace Elementi
Partial Public Class Attestato

    ''' <summary>
    ''' Builds the HTML certificate model from risultati_2013, the global project and building, and
    ''' the unit chosen by GUID. apeConvenevlarix marks an ante or post Superbonus certificate: it
    ''' overrides the release reason, drops the project image and skips the renovation scenarios.
    ''' isAQE switches the Emilia-Romagna extra fields and owner handling.
    ''' </summary>
    Public Function daRisultatiAIstanzaAPEHtml(DatiGenerali As DatiGeneraliPerStampa, apeConvenevlarix As Boolean, apeAnte As Boolean, isAQE As Boolean) As clApeHtml
        ' With this setting a runtime error in any statement sends execution to the next
        ' statement. A missing unit, an absent image file or a Nothing CENED output therefore
        ' leaves the affected model fields at their defaults instead of stopping the build. Code
        ' added to this method will not see exceptions surface either.
        On Error Resume Next

        ' Loads the heated zones for the whole building when heating is centralised or the project
        ' is Superbonus, and only those of the unit identified by GUID otherwise. The
        ' Emilia-Romagna AQE block further down prints interior temperatures and humidity from the
        ' first element of this collection, so this filter decides whose zone values appear.
        ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(Archivi.ClGlobal.prog, folderTemp, False)
        If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, Archivi.ClGlobal.edificio, "", False, False, False)
        ElseIf Archivi.ClGlobal.prog.SuperBonus Then
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, Archivi.ClGlobal.edificio, "", False, False, False)
        Else
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Archivi.ClGlobal.edificio, GUID, False, False, False)
        End If

        ' The function's return variable is used as the model being built; every later assignment
        ' writes into this single instance, which the method returns at the end.
        daRisultatiAIstanzaAPEHtml = New clApeHtml
        daRisultatiAIstanzaAPEHtml.generali.codiceIdentificativo = Archivi.ClGlobal.prog.NCertificato
        ' When the stored expiry renders as an empty string, the certificate shows a validity of
        ' ten years from the moment the model is built. IIf evaluates both branches, so DateAdd
        ' runs even when the stored date is the one kept.
        daRisultatiAIstanzaAPEHtml.generali.validoFino = IIf(Archivi.ClGlobal.prog.DataScadenzaCertificato.ToString = "", DateAdd(DateInterval.Year, 10, Now), Archivi.ClGlobal.prog.DataScadenzaCertificato)

        Dim nomeRegione As String = ""
        ' Picks the suffix of the regional logo file name. The six listed regions use fixed
        ' suffixes and, for three of them, also set the region flag the template reads. Any other
        ' region falls back to its own name in lowercase, so a region named Lazio would look for
        ' logo_lazio.png.
        Select Case Archivi.ClGlobal.prog.istanzaComune.IDRegione
            Case Archivi.Elementi.Comune.E_ID_REGIONE.VALLE_D_AOSTA
                nomeRegione = "valdaosta"
            Case Archivi.Elementi.Comune.E_ID_REGIONE.Trentino_Alto_Adige
                nomeRegione = "sudtirolo"
            Case Archivi.Elementi.Comune.E_ID_REGIONE.FRIULI_VENEZIA_GIULIA
                nomeRegione = "friuli"
            Case Archivi.Elementi.Comune.E_ID_REGIONE.EMILIA_ROMAGNA
                nomeRegione = "emilia"
                ' The Emilia flag copies the project setting rather than just following the
                ' municipality's region, while Liguria and Piemonte are flagged as soon as the
                ' municipality lies in them.
                daRisultatiAIstanzaAPEHtml.generali.isEmilia = Archivi.ClGlobal.prog.IsEmiliaRomagna
            Case Archivi.Elementi.Comune.E_ID_REGIONE.LIGURIA
                nomeRegione = "liguria"
                daRisultatiAIstanzaAPEHtml.generali.isLiguria = True
            Case Archivi.Elementi.Comune.E_ID_REGIONE.PIEMONTE
                nomeRegione = "piemonte"
                daRisultatiAIstanzaAPEHtml.generali.isPiemonte = True
            Case Else
                nomeRegione = Archivi.ClGlobal.prog.istanzaComune.Regione.ToLower
        End Select
        ' The logo is embedded as a base64 PNG data URI, so the HTML carries its image inline.
        ' When no matching file exists, Logo_Regione stays unset and the template shows no logo.
        Dim img As String = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti, "logo_" & nomeRegione & ".png")
        If System.IO.File.Exists(img) Then
            daRisultatiAIstanzaAPEHtml.generali.Logo_Regione = "data:image/png;base64," & ImageToBase64(Strumenti.Immagini.CaricaImmagine(img), Drawing.Imaging.ImageFormat.Png)
        End If

        ' cened marks a Lombardia project and switches the template to the CENED layout.
        daRisultatiAIstanzaAPEHtml.generali.cened = Archivi.ClGlobal.prog.IsLombardia
        ' cenedSU is true when the GUID returned by GetLastGUID differs from the building GUID.
        ' The same comparison, kept later in celi, decides whether cadastral data, owners, notes
        ' and administrator come from the building or from a single unit.
        daRisultatiAIstanzaAPEHtml.generali.cenedSU = CENED20.ClCENED_Plus_2_0.GetLastGUID() <> Archivi.ClGlobal.edificio.GUID
        daRisultatiAIstanzaAPEHtml.generali.interoEdificio = interoEdificio
        daRisultatiAIstanzaAPEHtml.generali.apeConvenevlarix = apeConvenevlarix

        daRisultatiAIstanzaAPEHtml.generali.isTrento = Archivi.ClGlobal.prog.IsTrento

        ' Placeholders are enabled for every certificate built by this method, whatever the region
        ' or certificate kind.
        daRisultatiAIstanzaAPEHtml.opzioni.segnapostoAbilitati = True

        Dim ui As Archivi.Edificio.UnitàImmobiliare
        Dim dg As Archivi.cl_Dati_Aggiuntivi

        ' Chooses the unit whose data describe the certificate. Centralised heating takes the
        ' first unit for a whole-building certificate and the unit matching GUID otherwise;
        ' Superbonus always takes the first unit; every other case takes the unit matching GUID.
        ' If Find returns Nothing, the Clone call fails and is skipped, ui and dg stay Nothing,
        ' and every field later read through them keeps its default.
        If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            ' SE IL RISCALDAMENTO E' CENTRALIZZATO, SI PRENDONO I DATI DELL'EDIFICIO
            If interoEdificio Then
                ui = Archivi.ClGlobal.edificio.UnitàImmobiliari(0).Clone()
            Else
                ui = Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(GUID).Clone()
            End If
        ElseIf Archivi.ClGlobal.prog.SuperBonus Then
            ' IN CASO DI SUPERBONUS, SI PRENDONO I DATI DELL'EDIFICIO
            ui = Archivi.ClGlobal.edificio.UnitàImmobiliari(0).Clone()
        Else
            ' NEGLI ALTRI CASI PRENDO I DATI DELL'UNITA' IMMOBILIARE
            ui = Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(GUID).Clone()
        End If
        ' dg is the chosen unit's additional data; floor, internal number, notes, inspections,
        ' owner ids and window choices are all read from it further down.
        dg = ui.Dati_Aggiuntivi

        ' Prepares cadastral data for the building-level branch of the cadastral block. Superbonus
        ' always uses the project's building data. Otherwise the unit whose GUID equals
        ' risultati_2013.GUID_Certificazione has its additional data wrapped into a building-data
        ' object, and the project's building data apply only when no such unit is found.
        Dim datiCatastali As Archivi.cl_Dati_Aggiuntivi_Edificio = Nothing
        If Archivi.ClGlobal.prog.SuperBonus Then
            ' IN CASO DI SUPERBONUS, SI PRENDONO I DATI DELL'EDIFICIO
            datiCatastali = Archivi.ClGlobal.prog.Dati_Aggiuntivi_Edificio
        Else
            If Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(risultati_2013.GUID_Certificazione) Is Nothing Then
                datiCatastali = Archivi.ClGlobal.prog.Dati_Aggiuntivi_Edificio
            Else
                datiCatastali = New Archivi.cl_Dati_Aggiuntivi_Edificio(Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(risultati_2013.GUID_Certificazione).Dati_Aggiuntivi)
            End If
        End If

        Dim calcoloRel As Termolog.CENED_2_0.calcolo = Nothing
        Dim datiOutput As Termolog.CENED_2_0.datiOutput = Nothing
        ' Only Lombardia loads the CENED calculation for GUID. datiOutput then supplies areas,
        ' volumes, the winter and summer indicators and the page 3 envelope values, and calcoloRel
        ' supplies exported energy and the plant table. Outside Lombardia both stay Nothing and
        ' are read nowhere.
        If Archivi.ClGlobal.prog.IsLombardia Then
            ' Calcolo di rel
            calcoloRel = CENED20.ClCENED_Plus_2_0.GetCalcoloRel(GUID)
            datiOutput = calcoloRel.datiOutput
        End If

        ' PAGINA 1
        If Archivi.ClGlobal.prog.IsLombardia Then
            ' Lombardia takes residential or not from the CENED result flag. The certificate
            ' object is a plain number: 1 ticks Cen, 2 ticks Gup and 3 ticks Aut, so a value of 2
            ' marks a group of units and any other value ticks none of them.
            daRisultatiAIstanzaAPEHtml.pagina1.Res = risultati_2013.ResidenzialeCENED2
            daRisultatiAIstanzaAPEHtml.pagina1.NonRes = Not risultati_2013.ResidenzialeCENED2
            daRisultatiAIstanzaAPEHtml.pagina1.Cen = Archivi.ClGlobal.prog.OggettoAttestato = 1
            daRisultatiAIstanzaAPEHtml.pagina1.Aut = Archivi.ClGlobal.prog.OggettoAttestato = 3
            daRisultatiAIstanzaAPEHtml.pagina1.Gup = Archivi.ClGlobal.prog.OggettoAttestato = 2
            daRisultatiAIstanzaAPEHtml.pagina1.classEdificioSoloCodice = Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(risultati_2013.Classificazione)
        Else
            ' A whole-building certificate over more than one unit takes the project's current
            ' class, shifted down by one before conversion to the code, so a current class of 1
            ' becomes index 0. A single-unit building, or a certificate for one unit, uses the
            ' chosen unit's destination of use instead.
            If interoEdificio AndAlso Archivi.ClGlobal.edificio.UnitàImmobiliari.Count <> 1 Then
                daRisultatiAIstanzaAPEHtml.pagina1.Res = Archivi.ClGlobal.prog.E_Residenziale
                daRisultatiAIstanzaAPEHtml.pagina1.NonRes = Not Archivi.ClGlobal.prog.E_Residenziale
                daRisultatiAIstanzaAPEHtml.pagina1.classEdificioSoloCodice = Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(Archivi.ClGlobal.prog.GetClassCorrente - 1)
            Else
                daRisultatiAIstanzaAPEHtml.pagina1.Res = ui.E_Residenziale(Archivi.ClGlobal.prog)
                daRisultatiAIstanzaAPEHtml.pagina1.NonRes = Not ui.E_Residenziale(Archivi.ClGlobal.prog)
                ' For destination E_1_1 with an existing subclassification, the subclass replaces
                ' the ENEA class; a subclassification of 3 gives index 2. Every other destination,
                ' with or without subclassification, maps to its ENEA class minus one.
                Dim idx As Integer
                If Archivi.Edificio.clZonaRiscaldata_11300.SubClassificazione_Esiste(ui.function_DestinazioneUso(Archivi.ClGlobal.prog)) Then
                    If ui.function_DestinazioneUso(Archivi.ClGlobal.prog) = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1 Then
                        idx = CInt(ui.function_SubClassificazione(Archivi.ClGlobal.prog)) - 1
                    Else
                        idx = Archivi.clProgetto.GetClassificazioneENEA(ui.function_DestinazioneUso(Archivi.ClGlobal.prog)) - 1
                    End If
                Else
                    idx = Archivi.clProgetto.GetClassificazioneENEA(ui.function_DestinazioneUso(Archivi.ClGlobal.prog)) - 1
                End If

                daRisultatiAIstanzaAPEHtml.pagina1.classEdificioSoloCodice = Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(idx)
            End If

            ' Outside Lombardia the three object ticks compare one APE2015 enum value, so at most
            ' one of Cen, Aut and Gup is true.
            daRisultatiAIstanzaAPEHtml.pagina1.Cen = Archivi.ClGlobal.prog.APE2015_OggettoAttestato = Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO
            daRisultatiAIstanzaAPEHtml.pagina1.Aut = Archivi.ClGlobal.prog.APE2015_OggettoAttestato = Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
            daRisultatiAIstanzaAPEHtml.pagina1.Gup = Archivi.ClGlobal.prog.APE2015_OggettoAttestato = Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA

        End If

        ' School building code and number of units are copied for every region as stored in the
        ' project.
        daRisultatiAIstanzaAPEHtml.pagina1.codiceScuola = Archivi.ClGlobal.prog.codiceEdificioScolastico

        daRisultatiAIstanzaAPEHtml.pagina1.nUnitaImm = Archivi.ClGlobal.prog.APE2015_NumeroUnitaImmobiliari

        ' Each release-reason tick compares the same MotivoRilascio value, so before the override
        ' below at most one tick is set; altroStr carries the free text meant for the Altro
        ' choice.
        daRisultatiAIstanzaAPEHtml.pagina1.nuovaCostruzione = Archivi.ClGlobal.prog.MotivoRilascio = Archivi.clProgetto.E_MOTIVAZIONE_RILASCIO.Nuova_costruzione
        daRisultatiAIstanzaAPEHtml.pagina1.passaggioProp = Archivi.ClGlobal.prog.MotivoRilascio = Archivi.clProgetto.E_MOTIVAZIONE_RILASCIO.Passaggio_di_proprieta
        daRisultatiAIstanzaAPEHtml.pagina1.locazione = Archivi.ClGlobal.prog.MotivoRilascio = Archivi.clProgetto.E_MOTIVAZIONE_RILASCIO.Locazione
        daRisultatiAIstanzaAPEHtml.pagina1.ristruttImp = Archivi.ClGlobal.prog.MotivoRilascio = Archivi.clProgetto.E_MOTIVAZIONE_RILASCIO.RISTRUTTURAZIONE_IMPORTANTE
        daRisultatiAIstanzaAPEHtml.pagina1.riqEner = Archivi.ClGlobal.prog.MotivoRilascio = Archivi.clProgetto.E_MOTIVAZIONE_RILASCIO.Riqualificazione_energetica
        daRisultatiAIstanzaAPEHtml.pagina1.altro = Archivi.ClGlobal.prog.MotivoRilascio = Archivi.clProgetto.E_MOTIVAZIONE_RILASCIO.Altro
        daRisultatiAIstanzaAPEHtml.pagina1.altroStr = Archivi.ClGlobal.prog.MotivoRilascio_ALTRO

        ' Ante and post Superbonus certificates tick Altro and replace its text with the ante or
        ' post wording chosen by apeAnte. The tick already set from MotivoRilascio is not cleared.
        If apeConvenevlarix Then
            ' SE L'APE E' CONVENEVLARIX SOVRASCRIVO:
            daRisultatiAIstanzaAPEHtml.pagina1.altro = True
            If apeAnte Then
                daRisultatiAIstanzaAPEHtml.pagina1.altroStr = "SUPERBONUS ANTE INTERVENTO"
            Else
                daRisultatiAIstanzaAPEHtml.pagina1.altroStr = "SUPERBONUS POST INTERVENTO"
            End If
        End If

        ' The project photo is looked up in the temporary folder. A non-PNG file is converted and
        ' the path is switched to the same name with a .png extension, so photo.jpg is then read
        ' as photo.png. The image is resized with 100 and embedded as PNG; if no PNG exists after
        ' conversion, fotoEdificio stays unset.
        img = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog.Immagine)
        If System.IO.File.Exists(img) Then
            If System.IO.Path.GetExtension(img).ToLower <> ".png" Then
                Strumenti.Immagini.ConvertiInPNG(img)
                img = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, System.IO.Path.GetFileNameWithoutExtension(img) & ".png")
            End If
            If System.IO.File.Exists(img) Then
                Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(img), 100)
                daRisultatiAIstanzaAPEHtml.pagina1.fotoEdificio = "data:image/png;base64," & ImageToBase64(Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(img), 100), Drawing.Imaging.ImageFormat.Png)
            End If
        End If

        ' Region, municipality, province, street and house number come from the DatiGenerali
        ' argument, while floor and internal number come from the chosen unit's dg.
        daRisultatiAIstanzaAPEHtml.pagina1.Regione = DatiGenerali.DatiProgetto.istanzaComune.Regione
        daRisultatiAIstanzaAPEHtml.pagina1.Comune = DatiGenerali.DatiProgetto.istanzaComune.Nome
        daRisultatiAIstanzaAPEHtml.pagina1.Provincia = DatiGenerali.DatiProgetto.istanzaComune.Provincia
        daRisultatiAIstanzaAPEHtml.pagina1.IndirizzoEdificio = DatiGenerali.DatiProgetto.Indirizzo
        daRisultatiAIstanzaAPEHtml.pagina1.NCivico = DatiGenerali.DatiProgetto.NCivico
        daRisultatiAIstanzaAPEHtml.pagina1.nPiano = dg.NPiano
        daRisultatiAIstanzaAPEHtml.pagina1.Interno = dg.Interno

        ' Only when both latitude and longitude are empty or parse to zero are the municipality's
        ' coordinates written back into DatiGenerali, rounded to six decimals. Str is used because
        ' it always writes a period as the decimal separator, whatever the culture. A project with
        ' its own latitude but no longitude keeps its values.
        If (DatiGenerali.DatiProgetto.CoordinateGISLat = "" OrElse CDbl(DatiGenerali.DatiProgetto.CoordinateGISLat) = 0) AndAlso
           (DatiGenerali.DatiProgetto.CoordinateGISLon = "" OrElse CDbl(DatiGenerali.DatiProgetto.CoordinateGISLon) = 0) Then
            ' SE NON ho le coordinate inserite manualmente, prendo quelle associate al comune
            DatiGenerali.DatiProgetto.CoordinateGISLat = Str(Math.Round(Archivi.ClGlobal.prog.istanzaComune.Latitudine_sessagesimale, 6))
            DatiGenerali.DatiProgetto.CoordinateGISLon = Str(Math.Round(Archivi.ClGlobal.prog.istanzaComune.Longitudine_sessagesimale, 6))
        End If

        ' Both coordinates are normalised to a period and at least six decimals, but the block
        ' runs only when latitude is not empty. For example "45,07" becomes "45.07",
        ' CountCharsAfter reports two characters after the dot, and four zeros give "45.070000".
        ' "9" becomes "9.000000", and longer decimals are left as they are.
        If DatiGenerali.DatiProgetto.CoordinateGISLat <> "" Then
            daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLat = DatiGenerali.DatiProgetto.CoordinateGISLat.Replace(",", ".")
            If Not daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLat.Contains(".") Then
                daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLat &= ".000000"
            Else
                Dim decimali As Integer = ctrApeHtml.CountCharsAfter(daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLat, "."c)
                If decimali < 6 Then
                    decimali = 6 - decimali
                    For i As Integer = 1 To decimali
                        daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLat &= "0"
                    Next
                End If
            End If
            ' Longitude goes through the same comma replacement and zero padding as latitude.
            daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLon = DatiGenerali.DatiProgetto.CoordinateGISLon.Replace(",", ".")
            If Not daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLon.Contains(".") Then
                daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLon &= ".000000"
            Else
                Dim decimali As Integer = ctrApeHtml.CountCharsAfter(daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLon, "."c)
                If decimali < 6 Then
                    decimali = 6 - decimali
                    For i As Integer = 1 To decimali
                        daRisultatiAIstanzaAPEHtml.pagina1.CoordinateGISLon &= "0"
                    Next
                End If
            End If
        End If

        ' 6.	Zona climatica
        daRisultatiAIstanzaAPEHtml.pagina1.zonaClimatica_Lettera = Archivi.Elementi.Comune.DaIndexAZona(Archivi.ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE).ToString
        ' 7.	Anno
        daRisultatiAIstanzaAPEHtml.pagina1.annoEdificio = Archivi.ClGlobal.prog.AnnoCostruzione
        ' An interval of zero means the exact construction year is known. Any other value ticks
        ' the "not known" box and selects the combo entry one below it, so an interval of 4
        ' selects entry 3.
        If Archivi.ClGlobal.prog.AnnoCostruzione_Intervallo = 0 Then
            daRisultatiAIstanzaAPEHtml.pagina1.annoEdificioNonSo = False
        Else
            daRisultatiAIstanzaAPEHtml.pagina1.annoEdificioNonSo = True
            daRisultatiAIstanzaAPEHtml.pagina1.annoEdificioCombo = Archivi.ClGlobal.prog.AnnoCostruzione_Intervallo - 1
        End If

        ' 8.	Superficie
        If Archivi.ClGlobal.prog.IsLombardia Then
            ' Lombardia takes heated and cooled useful areas and gross volumes from the CENED
            ' output. Other regions take them from risultati_2013. Both formats give one decimal
            ' with thousand grouping, so 1234.56 prints as 1,234.6 under an English culture.
            daRisultatiAIstanzaAPEHtml.pagina1.SUtile = Format(datiOutput.s_u_h, "#,##0.0")
            daRisultatiAIstanzaAPEHtml.pagina1.SUtileRaff = Format(datiOutput.s_u_c, "#,##0.0")
            daRisultatiAIstanzaAPEHtml.pagina1.VolLordoEd = Format(datiOutput.v_l_h, "#,##0.0")
            daRisultatiAIstanzaAPEHtml.pagina1.VolLordoRaff = Format(datiOutput.v_l_c, "#,##0.0")
        Else
            daRisultatiAIstanzaAPEHtml.pagina1.SUtile = risultati_2013.SNetta_H.ToString("N1")
            daRisultatiAIstanzaAPEHtml.pagina1.SUtileRaff = risultati_2013.SNetta_C.ToString("N1")
            daRisultatiAIstanzaAPEHtml.pagina1.VolLordoEd = risultati_2013.VLordo_H.ToString("N1")
            daRisultatiAIstanzaAPEHtml.pagina1.VolLordoRaff = risultati_2013.VLordo_C.ToString("N1")
        End If

        ' 9. Riferimenti Catastali
        ' Comune
        daRisultatiAIstanzaAPEHtml.pagina1.comuneCatastale = Archivi.ClGlobal.prog.ComuneCatastale

        ' celi keeps the last CENED GUID for the cadastral, owner and administrator choices.
        ' Section, sheet, parcel and sub-units come from datiCatastali for a whole-building
        ' certificate over more than one unit, or for a Lombardia certificate whose celi equals
        ' the building GUID. In all other cases they come from the chosen unit.
        Dim celi As String = CENED20.ClCENED_Plus_2_0.GetLastGUID()
        Dim altriSub As Archivi.SubAlterni = Nothing
        If (interoEdificio AndAlso Archivi.ClGlobal.edificio.UnitàImmobiliari.Count > 1) OrElse (Archivi.ClGlobal.prog.IsLombardia AndAlso celi = Archivi.ClGlobal.edificio.GUID) Then
            daRisultatiAIstanzaAPEHtml.pagina1.sezione = datiCatastali.SezUrbana
            daRisultatiAIstanzaAPEHtml.pagina1.foglio = datiCatastali.Foglio
            daRisultatiAIstanzaAPEHtml.pagina1.particella = datiCatastali.Particella
            altriSub = datiCatastali.Subalterni
        Else
            daRisultatiAIstanzaAPEHtml.pagina1.sezione = ui.Dati_Aggiuntivi.SezUrbana
            daRisultatiAIstanzaAPEHtml.pagina1.foglio = ui.Dati_Aggiuntivi.Foglio
            daRisultatiAIstanzaAPEHtml.pagina1.particella = ui.Dati_Aggiuntivi.Particella
            altriSub = ui.Dati_Aggiuntivi.GetSubalterni()
        End If

        ' In Academy mode the sub-units are replaced by a single "-" entry, whatever the cadastral
        ' data hold.
        If Strumenti.AbilitazioneCache.Cache.Academy Then
            altriSub = New Archivi.SubAlterni("-")
        End If

        ' The template has four from/to sub-unit ranges. DaSub and ASub are read at the same
        ' index, so ASub needs at least as many items as DaSub, and ranges past the fourth are not
        ' printed. With two ranges, only the first two pairs are filled.
        If Not IsNothing(altriSub.DaSub) Then
            If altriSub.DaSub.Count > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina1.subDA1 = altriSub.DaSub(0)
                daRisultatiAIstanzaAPEHtml.pagina1.subA1 = altriSub.ASub(0)
            End If

            If altriSub.DaSub.Count > 1 Then
                daRisultatiAIstanzaAPEHtml.pagina1.subDA2 = altriSub.DaSub(1)
                daRisultatiAIstanzaAPEHtml.pagina1.subA2 = altriSub.ASub(1)
            End If

            If altriSub.DaSub.Count > 2 Then
                daRisultatiAIstanzaAPEHtml.pagina1.subDA3 = altriSub.DaSub(2)
                daRisultatiAIstanzaAPEHtml.pagina1.subA3 = altriSub.ASub(2)
            End If

            If altriSub.DaSub.Count > 3 Then
                daRisultatiAIstanzaAPEHtml.pagina1.subDA4 = altriSub.DaSub(3)
                daRisultatiAIstanzaAPEHtml.pagina1.subA4 = altriSub.ASub(3)
            End If
        End If

        ' Additional sub-units are passed on as a list only when there is at least one; otherwise
        ' the model keeps its own default.
        If altriSub.AltriSub.Count > 0 Then
            daRisultatiAIstanzaAPEHtml.pagina1.altriSub = altriSub.AltriSub
        End If

        ' 10. Destinazione d'uso

        Dim Res As Boolean = risultati_2013.E_Residenziale(True, False)
        ' Each service tick is first computed from the unit or project and then overridden in
        ' order, the last assignment winning. In Superbonus designer mode the ante-operam presence
        ' flags replace the computed value. Winter heating has no check of its own and stays true
        ' unless designer mode says otherwise.
        Dim Bool As Boolean = True

        If Archivi.ClGlobal.prog.SuperBonusProgettista Then
            Bool = Archivi.ClGlobal.prog.AnteOperam.RISC_Presente
        End If
        daRisultatiAIstanzaAPEHtml.pagina1.climInvernale = Bool
        ' Summer cooling is taken from HaClimatizzazioneEstiva for the certificate GUID, unlike
        ' the other services, which are checked on the chosen unit.
        Bool = HaClimatizzazioneEstiva(GUID)
        If Archivi.ClGlobal.prog.SuperBonusProgettista Then
            Bool = Archivi.ClGlobal.prog.AnteOperam.RAFF_Presente
        End If
        daRisultatiAIstanzaAPEHtml.pagina1.climEstiva = Bool
        Bool = VentilazioneMeccanica(ui)
        If Archivi.ClGlobal.prog.SuperBonusProgettista Then
            Bool = Archivi.ClGlobal.prog.AnteOperam.VENT_Presente
        End If
        ' Ventilation is the only service where certifier mode also switches to the ante-operam
        ' flag, so either Superbonus role prints the ante-operam state.
        If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
            Bool = Archivi.ClGlobal.prog.AnteOperam.VENT_Presente
        End If
        daRisultatiAIstanzaAPEHtml.pagina1.ventMeccanica = Bool
        ' Hot water has three layers: HaACS for the unit, then in any Superbonus mode the negation
        ' of the "no DHW system" flag, then in designer mode the ante-operam flag. A designer
        ' project with ACS_Presente false therefore prints no hot water, whatever HaACS returned.
        Bool = HaACS(ui)
        If Archivi.ClGlobal.prog.SuperBonus Then
            Bool = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013
        End If
        If Archivi.ClGlobal.prog.SuperBonusProgettista Then
            Bool = Archivi.ClGlobal.prog.AnteOperam.ACS_Presente
        End If
        daRisultatiAIstanzaAPEHtml.pagina1.prodACS = Bool
        ' Lighting and transport follow the plain pattern: the unit check, replaced by the
        ' ante-operam flag only in designer mode.
        Bool = HaILL(ui)
        If Archivi.ClGlobal.prog.SuperBonusProgettista Then
            Bool = Archivi.ClGlobal.prog.AnteOperam.ILL_Presente
        End If
        daRisultatiAIstanzaAPEHtml.pagina1.Illuminazione = Bool
        Bool = HaTRAS(ui)
        If Archivi.ClGlobal.prog.SuperBonusProgettista Then
            Bool = Archivi.ClGlobal.prog.AnteOperam.TRA_Presente
        End If
        daRisultatiAIstanzaAPEHtml.pagina1.Trasporto = Bool

        Dim temp As String = ""
        ' Winter and summer performance pictures are produced only when risultati_2013 holds a
        ' Certificazione_Legge90 object; without it, both picture fields stay empty.
        If risultati_2013.Certificazione_Legge90 IsNot Nothing Then

            ' 14.1 Prestazione energetica inverno
            img = ""
            temp = ""
            ' Lombardia maps the CENED emoticon (contenta, seria, triste) to the high, medium and
            ' low quality picture. Elsewhere a Trento-specific picture is used only for the Trento
            ' decree on an ACE_APE_AQE print, and otherwise the Alto, Medio and Basso indicator
            ' maps to the same three pictures.
            If Archivi.ClGlobal.prog.IsLombardia Then

                Select Case datiOutput.indicatorePrestazioneInvernale

                    Case Termolog.CENED_2_0.emoticonIndicatorePrestazione.faccinaContenta
                        img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA()

                    Case Termolog.CENED_2_0.emoticonIndicatorePrestazione.faccinaSeria
                        img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA()

                    Case Termolog.CENED_2_0.emoticonIndicatorePrestazione.faccinaTriste
                        img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA()

                End Select

            Else

                If Archivi.ClGlobal.prog.Decreto = Archivi.clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO AndAlso qualeStampa = frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE Then
                    img = clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneInverno_TRENTO(folderTemp, GUID, False)
                Else

                    Select Case risultati_2013.Certificazione_Legge90.Indicatore_Fabbricato_Inverno

                        Case Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                            img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA()

                        Case Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                            img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA()

                        Case Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                            img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA()

                    End Select

                End If

            End If


            ' The chosen picture is copied to a file named temp, with the same extension, in the
            ' system temp folder. It is loaded from there, re-encoded as PNG whatever its original
            ' format, and the copy is deleted. If no case matched, img is empty, the copy fails
            ' and the field stays unset.
            temp = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & System.IO.Path.GetExtension(img))

            FileCopy(img, temp)
            If System.IO.File.Exists(temp) Then
                If System.IO.File.Exists(temp) Then
                    daRisultatiAIstanzaAPEHtml.pagina1.Legge90_Immagine_Fabbricato_Inverno = "data:image/png;base64," & ImageToBase64(Strumenti.Immagini.CaricaImmagine(temp), Drawing.Imaging.ImageFormat.Png)
                End If

            End If
            If System.IO.File.Exists(temp) Then System.IO.File.Delete(temp)

            ' 14.2 Prestazione energetica estate
            img = ""
            ' Summer repeats the winter steps with the summer indicator and reuses the same temp
            ' file name, which is why the winter copy is deleted before this point.
            temp = ""

            If Archivi.ClGlobal.prog.IsLombardia Then
                Select Case datiOutput.indicatorePrestazioneEstiva

                    Case Termolog.CENED_2_0.emoticonIndicatorePrestazione.faccinaContenta
                        img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA

                    Case Termolog.CENED_2_0.emoticonIndicatorePrestazione.faccinaSeria
                        img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA

                    Case Termolog.CENED_2_0.emoticonIndicatorePrestazione.faccinaTriste
                        img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA

                End Select

            Else

                If Archivi.ClGlobal.prog.Decreto = Archivi.clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO AndAlso qualeStampa = frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE Then
                    img = clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneEstate_TRENTO(folderTemp, GUID, False)
                Else

                    Select Case risultati_2013.Certificazione_Legge90.Indicatore_Fabbricato_Estate

                        Case Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                            img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA

                        Case Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                            img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA

                        Case Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                            img = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA

                    End Select
                End If
            End If
            temp = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & System.IO.Path.GetExtension(img))
            FileCopy(img, temp)
            If System.IO.File.Exists(temp) Then
                If System.IO.File.Exists(temp) Then
                    daRisultatiAIstanzaAPEHtml.pagina1.Legge90_Immagine_Fabbricato_Estate = "data:image/png;base64," & ImageToBase64(Strumenti.Immagini.CaricaImmagine(temp), Drawing.Imaging.ImageFormat.Png)
                End If
            End If
            If System.IO.File.Exists(temp) Then System.IO.File.Delete(temp)

        End If

        ' 15.A Selezione lo stato legislativo dell'edificio
        img = Archivi.clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90(folderTemp, GUID)
        ' The decree-compliance picture named for the certificate GUID is embedded the same way.
        ' Any leftover temp file is removed before copying, and this copy stays in place until the
        ' next picture block removes it.
        If System.IO.File.Exists(img) Then
            temp = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & System.IO.Path.GetExtension(img))
            If System.IO.File.Exists(temp) Then System.IO.File.Delete(temp)
            FileCopy(img, temp)
            If System.IO.File.Exists(temp) Then
                daRisultatiAIstanzaAPEHtml.pagina1.Legge90_Immagine_Certificazione = "data:image/png;base64," & ImageToBase64(Strumenti.Immagini.CaricaImmagine(temp), Drawing.Imaging.ImageFormat.Png)
            End If
        End If

        ' 15.B Selezione dello STATO PROGETTO 

        If apeConvenevlarix Then
            ' Ante and post Superbonus certificates carry no global project performance picture;
            ' Legge90_Immagine_Progetto then stays unset.
            img = ""
        Else

            ' Otherwise the picture is named for the unit GUID. For centralised heating with
            ' several units outside Lombardia, the building GUID replaces it, so every unit shows
            ' the building's picture.
            img = clCertificazione_Immagini_Legge90.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_PRO(folderTemp, GUID, False)
            If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso Archivi.ClGlobal.edificio.UnitàImmobiliari.Count > 1 AndAlso Not Archivi.ClGlobal.prog.IsLombardia Then
                ' PER PIAMONTE, EMILIA-ROMAGNA ED EVENTUALMENTE LIGURIA (CASO CENTRALIZZATO) SI FA RIFERIMENTO ALL'EDIFICIO
                img = clCertificazione_Immagini_Legge90.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_PRO(folderTemp, Archivi.ClGlobal.edificio.GUID, False)
            End If
        End If

        If System.IO.File.Exists(img) Then
            temp = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & System.IO.Path.GetExtension(img))
            If System.IO.File.Exists(temp) Then System.IO.File.Delete(temp)
            FileCopy(img, temp)
            If System.IO.File.Exists(temp) Then
                daRisultatiAIstanzaAPEHtml.pagina1.Legge90_Immagine_Progetto = "data:image/png;base64," & ImageToBase64(Strumenti.Immagini.CaricaImmagine(temp), Drawing.Imaging.ImageFormat.Png)
            End If
        End If
        ' The nearly-zero-energy flag is copied from the project as a plain boolean.
        daRisultatiAIstanzaAPEHtml.pagina1.nzeb = Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero

        ' 2.-
        For idx As Integer = 0 To ui.Dati_Aggiuntivi.DatiCatastaliGraffati.Count - 1
            ' Every grafted cadastral entry of the chosen unit becomes one row, in list order,
            ' with municipality, cadastral code, section, sheet, parcel and sub-unit.
            Dim datoCatastale As Archivi.cl_DatiCatastali = ui.Dati_Aggiuntivi.DatiCatastaliGraffati.Item(idx)
            daRisultatiAIstanzaAPEHtml.pagina1.datiCatGraffati.Add(New APE_DatiGraffati(datoCatastale.ComuneCatastale, datoCatastale.CodiceCatastale, datoCatastale.Sezione, datoCatastale.Foglio, datoCatastale.Particella, datoCatastale.SubAlterno))
            datoCatastale = Nothing
        Next

        ' Global total EP is printed with two decimals, while degree days are copied from the
        ' municipality as stored.
        daRisultatiAIstanzaAPEHtml.pagina1.Ep_gl_tot = risultati_2013.Ep_gl_tot.ToString("N2")
        ' Gradi Giorno

        daRisultatiAIstanzaAPEHtml.pagina1.GradiGiorno = Archivi.ClGlobal.prog.istanzaComune.GradiGiorno
        ' Trento adds the municipality's cadastral category and the blower-door block. Limit,
        ' measured value and date start as "-". The limit is printed as "limit / penalisation
        ' limit" only when the test is mandatory; the measured value, with one decimal, and the
        ' test date appear only when a test was done.
        If Archivi.ClGlobal.prog.IsTrento Then
            daRisultatiAIstanzaAPEHtml.pagina1.Comune_CategoriaCatastale = Archivi.ClGlobal.prog.istanzaComune.CategoriaCatastale
            daRisultatiAIstanzaAPEHtml.pagina1.ObbligoBlowerDoorTest = IIf(risultati_2013.Certificazione_Legge90_TRENTO.BlowerTest_Obbligatorio, "Sì", "No")
            daRisultatiAIstanzaAPEHtml.pagina1.ValoreLimiteBlowerDoorTest = "-"
            daRisultatiAIstanzaAPEHtml.pagina1.ValoreMisuratoBlowerDoorTest = "-"
            daRisultatiAIstanzaAPEHtml.pagina1.DataBlowerDoorTest = "-"

            If risultati_2013.Certificazione_Legge90_TRENTO.BlowerTest_Obbligatorio Then
                daRisultatiAIstanzaAPEHtml.pagina1.ValoreLimiteBlowerDoorTest = risultati_2013.Certificazione_Legge90_TRENTO.N50lim_BlowerTest & " / " & risultati_2013.Certificazione_Legge90_TRENTO.N50limPenalizzazione_BlowerTest
            End If

            If risultati_2013.Certificazione_Legge90_TRENTO.BlowerTest Then
                daRisultatiAIstanzaAPEHtml.pagina1.ValoreMisuratoBlowerDoorTest = risultati_2013.Certificazione_Legge90_TRENTO.N50_BlowerTest.ToString("N1")
            End If

            If risultati_2013.Certificazione_Legge90_TRENTO.BlowerTest Then
                daRisultatiAIstanzaAPEHtml.pagina1.DataBlowerDoorTest = dg.BlowerDoor_Data.ToShortDateString
            End If

            ' Trento prints the unit's own sub-unit in subDA1, replacing the first range set by
            ' the cadastral block.
            daRisultatiAIstanzaAPEHtml.pagina1.subDA1 = ui.Dati_Aggiuntivi.Subalterno

            ' The blower-door technician is looked up in the building's Anagrafica with the id
            ' stored in dg.
            daRisultatiAIstanzaAPEHtml.pagina1.TecnicoBlower = Archivi.ClGlobal.edificio.Anagrafica(dg.idTecnicoBlower)
        End If

        ' Emilia-Romagna AQE certificates add permit date and number, building typology and
        ' construction type with their free-text alternatives. They also add maximum solar
        ' irradiance, the winter and summer interior temperature and humidity of the first heated
        ' zone, the declaration text and the role. As in Trento, subDA1 is replaced by the unit's
        ' sub-unit.
        If Archivi.ClGlobal.prog.IsEmiliaRomagna AndAlso isAQE Then
            daRisultatiAIstanzaAPEHtml.pagina1.dataDIA = Archivi.ClGlobal.prog.DataDIA
            daRisultatiAIstanzaAPEHtml.pagina1.numDIA = Archivi.ClGlobal.prog.DIA
            daRisultatiAIstanzaAPEHtml.pagina1.subDA1 = ui.Dati_Aggiuntivi.Subalterno
            daRisultatiAIstanzaAPEHtml.pagina1.tipEdil = istanzaDatiInput_ER_SACE_2015.IDTipologiaEdilizia
            daRisultatiAIstanzaAPEHtml.pagina1.tipEdilAltro = istanzaDatiInput_ER_SACE_2015.AltroTipologiaEdilizia
            daRisultatiAIstanzaAPEHtml.pagina1.tipCost = istanzaDatiInput_ER_SACE_2015.IDCaratteristicheEdilizie
            daRisultatiAIstanzaAPEHtml.pagina1.tipCostAltro = istanzaDatiInput_ER_SACE_2015.AltroCaratteristicheEdilizie

            daRisultatiAIstanzaAPEHtml.pagina1.IrrSolMax = Archivi.ClGlobal.prog.istanzaComune.Irradianza_H_MAX_2013.ToString("N2")
            ' ZoneRiscaldate(0) is the first zone of the collection loaded at the top, so with the
            ' building filter it is the building's first zone rather than one tied to this unit.
            daRisultatiAIstanzaAPEHtml.pagina1.Tintinv = ZoneRiscaldate(0).TempIntRiscaldamento.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina1.Uintinv = ZoneRiscaldate(0).Umidita_Invernale.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina1.Tintest = ZoneRiscaldate(0).TempIntRaffrescamento.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina1.Uintest = ZoneRiscaldate(0).Umidita_Estiva.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina1.TestoSw = Strumenti.Programma.DichiarazioneRispondenza
            daRisultatiAIstanzaAPEHtml.pagina1.Ruolo = istanzaDatiInput_ER_SACE_2015.Ruolo
        End If

        ' PAGINA 2

        Dim Dizionario As New Dictionary(Of String, Integer)

        ' The dictionary declared above is passed to every boolUsoVettoreEnergetico2 call on page
        ' 2, so whatever those calls keep in it carries over from one carrier to the next. The
        ' Trento table below starts with a fresh one.
        Dim Consumo As Double = 0.0
        Dim Um As String = ""
        ' 1. SEZIONE CONSUMI RELATIVI AI VETTORI ENERGETICI

        ' 1.1 Elettrico

        If Not (risultati_2013.Qdel_i_ENERGIA_ELETTRICA_H <= 0 AndAlso risultati_2013.Qdel_i_ENERGIA_ELETTRICA_W <= 0 _
           AndAlso risultati_2013.Qdel_i_ENERGIA_ELETTRICA_C <= 0 AndAlso risultati_2013.Qdel_i_ENERGIA_ELETTRICA_L <= 0 _
           AndAlso risultati_2013.Qdel_i_ENERGIA_ELETTRICA_V <= 0) OrElse risultati_2013.Qdel_i_ENERGIA_ELETTRICA_T > 0 Then

            ' Electricity is listed when any of the H, W, C, L or V delivered values is above
            ' zero, or when T is. A unit whose only value is 120 for L is therefore listed. The
            ' quantity and its unit text Um come from VettoreEnergetico_QuantitaAnnuaConsumata.
            daRisultatiAIstanzaAPEHtml.pagina2.EECheck = True
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, Um)
            ' Math.Round rounds halves to the even number, so 1234.5 prints as 1234 and 1235.5 as
            ' 1236, followed by the unit text.
            daRisultatiAIstanzaAPEHtml.pagina2.EEConsumo = CStr(Math.Round(Consumo)) & " " & Um
        End If

        ' 1.2  Gas Naturale
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, Dizionario) OrElse
            Archivi.ClGlobal.prog.IsLombardia Then
            ' Gas is queried for every Lombardia project even without declared use, so the tick
            ' depends only on a quantity above zero.
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, Um)

            'Valuto Prima Aqui se esiste il vettore prima (in quanto 
            'in lombardia esiste sempre anche se poi non si usa).

            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.GasCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.GasConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' 1.3 GPL
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.GPL, Dizionario) Then
            ' LPG, coal, solid and liquid biomass and district cooling follow one rule: checked
            ' for use first, then ticked and printed only when the yearly quantity is above zero;
            ' otherwise tick and quantity keep their defaults.
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GPL, Um)
            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.GPLCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.GPLConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' 1.4 Carbone
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Carbone, Dizionario) Then
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Carbone, Um)
            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.CarbCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.CarbConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' 1.5 Gasolio
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Gasolio, Dizionario) OrElse
            risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Gasolio, Dizionario) Then
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Gasolio, Um)
            Dim Consumo2 As Double = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Gasolio, Um)
            Consumo += Consumo2
            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.GasolCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.GasolConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' 1.6 Biomassa solida
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, Dizionario) Then
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, Um)
            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.BioSolCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.BioSolConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' 1.7 Biomassa liquida
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, Dizionario) Then
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, Um)
            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.BioLiqCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.BioLiqConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' 1.8 Biogas
        daRisultatiAIstanzaAPEHtml.pagina2.BioGasCheck = False
        ' Biogas is never reported: the tick is off and the quantity blank for every certificate.
        daRisultatiAIstanzaAPEHtml.pagina2.BioGasConsumo = ""

        ' 1.9 Solare
        If risultati_2013.boolUsoSolareFotovoltaico Then
            ' Photovoltaic production is printed in kWh when PV is in use and the value is above
            ' zero.
            Consumo = risultati_2013.Q_sol_ph
            If Consumo > 0 Then
                Um = "kWh"
                daRisultatiAIstanzaAPEHtml.pagina2.SolFvCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.SolFvConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If
        ' Solar thermal is also checked for CENED results without the usage flag.
        If risultati_2013.boolUsoSolareTermico Or risultati_2013.Cened Then
            Consumo = risultati_2013.Q_sol_th
            If Consumo > 0 Then
                Um = "kWh"
                daRisultatiAIstanzaAPEHtml.pagina2.SolThCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.SolThConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' Wind needs no usage flag and appears whenever Q_sol_eo is above zero.
        Consumo = risultati_2013.Q_sol_eo
        If Consumo > 0 Then
            Um = "kWh"
            daRisultatiAIstanzaAPEHtml.pagina2.EolicoCheck = True
            daRisultatiAIstanzaAPEHtml.pagina2.EolicoConsumo = CStr(Math.Round(Consumo)) & " " & Um
        End If

        ' 1.11 Teleriscaldamento
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento, Dizionario) OrElse risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento, Dizionario) Then
            If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento, Dizionario) Then
                Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento, Um)
            End If
            If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento, Dizionario) Then
                Consumo += risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento, Um)
            End If
            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.TlriscCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.TlriscConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        ' 1.11 Teleraffrescamento
        If risultati_2013.boolUsoVettoreEnergetico2(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento, Dizionario) Then
            Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento, Um)
            If Consumo > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.TlraffCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.TlraffConsumo = CStr(Math.Round(Consumo)) & " " & Um
            End If
        End If

        If Archivi.ClGlobal.prog.IsLombardia Then
            ' Lombardia adds a heat-pump line using the larger of the free-cooling and heat-pump
            ' delivered values, not their sum, divided by 3.6 and printed with two decimals.
            ' Values of 360 and 180 give 100.00 kWh.
            If Math.Max(risultati_2013.Qdel_i_FREE_COOLING, risultati_2013.Qdel_i_POMPA_DI_CALORE) > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.AltroCheck = True
                daRisultatiAIstanzaAPEHtml.pagina2.AltroSpec = "Pompe di calore"
                Um = "kWh"
                Consumo = Math.Max(risultati_2013.Qdel_i_FREE_COOLING, risultati_2013.Qdel_i_POMPA_DI_CALORE) / 3.6
                daRisultatiAIstanzaAPEHtml.pagina2.AltroConsumo = Consumo.ToString("N2") & " " & Um
            End If
        End If

        ' 2. riepilogo complessivo (kWh/m²anno)
        ' Calcolo per avere Ep,gl,tot specifico
        daRisultatiAIstanzaAPEHtml.pagina2.EPglnren = Format(risultati_2013.Ep_gl_nren, "#,##0.00")
        ' Non-renewable and renewable global EP use two decimals with thousand grouping.
        daRisultatiAIstanzaAPEHtml.pagina2.EPglren = Format(risultati_2013.Ep_gl_ren, "#,##0.00")
        ' Superbonus certificates print CO2 from CO2_gl_AC for the project, all others from
        ' CO2_gl, both with one decimal.
        If Archivi.ClGlobal.prog.SuperBonus Then
            daRisultatiAIstanzaAPEHtml.pagina2.CO2 = Format(risultati_2013.CO2_gl_AC(Archivi.ClGlobal.prog), "#,##0.0")
        Else
            daRisultatiAIstanzaAPEHtml.pagina2.CO2 = Format(risultati_2013.CO2_gl, "#,##0.0")
        End If

        ' 3. RIQUALIFICATIONI ENERGETICHE
        If Not apeConvenevlarix Then

            ' Scenarios REN1 to REN6 and the collective one are filled only for ordinary
            ' certificates; for ante and post Superbonus ones every scenario field keeps its
            ' default. A missing scenario gets type "-" in Superbonus projects and an empty type
            ' otherwise, with every other field blank and the major-renovation tick off.
            If LoScenario_REN1_Legge90 Is Nothing Then
                daRisultatiAIstanzaAPEHtml.pagina2.REN1Tipo = IIf(Archivi.ClGlobal.prog.SuperBonus, "-", "")
                daRisultatiAIstanzaAPEHtml.pagina2.REN1RistImp = False
                daRisultatiAIstanzaAPEHtml.pagina2.REN1TRit = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN1Classe = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN1SoloClasse = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN1SoloPrestaz = ""
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.REN1Tipo = LoScenario_REN1_Legge90.Descrizione
                daRisultatiAIstanzaAPEHtml.pagina2.REN1RistImp = LoScenario_REN1_Legge90.RistrutturazioneImportante90
                daRisultatiAIstanzaAPEHtml.pagina2.REN1TRit = LoScenario_REN1_Legge90.TempoAmmortamento
                ' Classe joins the class and EpTot2 with two decimals, as "B (45.30 kWh/m²anno)",
                ' while SoloPrestaz prints the same value with one decimal, 45.3. SoloClasse is
                ' the class alone, so the template can lay them out separately.
                daRisultatiAIstanzaAPEHtml.pagina2.REN1Classe = LoScenario_REN1_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN1_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                daRisultatiAIstanzaAPEHtml.pagina2.REN1SoloClasse = LoScenario_REN1_Legge90.ClasseGLOBALE2
                daRisultatiAIstanzaAPEHtml.pagina2.REN1SoloPrestaz = Format(LoScenario_REN1_Legge90.EpTot2, "#,##0.0")
            End If

            If LoScenario_REN2_Legge90 Is Nothing Then
                daRisultatiAIstanzaAPEHtml.pagina2.REN2Tipo = IIf(Archivi.ClGlobal.prog.SuperBonus, "-", "")
                daRisultatiAIstanzaAPEHtml.pagina2.REN2RistImp = False
                daRisultatiAIstanzaAPEHtml.pagina2.REN2TRit = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN2Classe = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN2SoloClasse = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN2SoloPrestaz = ""
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.REN2Tipo = LoScenario_REN2_Legge90.Descrizione
                daRisultatiAIstanzaAPEHtml.pagina2.REN2RistImp = LoScenario_REN2_Legge90.RistrutturazioneImportante90
                daRisultatiAIstanzaAPEHtml.pagina2.REN2TRit = LoScenario_REN2_Legge90.TempoAmmortamento
                daRisultatiAIstanzaAPEHtml.pagina2.REN2Classe = LoScenario_REN2_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN2_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                daRisultatiAIstanzaAPEHtml.pagina2.REN2SoloClasse = LoScenario_REN2_Legge90.ClasseGLOBALE2
                daRisultatiAIstanzaAPEHtml.pagina2.REN2SoloPrestaz = Format(LoScenario_REN2_Legge90.EpTot2, "#,##0.0")
            End If

            If LoScenario_REN3_Legge90 Is Nothing Then
                daRisultatiAIstanzaAPEHtml.pagina2.REN3Tipo = IIf(Archivi.ClGlobal.prog.SuperBonus, "-", "")
                daRisultatiAIstanzaAPEHtml.pagina2.REN3RistImp = False
                daRisultatiAIstanzaAPEHtml.pagina2.REN3TRit = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN3Classe = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN3SoloClasse = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN3SoloPrestaz = ""
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.REN3Tipo = LoScenario_REN3_Legge90.Descrizione
                daRisultatiAIstanzaAPEHtml.pagina2.REN3RistImp = LoScenario_REN3_Legge90.RistrutturazioneImportante90
                daRisultatiAIstanzaAPEHtml.pagina2.REN3TRit = LoScenario_REN3_Legge90.TempoAmmortamento
                daRisultatiAIstanzaAPEHtml.pagina2.REN3Classe = LoScenario_REN3_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN3_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                daRisultatiAIstanzaAPEHtml.pagina2.REN3SoloClasse = LoScenario_REN3_Legge90.ClasseGLOBALE2
                daRisultatiAIstanzaAPEHtml.pagina2.REN3SoloPrestaz = Format(LoScenario_REN3_Legge90.EpTot2, "#,##0.0")
            End If

            If LoScenario_REN4_Legge90 Is Nothing Then
                daRisultatiAIstanzaAPEHtml.pagina2.REN4Tipo = IIf(Archivi.ClGlobal.prog.SuperBonus, "-", "")
                daRisultatiAIstanzaAPEHtml.pagina2.REN4RistImp = False
                daRisultatiAIstanzaAPEHtml.pagina2.REN4TRit = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN4Classe = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN4SoloClasse = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN4SoloPrestaz = ""
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.REN4Tipo = LoScenario_REN4_Legge90.Descrizione
                daRisultatiAIstanzaAPEHtml.pagina2.REN4RistImp = LoScenario_REN4_Legge90.RistrutturazioneImportante90
                daRisultatiAIstanzaAPEHtml.pagina2.REN4TRit = LoScenario_REN4_Legge90.TempoAmmortamento
                daRisultatiAIstanzaAPEHtml.pagina2.REN4Classe = LoScenario_REN4_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN4_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                daRisultatiAIstanzaAPEHtml.pagina2.REN4SoloClasse = LoScenario_REN4_Legge90.ClasseGLOBALE2
                daRisultatiAIstanzaAPEHtml.pagina2.REN4SoloPrestaz = Format(LoScenario_REN4_Legge90.EpTot2, "#,##0.0")
            End If

            If LoScenario_REN5_Legge90 Is Nothing Then
                daRisultatiAIstanzaAPEHtml.pagina2.REN5Tipo = IIf(Archivi.ClGlobal.prog.SuperBonus, "-", "")
                daRisultatiAIstanzaAPEHtml.pagina2.REN5RistImp = False
                daRisultatiAIstanzaAPEHtml.pagina2.REN5TRit = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN5Classe = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN5SoloClasse = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN5SoloPrestaz = ""
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.REN5Tipo = LoScenario_REN5_Legge90.Descrizione
                daRisultatiAIstanzaAPEHtml.pagina2.REN5RistImp = LoScenario_REN5_Legge90.RistrutturazioneImportante90
                daRisultatiAIstanzaAPEHtml.pagina2.REN5TRit = LoScenario_REN5_Legge90.TempoAmmortamento
                daRisultatiAIstanzaAPEHtml.pagina2.REN5Classe = LoScenario_REN5_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN5_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                daRisultatiAIstanzaAPEHtml.pagina2.REN5SoloClasse = LoScenario_REN5_Legge90.ClasseGLOBALE2
                daRisultatiAIstanzaAPEHtml.pagina2.REN5SoloPrestaz = Format(LoScenario_REN5_Legge90.EpTot2, "#,##0.0")
            End If

            If LoScenario_REN6_Legge90 Is Nothing Then
                daRisultatiAIstanzaAPEHtml.pagina2.REN6Tipo = IIf(Archivi.ClGlobal.prog.SuperBonus, "-", "")
                daRisultatiAIstanzaAPEHtml.pagina2.REN6RistImp = False
                daRisultatiAIstanzaAPEHtml.pagina2.REN6TRit = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN6Classe = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN6SoloClasse = ""
                daRisultatiAIstanzaAPEHtml.pagina2.REN6SoloPrestaz = ""
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.REN6Tipo = LoScenario_REN6_Legge90.Descrizione
                daRisultatiAIstanzaAPEHtml.pagina2.REN6RistImp = LoScenario_REN6_Legge90.RistrutturazioneImportante90
                daRisultatiAIstanzaAPEHtml.pagina2.REN6TRit = LoScenario_REN6_Legge90.TempoAmmortamento
                daRisultatiAIstanzaAPEHtml.pagina2.REN6Classe = LoScenario_REN6_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN6_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                daRisultatiAIstanzaAPEHtml.pagina2.REN6SoloClasse = LoScenario_REN6_Legge90.ClasseGLOBALE2
                daRisultatiAIstanzaAPEHtml.pagina2.REN6SoloPrestaz = Format(LoScenario_REN6_Legge90.EpTot2, "#,##0.0")
            End If

            ' The collective scenario uses EpglNRen2, not EpTot2, for both its class text and its
            ' bare value, both with two decimals. It has no type or major-renovation field.
            If LoScenarioCollettivo_Legge90 Is Nothing Then
                daRisultatiAIstanzaAPEHtml.pagina2.RENClasse = IIf(Archivi.ClGlobal.prog.SuperBonus, "-", "")
                daRisultatiAIstanzaAPEHtml.pagina2.RENSoloClasse = ""
                daRisultatiAIstanzaAPEHtml.pagina2.RENSoloPrestaz = ""
                daRisultatiAIstanzaAPEHtml.pagina2.RENTRit = ""
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.RENClasse = LoScenarioCollettivo_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenarioCollettivo_Legge90.EpglNRen2, "#,##0.00") & " kWh/m²anno)"
                daRisultatiAIstanzaAPEHtml.pagina2.RENSoloClasse = LoScenarioCollettivo_Legge90.ClasseGLOBALE2
                daRisultatiAIstanzaAPEHtml.pagina2.RENSoloPrestaz = Format(LoScenarioCollettivo_Legge90.EpglNRen2, "#,##0.00")
                daRisultatiAIstanzaAPEHtml.pagina2.RENTRit = LoScenarioCollettivo_Legge90.TempoAmmortamento
            End If

        End If

        ' 4.) RIFERIMENTI NOME PROGRAMMA E SOFTWARE HOUSE
        daRisultatiAIstanzaAPEHtml.pagina2.nomeProgramma = Strumenti.Programma.NomeProgrammaEnh("")
        ' Program name and software-house text come from Strumenti.Programma, so every certificate
        ' carries the same identification.
        daRisultatiAIstanzaAPEHtml.pagina2.indirizzoLogical = Strumenti.Programma.RalvaLin_SoftwareHouse

        ' Trento adds a table of any length listing carriers. Every E_CATEGORIA value is visited
        ' in enum order: electricity always, the others only when boolUsoVettoreEnergetico2
        ' reports use. Each positive rounded quantity is stored under NomeCategoria, followed by
        ' solar PV, solar thermal and wind in kWh.
        If Archivi.ClGlobal.prog.IsTrento Then

            Dim dati As New Dictionary(Of String, String)
            Dizionario = New Dictionary(Of String, Integer)
            Consumo = 0.0
            Um = ""

            For Each i As Archivi.clCombustibile.E_CATEGORIA In [Enum].GetValues(GetType(Archivi.clCombustibile.E_CATEGORIA))

                If i = Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica OrElse
                    risultati_2013.boolUsoVettoreEnergetico2(i, Dizionario) Then

                    Consumo = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(i, Um)

                    If Consumo > 0 Then
                        ' Dictionary.Add fails on a name already present; with Resume Next the
                        ' later entry is skipped and the first one kept.
                        dati.Add(Archivi.clCombustibile.NomeCategoria(i), Math.Round(Consumo).ToString & " " & Um)
                    End If

                End If

            Next

            If risultati_2013.boolUsoSolareFotovoltaico Then

                If risultati_2013.Q_sol_ph > 0 Then
                    dati.Add("Solare fotovoltaico", Math.Round(risultati_2013.Q_sol_ph).ToString & " " & "kWh")
                End If

            End If

            If risultati_2013.boolUsoSolareTermico Then

                If risultati_2013.Q_sol_th > 0 Then
                    dati.Add("Solare termico", Math.Round(risultati_2013.Q_sol_th).ToString & " " & "kWh")
                End If

            End If

            If risultati_2013.Q_sol_eo > 0 Then
                dati.Add("Eolico", Math.Round(risultati_2013.Q_sol_eo).ToString & " " & "kWh")
            End If

            ' Keys and Values of one dictionary enumerate in matching order, so colonnaA at index
            ' i names the quantity in colonnaB at index i. An empty table leaves both columns
            ' unset.
            If dati.Count > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina2.colonnaA = dati.Keys.ToList
                daRisultatiAIstanzaAPEHtml.pagina2.colonnaB = dati.Values.ToList
            End If

        End If

        If Archivi.ClGlobal.prog.IsEmiliaRomagna Then
            ' Emilia-Romagna page 2 pairs each computed index with its limit: H'T, the solar-area
            ' ratio limit with four decimals, envelope EP, and generation efficiencies for
            ' heating, hot water and cooling. Global total EP limit is included too, all others
            ' with two decimals.
            daRisultatiAIstanzaAPEHtml.pagina2.Legge90_HprimoTSenzaUM = risultati_2013.HprimoT_PRO.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.Legge90_HprimoTLim = risultati_2013.HprimoT_limite_PRO.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina2.Legge90_ASolEst_ASupUtile_Lim = risultati_2013.ASolEst_ASupUtile_limite_PRO.ToString("N4")

            daRisultatiAIstanzaAPEHtml.pagina2.EPi_invol_Lim = risultati_2013.Ep_invol_H_limite_PRO.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina2.Eta_HSenzaUM = risultati_2013.Eta_g_H_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.Eta_H_Lim = risultati_2013.Eta_g_H_limite_vRIF_tot_PRO.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.Eta_WSenzaUM = risultati_2013.Eta_g_W_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.Eta_W_Lim = risultati_2013.Eta_g_W_limite_nren_PRO.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.EP_invol_CSenzaUM = risultati_2013.Ep_invol_C.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.EP_invol_C_Lim = risultati_2013.Ep_invol_C_limite_PRO.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.Eta_CSenzaUM = risultati_2013.Eta_g_C_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.Eta_C_Lim = risultati_2013.Eta_g_C_limite_vRIF_tot_PRO.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina2.Ep_gl_tot_Lim = risultati_2013.Ep_gl_Limite_tot_PRO.ToString("N2")

            ' The hot-water renewable share is printed only when there is a hot-water system, and
            ' "-" otherwise.
            If risultati_2013.HoImpianto_W Then
                daRisultatiAIstanzaAPEHtml.pagina2.QR_ACS_p = risultati_2013.QrW.ToString("N1")
            Else
                daRisultatiAIstanzaAPEHtml.pagina2.QR_ACS_p = "-"
            End If
            ' The renewable energy values are divided by 3.6 and printed with one decimal, so 36
            ' becomes 3.6.
            daRisultatiAIstanzaAPEHtml.pagina2.QR_ACS_k = (risultati_2013.Qp_W_ren / 3.6).ToString("N1")

            daRisultatiAIstanzaAPEHtml.pagina2.QR_TOT_p = risultati_2013.Qrgl.ToString("N1")
            daRisultatiAIstanzaAPEHtml.pagina2.QR_TOT_k = (risultati_2013.Qp_gl_ren / 3.6).ToString("N1")

            ' Ventilation, lighting, nZEB, envelope, plant and BACS descriptions are copied from
            ' the Emilia-Romagna input instance.
            daRisultatiAIstanzaAPEHtml.pagina2.noteVent = istanzaDatiInput_ER_SACE_2015.DescrizioneVent
            daRisultatiAIstanzaAPEHtml.pagina2.noteIll = istanzaDatiInput_ER_SACE_2015.DescrizioneIll
            daRisultatiAIstanzaAPEHtml.pagina2.Ed_EnQuasiZero = istanzaDatiInput_ER_SACE_2015.DescrizioneNZEB
            daRisultatiAIstanzaAPEHtml.pagina2.Desc_InvolRifProg = istanzaDatiInput_ER_SACE_2015.DescrizioneInvolucro
            daRisultatiAIstanzaAPEHtml.pagina2.Desc_ImpRifProg = istanzaDatiInput_ER_SACE_2015.DescrizioneImpianti
            daRisultatiAIstanzaAPEHtml.pagina2.Desc_SistBACS = istanzaDatiInput_ER_SACE_2015.DescrizioneBACS
            ' The BACS description is cut to its first 200 characters, so a 250-character text
            ' loses its last 50. A Nothing description is left alone.
            If Not IsNothing(daRisultatiAIstanzaAPEHtml.pagina2.Desc_SistBACS) Then
                If daRisultatiAIstanzaAPEHtml.pagina2.Desc_SistBACS.Length > 200 Then
                    daRisultatiAIstanzaAPEHtml.pagina2.Desc_SistBACS = daRisultatiAIstanzaAPEHtml.pagina2.Desc_SistBACS.Substring(0, 200)
                End If
            End If
        End If

        ' PAGINA 3

        '6.1 Parametri passivi
        daRisultatiAIstanzaAPEHtml.pagina3.Legge90_ASolEst_ASupUtile = risultati_2013.ASolEst_ASupUtile.ToString("N4")

        '6.2
        If Archivi.ClGlobal.prog.IsLombardia Then
            ' Lombardia reads the exported-energy type and yearly amount from the CENED electric
            ' plant results, the envelope values from datiOutput, and builds the plant table from
            ' calcoloRel for the unit GUID.
            daRisultatiAIstanzaAPEHtml.pagina3.L90_VettoreEnergetico_EnergiaEsportata = calcoloRel.valoriIntermedi.risultatiImpianto.centraliElettriche.centraleElettrica.tipologiaEnergiaEsportata
            daRisultatiAIstanzaAPEHtml.pagina3.L90_EnergiaEsportata = calcoloRel.valoriIntermedi.risultatiImpianto.centraliElettriche.centraleElettrica.e_el_exp_y.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.VolLordoEd = Format(datiOutput.v_l_h, "#,##0.0")
            daRisultatiAIstanzaAPEHtml.pagina3.SlordaDisp = Format(datiOutput.superficieDisperdenteTotale, "#,##0.0")
            daRisultatiAIstanzaAPEHtml.pagina3.FattFormaEd = Format(datiOutput.fattoreDiForma, "#,##0.00")
            daRisultatiAIstanzaAPEHtml.pagina3.EPi_involSenzaUM = Format(datiOutput.ep_h_nd, "#,##0.00")
            daRisultatiAIstanzaAPEHtml.pagina3.Legge90_Yie = Format(datiOutput.trasmittanzaTermicaPeriodicaMedia, "#,##0.000")
            daRisultatiAIstanzaAPEHtml.pagina3.Impianti = creaTabellaImpiantiJsonCened(ui.GUID, calcoloRel)
        Else

            ' Elsewhere the exported carrier reads "Energia elettrica" only when
            ' EnergiaEsportata_PHV_CG is above zero, else "-". The amount is always divided by 3.6
            ' and printed, so no export still shows 0.00.
            If risultati_2013.EnergiaEsportata_PHV_CG > 0 Then
                daRisultatiAIstanzaAPEHtml.pagina3.L90_VettoreEnergetico_EnergiaEsportata = "Energia elettrica"
            Else
                daRisultatiAIstanzaAPEHtml.pagina3.L90_VettoreEnergetico_EnergiaEsportata = "-"
            End If
            daRisultatiAIstanzaAPEHtml.pagina3.L90_EnergiaEsportata = (risultati_2013.EnergiaEsportata_PHV_CG / 3.6).ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.VolLordoEd = risultati_2013.VLordo_H.ToString("N1")
            daRisultatiAIstanzaAPEHtml.pagina3.SlordaDisp = risultati_2013.SLordaDisperdente.ToString("N1")
            daRisultatiAIstanzaAPEHtml.pagina3.FattFormaEd = risultati_2013.SsuV.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPi_involSenzaUM = risultati_2013.Ep_invol_H.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.Legge90_Yie = risultati_2013.Yie.ToString("N3")
            ' The plant table is built from the unit together with the region id and both
            ' certificate flags, so its content can differ between ante/post Superbonus, AQE and
            ' ordinary certificates.
            daRisultatiAIstanzaAPEHtml.pagina3.Impianti = creaTabellaImpiantiJson(ui, Archivi.ClGlobal.prog.istanzaComune.IDRegione, apeConvenevlarix, isAQE)
        End If

        ' 7. EMILIA-ROMAGNA SEZIONE
        If Archivi.ClGlobal.prog.IsEmiliaRomagna Then
            ' Emilia-Romagna page 3 lists total and non-renewable EP for each service letter H, W,
            ' V, C and L beside its limit. Total limits come from the _PRO values and
            ' non-renewable limits from the _CER values, all with two decimals.
            daRisultatiAIstanzaAPEHtml.pagina3.EPHtot = risultati_2013.Ep_H_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPHtotLim = risultati_2013.Ep_H_Limite_tot_PRO.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPHnren = risultati_2013.Ep_H_nren.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPHnrenLim = risultati_2013.Ep_H_Limite_nren_CER.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPWtot = risultati_2013.Ep_W_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPWtotLim = risultati_2013.Ep_W_Limite_tot_PRO.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPWnren = risultati_2013.Ep_W_nren.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPWnrenLim = risultati_2013.Ep_W_Limite_nren_CER.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPVtot = risultati_2013.Ep_V_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPVtotLim = risultati_2013.Ep_V_Limite_tot_PRO.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPVnren = risultati_2013.Ep_V_nren.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPVnrenLim = risultati_2013.Ep_V_Limite_nren_CER.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPCtot = risultati_2013.Ep_C_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPCtotLim = risultati_2013.Ep_C_Limite_tot_PRO.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPCnren = risultati_2013.Ep_C_nren.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPCnrenLim = risultati_2013.Ep_C_Limite_nren_CER.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPLtot = risultati_2013.Ep_L_tot.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPLtotLim = risultati_2013.Ep_L_Limite_tot_PRO.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.EPLnren = risultati_2013.Ep_L_nren.ToString("N2")
            daRisultatiAIstanzaAPEHtml.pagina3.EPLnrenLim = risultati_2013.Ep_L_Limite_nren_CER.ToString("N2")

            daRisultatiAIstanzaAPEHtml.pagina3.Ep_gl_nrenLim = risultati_2013.Ep_gl_Limite_nren_CER.ToString("N2")

        End If

        ' ****************************** PAGINA 4 ******************************
        ' ALTRO
        daRisultatiAIstanzaAPEHtml.pagina4.Legge90_InfoMiglioramentoPrestazioneEner = ui.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90

        ' Whole-building certificates print the project's envelope, plant, renewable and general
        ' notes; unit certificates print those stored in dg.
        If interoEdificio Then
            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_NoteInvolucro = Archivi.ClGlobal.prog.NoteInvolucro
            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_NoteImpianto = Archivi.ClGlobal.prog.NoteImpianto
            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_NoteFER = Archivi.ClGlobal.prog.NoteFER
            daRisultatiAIstanzaAPEHtml.pagina4.NoteGenericheAttestato = Archivi.ClGlobal.prog.NoteGenericheAttestato
        Else
            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_NoteInvolucro = dg.NoteInvolucro
            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_NoteImpianto = dg.NoteImpianto
            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_NoteFER = dg.NoteFER
            daRisultatiAIstanzaAPEHtml.pagina4.NoteGenericheAttestato = dg.NoteGenericheAttestato
        End If

        ' Three certifier-type ticks compare TipoCertificatore with three enum values, so at most
        ' one is set. The technician comes from RecuperoTecnicoCertificatore on DatiGenerali.
        daRisultatiAIstanzaAPEHtml.pagina4.Cert1 = Archivi.ClGlobal.prog.TipoCertificatore = Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Ente_OrganismoPubblico
        daRisultatiAIstanzaAPEHtml.pagina4.Cert2 = Archivi.ClGlobal.prog.TipoCertificatore = Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato
        daRisultatiAIstanzaAPEHtml.pagina4.Cert3 = Archivi.ClGlobal.prog.TipoCertificatore = Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.EnergyManager
        daRisultatiAIstanzaAPEHtml.pagina4.tecnicoCertificatore = DatiGenerali.RecuperoTecnicoCertificatore

        daRisultatiAIstanzaAPEHtml.pagina4.DichiarazioneIndipendenzaIndex = Archivi.ClGlobal.prog.DichiarazioneIndipendenzaIndice
        ' Lombardia uses the project NoteAPE when the last CENED GUID is the building's and the
        ' unit NoteAPE otherwise. Other regions always use InfoAggiuntive_Attestato.
        If Archivi.ClGlobal.prog.IsLombardia Then
            If CENED20.ClCENED_Plus_2_0.GetLastGUID() = Archivi.ClGlobal.edificio.GUID Then
                daRisultatiAIstanzaAPEHtml.pagina4.InfoAggiuntive = Archivi.ClGlobal.prog.NoteAPE
            Else
                daRisultatiAIstanzaAPEHtml.pagina4.InfoAggiuntive = ui.Dati_Aggiuntivi.NoteAPE
            End If
        Else
            daRisultatiAIstanzaAPEHtml.pagina4.InfoAggiuntive = Archivi.ClGlobal.prog.InfoAggiuntive_Attestato
        End If

        ' At least one inspection of the chosen unit ticks the inspection box and prints the date
        ' of the first listed one, not the latest.
        If dg.Sopralluoghi.Count > 0 Then

            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_EseguitoAlmenoUnSopralluogo = True
            daRisultatiAIstanzaAPEHtml.pagina4.dataSopralluogo = dg.Sopralluoghi(0).Data

        Else

            daRisultatiAIstanzaAPEHtml.pagina4.Legge90_EseguitoAlmenoUnSopralluogo = False

        End If

        ' These two ticks carry the same fixed values for every certificate built here.
        daRisultatiAIstanzaAPEHtml.pagina4.Legge90_RequisitiScostamentoMassimo = True
        daRisultatiAIstanzaAPEHtml.pagina4.Legge90_SoftwareMetodoSemplificato = False
        ' Release date and attestation note are copied as stored; DatiGenerali supplies the note.
        daRisultatiAIstanzaAPEHtml.pagina4.Legge90_DataRilascioCertificato = Archivi.ClGlobal.prog.DataRilascioCertificato
        daRisultatiAIstanzaAPEHtml.pagina4.note = DatiGenerali.DatiProgetto.Note_Attestato

        If Archivi.ClGlobal.prog.IsTrento Then

            ' Trento prints up to three inspections as "date - name - notes", with the date laid
            ' out day/month/year, and "-" for each empty slot. Inspections after the third are not
            ' printed.
            If dg.Sopralluoghi.Count >= 1 Then
                daRisultatiAIstanzaAPEHtml.pagina4.Sopralluogo_1 = dg.Sopralluoghi(0).Data.ToString("dd/MM/yyyy") & " - " & dg.Sopralluoghi(0).Nome & " - " & dg.Sopralluoghi(0).Note
            Else
                daRisultatiAIstanzaAPEHtml.pagina4.Sopralluogo_1 = "-"
            End If

            If dg.Sopralluoghi.Count >= 2 Then
                daRisultatiAIstanzaAPEHtml.pagina4.Sopralluogo_2 = dg.Sopralluoghi(1).Data.ToString("dd/MM/yyyy") & " - " & dg.Sopralluoghi(1).Nome & " - " & dg.Sopralluoghi(1).Note
            Else
                daRisultatiAIstanzaAPEHtml.pagina4.Sopralluogo_2 = "-"
            End If

            If dg.Sopralluoghi.Count >= 3 Then
                daRisultatiAIstanzaAPEHtml.pagina4.Sopralluogo_3 = dg.Sopralluoghi(2).Data.ToString("dd/MM/yyyy") & " - " & dg.Sopralluoghi(2).Nome & " - " & dg.Sopralluoghi(2).Note
            Else
                daRisultatiAIstanzaAPEHtml.pagina4.Sopralluogo_3 = "-"
            End If

        End If

        ' Emilia-Romagna fills the SACE extra page from istanzaDatiInput_ER_SACE_2015; the ids
        ' there are recoded to the positions the template expects.
        If Archivi.ClGlobal.prog.IsEmiliaRomagna Then
            ' Methodology 1 or 3 becomes 0 and every other value becomes 1.
            If istanzaDatiInput_ER_SACE_2015.IDTipoMetodologiaCalcolo = 1 OrElse istanzaDatiInput_ER_SACE_2015.IDTipoMetodologiaCalcolo = 3 Then
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDTipoMetodologiaCalcolo = 0
            Else
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDTipoMetodologiaCalcolo = 1
            End If
            ' Sub-type 11 becomes 1 and 12 becomes 0; any other sub-type leaves the model default.
            Select Case istanzaDatiInput_ER_SACE_2015.IDSottoTipoMetodologiaCalcolo
                Case 11
                    daRisultatiAIstanzaAPEHtml.paginaExtra.IDSottoTipoMetodologiaCalcolo = 1
                Case 12
                    daRisultatiAIstanzaAPEHtml.paginaExtra.IDSottoTipoMetodologiaCalcolo = 0
            End Select

            If Not isAQE Then
                ' Non-AQE certificates shift most stored ids down by one to zero-based list
                ' positions, so an origin id of 3 becomes 2.
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDOrigineDati = istanzaDatiInput_ER_SACE_2015.IDOrigineDati - 1
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDInterventoEdilizio = istanzaDatiInput_ER_SACE_2015.IDInterventoEdilizio - 1
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDCaratteristicheEdilizie = istanzaDatiInput_ER_SACE_2015.IDCaratteristicheEdilizie - 1
                ' Vertical opaque closures use a sparse id set: 1 becomes 0 and 8 to 14 become 1
                ' to 7, so 10 gives 3. Any other id leaves the field unchanged.
                Select Case istanzaDatiInput_ER_SACE_2015.IDChiusureVerticaliOpache
                    Case 1
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 0
                    Case 8
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 1
                    Case 9
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 2
                    Case 10
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 3
                    Case 11
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 4
                    Case 12
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 5
                    Case 13
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 6
                    Case 14
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureVerticaliOpache = 7
                End Select
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureCoperturaOpache = istanzaDatiInput_ER_SACE_2015.IDChiusureCoperturaOpache - 1
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureBasamento = istanzaDatiInput_ER_SACE_2015.IDChiusureBasamento - 1
                daRisultatiAIstanzaAPEHtml.paginaExtra.IDChiusureTrasparenti = istanzaDatiInput_ER_SACE_2015.IDChiusureTrasparenti - 1
                ' Winter distribution maps 1 to 0 and 16 to 19 to 1 to 4, so 18 gives 3; any other
                ' id is stored as -1.
                Select Case istanzaDatiInput_ER_SACE_2015.IDSistemaDiDistribuzioneInvernale
                    Case 1
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDSistemaDiDistribuzioneInvernale = 0
                    Case 16
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDSistemaDiDistribuzioneInvernale = 1
                    Case 17
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDSistemaDiDistribuzioneInvernale = 2
                    Case 18
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDSistemaDiDistribuzioneInvernale = 3
                    Case 19
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDSistemaDiDistribuzioneInvernale = 4
                    Case Else
                        daRisultatiAIstanzaAPEHtml.paginaExtra.IDSistemaDiDistribuzioneInvernale = -1
                End Select
                daRisultatiAIstanzaAPEHtml.paginaExtra.ALTROSistemaDiDistribuzioneInvernale = istanzaDatiInput_ER_SACE_2015.AltroSistemaDiDistribuzioneInvernale

                ' The SACE structures table is built by compilaDatiExtraStruttureER from
                ' istanzaSACE_2016, and the free-text alternatives for each list follow.
                daRisultatiAIstanzaAPEHtml.paginaExtra.TabellaStruttureSACE = compilaDatiExtraStruttureER(istanzaSACE_2016)

                daRisultatiAIstanzaAPEHtml.paginaExtra.ALTROOrigineDati = istanzaDatiInput_ER_SACE_2015.AltroOrigineDati
                daRisultatiAIstanzaAPEHtml.paginaExtra.ALTROCaratteristicheEdilizie = istanzaDatiInput_ER_SACE_2015.AltroCaratteristicheEdilizie
                daRisultatiAIstanzaAPEHtml.paginaExtra.ALTROChiusureVerticaliOpache = istanzaDatiInput_ER_SACE_2015.AltroChiusureVerticaliOpache
                daRisultatiAIstanzaAPEHtml.paginaExtra.ALTROChiusureCoperturaOpache = istanzaDatiInput_ER_SACE_2015.AltroChiusureCoperturaOpache
                daRisultatiAIstanzaAPEHtml.paginaExtra.ALTROChiusureBasamento = istanzaDatiInput_ER_SACE_2015.AltroChiusureBasamento
                daRisultatiAIstanzaAPEHtml.paginaExtra.ALTROChiusureTrasparenti = istanzaDatiInput_ER_SACE_2015.AltroChiusureTrasparenti
            End If

        Else

            ' Other regions copy public-building flags and construction, roof, frame, glass and
            ' shading choices with their free-text alternatives. Building-wide choices come from
            ' the project and window-related ones from the unit's dg.
            daRisultatiAIstanzaAPEHtml.paginaExtra.pubblico = Archivi.ClGlobal.prog.EdificioPubblico
            daRisultatiAIstanzaAPEHtml.paginaExtra.usopubblico = Archivi.ClGlobal.prog.EdificioUsoPubblico
            daRisultatiAIstanzaAPEHtml.paginaExtra.TipoEdificio = Archivi.ClGlobal.prog.TipoEdificio
            daRisultatiAIstanzaAPEHtml.paginaExtra.TipoCostruttiva_APE_Legge90 = Archivi.ClGlobal.prog.TipoCostruttiva_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Copertura_APE_Legge90 = Archivi.ClGlobal.prog.Copertura_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Telaio_APE_Legge90 = dg.Telaio_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Vetro_APE_Legge90 = dg.Vetro_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Ombreggiatura_APE_Legge90 = dg.Ombreggiatura_APE_Legge90

            daRisultatiAIstanzaAPEHtml.paginaExtra.TipoCostruttiva_ALTRO_APE_Legge90 = Archivi.ClGlobal.prog.TipoCostruttiva_ALTRO_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Copertura_ALTRO_APE_Legge90 = Archivi.ClGlobal.prog.Copertura_ALTRO_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Telaio_ALTRO_APE_Legge90 = dg.Telaio_ALTRO_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Vetro_ALTRO_APE_Legge90 = dg.Vetro_ALTRO_APE_Legge90
            daRisultatiAIstanzaAPEHtml.paginaExtra.Ombreggiatura_ALTRO_APE_Legge90 = dg.Ombreggiatura_ALTRO_APE_Legge90

            If Archivi.ClGlobal.prog.IsLombardia Then
                ' IMPIANTI FER ALTRI EDIFICI ESTERNI
                If Archivi.ClGlobal.prog.ImpiantiFER.Count > 0 Then
                    ' The Lombardia table of renewable plants on other buildings is created only
                    ' when the project lists at least one, so it stays at its default otherwise.
                    ' Each row keeps the plant type as its integer value.
                    daRisultatiAIstanzaAPEHtml.paginaExtra.TabellaFERAltroEd = New List(Of APE_FERAltroEd)
                    For idx As Integer = 0 To Archivi.ClGlobal.prog.ImpiantiFER.Count - 1
                        Dim ferEsterno As Archivi.Progetto.clImpiantoFER = Archivi.ClGlobal.prog.ImpiantiFER.Item(idx)
                        daRisultatiAIstanzaAPEHtml.paginaExtra.TabellaFERAltroEd.Add(New APE_FERAltroEd(ferEsterno.Nome, CInt(ferEsterno.Tipo), ferEsterno.Potenza, ferEsterno.Superficie, ferEsterno.SezUrbana, ferEsterno.Foglio, ferEsterno.Particella, ferEsterno.Subalterno))
                        ferEsterno = Nothing
                    Next
                End If
            End If

            ' Frame, glass and shading areas come from risultati_2013 with one decimal.
            daRisultatiAIstanzaAPEHtml.paginaExtra.Legge90_Telaio_m2 = risultati_2013.AreaTelaio.ToString("N1")
            daRisultatiAIstanzaAPEHtml.paginaExtra.Legge90_Vetro_m2 = risultati_2013.AreaVetro.ToString("N1")
            daRisultatiAIstanzaAPEHtml.paginaExtra.Legge90_Ombreggiatura_m2 = risultati_2013.AreaOmbreggiatura.ToString("N1")
        End If


        ' *** ANAGRAFICHE ***
        Dim anag As Archivi.Elementi.clAnagrafica = Nothing

        ' Owners for Emilia-Romagna AQE certificates: a single entry with one owner, the project
        ' owner for a whole building and the unit owner otherwise. Every other case below reads up
        ' to four owners per unit.
        If isAQE AndAlso Archivi.ClGlobal.prog.IsEmiliaRomagna Then

            If interoEdificio Then
                Dim unit As New APE_ProprietariUnita
                unit.GUIDUnita = ui.GUID

                If Archivi.ClGlobal.prog.IDProprietario > 0 Then
                    ' A new clAnagrafica is created for each id so that every list entry is its
                    ' own object. An id of zero or less is skipped, and a record is added only
                    ' when RetrieveFromDbSqlce succeeds, after pulisciAnagrafica has run on it.
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDProprietario, False) Then
                        pulisciAnagrafica(anag)
                        unit.proprietari.Add(anag)
                    End If
                End If

                daRisultatiAIstanzaAPEHtml.paginaAnag.proprietari.Add(unit)
            Else
                Dim unit As New APE_ProprietariUnita
                unit.GUIDUnita = ui.GUID

                If dg.IdProprietario > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(dg.IdProprietario, False) Then
                        pulisciAnagrafica(anag)
                        unit.proprietari.Add(anag)
                    End If
                End If

                daRisultatiAIstanzaAPEHtml.paginaAnag.proprietari.Add(unit)
            End If
        Else

            ' All units are listed when the certificate covers the whole building or is a
            ' Lombardia certificate whose celi equals the building GUID; otherwise only the chosen
            ' unit is listed.
            If interoEdificio OrElse (Archivi.ClGlobal.prog.IsLombardia AndAlso celi = Archivi.ClGlobal.edificio.GUID) Then
                For Each unità As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari

                    ' One APE_ProprietariUnita per building unit, in collection order, tagged with
                    ' that unit's GUID and added even when none of its four owner ids loads.
                    Dim unit As New APE_ProprietariUnita
                    unit.GUIDUnita = unità.GUID

                    If unità.Dati_Aggiuntivi.IdProprietario > 0 Then
                        anag = New Archivi.Elementi.clAnagrafica
                        If anag.RetrieveFromDbSqlce(unità.Dati_Aggiuntivi.IdProprietario, False) Then
                            pulisciAnagrafica(anag)
                            unit.proprietari.Add(anag)
                        End If
                    End If

                    If unità.Dati_Aggiuntivi.IdProprietario2 > 0 Then
                        anag = New Archivi.Elementi.clAnagrafica
                        If anag.RetrieveFromDbSqlce(unità.Dati_Aggiuntivi.IdProprietario2, False) Then
                            pulisciAnagrafica(anag)
                            unit.proprietari.Add(anag)
                        End If
                    End If

                    If unità.Dati_Aggiuntivi.IdProprietario3 > 0 Then
                        anag = New Archivi.Elementi.clAnagrafica
                        If anag.RetrieveFromDbSqlce(unità.Dati_Aggiuntivi.IdProprietario3, False) Then
                            pulisciAnagrafica(anag)
                            unit.proprietari.Add(anag)
                        End If
                    End If

                    If unità.Dati_Aggiuntivi.IdProprietario4 > 0 Then
                        anag = New Archivi.Elementi.clAnagrafica
                        If anag.RetrieveFromDbSqlce(unità.Dati_Aggiuntivi.IdProprietario4, False) Then
                            pulisciAnagrafica(anag)
                            unit.proprietari.Add(anag)
                        End If
                    End If

                    daRisultatiAIstanzaAPEHtml.paginaAnag.proprietari.Add(unit)
                Next

            Else
                ' The single-unit entry carries ui's GUID but reads the owner ids from dg, the
                ' additional data of that same chosen unit.
                Dim unit As New APE_ProprietariUnita
                unit.GUIDUnita = ui.GUID

                If dg.IdProprietario > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(dg.IdProprietario, False) Then
                        pulisciAnagrafica(anag)
                        unit.proprietari.Add(anag)
                    End If
                End If

                If dg.IdProprietario2 > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(dg.IdProprietario2, False) Then
                        pulisciAnagrafica(anag)
                        unit.proprietari.Add(anag)
                    End If
                End If

                If dg.IdProprietario3 > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(dg.IdProprietario3, False) Then
                        pulisciAnagrafica(anag)
                        unit.proprietari.Add(anag)
                    End If
                End If

                If dg.IdProprietario4 > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(dg.IdProprietario4, False) Then
                        pulisciAnagrafica(anag)
                        unit.proprietari.Add(anag)
                    End If
                End If

                daRisultatiAIstanzaAPEHtml.paginaAnag.proprietari.Add(unit)

            End If

        End If


        ' In Lombardia the administrator and responsible person come from the chosen unit's dg
        ' when celi equals ui.GUID, and from the project ids otherwise.
        If Archivi.ClGlobal.prog.IsLombardia Then
            If celi = ui.GUID Then

                If dg.idAmministratore > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(dg.idAmministratore, False) Then
                        pulisciAnagrafica(anag)
                        daRisultatiAIstanzaAPEHtml.paginaAnag.amministratore = anag
                    End If

                End If

                If dg.IdResponsabile > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(dg.IdResponsabile, False) Then
                        pulisciAnagrafica(anag)
                        daRisultatiAIstanzaAPEHtml.paginaAnag.responsabile = anag
                    End If
                End If
            Else
                If Archivi.ClGlobal.prog.IDAmministratore > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDAmministratore, False) Then
                        pulisciAnagrafica(anag)
                        daRisultatiAIstanzaAPEHtml.paginaAnag.amministratore = anag
                    End If

                End If

                If Archivi.ClGlobal.prog.IdResponsabile > 0 Then
                    anag = New Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IdResponsabile, False) Then
                        pulisciAnagrafica(anag)
                        daRisultatiAIstanzaAPEHtml.paginaAnag.responsabile = anag
                    End If
                End If
            End If

        Else
            ' Outside Lombardia both are always read from the chosen unit's dg, each only when its
            ' id is positive and the record loads.
            If dg.idAmministratore > 0 Then
                anag = New Archivi.Elementi.clAnagrafica
                If anag.RetrieveFromDbSqlce(dg.idAmministratore, False) Then
                    pulisciAnagrafica(anag)
                    daRisultatiAIstanzaAPEHtml.paginaAnag.amministratore = anag
                End If

            End If

            If dg.IdResponsabile > 0 Then
                anag = New Archivi.Elementi.clAnagrafica
                If anag.RetrieveFromDbSqlce(dg.IdResponsabile, False) Then
                    pulisciAnagrafica(anag)
                    daRisultatiAIstanzaAPEHtml.paginaAnag.responsabile = anag
                End If
            End If
        End If

        ' Architectural, lighting, air-exchange and thermal-plant designers, works director and
        ' builder are always project-level. Each is loaded only when its id is positive and
        ' retrievable; otherwise the matching field stays unset.
        If Archivi.ClGlobal.prog.IDProgettistaArchitettonico > 0 Then
            anag = New Archivi.Elementi.clAnagrafica
            If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDProgettistaArchitettonico, False) Then
                pulisciAnagrafica(anag)
                daRisultatiAIstanzaAPEHtml.paginaAnag.progArchitettonico = anag
            End If

        End If

        If Archivi.ClGlobal.prog.IDProgettistaIlluminazione > 0 Then
            anag = New Archivi.Elementi.clAnagrafica
            If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDProgettistaIlluminazione, False) Then
                pulisciAnagrafica(anag)
                daRisultatiAIstanzaAPEHtml.paginaAnag.progElettrico = anag
            End If

        End If

        If Archivi.ClGlobal.prog.IDProgettistaSistemaRicambioAria > 0 Then
            anag = New Archivi.Elementi.clAnagrafica
            If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDProgettistaSistemaRicambioAria, False) Then
                pulisciAnagrafica(anag)
                daRisultatiAIstanzaAPEHtml.paginaAnag.progMeccanico = anag
            End If

        End If

        If Archivi.ClGlobal.prog.IDProgettistaImpiantiTermici > 0 Then
            anag = New Archivi.Elementi.clAnagrafica
            If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDProgettistaImpiantiTermici, False) Then
                pulisciAnagrafica(anag)
                daRisultatiAIstanzaAPEHtml.paginaAnag.progImpianti = anag
            End If

        End If

        If Archivi.ClGlobal.prog.IDDirettoreLavoriImpiantiTermici > 0 Then
            anag = New Archivi.Elementi.clAnagrafica
            If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDDirettoreLavoriImpiantiTermici, False) Then
                pulisciAnagrafica(anag)
                daRisultatiAIstanzaAPEHtml.paginaAnag.dirLavori = anag
            End If

        End If


        If Archivi.ClGlobal.prog.IDCostruttore > 0 Then
            anag = New Archivi.Elementi.clAnagrafica
            If anag.RetrieveFromDbSqlce(Archivi.ClGlobal.prog.IDCostruttore, False) Then
                pulisciAnagrafica(anag)
                daRisultatiAIstanzaAPEHtml.paginaAnag.costruttore = anag
            End If

        End If

    End Function

End Class
End Namespace
