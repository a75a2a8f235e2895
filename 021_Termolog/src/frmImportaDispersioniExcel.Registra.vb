' Imports heat-loss rows from a sheet already loaded into gridDispersioni into the current
' project, using one SQL CE connection for the whole run. There are three passes over the grid
' rows and one over the collected zones. The first pass finds or creates the housing units, heated
' zones and bordering zones named on each row. The second finds or creates each room and records,
' once per zone-room pair, its net surface and surface times height; the zone pass adds these up
' and writes the zone totals. After the dispersion counters are reloaded, the last pass maps each
' row to one of eight structure types, updates the stored structure's transmittance and creates a
' dispersion, and rows of negative area also deduct from the preceding wall, floor, roof or
' ceiling in the same room. Every row pass reads columns at the indices chosen in the combo boxes,
' stops at the first row isFineFoglioExcel accepts and skips rows isRigaVuota accepts.
Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Runs the whole import. It reads the column choices, the structure dictionaries and the
    ''' global project lists, adds units to the in-memory building, and writes zones, rooms,
    ''' structures and dispersions through the connection opened below.
    ''' </summary>
    Private Sub Registra()
        ' With On Error Resume Next any runtime error passes on to the next statement. A failing
        ' lookup, conversion or write therefore leaves that row partly processed, the import goes
        ' on, and the closing message is still shown.
        On Error Resume Next

        'Apri connessione al database
        Dim nomeDb As String = Strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp)
        ' The connection is opened once, on the database named for the current temporary folder,
        ' and handed to every read and write below so all passes work on the same database; it is
        ' closed only after the status form has been disposed.
        Dim cn As System.Data.SqlServerCe.SqlCeConnection = Nothing
        Archivi.clHelperDBSqlCE.ApriConnessione(cn, nomeDb, True)
        ' The status form has no cancel button, a Maximum of 1 and is advanced by one before
        ' showing; it stays open during the whole import and is disposed at End Using, before the
        ' result message appears.
        Using frm As New frmStatus
            frm.Stato = My.Resources.impD_importazione_in_corso
            frm.AnnullaAbilitato = False
            frm.Maximum = 1
            frm.Value = 0
            frm.Avanza(1)
            frm.Show(Me)

            ' Each combo box's SelectedIndex is used directly as a grid column index, so the order
            ' of items in each combo has to follow the grid's column order; a combo with nothing
            ' selected gives -1.
            Dim colUI As Integer = Me.cmbUI.SelectedIndex
            Dim colZona As Integer = Me.cmbZona.SelectedIndex
            Dim colLocale As Integer = Me.cmbLocale.SelectedIndex
            Dim colSup As Integer = Me.cmbSuperficie.SelectedIndex
            Dim colH As Integer = Me.cmbH.SelectedIndex
            Dim colStruttura As Integer = Me.cmbStruttura.SelectedIndex
            Dim colU As Integer = Me.cmbU.SelectedIndex
            Dim colOri As Integer = Me.cmbOrentamento.SelectedIndex
            Dim colVerso As Integer = Me.cmbVerso.SelectedIndex
            Dim colArea As Integer = Me.cmbArea.SelectedIndex
            Dim colBase As Integer = Me.cmbBase.SelectedIndex
            Dim colAltezza As Integer = Me.cmbAltezza.SelectedIndex
            Dim colNum As Integer = Me.cmbNumero.SelectedIndex
            Dim colColore As Integer = Me.cmbColore.SelectedIndex

            ' The six lists declared here are filled together in the second pass, one entry per
            ' new zone-room pair, so index i of every list refers to the same room.
            Dim elencoZone_daImportareNomi As New List(Of String)
            Dim elencoZone_daImportareSup As New List(Of Double)
            Dim elencoZone_daImportareNomi_privodisuperficiecalcolata As New List(Of String)
            ' This list receives surface times height for each room, that is a volume, and the
            ' zone pass adds it up as the zone's VolumeNetto.
            Dim elencoZone_daImportareNomi_privodisuperficiecalcolata_SUPlorde As New List(Of Double)
            Dim elencoLocali_daImportareNomi_zone As New List(Of String)
            Dim elencoLocali_daImportareNomi As New List(Of String)

            ' StrutturaPrecedente and the three _Ripetizione_ strings hold the last wall, floor,
            ' roof or ceiling row and its unit, zone and room; a later negative-area row with the
            ' same three names deducts from that structure's dispersion. Window, door and
            ' cassonetto rows never change them.
            Dim StrutturaPrecedente As New Archivi.Elementi.Precalcolata
            Dim areeStruttura_Ripetizione_UIStringa As String = ""
            Dim areeStruttura_Ripetizione_ZonaStringa As String = ""
            Dim areeStruttura_Ripetizione_LocaleStringa As String = ""
            ' These four values are set by every structure row except thermal bridges and tell a
            ' following bridge row which structure, zone and room it may attach to; the flag is
            ' True only after a window row.
            Dim strutturaIntestazioneSalvata As Object = Nothing
            Dim strutturaIntestazioneFenestrata As Boolean = False
            Dim stringaZonaPerFinestra As String = ""
            Dim stringaLocalePerFinestra As String = ""

            ' The zone list holds one entry per Descrizione, while the room list gets an entry for
            ' every row of the second pass, so one room can appear many times and later lookups
            ' take the first match.
            Dim elencoZone_daImportare As New List(Of Archivi.Edificio.clZonaRiscaldata_11300)
            Dim elencoLocali_daImportare As New List(Of Archivi.Edificio.clLocale_11300)

            ' First pass: every unit, heated zone and bordering zone named in the rows is made to
            ' exist before any room is created, because the second pass places rooms by the zone
            ' id found in gb_Zone. Rows run from iin through RowCount inclusive.
            For r As Integer = Me.iin To Me.gridDispersioni.RowCount
                If isFineFoglioExcel(r) Then Exit For
                If isRigaVuota(r) Then Continue For

                Dim strUI As String = Me.gridDispersioni.Item(r, colUI).Text
                Dim strZona As String = Me.gridDispersioni.Item(r, colZona).Text

                'crea l'unita immobiliare se non esiste
                Dim UI_NEW As New Archivi.Edificio.UnitàImmobiliare
                ' Units are matched case-insensitively by name; on a match the existing object
                ' replaces the new one, so its GUID is the one given to a zone created on this
                ' row.
                Dim Sonogiapresente As Boolean = False
                For iUnit = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    With Archivi.ClGlobal.edificio.UnitàImmobiliari(iUnit)
                        If .Nome.ToLower = strUI.ToLower Then
                            Sonogiapresente = True
                            UI_NEW = Archivi.ClGlobal.edificio.UnitàImmobiliari(iUnit)
                            Exit For
                        End If
                    End With
                Next
                If Not Sonogiapresente Then
                    UI_NEW.Nome = strUI
                    ' A new unit is tied to the first building only when Edifici(0) is set;
                    ' otherwise it is added without a building GUID.
                    If Not IsNothing(Archivi.ClGlobal.edificio.Edifici(0)) Then
                        UI_NEW.Edificio = Archivi.ClGlobal.edificio.Edifici(0).GUID
                    End If
                    Archivi.ClGlobal.edificio.UnitàImmobiliari.Add(UI_NEW)
                End If

                'su ogni zona creata sommo le superfici nette o lorde che trovo per il calcolo del volume
                Dim zona_tmp As New Archivi.Edificio.clZonaRiscaldata_11300(pProgettoCorrente, pFolderTemp)

                Sonogiapresente = False
                ' gb_Zone is scanned from index 1 to gb_numZone with case-insensitive names, so
                ' "Zona 1" and "ZONA 1" select the same zone.
                For iz As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                    If Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(iz).Nome.ToLower = strZona.ToLower Then
                        Sonogiapresente = True
                        ' An existing zone is loaded from the database by the id held in gb_Zone.
                        zona_tmp.readFromDB(cn, Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(iz).id, False, False)
                        Exit For
                    End If
                Next
                If Not Sonogiapresente Then
                    ' A missing zone is created by creaZona with two zero arguments and the row's
                    ' unit GUID; its surface and volume figures are set later, in the zone pass,
                    ' once the rooms are known.
                    zona_tmp = creaZona(strZona, 0, 0, UI_NEW.GUID, cn)
                End If

                ' The project lists are refreshed on every row after a zone may have been created,
                ' and the next row with the same name looks it up in gb_Zone again.
                Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)

                'creo l'elenco delle zone per questo edificio
                '- verifica che la zona sia già stata caricata. se non è stata caricata, allora la aggiunge
                Dim presente As Object = False
                ' Zones are kept once each by Descrizione, compared exactly and case-sensitively,
                ' unlike the gb_Zone lookup.
                For Each zona_elencoMemoria In elencoZone_daImportare
                    If zona_elencoMemoria.Descrizione = zona_tmp.Descrizione Then
                        presente = True
                        Exit For
                    End If
                Next
                If Not presente Then elencoZone_daImportare.Add(zona_tmp)

                '- crea la zona confinante indicata nel verso, se non esiste
                Dim strConfinante As String = Me.gridDispersioni.Item(r, colVerso).Text
                ' The bordering zone comes from the raw direction cell, as validaVerso is applied
                ' only in the last pass. "esterno" and "terreno" in any case need no zone, and the
                ' dictionary check, which is case-sensitive, stops the same text from being
                ' handled twice in one import.
                If Not (strConfinante.ToLower.Equals("esterno") Or strConfinante.ToLower.Equals("terreno")) And Not dizZoneConfinanti.ContainsKey(strConfinante) Then
                    Dim zonaConfinante As New Archivi.Edificio.clZonaConfinante(pProgettoCorrente, pFolderTemp)
                    Sonogiapresente = False
                    ' A bordering zone already stored under this description is reused; a non-zero
                    ' Id after the read marks it as found.
                    zonaConfinante.readFromDBperDescrizione(cn, strConfinante, False, False)
                    If zonaConfinante.Id <> 0 Then
                        dizZoneConfinanti.Add(strConfinante, zonaConfinante)
                        Sonogiapresente = True
                    End If
                    If Not Sonogiapresente Then
                        zonaConfinante.Descrizione = strConfinante
                        ' Select Case True takes the first case whose test holds, so order
                        ' matters: "serra solare" must be the whole text, the others only need to
                        ' contain their word. "Garage edificio" hits the edificio case first and
                        ' becomes a heated bordering building of class E_1_1, "Vano scala" becomes
                        ' an unheated zone, and text matching no case keeps the default
                        ' TipoZNRindex.
                        Select Case True
                            Case strConfinante.ToLower.Equals("serra solare")
                                zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE
                            Case strConfinante.ToLower.Contains("edificio") Or strConfinante.ToLower.Contains("confinante")
                                zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE
                                zonaConfinante.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
                            Case strConfinante.ToLower.Contains("cantina")
                                zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                            Case strConfinante.ToLower.Contains("garage")
                                zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                            Case strConfinante.ToLower.Contains("vano") Or strConfinante.ToLower.Contains("scala")
                                zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                            Case strConfinante.ToLower.Contains("sottotetto")
                                zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                        End Select
                        ' The new bordering zone is written first and then stored in the
                        ' dictionary, where later rows with the same text find it.
                        zonaConfinante.WriteOnDB(cn, nomeDb)
                        dizZoneConfinanti.Add(strConfinante, zonaConfinante)
                    End If
                End If
            Next


            ' Second pass: create or load each room and record its surface and volume once per
            ' zone-room pair, so rows that repeat a room, one per wall or window, do not add its
            ' surface again.
            For r As Integer = Me.iin To Me.gridDispersioni.RowCount

                If isFineFoglioExcel(r) Then Exit For
                If isRigaVuota(r) Then Continue For

                Dim strUI As String = Me.gridDispersioni.Item(r, colUI).Text
                Dim strZona As String = Me.gridDispersioni.Item(r, colZona).Text
                Dim strLocale As String = Me.gridDispersioni.Item(r, colLocale).Text
                ' Surface and height both go through ConvertiNum; their product is used as the
                ' room's volume below.
                Dim num_sup As Double = ConvertiNum(Me.gridDispersioni.Item(r, colSup).Text)
                Dim str_H As Double = ConvertiNum(Me.gridDispersioni.Item(r, colH).Text)

                '- Creo i locali con superficie e volume netti per ora. poi verranno corretti con le dispersioni
                Dim locale_tmp As New Archivi.Edificio.clLocale_11300(pProgettoCorrente, pFolderTemp)
                ' IDZONA stays 0 when no zone with this name is in gb_Zone, and the room read and
                ' write below then use zone id 0.
                Dim IDZONA As Integer = 0
                For ii = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                    If Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(ii).Nome.ToLower = strZona.ToLower Then
                        IDZONA = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(ii).id
                        Exit For
                    End If
                Next
                ' A room is looked up by zone id and description, and Id 0 after the read means
                ' none was found. Only then are the sheet's figures set: 20 m² and 2.7 m give
                ' VolumeNetto 54 m³. A found room is not given the sheet's figures.
                locale_tmp.readFromDB(cn, IDZONA, strLocale)
                If locale_tmp.Id = 0 Then
                    locale_tmp.Descrizione = strLocale
                    locale_tmp.SUtile = num_sup
                    locale_tmp.HNetta = str_H
                    locale_tmp.VolumeNetto = num_sup * str_H
                End If

                Dim presenteLocale As Boolean = False
                ' The first row of a zone records its room at once, and later rows of that zone go
                ' through the pair search below. Either way the room is written and its sheet
                ' figures are added to the zone lists only for a new pair. Rows Z1/Cucina 20×2.7,
                ' Z1/Cucina again and Z1/Bagno 5×2.7 leave 20 and 54 for Cucina and 5 and 13.5 for
                ' Bagno.
                If Not elencoLocali_daImportareNomi_zone.Contains(strZona) Then
                    elencoLocali_daImportareNomi_zone.Add(strZona)
                    elencoLocali_daImportareNomi.Add(strLocale)
                    elencoZone_daImportareNomi.Add(strZona)
                    elencoZone_daImportareSup.Add(num_sup)
                    elencoZone_daImportareNomi_privodisuperficiecalcolata.Add(strZona)
                    elencoZone_daImportareNomi_privodisuperficiecalcolata_SUPlorde.Add(num_sup * str_H)
                    locale_tmp.writeOnDB(cn, nomeDb, IDZONA)
                Else 'se ho già in elenco una zona con lo stesso nome, allora so anche che i suoi locali sono già stati considerati e devo esaminare solo le superfici che potrebbero risultare ripetute
                    ' The pair search scans the parallel lists by index and compares zone and room
                    ' names exactly, including case.
                    For il As Integer = 0 To elencoLocali_daImportareNomi_zone.Count - 1
                        If elencoLocali_daImportareNomi_zone(il) = strZona Then
                            If elencoLocali_daImportareNomi(il) = strLocale Then
                                presenteLocale = True
                                Exit For
                            End If
                        End If
                    Next
                    '- se il locale non è già stato aggiunto, allora lo aggiungo al db
                    If Not presenteLocale Then
                        elencoLocali_daImportareNomi_zone.Add(strZona)
                        elencoLocali_daImportareNomi.Add(strLocale)
                        elencoZone_daImportareNomi.Add(strZona)
                        elencoZone_daImportareSup.Add(num_sup)
                        elencoZone_daImportareNomi_privodisuperficiecalcolata.Add(strZona)
                        elencoZone_daImportareNomi_privodisuperficiecalcolata_SUPlorde.Add(num_sup * str_H)
                        locale_tmp.writeOnDB(cn, nomeDb, IDZONA)
                    End If
                End If

                ' The room object of every row is kept, duplicates included; deduction rows later
                ' take the first entry whose description and zone id match.
                elencoLocali_daImportare.Add(locale_tmp)

                'ricarica le liste dei locali e delle zone, alla fine di ognuna di queste iterazioni
                Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)

            Next

            ' Zone pass: each collected zone is reloaded and given totals built from the second
            ' pass's lists.
            For Each zona In elencoZone_daImportare

                ' The reload matches gb_Zone names case-insensitively and reads the zone by id,
                ' which also covers zones created in the first pass.
                For iz As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone

                    If Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(iz).Nome.ToLower = zona.Descrizione.ToLower Then
                        zona.readFromDB(cn, Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(iz).id, False, False)
                        Exit For
                    End If

                Next


                'recupero la superficie di zona e il volume di zona, se trovato tra gli elenchi delle zone da importare
                Dim Trovato As Boolean = False
                ' Example: rooms of 20 m² × 2.7 m and 15 m² × 3.0 m give surface 35 m², volume 54
                ' + 45 = 99 m³ and mean net height 99 / 35 ≈ 2.83 m. With a total surface of 0,
                ' the heights and gross volume are not written.
                Dim zona_volume_netto As Double = 0 : Dim zona_sup_netta As Double = 0
                ' This loop adds up the per-room volumes and the next adds up the per-room net
                ' surfaces, both matching names case-insensitively; Trovato turns True when either
                ' finds an entry.
                For il As Integer = 0 To elencoZone_daImportareNomi_privodisuperficiecalcolata.Count - 1

                    ' Name comparisons here are in lower case, like the lookup in gb_Zone.
                    If elencoZone_daImportareNomi_privodisuperficiecalcolata(il).ToLower = zona.Descrizione.ToLower Then
                        zona_volume_netto += elencoZone_daImportareNomi_privodisuperficiecalcolata_SUPlorde(il)
                        Trovato = True
                    End If

                Next
                For ir As Integer = 0 To elencoZone_daImportareNomi.Count - 1

                    If elencoZone_daImportareNomi(ir).ToLower = zona.Descrizione.ToLower Then
                        zona_sup_netta += elencoZone_daImportareSup(ir)
                        Trovato = True
                    End If

                Next
                ' A zone with no recorded room keeps its stored figures and is not written.
                If Trovato Then
                    '- la superficie utile equivale alla superficie netta di zona
                    zona.SupUtile = zona_sup_netta
                    ' The useful surface is the net surface itself, and the gross surface is
                    ' derived from it and spessoreMedioMuri by SuperficieDaNettoALordo.
                    zona.SupLorda = SuperficieDaNettoALordo(zona_sup_netta, spessoreMedioMuri)
                    zona.VolumeNetto = zona_volume_netto
                    If zona_sup_netta <> 0 Then
                        ' Gross volume is derived from the net surface, the mean net height and
                        ' the mean wall thickness; 25 m² and 67.5 m³ give a mean height of 2.7 m.
                        zona.VolumeLordo = calcolaVolumeLordo(zona_sup_netta, zona_volume_netto / zona_sup_netta, spessoreMedioMuri)

                        zona.HMediaNetta = zona_volume_netto / zona_sup_netta
                        zona.HMediaLorda = altezzaDaNettaALorda(zona.HMediaNetta, spessoreMedioMuri)
                    End If
                    ' Each zone is written once, after all its rooms are known, with the totals
                    ' set above.
                    zona.writeOnDB(cn, nomeDb)
                End If
            Next

            'rinumerazione dispersioni incremento progressivi di dispersioni
            progressivoCassonetto = 0 : progressivoCopertura = 0 : progressivoFinestra = 0 : progressivoParete = 0 :
            ' All eight counters are cleared and then replaced by the values
            ' caricaCodiciDispersioni leaves in the array. Each row below increments its type's
            ' counter before use, so with a loaded value of 4 the first imported wall gets number
            ' 5.
            progressivoPavimento = 0 : progressivoPonte = 0 : progressivoPorta = 0 : progressivoSoffitto = 0

            ' The counters pass through an array because the called method can change the array's
            ' elements but not these Integer variables. The order Ponte, Finestra, Copertura,
            ' Parete, Pavimento, Soffitto, Porta, Cassonetto is read back in the same positions on
            ' the next two lines and must stay the same in all three places.
            Dim codiciDispersioni As Integer() = New Integer() {progressivoPonte, progressivoFinestra, progressivoCopertura, progressivoParete, progressivoPavimento, progressivoSoffitto, progressivoPorta, progressivoCassonetto}
            Archivi.Edificio.clCollezioneDispersioni_11300.caricaCodiciDispersioni(Archivi.ClGlobal.folderTemp, codiciDispersioni)
            progressivoPonte = codiciDispersioni(0) : progressivoFinestra = codiciDispersioni(1) : progressivoCopertura = codiciDispersioni(2) : progressivoParete = codiciDispersioni(3)
            progressivoPavimento = codiciDispersioni(4) : progressivoSoffitto = codiciDispersioni(5) : progressivoPorta = codiciDispersioni(6) : progressivoCassonetto = codiciDispersioni(7)
            ' crono continues from the largest stored value plus one.
            crono = Archivi.Edificio.clCollezioneDispersioni_11300.GetMaxCrono(Archivi.ClGlobal.folderTemp) + 1

            ' CreaStruttura runs after zones and rooms exist and before the last pass, which reads
            ' dizPareti, dizFinestre and the other structure dictionaries by the text in the
            ' structure column.
            CreaStruttura(cn)

            ' Last pass: one dispersion per row. Unlike the earlier passes, all cells are read
            ' before the end-of-sheet and empty-row tests.
            For r As Integer = Me.iin To Me.gridDispersioni.RowCount

                Dim strUI As String = Me.gridDispersioni.Item(r, colUI).Text
                Dim strZona As String = Me.gridDispersioni.Item(r, colZona).Text
                Dim strLocale As String = Me.gridDispersioni.Item(r, colLocale).Text
                Dim strStruttura As String = Me.gridDispersioni.Item(r, colStruttura).Text
                Dim Num_U As Double = ConvertiNum(Me.gridDispersioni.Item(r, colU).Text)
                Dim strOrientamento As String = Me.gridDispersioni.Item(r, colOri).Text
                ' The direction is passed through validaVerso here, while the first pass used the
                ' raw text to find or create bordering zones.
                Dim strVerso As String = validaVerso(Me.gridDispersioni.Item(r, colVerso).Text)
                Dim numArea As Double = ConvertiNum(Me.gridDispersioni.Item(r, colArea).Text)
                Dim numBase As Double = ConvertiNum(Me.gridDispersioni.Item(r, colBase).Text)
                Dim numAltezza As Double = ConvertiNum(Me.gridDispersioni.Item(r, colAltezza).Text)
                ' CInt rounds the converted count to the nearest integer with halves to even, so
                ' 2.5 becomes 2 and 3.5 becomes 4.
                Dim numN As Integer = CInt(ConvertiNum(Me.gridDispersioni.Item(r, colNum).Text))
                Dim strColor As String = Me.gridDispersioni.Item(r, colColore).Text

                If isFineFoglioExcel(r) Then Exit For
                If isRigaVuota(r) Then Continue For

                '- rileva la tipologia di struttura dalla stringa che la rappresenta
                Dim tipoRiga As E_TIPO_STRUTTURA = identificaStruttura(strStruttura)
                ' identificaStruttura maps the structure text to a type; a type outside the eight
                ' cases below matches no case and the row creates nothing.
                Dim StrutturaManca As Boolean = False

                Select Case tipoRiga
                    Case E_TIPO_STRUTTURA.PARETE
                        '- Individua struttura e  solo dopo aver trovato struttura di riferimento chiama la funzione creadispersione()
                        Dim parete_local As New Archivi.Elementi.Precalcolata
                        ' The stored structure with this name replaces parete_local, and the
                        ' dictionary's transmittance replaces the row's U value. When the name is
                        ' missing, Dictionary.TryGetValue sets parete_local to Nothing and Num_U
                        ' to 0.
                        dizPareti.TryGetValue(strStruttura, parete_local)
                        dizParetiTrasmittanza.TryGetValue(strStruttura, Num_U)
                        Dim dblSpessore_Parete As Double = 0
                        dizParetiSpessore.TryGetValue(strStruttura, dblSpessore_Parete)
                        ' The structure is rewritten only when the dictionary's thickness or
                        ' transmittance differs from the object's, for example U 0.35 against a
                        ' stored 0.40.
                        If dblSpessore_Parete <> parete_local.Spessore Or Num_U <> parete_local.U Then
                            parete_local.U = Num_U
                            parete_local.Spessore = dblSpessore_Parete
                            parete_local.writeOnDB(nomeDb, False, False, cn) 'includi db su file
                        End If

                        ' A negative area marks a deduction that applies only when the row's unit,
                        ' zone and room equal those of the last wall, floor, roof or ceiling row.
                        If numArea < 0 Then
                            ' The four conditions are joined with And, so all are evaluated; the
                            ' string comparisons are exact and case-sensitive.
                            If Not IsNothing(StrutturaPrecedente) And areeStruttura_Ripetizione_UIStringa.Equals(strUI) And areeStruttura_Ripetizione_ZonaStringa.Equals(strZona) And areeStruttura_Ripetizione_LocaleStringa.Equals(strLocale) Then
                                Dim IDZona_precedentestruttura As Integer
                                Dim IDLocale_precedentestruttura As Integer
                                ' The zone and room ids come from the collected lists by exact
                                ' description, the room also matched on zone id; only a matching
                                ' entry assigns them.
                                For Each Zone In elencoZone_daImportare
                                    If Zone.Descrizione = areeStruttura_Ripetizione_ZonaStringa Then
                                        IDZona_precedentestruttura = Zone.Id
                                        For Each locale In elencoLocali_daImportare
                                            If locale.Descrizione = areeStruttura_Ripetizione_LocaleStringa And locale.IdZona = IDZona_precedentestruttura Then
                                                IDLocale_precedentestruttura = locale.Id
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each disperpreesistente As Archivi.Edificio.clDispersione_11300 In elencodisp
                                    If disperpreesistente.nome = StrutturaPrecedente.Nome And disperpreesistente.IDZona = IDZona_precedentestruttura And disperpreesistente.IDLocale = IDLocale_precedentestruttura Then
                                        ' The first dispersion in elencodisp with the previous
                                        ' structure's name and these ids gets the absolute area
                                        ' added to AreaDetratta and AreaNetta recomputed: gross 12
                                        ' with rows of -2 and -1.5 ends at 3.5 deducted and 8.5
                                        ' net.
                                        disperpreesistente.AreaDetratta += Math.Abs(numArea)
                                        disperpreesistente.AreaNetta = disperpreesistente.AreaLorda - disperpreesistente.AreaDetratta
                                        Exit For
                                    End If
                                Next
                                ' StrutturaManca is True only when this deduction branch ran, and
                                ' is passed to creaDispersione with the row.
                                StrutturaManca = True
                            End If
                        End If
                        ' The wall becomes the deduction reference for later rows and, with the
                        ' saved header below, the structure a following bridge row in the same
                        ' zone and room can attach to.
                        StrutturaPrecedente = parete_local
                        areeStruttura_Ripetizione_UIStringa = strUI
                        areeStruttura_Ripetizione_ZonaStringa = strZona
                        areeStruttura_Ripetizione_LocaleStringa = strLocale
                        strutturaIntestazioneSalvata = parete_local
                        strutturaIntestazioneFenestrata = False
                        stringaZonaPerFinestra = strZona
                        stringaLocalePerFinestra = strLocale
                        ' The wall counter is raised before the call, so the dispersion gets the
                        ' next wall number after those loaded.
                        progressivoParete += 1
                        creaDispersione(tipoRiga, parete_local, parete_local.Id, parete_local.Nome, strZona, strLocale, numArea, numBase, numAltezza, numN, Num_U, progressivoParete, strColor, strOrientamento, StrutturaManca, strVerso, StrutturaPrecedente, "", "", Nothing, False, cn)

                    Case E_TIPO_STRUTTURA.FINESTRA

                        Dim finestra_local As New Archivi.Elementi.Finestra
                        dizFinestre.TryGetValue(strStruttura, finestra_local)
                        ' Windows take the dictionary transmittance like walls, but only U is
                        ' compared, and on a change it is copied to both U and Uw before writing.
                        dizFinestreTrasmittanza.TryGetValue(strStruttura, Num_U)

                        If Num_U <> finestra_local.U Then
                            finestra_local.U = Num_U
                            finestra_local.Uw = Num_U
                            finestra_local.writeOnDB(nomeDb, False, False, False, cn)
                        End If

                        ' A zero area is derived from base times height, so 1.2 by 1.5 gives 1.8;
                        ' a negative area is left for the deduction below.
                        If numArea = 0 Then numArea = numBase * numAltezza
                        ' A negative window row deducts from the last wall, floor, roof or
                        ' ceiling, since window rows never update StrutturaPrecedente: a wall,
                        ' then a window of -1.8 in the same room, reduces the wall.
                        If numArea < 0 Then
                            If Not IsNothing(StrutturaPrecedente) And areeStruttura_Ripetizione_UIStringa.Equals(strUI) And areeStruttura_Ripetizione_ZonaStringa.Equals(strZona) And areeStruttura_Ripetizione_LocaleStringa.Equals(strLocale) Then
                                Dim IDZona_precedentestruttura As Integer
                                Dim IDLocale_precedentestruttura As Integer
                                For Each Zone In elencoZone_daImportare
                                    If Zone.Descrizione = areeStruttura_Ripetizione_ZonaStringa Then
                                        IDZona_precedentestruttura = Zone.Id
                                        For Each locale In elencoLocali_daImportare
                                            If locale.Descrizione = areeStruttura_Ripetizione_LocaleStringa And locale.IdZona = IDZona_precedentestruttura Then
                                                IDLocale_precedentestruttura = locale.Id
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each disperpreesistente As Archivi.Edificio.clDispersione_11300 In elencodisp
                                    If disperpreesistente.nome = StrutturaPrecedente.Nome And disperpreesistente.IDZona = IDZona_precedentestruttura And disperpreesistente.IDLocale = IDLocale_precedentestruttura Then
                                        disperpreesistente.AreaDetratta += Math.Abs(numArea)
                                        disperpreesistente.AreaNetta = disperpreesistente.AreaLorda - disperpreesistente.AreaDetratta
                                        Exit For
                                    End If
                                Next
                                StrutturaManca = True
                            End If
                        End If
                        ' A window sets the saved header and marks it as a window, but leaves
                        ' StrutturaPrecedente and the deduction strings as they were.
                        strutturaIntestazioneSalvata = finestra_local
                        strutturaIntestazioneFenestrata = True
                        stringaZonaPerFinestra = strZona
                        stringaLocalePerFinestra = strLocale
                        progressivoFinestra += 1
                        creaDispersione(tipoRiga, finestra_local, finestra_local.Id, finestra_local.Nome, strZona, strLocale, numArea, numBase, numAltezza, numN, Num_U, progressivoFinestra, strColor, strOrientamento, StrutturaManca, strVerso, StrutturaPrecedente, "", "", Nothing, False, cn)

                    Case E_TIPO_STRUTTURA.PAVIMENTO
                        '- Individua struttura e  solo dopo aver trovato struttura di riferimento chiama la funzione creadispersione()
                        Dim pavimento_local As New Archivi.Elementi.Precalcolata
                        ' Floors follow the wall steps: dictionary lookup, rewrite on a changed
                        ' thickness or U, optional deduction, then they become the deduction
                        ' reference.
                        dizPavimenti.TryGetValue(strStruttura, pavimento_local)
                        dizPavimentiTrasmittanza.TryGetValue(strStruttura, Num_U)
                        Dim dblSpessore_Pavimento As Double = 0
                        dizPavimentiSpessore.TryGetValue(strStruttura, dblSpessore_Pavimento)
                        If dblSpessore_Pavimento <> pavimento_local.Spessore Or Num_U <> pavimento_local.U Then
                            pavimento_local.U = Num_U
                            pavimento_local.Spessore = dblSpessore_Pavimento
                            pavimento_local.writeOnDB(nomeDb, False, False, cn) 'includi db su file
                        End If

                        If numArea < 0 Then
                            If Not IsNothing(StrutturaPrecedente) And areeStruttura_Ripetizione_UIStringa.Equals(strUI) And areeStruttura_Ripetizione_ZonaStringa.Equals(strZona) And areeStruttura_Ripetizione_LocaleStringa.Equals(strLocale) Then
                                Dim IDZona_precedentestruttura As Integer
                                Dim IDLocale_precedentestruttura As Integer
                                For Each Zone In elencoZone_daImportare
                                    If Zone.Descrizione = areeStruttura_Ripetizione_ZonaStringa Then
                                        IDZona_precedentestruttura = Zone.Id
                                        For Each locale In elencoLocali_daImportare
                                            If locale.Descrizione = areeStruttura_Ripetizione_LocaleStringa And locale.IdZona = IDZona_precedentestruttura Then
                                                IDLocale_precedentestruttura = locale.Id
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each disperpreesistente As Archivi.Edificio.clDispersione_11300 In elencodisp
                                    If disperpreesistente.nome = StrutturaPrecedente.Nome And disperpreesistente.IDZona = IDZona_precedentestruttura And disperpreesistente.IDLocale = IDLocale_precedentestruttura Then
                                        disperpreesistente.AreaDetratta += Math.Abs(numArea)
                                        disperpreesistente.AreaNetta = disperpreesistente.AreaLorda - disperpreesistente.AreaDetratta
                                        Exit For
                                    End If
                                Next
                                StrutturaManca = True
                            End If
                        End If
                        StrutturaPrecedente = pavimento_local
                        areeStruttura_Ripetizione_UIStringa = strUI
                        areeStruttura_Ripetizione_ZonaStringa = strZona
                        areeStruttura_Ripetizione_LocaleStringa = strLocale
                        strutturaIntestazioneSalvata = pavimento_local
                        strutturaIntestazioneFenestrata = False
                        stringaZonaPerFinestra = strZona
                        stringaLocalePerFinestra = strLocale
                        progressivoPavimento += 1
                        creaDispersione(tipoRiga, pavimento_local, pavimento_local.Id, pavimento_local.Nome, strZona, strLocale, numArea, numBase, numAltezza, numN, Num_U, progressivoPavimento, strColor, strOrientamento, StrutturaManca, strVerso, StrutturaPrecedente, "", "", Nothing, False, cn)

                    Case E_TIPO_STRUTTURA.COPERTURA
                        '- Individua struttura e  solo dopo aver trovato struttura di riferimento chiama la funzione creadispersione()
                        Dim copertura_local As New Archivi.Elementi.Precalcolata
                        ' Roofs follow the wall steps; only this case passes the structure object
                        ' again in the argument that the other non-bridge cases fill with Nothing.
                        dizCoperture.TryGetValue(strStruttura, copertura_local)
                        dizCopertureTrasmittanza.TryGetValue(strStruttura, Num_U)
                        Dim dblSpessore_Copertura As Double = 0
                        dizCopertureSpessore.TryGetValue(strStruttura, dblSpessore_Copertura)
                        If dblSpessore_Copertura <> copertura_local.Spessore Or Num_U <> copertura_local.U Then
                            copertura_local.U = Num_U
                            copertura_local.Spessore = dblSpessore_Copertura
                            copertura_local.writeOnDB(nomeDb, False, False, cn) 'includi db su file
                        End If

                        If numArea < 0 Then
                            If Not IsNothing(StrutturaPrecedente) And areeStruttura_Ripetizione_UIStringa.Equals(strUI) And areeStruttura_Ripetizione_ZonaStringa.Equals(strZona) And areeStruttura_Ripetizione_LocaleStringa.Equals(strLocale) Then
                                Dim IDZona_precedentestruttura As Integer
                                Dim IDLocale_precedentestruttura As Integer
                                For Each Zone In elencoZone_daImportare
                                    If Zone.Descrizione = areeStruttura_Ripetizione_ZonaStringa Then
                                        IDZona_precedentestruttura = Zone.Id
                                        For Each locale In elencoLocali_daImportare
                                            If locale.Descrizione = areeStruttura_Ripetizione_LocaleStringa And locale.IdZona = IDZona_precedentestruttura Then
                                                IDLocale_precedentestruttura = locale.Id
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each disperpreesistente As Archivi.Edificio.clDispersione_11300 In elencodisp
                                    If disperpreesistente.nome = StrutturaPrecedente.Nome And disperpreesistente.IDZona = IDZona_precedentestruttura And disperpreesistente.IDLocale = IDLocale_precedentestruttura Then
                                        disperpreesistente.AreaDetratta += Math.Abs(numArea)
                                        disperpreesistente.AreaNetta = disperpreesistente.AreaLorda - disperpreesistente.AreaDetratta
                                        Exit For
                                    End If
                                Next
                                StrutturaManca = True
                            End If
                        End If
                        StrutturaPrecedente = copertura_local
                        areeStruttura_Ripetizione_UIStringa = strUI
                        areeStruttura_Ripetizione_ZonaStringa = strZona
                        areeStruttura_Ripetizione_LocaleStringa = strLocale
                        strutturaIntestazioneSalvata = copertura_local
                        strutturaIntestazioneFenestrata = False
                        stringaZonaPerFinestra = strZona
                        stringaLocalePerFinestra = strLocale
                        progressivoCopertura += 1
                        creaDispersione(tipoRiga, copertura_local, copertura_local.Id, copertura_local.Nome, strZona, strLocale, numArea, numBase, numAltezza, numN, Num_U, progressivoCopertura, strColor, strOrientamento, StrutturaManca, strVerso, StrutturaPrecedente, "", "", copertura_local, False, cn)

                    Case E_TIPO_STRUTTURA.PORTA

                        Dim Porta_local As New Archivi.Elementi.Precalcolata
                        ' Doors compare thickness as well as U like walls, derive a zero area from
                        ' base times height like windows, and never become StrutturaPrecedente.
                        dizPorte.TryGetValue(strStruttura, Porta_local)
                        dizPorteTrasmittanza.TryGetValue(strStruttura, Num_U)
                        Dim dblSpessore_Porta As Double = 0
                        dizPorteSpessore.TryGetValue(strStruttura, dblSpessore_Porta)
                        If dblSpessore_Porta <> Porta_local.Spessore Or Num_U <> Porta_local.U Then
                            Porta_local.U = Num_U
                            Porta_local.Spessore = dblSpessore_Porta
                            Porta_local.writeOnDB(nomeDb, False, False, cn) 'includi db su file
                        End If

                        If numArea = 0 Then numArea = numBase * numAltezza
                        If numArea < 0 Then
                            If Not IsNothing(StrutturaPrecedente) And areeStruttura_Ripetizione_UIStringa.Equals(strUI) And areeStruttura_Ripetizione_ZonaStringa.Equals(strZona) And areeStruttura_Ripetizione_LocaleStringa.Equals(strLocale) Then
                                Dim IDZona_precedentestruttura As Integer
                                Dim IDLocale_precedentestruttura As Integer
                                For Each Zone In elencoZone_daImportare
                                    If Zone.Descrizione = areeStruttura_Ripetizione_ZonaStringa Then
                                        IDZona_precedentestruttura = Zone.Id
                                        For Each locale In elencoLocali_daImportare
                                            If locale.Descrizione = areeStruttura_Ripetizione_LocaleStringa And locale.IdZona = IDZona_precedentestruttura Then
                                                IDLocale_precedentestruttura = locale.Id
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each disperpreesistente As Archivi.Edificio.clDispersione_11300 In elencodisp
                                    If disperpreesistente.nome = StrutturaPrecedente.Nome And disperpreesistente.IDZona = IDZona_precedentestruttura And disperpreesistente.IDLocale = IDLocale_precedentestruttura Then
                                        disperpreesistente.AreaDetratta += Math.Abs(numArea)
                                        disperpreesistente.AreaNetta = disperpreesistente.AreaLorda - disperpreesistente.AreaDetratta
                                        Exit For
                                    End If
                                Next
                                StrutturaManca = True
                            End If
                        End If
                        strutturaIntestazioneSalvata = Porta_local
                        strutturaIntestazioneFenestrata = False
                        stringaZonaPerFinestra = strZona
                        stringaLocalePerFinestra = strLocale
                        progressivoPorta += 1
                        creaDispersione(tipoRiga, Porta_local, Porta_local.Id, Porta_local.Nome, strZona, strLocale, numArea, numBase, numAltezza, numN, Num_U, progressivoPorta, strColor, strOrientamento, StrutturaManca, strVerso, StrutturaPrecedente, "", "", Nothing, False, cn)

                    Case E_TIPO_STRUTTURA.CASSONETTO
                        '- Individua struttura e  solo dopo aver trovato struttura di riferimento chiama la funzione creadispersione()
                        Dim Cassonetto_local As New Archivi.Elementi.Precalcolata
                        ' Cassonetti follow the wall steps for lookup, rewrite and deduction but,
                        ' like windows and doors, never become StrutturaPrecedente.
                        dizCassonetti.TryGetValue(strStruttura, Cassonetto_local)
                        dizCassonettiTrasmittanza.TryGetValue(strStruttura, Num_U)
                        Dim dblSpessore_Cassonetto As Double = 0
                        dizCassonettiSpessore.TryGetValue(strStruttura, dblSpessore_Cassonetto)
                        If dblSpessore_Cassonetto <> Cassonetto_local.Spessore Or Num_U <> Cassonetto_local.U Then
                            Cassonetto_local.U = Num_U
                            Cassonetto_local.Spessore = dblSpessore_Cassonetto
                            Cassonetto_local.writeOnDB(nomeDb, False, False, cn) 'includi db su file
                        End If

                        If numArea < 0 Then
                            If Not IsNothing(StrutturaPrecedente) And areeStruttura_Ripetizione_UIStringa.Equals(strUI) And areeStruttura_Ripetizione_ZonaStringa.Equals(strZona) And areeStruttura_Ripetizione_LocaleStringa.Equals(strLocale) Then
                                Dim IDZona_precedentestruttura As Integer
                                Dim IDLocale_precedentestruttura As Integer
                                For Each Zone In elencoZone_daImportare
                                    If Zone.Descrizione = areeStruttura_Ripetizione_ZonaStringa Then
                                        IDZona_precedentestruttura = Zone.Id
                                        For Each locale In elencoLocali_daImportare
                                            If locale.Descrizione = areeStruttura_Ripetizione_LocaleStringa And locale.IdZona = IDZona_precedentestruttura Then
                                                IDLocale_precedentestruttura = locale.Id
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each disperpreesistente As Archivi.Edificio.clDispersione_11300 In elencodisp
                                    If disperpreesistente.nome = StrutturaPrecedente.Nome And disperpreesistente.IDZona = IDZona_precedentestruttura And disperpreesistente.IDLocale = IDLocale_precedentestruttura Then
                                        disperpreesistente.AreaDetratta += Math.Abs(numArea)
                                        disperpreesistente.AreaNetta = disperpreesistente.AreaLorda - disperpreesistente.AreaDetratta
                                        Exit For
                                    End If
                                Next
                                StrutturaManca = True
                            End If
                        End If
                        strutturaIntestazioneSalvata = Cassonetto_local
                        strutturaIntestazioneFenestrata = False
                        stringaZonaPerFinestra = strZona
                        stringaLocalePerFinestra = strLocale
                        progressivoCassonetto += 1
                        creaDispersione(tipoRiga, Cassonetto_local, Cassonetto_local.Id, Cassonetto_local.Nome, strZona, strLocale, numArea, numBase, numAltezza, numN, Num_U, progressivoCassonetto, strColor, strOrientamento, StrutturaManca, strVerso, StrutturaPrecedente, "", "", Nothing, False, cn)

                    Case E_TIPO_STRUTTURA.SOFFITTO
                        '- Individua struttura e  solo dopo aver trovato struttura di riferimento chiama la funzione creadispersione()
                        Dim Soffitto_local As New Archivi.Elementi.Precalcolata
                        ' Ceilings follow the wall steps and become the deduction reference for
                        ' later rows.
                        dizSoffitti.TryGetValue(strStruttura, Soffitto_local)
                        dizSoffittiTrasmittanza.TryGetValue(strStruttura, Num_U)
                        Dim dblSpessore_Soffitto As Double = 0
                        dizSoffittiSpessore.TryGetValue(strStruttura, dblSpessore_Soffitto)
                        If dblSpessore_Soffitto <> Soffitto_local.Spessore Or Num_U <> Soffitto_local.U Then
                            Soffitto_local.U = Num_U
                            Soffitto_local.Spessore = dblSpessore_Soffitto
                            Soffitto_local.writeOnDB(nomeDb, False, False, cn) 'includi db su file
                        End If

                        If numArea < 0 Then
                            If Not IsNothing(StrutturaPrecedente) And areeStruttura_Ripetizione_UIStringa.Equals(strUI) And areeStruttura_Ripetizione_ZonaStringa.Equals(strZona) And areeStruttura_Ripetizione_LocaleStringa.Equals(strLocale) Then
                                Dim IDZona_precedentestruttura As Integer
                                Dim IDLocale_precedentestruttura As Integer
                                For Each Zone In elencoZone_daImportare
                                    If Zone.Descrizione = areeStruttura_Ripetizione_ZonaStringa Then
                                        IDZona_precedentestruttura = Zone.Id
                                        For Each locale In elencoLocali_daImportare
                                            If locale.Descrizione = areeStruttura_Ripetizione_LocaleStringa And locale.IdZona = IDZona_precedentestruttura Then
                                                IDLocale_precedentestruttura = locale.Id
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                For Each disperpreesistente As Archivi.Edificio.clDispersione_11300 In elencodisp
                                    If disperpreesistente.nome = StrutturaPrecedente.Nome And disperpreesistente.IDZona = IDZona_precedentestruttura And disperpreesistente.IDLocale = IDLocale_precedentestruttura Then
                                        disperpreesistente.AreaDetratta += Math.Abs(numArea)
                                        disperpreesistente.AreaNetta = disperpreesistente.AreaLorda - disperpreesistente.AreaDetratta
                                        Exit For
                                    End If
                                Next
                                StrutturaManca = True
                            End If
                        End If
                        StrutturaPrecedente = Soffitto_local
                        areeStruttura_Ripetizione_UIStringa = strUI
                        areeStruttura_Ripetizione_ZonaStringa = strZona
                        areeStruttura_Ripetizione_LocaleStringa = strLocale
                        strutturaIntestazioneSalvata = Soffitto_local
                        strutturaIntestazioneFenestrata = False
                        stringaZonaPerFinestra = strZona
                        stringaLocalePerFinestra = strLocale
                        progressivoSoffitto += 1
                        creaDispersione(tipoRiga, Soffitto_local, Soffitto_local.Id, Soffitto_local.Nome, strZona, strLocale, numArea, numBase, numAltezza, numN, Num_U, progressivoSoffitto, strColor, strOrientamento, StrutturaManca, strVerso, StrutturaPrecedente, "", "", Nothing, False, cn)

                    Case E_TIPO_STRUTTURA.PONTE

                        'colonna del ponte contiene H come lunghezza da convertire, oppure un'area e della base e dell'altezza saranno ininfluenti.
                        Dim Ponte_local As New Archivi.Elementi.PonteTermico
                        ' The bridge's value from dizPontiTrasmittanza is compared with PsiE and,
                        ' when different, copied to both PsiE and PsII before the bridge is
                        ' written.
                        dizPonti.TryGetValue(strStruttura, Ponte_local)
                        dizPontiTrasmittanza.TryGetValue(strStruttura, Num_U)
                        Dim dblSpessore_Soffitto As Double = 0
                        dizSoffittiSpessore.TryGetValue(strStruttura, dblSpessore_Soffitto)
                        If Num_U <> Ponte_local.PsiE Then
                            Ponte_local.PsiE = Num_U
                            Ponte_local.PsII = Num_U
                            Ponte_local.writeOnDB(nomeDb, False, 0, False, cn)   'includi db su file
                        End If
                        ' Bridge rows never deduct: base and height go as 0, colour empty,
                        ' orientation "-" and StrutturaManca False.
                        progressivoPonte += 1
                        ' A bridge is tied to the saved structure only when it is in the zone and
                        ' room of the last non-bridge row. A wall in Z1/Cucina followed by a
                        ' bridge in Z1/Cucina passes the wall; a bridge in Z1/Bagno passes
                        ' Nothing.
                        If Not IsNothing(strutturaIntestazioneSalvata) And stringaZonaPerFinestra.Equals(strZona) And stringaLocalePerFinestra.Equals(strLocale) Then
                            creaDispersione(tipoRiga, Ponte_local, Ponte_local.Id, Ponte_local.Nome, strZona, strLocale, numArea, 0, 0, numN, Num_U, progressivoPonte, "", "-", False, strVerso, StrutturaPrecedente, stringaZonaPerFinestra, stringaLocalePerFinestra, strutturaIntestazioneSalvata, strutturaIntestazioneFenestrata, cn)
                        Else
                            creaDispersione(tipoRiga, Ponte_local, Ponte_local.Id, Ponte_local.Nome, strZona, strLocale, numArea, 0, 0, numN, Num_U, progressivoPonte, "", "-", False, strVerso, StrutturaPrecedente, stringaZonaPerFinestra, stringaLocalePerFinestra, Nothing, strutturaIntestazioneFenestrata, cn)
                        End If
                End Select

            Next
            ' All dispersions are written in one call after the pass, so deductions made on
            ' elencodisp entries in memory are saved with them; an empty collection is not
            ' written.
            If elencodisp.Count > 0 Then elencodisp.WriteOnDB(nomeDb, False, cn)

            ' The project's zone and structure lists are reloaded once more after the last write.
            Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)

            '- Mostro messaggio di chiusura.
        End Using
        ' The connection is closed after the status form is gone and before the message, and the
        ' variable is cleared.
        cn.Close()
        cn = Nothing

        ' The message is built only from resource strings, with no counts, and is shown however
        ' the import went, since errors are not reported.
        Dim sb As New System.Text.StringBuilder()

        sb.AppendLine(My.Resources.impD_risultato)
        sb.AppendLine(My.Resources.impD_importazione_dispersioni_completata_)

        MsgBox(sb.ToString(), MsgBoxStyle.Information, My.Resources.impD_importazione_terminata)
    End Sub
End Class
