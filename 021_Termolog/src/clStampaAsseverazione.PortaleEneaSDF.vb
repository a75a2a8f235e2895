Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Certificazione.MassimaleIntervento
Imports TERMOLOG.Strumenti.MultiList

Imports Syncfusion.DocIO.DLS
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Edificio

Partial Public Class clStampaAsseverazione


    ''' <summary>
    ''' Builds the whole document in one pass and returns the path of the saved copy in the temp
    ''' folder. status, when given, is a progress form whose bar is sized at the start and then
    ''' advanced once after the envelope section, once after the plant section, once per property
    ''' unit and once after the APE print. Passing Nothing skips every progress update and DoEvents
    ''' call. The method reads shared globals (ClGlobal.prog, ClGlobal.edificio) and the names p_ed,
    ''' pNomeDB and foldertemp, which are not declared here, so all of them must be set before the
    ''' call.
    ''' </summary>
    Public Function StampaPortaleEneaSDF(Optional ByRef status As frmStatus = Nothing) As String
        ' With this statement, a runtime error in any line is swallowed and execution resumes at
        ' the next line. The method therefore always reaches Save, Close and Return, even when a
        ' lookup, a division or a merge fails part way. Any row or table whose statement failed is
        ' simply missing from the output. Code added to this method cannot rely on exceptions to
        ' stop it or to reach the caller.
        On Error Resume Next
        ' The maximum matches the number of Avanza calls below: three fixed steps plus one per
        ' unit, because the per-unit loop advances for every unit, Superbonus or not. Example: a
        ' building with 4 units gets Maximum = 7, and the bar is full after envelope (1), plant
        ' (2), four units (6) and APE (7).
        If Not IsNothing(status) Then status.Maximum = 3 + ClGlobal.edificio.UnitàImmobiliari.Count

        Dim cn As SqlCeConnection = Nothing
        ' One connection is opened here and shared by the zone load, every RetrieveFromId on
        ' structures and the generator load of each thermal plant. It is closed only at the very
        ' end with ChiudiDB, after the per-unit and APE prints have run.
        clHelperDBSqlCE.ApriConnessione(cn, pNomeDB)

        Dim z As New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp)
        ' The zones are loaded once for the whole building and kept in z. They are used later to
        ' add up the useful area reached by each heat pump and biomass generator through
        ' Get_Zone_DiUI, and they are passed on to the per-unit and APE prints.
        z.RetrieveFromDB(cn, clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, ClGlobal.edificio, , True)

        Dim Cert_dati_out As Archivi.Risultati.Stampa.clCertificazionePerStampa
        Dim input As ClGlobal.E_COSA_CALCOLO
        ' input is passed to OutputXML_IMPIANTO_ParametriDefault before it goes into the
        ' certification constructor, so the certification is built with whatever selection that
        ' call leaves in it. Cert_dati_out is loaded for the GUID of p_ed and is read only for its
        ' energy class and its winter and summer building indicators, which are copied into the
        ' scenario below.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(input)
        Dim GUID_CertToLoad As Object = p_ed.GUID
        Cert_dati_out = New Archivi.Risultati.Stampa.clCertificazionePerStampa("", foldertemp, GUID_CertToLoad, False, False, False, False, "", input)

        Dim NomeFileWord As String = Path.Combine(foldertemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA)
        Dim pathFileModello As String = Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_AsseverazionePortale_ENEA)
        ' The template is copied to the temp folder under the same file name, with overwrite set
        ' to True, so a copy left by a previous run is replaced. Every merge and the final Save
        ' act on this copy, and the template file itself is never opened.
        File.Copy(pathFileModello, NomeFileWord, True)

        Dim alCompleto As New List(Of Archivi.cl_CentraleTermica)
        ' mq sums Superficie_2013 over the units whose Dati_Aggiuntivi.InterventoSuperBonus is
        ' set, and is printed in the SlordaDisp column. The flag is read from p_ed and the area
        ' from ClGlobal.edificio at the same index i, so both unit lists are expected to share
        ' order and length. Example: flagged units of 80.5 and 60 with an unflagged third give mq
        ' = 140.5, printed with N2 as 140.50 in the current culture's format.
        Dim mq As Double = 0
        For i = 0 To p_ed.UnitàImmobiliari.Count - 1
            If p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.InterventoSuperBonus Then
                mq += ClGlobal.edificio.UnitàImmobiliari(i).Superficie_2013
            End If
        Next

        ' A fresh scenario with an empty GUID is filled from the project by SettaDatiProgetto. The
        ' class and the two quality indicators from the certification are then written into its
        ' input, before AggiornaValutazioneDetrazioniDaAnteOperam runs with the global fee and
        ' before the ceilings are read. The flags Condominio, Autonomo, InterventoTrainante,
        ' Superficie25, InterventoSuGeneratoreTrainante and SolareTermicoPerH read later all come
        ' from this scenario.
        Dim ScenStampa As New Archivi.Certificazione.Scenario(String.Empty, ClGlobal.folderTemp)
        ScenStampa.GUID = String.Empty
        BonusFiscali.ctrDetrazioni.SettaDatiProgetto(ScenStampa)
        ScenStampa.ValutazioneDetrazioni.DatiInput.ClasseIntervento = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(Cert_dati_out.Certificazione_Legge90.Classe)
        ScenStampa.ValutazioneDetrazioni.DatiInput.QualitàInverno2 = Cert_dati_out.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
        ScenStampa.ValutazioneDetrazioni.DatiInput.QualitàEstate2 = Cert_dati_out.Certificazione_Legge90.Indicatore_Fabbricato_Estate
        ScenStampa.AggiornaValutazioneDetrazioniDaAnteOperam(ClGlobal.Compenso)
        ' m holds the building-level Superbonus ceilings. Every cost written into the document
        ' comes from m.Interventi: structures, generator plus solar thermal, photovoltaic,
        ' batteries, charging points and barriers. Its InterventoPresenteIgnoraCosto answers
        ' decide which of the trailing tables are kept.
        Dim m As MassimaleUI = ScenStampa.ValutazioneMassimaliSpesa(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).MassimaliEdificio
        ' verifiche_STRUTTURE is assigned to a name not declared in this method. The prepared
        ' instance therefore outlives the call; nothing later in this method reads it.
        verifiche_STRUTTURE = New ElencoStrutturePerVerifica(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, GUID_CertToLoad, ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
        verifiche_STRUTTURE.PreparaPerVerifica()

        Dim wordDocument As New WordDocument
        ' The copy is opened in the Docx format.
        wordDocument.Open(NomeFileWord, Syncfusion.DocIO.FormatType.Docx)
        ' RemoveEmptyGroup is the mechanism behind every table-removal step below: a group merged
        ' with a data table that has no rows is deleted from the document, while the same group
        ' merged with one row stays. ClearFields = False leaves unmatched merge fields in place,
        ' so fields that belong to groups merged later are not wiped by an earlier merge.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = False

        ' With no mapped fields, template field names must equal the DataTable column names
        ' exactly. nestedGroupNames is reused for every merge. It is cleared and given one
        ' DictionaryEntry whose key is the group name and whose value is an empty string, so each
        ' ExecuteNestedGroup call handles a single group.
        wordDocument.MailMerge.MappedFields.Clear()
        Dim nestedGroupNames As New ArrayList()

        Dim ds As System.Data.DataSet
        Dim NestedGroupName As System.Collections.DictionaryEntry
        ds = New System.Data.DataSet

        ' Every column is a string, and the single Rows.Add below fills the 22 columns
        ' positionally in exactly this order. Adding, removing or reordering a column therefore
        ' needs the same change in that call, or the values shift into the wrong template fields.
        ds.Tables.Add("DatiENEA")
        ds.Tables("DatiENEA").Columns.Add("TipoEdificio", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Comune", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Provincia", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Montano", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Infrazione", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("NomeEdificio", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Indirizzoedificio_nocivico", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("nCivico", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("CAP", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("UIPertinenze", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("ImpiantoAnteIntervento", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("annoEdificio", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("SlordaDisp", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("AreaMetanizzata", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("TipoAutorizzazione", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("NumeroAutorizzazione", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("DataAutorizzazione", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Demolizione", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Vincolato", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("RedditoRiferimento", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("Sal30", GetType(System.String))
        ds.Tables("DatiENEA").Columns.Add("DataVerbale", GetType(System.String))

        nestedGroupNames.Clear()
        ' The table name and the group key are the same string. ExecuteNestedGroup matches the key
        ' to the template region and the table to the data, so renaming one without the other
        ' leaves the region unmerged.
        NestedGroupName = New System.Collections.DictionaryEntry("DatiENEA", String.Empty)
        nestedGroupNames.Add(NestedGroupName)

        ' tracciatoV2 is True only when the project's Legge90 intervention type is SERRAMENTI. The
        ' same comparison, written out again, later lets generators that are not OggettoIntervento
        ' into the generator tables for that project type.
        Dim tracciatoV2 As Boolean = ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.SERRAMENTI
        Dim ImpAnte As String
        ' Only the first property unit decides this row. If it is centralized now, the text
        ' reports a centralized plant that existed before the works; otherwise a building-level
        ' centralized heating flag means the plant was created by the works; otherwise both sides
        ' are autonomous. Example: unit 0 not centralized now and building centralized gives the
        ' second text.
        If ClGlobal.Edificio.UnitàImmobiliari(0).CENTRALIZZATO_RiscaldamentoNow Then
            ImpAnte = "Centralizzato Esistente Prima Dell’intervento"
        Else
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                ImpAnte = "Impianto Centralizzato Realizzato Con L’intervento"
            Else
                ImpAnte = "Impianti Autonomi Prima E Dopo L’intervento"
            End If
        End If
        ' Booleans become "SI"/"NO" through IIf. mq is formatted with N2, and the two dates use
        ' ToShortDateString, so separators and date order follow the current culture. Only the
        ' first entry of Edifici supplies the building name, and the unit count is
        ' NrUnitàImmobiliariPerSuperbonus rather than the total number of units.
        ds.Tables("DatiENEA").Rows.Add(clProgetto.SuperBonus_TipoDaEnumAString(ClGlobal.prog.SuperBonus_Tipo), ClGlobal.prog.istanzaComune.Nome, ClGlobal.prog.istanzaComune.Provincia, IIf(ClGlobal.prog.istanzaComune.Montano, "SI", "NO"), IIf(ClGlobal.prog.istanzaComune.SoggettoAdInfrazione, "SI", "NO"), ClGlobal.edificio.Edifici(0).Nome, ClGlobal.prog.Indirizzo, ClGlobal.prog.NCivico, ClGlobal.prog.istanzaComune.CAP, ClGlobal.edificio.NrUnitàImmobiliariPerSuperbonus, ImpAnte, ClGlobal.prog.AnnoCostruzione, mq.ToString("N2"), IIf(ClGlobal.prog.AreaNonMetanizzata, "SI", "NO"), clProgetto.SuperBonus_AutorizzazioneDaIntAString(ClGlobal.prog.SuperBonus_Autorizzazione), ClGlobal.prog.DIA, ClGlobal.prog.DataDIA.ToShortDateString, IIf(tracciatoV2, "SI", "NO"), IIf(ClGlobal.prog.EdificioVincolato, "SI", "NO"), IIf(ClGlobal.prog.SuperBonus_Reddito, "SI", "NO"), IIf(ClGlobal.prog.SuperBonus_AvanzamentoLavori, "SI", "NO"),
                                   ClGlobal.prog.DataVerbale.ToShortDateString)

        ' This first merge fills the header region with the single DatiENEA row. All later merges
        ' act on the same open document, one group at a time.
        wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
        ' These two flags pick which variant of every envelope group is merged. Condominio without
        ' Autonomo gives the names ending in M; no Condominio gives the names ending in E;
        ' Condominio with Autonomo gives the names without a suffix. Example: a condominium with
        ' autonomous heating merges suddue, CancellaPareti and so on, and never touches the M or E
        ' variants.
        Dim muro As Boolean = ScenStampa.ValutazioneDetrazioni.DatiInput.Condominio AndAlso Not ScenStampa.ValutazioneDetrazioni.DatiInput.Autonomo
        Dim riscaldIntero As Boolean = Not ScenStampa.ValutazioneDetrazioni.DatiInput.Condominio

        Dim sesto As Boolean = False
        Dim trainante As Boolean = False
        Dim SE As Boolean = False

        ' sesto needs both a trainante intervention and the Superficie25 output, and it alone
        ' decides whether the envelope tables are filled or removed. SE comes from the
        ' InterventoSuGeneratoreTrainante input and gates the whole generator section in the same
        ' way. trainante is declared but not set anywhere in this method.
        If ScenStampa.ValutazioneDetrazioni.InterventoTrainante AndAlso ScenStampa.ValutazioneDetrazioni.DatiOutput.Superficie25 Then sesto = True
        If ScenStampa.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreTrainante Then SE = True
        ' Each collection receives one kind of structure from the loop below: opaque walls,
        ' precalculated walls, roofs or ceilings facing outside, roofs or ceilings facing unheated
        ' zones or sunspaces (names ending in Z), precalculated versions of each, ground elements,
        ' floors and windows. terra and serramenti are filled here but only passed on to the
        ' per-unit print. temp is reused later as the storage-volume total of a heat pump.
        Dim al As New Archivi.Elementi.clCollezioneOpache
        Dim alTeta As New Archivi.Elementi.clCollezionePrecalcolate
        Dim copertura As New Archivi.Elementi.clCollezioneOpache
        Dim copertureTeta As New Archivi.Elementi.clCollezionePrecalcolate
        Dim copertureZ As New Archivi.Elementi.clCollezioneOpache
        Dim copertureTetaZ As New Archivi.Elementi.clCollezionePrecalcolate
        Dim terra As New Archivi.Elementi.clCollezioneOpache
        Dim terraTeta As New Archivi.Elementi.clCollezionePrecalcolate
        Dim controterra As New Archivi.Elementi.clCollezioneOpache
        Dim coll_pavimenti As New Archivi.Elementi.clCollezionePavimenti(foldertemp)
        Dim serramenti As New Archivi.Elementi.clCollezioneFinestre(ClGlobal.folderTemp)
        Dim temp As Single

        ' The project's structure table is walked from index 1 to gb_numStrutture inclusive. Each
        ' entry's Tipo decides which object type is loaded, by id, through the shared connection.
        For k As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            Dim p_strt_proprieta As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.gb_Strutture(k)

            If (p_strt_proprieta.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse p_strt_proprieta.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA) Then
                Dim strt As New Archivi.Elementi.Opaca
                strt.RetrieveFromId(String.Empty, p_strt_proprieta.id, False, cn)

                ' DisperdeVerso is compared in lower case, so any capitalisation of these two
                ' texts counts. Such opaque structures jump straight to the label before Next,
                ' skip every other check for this entry, and never appear in any table.
                If strt.DisperdeVerso.ToLower = "locale interno alla zona" OrElse strt.DisperdeVerso.ToLower = "edificio confinante riscaldato" Then
                    GoTo finito
                End If

                ' An opaque structure is listed only if it is an object of the intervention or
                ' siTrasm is set. Any other opaque structure is read from the database and then
                ' dropped.
                If strt.StrutturaOggettoIntervento OrElse strt.siTrasm Then
                    Select Case p_strt_proprieta.TipoOpaca
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                            al.Add(strt)
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.COPERTURA, Archivi.clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            ' Roofs and ceilings are split by direction: those facing an unheated
                            ' zone or sunspace go to the Z collections, which feed the separate
                            ' ZNR table, and all others go to the ordinary roof table.
                            If p_strt_proprieta.versoEnum = Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                                copertureZ.Add(strt)
                            Else
                                copertura.Add(strt)
                            End If
                        ' Opaque E_PAVIMENTO entries feed the floor table through controterra.
                        ' E_CASSONETTO entries go to terra, which is not printed here. Other
                        ' TipoOpaca values are not collected.
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                            controterra.Add(strt)
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                            terra.Add(strt)
                    End Select
                End If
            End If
            ' Precalculated structures follow the same inclusion rule and the same roof split. A
            ' precalculated PAVIMENTO goes to terraTeta, which is printed in the floor table next
            ' to controterra.
            If p_strt_proprieta.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                Dim strt As New Archivi.Elementi.Precalcolata
                strt.RetrieveFromId(String.Empty, p_strt_proprieta.id, cn)
                If strt.StrutturaOggettoIntervento OrElse strt.siTrasm Then
                    Select Case p_strt_proprieta.TipoPrecalcolata
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE
                            alTeta.Add(strt)
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA, Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            If p_strt_proprieta.versoEnum = Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                                copertureTetaZ.Add(strt)
                            Else
                                copertureTeta.Add(strt)
                            End If
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO
                            terraTeta.Add(strt)
                    End Select
                End If
            End If
            If p_strt_proprieta.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                Dim strt As New Archivi.Elementi.Finestra
                strt.RetrieveFromId(String.Empty, p_strt_proprieta.id, cn)
                ' Windows are also included when only siTrasmVetro is set. They are collected for
                ' the per-unit print only.
                If strt.StrutturaOggettoIntervento OrElse strt.siTrasm OrElse strt.siTrasmVetro Then serramenti.Add(strt)
            End If
            If p_strt_proprieta.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO Then
                Dim strt As New Archivi.Elementi.Pavimento
                strt.RetrieveFromId(p_strt_proprieta.id, cn)
                ' Floor objects need StrutturaOggettoIntervento; siTrasm is not checked for them.
                If strt.StrutturaOggettoIntervento Then coll_pavimenti.Add(strt)
            End If

            p_strt_proprieta = Nothing

finito:
        Next

        ' When sesto is False, none of the wall, roof or floor groups is merged on this path; only
        ' the empty CancellaOpache group below runs.
        If sesto Then
            ' Sup is passed as the fifth argument of every Calcola_U_e_AREA_CONFRONTA call and
            ' then printed as SupInt. It is declared once for all four tables and never reset, so
            ' each row shows whatever value Sup holds after its own call.
            Dim Sup As Double = 0
            If (al.Count + alTeta.Count) > 0 Then
                ds = New System.Data.DataSet
                Dim nomeSuds As String
                ' The group name chosen here must exist in the template under the same
                ' muro/riscaldIntero variant. The matching Cancella name below uses the same
                ' three-way choice, so both always refer to the same variant.
                If muro Then
                    nomeSuds = "SuddueteM"
                ElseIf riscaldIntero Then
                    nomeSuds = "SuddueteE"
                Else
                    nomeSuds = "suddue"
                End If
                ds.Tables.Add(nomeSuds)
                ds.Tables(nomeSuds).Columns.Add("SupInt", GetType(System.String))
                ds.Tables(nomeSuds).Columns.Add("TrasmStruttAnte", GetType(System.String))
                ds.Tables(nomeSuds).Columns.Add("TrasmStruttPost", GetType(System.String))
                ds.Tables(nomeSuds).Columns.Add("YIE", GetType(System.String))
                ds.Tables(nomeSuds).Columns.Add("Verso", GetType(System.String))
                ds.Tables(nomeSuds).Columns.Add("Coibentazione", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSuds, String.Empty)
                nestedGroupNames.Add(NestedGroupName)

                For Each s As Archivi.Elementi.Opaca In al
                    Dim YIE As String = "-"

                    ' YIE is "-" when the modulus is exactly zero. Any smaller value, including a
                    ' negative one, is printed as the fixed text "0,01" with a comma. Larger
                    ' values are formatted with N2 in the current culture. Example: 0 gives "-",
                    ' 0.004 gives "0,01", and 0.237 gives 0.24 with the culture's decimal
                    ' separator.
                    If s.Sfasamento_Y12_Modulo <> 0 Then
                        If s.Sfasamento_Y12_Modulo < 0.01 Then
                            YIE = "0,01"
                        Else
                            YIE = s.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If
                    ' The third argument separates the structure kinds passed by id: 0 for opaque,
                    ' 3 for precalculated and 4 for floors. The remaining arguments are fixed
                    ' here, and only Sup is read back.
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 0, 0, Sup, 0, 0, False)
                    ' Each row is filled positionally: area, U before and U after with N2, YIE,
                    ' the dispersion direction text and the insulation text. This matches the six
                    ' columns added above.
                    ds.Tables(nomeSuds).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), YIE, s.DisperdeVerso, s.InsufflaggioToString(True))
                Next
                For Each s As Archivi.Elementi.Precalcolata In alTeta
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 3, 0, Sup, 0, 0, False)
                    ds.Tables(nomeSuds).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), "-", s.DisperdeVerso, s.InsufflaggioToString(True))
                Next

                ' This merge fills the wall rows. The merge that follows handles the region named
                ' CancellaPareti.
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
                'Cancella tabella se non presente nessuna parete 

                ds = New System.Data.DataSet
                ' Merging the Cancella group with one row whose single column is empty keeps that
                ' region in the document. The else branch merges the same group with no rows, so
                ' RemoveEmptyGroup deletes it. The same keep-or-remove pair is repeated for every
                ' table below.
                If muro Then
                    nomeSuds = "CancellaParetiM"
                ElseIf riscaldIntero Then
                    nomeSuds = "CancellaParetiE"
                Else
                    nomeSuds = "CancellaPareti"
                End If
                ds.Tables.Add(nomeSuds)
                ds.Tables(nomeSuds).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSuds, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables(nomeSuds).Rows.Add("") 'riempire solo la colonna delle pareti

                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet
                Dim nomeSuds As String
                If muro Then
                    nomeSuds = "CancellaParetiM"
                ElseIf riscaldIntero Then
                    nomeSuds = "CancellaParetiE"
                Else
                    nomeSuds = "CancellaPareti"
                End If
                ds.Tables.Add(nomeSuds)
                ds.Tables(nomeSuds).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSuds, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If


            ' Roofs and ceilings facing outside use the same six columns, YIE rule and direction
            ' suffix as walls, and their presence decides whether the CancellaCoperture region
            ' stays.
            If (copertura.Count + copertureTeta.Count) > 0 Then
                ds = New System.Data.DataSet()
                Dim nomeSudd As String
                If muro Then
                    nomeSudd = "sudduecoperM"
                ElseIf riscaldIntero Then
                    nomeSudd = "sudduecoperE"
                Else
                    nomeSudd = "sudduecoper"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("SupInt", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("TrasmStruttAnte", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("TrasmStruttPost", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("YIE", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("Verso", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("Coibentazione", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)

                For Each s As Archivi.Elementi.Opaca In copertura
                    Dim YIE As String = "-"

                    If s.Sfasamento_Y12_Modulo <> 0 Then
                        If s.Sfasamento_Y12_Modulo < 0.01 Then
                            YIE = "0,01"
                        Else
                            YIE = s.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If

                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 0, 0, Sup, 0, 0, False)
                    ds.Tables(nomeSudd).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), YIE, s.DisperdeVerso, s.InsufflaggioToString(True))
                Next
                For Each s As Archivi.Elementi.Precalcolata In copertureTeta
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 3, 0, Sup, 0, 0, False)
                    ds.Tables(nomeSudd).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), "-", s.DisperdeVerso, s.InsufflaggioToString(True))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)


                'Cancella tabella se non presente nessuna parete 

                ds = New System.Data.DataSet
                If muro Then
                    nomeSudd = "CancellaCopertureM"
                ElseIf riscaldIntero Then
                    nomeSudd = "CancellaCopertureE"
                Else
                    nomeSudd = "CancellaCoperture"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables(nomeSudd).Rows.Add("") 'riempire solo la colonna delle pareti

                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet
                Dim nomeSudd As String
                If muro Then
                    nomeSudd = "CancellaCopertureM"
                ElseIf riscaldIntero Then
                    nomeSudd = "CancellaCopertureE"
                Else
                    nomeSudd = "CancellaCoperture"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            ' Roofs and ceilings facing unheated zones or sunspaces get their own ZNR group and
            ' their own ZNR removal region, so the template can show them separately from ordinary
            ' roofs.
            If (copertureZ.Count + copertureTetaZ.Count) > 0 Then
                ds = New System.Data.DataSet()
                Dim nomeSudd As String
                If muro Then
                    nomeSudd = "sudduecoperZNRM"
                ElseIf riscaldIntero Then
                    nomeSudd = "sudduecoperZNRE"
                Else
                    nomeSudd = "sudduecoperZNR"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("SupInt", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("TrasmStruttAnte", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("TrasmStruttPost", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("YIE", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("Verso", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("Coibentazione", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)

                For Each s As Archivi.Elementi.Opaca In copertureZ
                    Dim YIE As String = "-"

                    If s.Sfasamento_Y12_Modulo <> 0 Then
                        If s.Sfasamento_Y12_Modulo < 0.01 Then
                            YIE = "0,01"
                        Else
                            YIE = s.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If

                    ' These two calls differ from every other area call only by the extra trailing
                    ' True. It applies only to the structures that face an unheated zone or
                    ' sunspace.
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 0, 0, Sup, 0, 0, False, , , True)
                    ds.Tables(nomeSudd).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), YIE, s.DisperdeVerso, s.InsufflaggioToString(True))
                Next
                For Each s As Archivi.Elementi.Precalcolata In copertureTetaZ
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 3, 0, Sup, 0, 0, False, , , True)
                    ds.Tables(nomeSudd).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), "-", s.DisperdeVerso, s.InsufflaggioToString(True))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)


                'Cancella tabella se non presente nessuna parete 

                ds = New System.Data.DataSet
                If muro Then
                    nomeSudd = "CancellaCopertureZNRM"
                ElseIf riscaldIntero Then
                    nomeSudd = "CancellaCopertureZNRE"
                Else
                    nomeSudd = "CancellaCopertureZNR"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables(nomeSudd).Rows.Add("") 'riempire solo la colonna delle pareti

                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet
                Dim nomeSudd As String
                If muro Then
                    nomeSudd = "CancellaCopertureZNRM"
                ElseIf riscaldIntero Then
                    nomeSudd = "CancellaCopertureZNRE"
                Else
                    nomeSudd = "CancellaCopertureZNR"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            ' The floor table combines three sources: opaque floors, precalculated floors and
            ' floor objects. Any of the three keeps the table and its removal region.
            If (controterra.Count + terraTeta.Count + coll_pavimenti.Count) > 0 Then
                ds = New System.Data.DataSet()
                Dim nomeSudd As String
                If muro Then
                    nomeSudd = "sudduepavM"
                ElseIf riscaldIntero Then
                    nomeSudd = "sudduepavE"
                Else
                    nomeSudd = "sudduepav"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("SupInt", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("TrasmStruttAnte", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("TrasmStruttPost", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("YIE", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("Verso", GetType(System.String))
                ds.Tables(nomeSudd).Columns.Add("Coibentazione", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)

                For Each s As Archivi.Elementi.Opaca In controterra
                    Dim YIE As String = "-"

                    If s.Sfasamento_Y12_Modulo <> 0 Then
                        If s.Sfasamento_Y12_Modulo < 0.01 Then
                            YIE = "0,01"
                        Else
                            YIE = s.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 0, 0, Sup, 0, 0, False)
                    ds.Tables(nomeSudd).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), YIE, s.DisperdeVerso, s.InsufflaggioToString(True))
                Next
                For Each s As Archivi.Elementi.Precalcolata In terraTeta
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, s.id, 3, 0, Sup, 0, 0, False)
                    ds.Tables(nomeSudd).Rows.Add(Sup.ToString("N2"), s.UPrima.ToString("N2"), CType(s.U, Double).ToString("N2"), "-", s.DisperdeVerso, s.InsufflaggioToString(True))
                Next
                For Each pav As Archivi.Elementi.Pavimento In coll_pavimenti
                    Dim C As New Archivi.Elementi.Opaca
                    ' The floor object carries no insulation text of its own, so an opaque
                    ' structure is looked up by description in the current relation database. For
                    ' ventilated crawl spaces and heated basements the suspended slab is used; for
                    ' every other type the ground floor is used. Only its insulation text is
                    ' printed, and the U values come from the floor object.
                    If pav.Tipo = Archivi.Elementi.Pavimento.E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE OrElse pav.Tipo = Archivi.Elementi.Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO Then
                        C.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), pav.SolettaSospesa)
                    Else
                        C.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), pav.PavimentoControterra)
                    End If
                    Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(ClGlobal.edificio.GUID, pav.id, 4, 0, Sup, 0, 0, False)
                    Dim YIE As String = "-"
                    ds.Tables(nomeSudd).Rows.Add(Sup.ToString("N2"), pav.Uprima.ToString("N2"), CType(pav.Ub, Double).ToString("N2"), YIE, pav.DisperdeVerso, C.InsufflaggioToString(True))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'Cancella tabella se non presente nessuna parete 

                ds = New System.Data.DataSet
                If muro Then
                    nomeSudd = "CancellaPavimentiM"
                ElseIf riscaldIntero Then
                    nomeSudd = "CancellaPavimentiE"
                Else
                    nomeSudd = "CancellaPavimenti"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables(nomeSudd).Rows.Add("") 'riempire solo la colonna delle pareti

                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet
                Dim nomeSudd As String
                If muro Then
                    nomeSudd = "CancellaPavimentiM"
                ElseIf riscaldIntero Then
                    nomeSudd = "CancellaPavimentiE"
                Else
                    nomeSudd = "CancellaPavimenti"
                End If
                ds.Tables.Add(nomeSudd)
                ds.Tables(nomeSudd).Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry(nomeSudd, String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            ' This closing group is merged whenever sesto is True, even if all four tables were
            ' empty. It keeps the region with the structures' total cost in SommaCostoTot and an
            ' empty DeltaEP. Example: a structures cost of 45000 prints as 45,000.00 in the
            ' current culture.
            ds = New System.Data.DataSet
            Dim nofinale As String
            If muro Then
                nofinale = "CancellaOpacheM"
            ElseIf riscaldIntero Then
                nofinale = "CancellaOpacheE"
            Else
                nofinale = "CancellaOpache"
            End If
            ds.Tables.Add(nofinale)
            ds.Tables(nofinale).Columns.Add("SommaCostoTot", GetType(System.String))
            ds.Tables(nofinale).Columns.Add("DeltaEP", GetType(System.String))

            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry(nofinale, String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            ds.Tables(nofinale).Rows.Add(m.Interventi(TipoInterventoMassimale.Strutture).CostoComplessivo.ToString("N2"), "")
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
        Else
            ' With sesto False the closing group is merged without rows and is removed, and no
            ' cost is printed for structures.
            ds = New System.Data.DataSet
            Dim NomeGrp As String
            If muro Then
                NomeGrp = "CancellaOpacheM"
            ElseIf riscaldIntero Then
                NomeGrp = "CancellaOpacheE"
            Else
                NomeGrp = "CancellaOpache"
            End If
            ds.Tables.Add(NomeGrp)
            ds.Tables(NomeGrp).Columns.Add("SommaCostoTot", GetType(System.String))
            ds.Tables(NomeGrp).Columns.Add("DeltaEP", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry(NomeGrp, String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
        End If

        ' First progress step: the envelope section is done.
        If Not IsNothing(status) Then
            status.Avanza()
            Application.DoEvents()
        End If


        ' Thermal plants active in the current state are loaded for all three services, and their
        ' generators are read through the shared connection. A plant joins alCompleto once, on its
        ' first generator that is an object of the intervention, or on its first generator when
        ' the project type is the energy-upgrade/plant-renovation one. Example: a plant whose
        ' second generator is OggettoIntervento is added once, and the loop stops there.
        Dim listaInter As List(Of Archivi.cl_CentraleTermica) = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO")
        For Each cal In listaInter
            cal.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, cn)
            For i As Integer = 0 To cal.generatori_XML.Count - 1
                If cal.generatori_XML(i).OggettoIntervento OrElse ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto Then
                    alCompleto.Add(cal)
                    Exit For
                End If
            Next
        Next

        ' One list per generator table. The structIbrido and structPDCSA lists collect pairings
        ' and heating-water heat-pump summaries. ibrido and pdcACS are declared once, outside the
        ' loops, and are filled field by field before each Add.
        Dim tmpCaldaie As New List(Of Archivi.clGeneratore_Gas_CombustibileFossile)
        Dim tmpPDC As New List(Of Archivi.clPompaDiCalore)
        Dim tmpPDCGAS As New List(Of Archivi.clPompaDiCalore)
        Dim tmpTele As New List(Of Archivi.clTeleriscaldamento)
        Dim tmpbio As New List(Of Archivi.clGeneratore_Biomassa)
        Dim tmpcogen As New List(Of Archivi.clCogeneratori)
        Dim tmpPDCACS As New List(Of structPDCSA)
        Dim tmpibrido As New List(Of structIbrido)
        Dim tmpSL As List(Of Archivi.cl_SolareTermico)

        Dim CaldOK As Boolean
        Dim PDCok As Boolean
        Dim ibrido As structIbrido

        Dim pdcACS As structPDCSA


        ' When SE is False, no generator table is merged at all; only the empty
        ' CancellaImpiantoTrainante group in the else branch runs.
        If SE Then

            For i As Integer = 0 To alCompleto.Count - 1
                For j As Integer = 0 To alCompleto.Item(i).generatori_XML.Count - 1
                    ' Outside SERRAMENTI projects, generators that are not OggettoIntervento are
                    ' skipped. In SERRAMENTI projects every generator of the selected plants is
                    ' examined. The second pass below applies the same rule.
                    If ClGlobal.prog.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.SERRAMENTI AndAlso Not alCompleto.Item(i).generatori_XML.Item(j).OggettoIntervento Then
                        Continue For
                    End If
                    Select Case alCompleto.Item(i).generatori_XML.Item(j).categoria
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            ' A heat pump of either category goes into the hot-water table only if
                            ' it serves hot water and the replaced category text, compared in
                            ' lower case, is one of the two water-heater texts. The same generator
                            ' can still appear in the heating heat-pump table in the next pass if
                            ' it also serves heating.
                            If alCompleto.Item(i).generatori_XML.Item(j).Serve_W AndAlso (alCompleto.Item(i).generatori_XML.Item(j).CategoriaSostituito.ToLower = "boiler elettrico" OrElse alCompleto.Item(i).generatori_XML.Item(j).CategoriaSostituito.ToLower = "scaldacqua gas / gasolio") Then
                                Dim g As Archivi.clPompaDiCalore = alCompleto.Item(i).generatori_XML.Item(j)
                                pdcACS.pnPDC = g.Pn
                                temp = 0
                                ' The storage volume is the sum of every building storage whose
                                ' GUID equals the heat pump's linked storage GUID, and it is 0
                                ' when the heat pump has no storage flag. Example: two entries
                                ' with the matching GUID of 200 and 100 give 300.
                                If g.boolHoAccumulo_2013 Then
                                    For k As Integer = 0 To ClGlobal.edificio.Accumuli.Count - 1
                                        If ClGlobal.edificio.Accumuli(k).GUID = g.GUID_ACCUMULO_2013 Then
                                            temp += ClGlobal.edificio.Accumuli(k).VolumeAccumulo
                                        End If
                                    Next
                                End If
                                pdcACS.COP = g.CopGueNominale
                                pdcACS.CapacitàAcc = temp
                                pdcACS.tipoSost = g.CategoriaSostituito
                                pdcACS.pnSost = g.PnSostituito
                                tmpPDCACS.Add(pdcACS)
                            End If
                    End Select
                Next
            Next

            For i As Integer = 0 To alCompleto.Count - 1
                ' CaldOK and PDCok are reset per plant, so a hybrid pairing is only detected
                ' inside one plant, never across two plants.
                CaldOK = False
                PDCok = False
                For j As Integer = 0 To alCompleto.Item(i).generatori_XML.Count - 1
                    If ClGlobal.prog.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.SERRAMENTI AndAlso Not alCompleto.Item(i).generatori_XML.Item(j).OggettoIntervento Then
                        Continue For
                    End If
                    Select Case alCompleto.Item(i).generatori_XML.Item(j).categoria
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            Dim g As Archivi.clGeneratore_Gas_CombustibileFossile = alCompleto.Item(i).generatori_XML.Item(j)
                            ' Only condensing gas or fossil boilers are listed; non-condensing
                            ' ones do not appear in any table.
                            If g.EunGeneratoreACondensazione Then
                                tmpCaldaie.Add(g)
                                CaldOK = True
                                ibrido.genCOND = g
                            End If
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            Dim g As Archivi.clPompaDiCalore = alCompleto.Item(i).generatori_XML.Item(j)
                            ' Heat pumps are listed only if they serve heating. Each one also
                            ' becomes the candidate heat-pump side of a hybrid for this plant, and
                            ' a later heat pump in the same plant replaces an earlier one.
                            If g.Serve_H Then
                                tmpPDC.Add(g)
                                PDCok = True
                                ibrido.genPDC = g
                            End If
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            'pdcGas
                            Dim g As Archivi.clPompaDiCalore = alCompleto.Item(i).generatori_XML.Item(j)
                            If g.Serve_H Then
                                tmpPDCGAS.Add(g)
                                PDCok = True
                                ibrido.genPDC = g
                            End If
                        ' District heating, biomass and cogeneration generators are listed with no
                        ' further condition.
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.teleriscaldamento
                            Dim g As Archivi.clTeleriscaldamento = alCompleto.Item(i).generatori_XML.Item(j)
                            tmpTele.Add(g)
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            Dim g As Archivi.clGeneratore_Biomassa = alCompleto.Item(i).generatori_XML.Item(j)
                            tmpbio.Add(g)
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                            Dim g As Archivi.clCogeneratori = alCompleto.Item(i).generatori_XML.Item(j)
                            tmpcogen.Add(g)
                    End Select
                Next
                ' A plant holding both a condensing boiler and a heating heat pump is printed as
                ' one hybrid. The pair stored is the last boiler and the last heat pump seen in
                ' that plant, and only those two are removed from their own lists. Example: boiler
                ' B and heat pump P in one plant give one hybrid row and no boiler or heat-pump
                ' row; with two boilers B1 and B2, B2 is paired and B1 stays in the boiler table.
                If CaldOK AndAlso PDCok Then
                    tmpibrido.Add(ibrido)
                    tmpCaldaie.Remove(ibrido.genCOND)
                    tmpPDC.Remove(ibrido.genPDC)
                End If
            Next

            ' Active solar thermal systems in the current state are read here and used only by the
            ' solar table further down.
            tmpSL = ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").ToList

            If tmpCaldaie.Count > 0 Then
                ds = New System.Data.DataSet()
                ds.Tables.Add("caldaia")
                ds.Tables("caldaia").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("caldaia").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("caldaia").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("caldaia").Columns.Add("Rend100", GetType(System.String))
                ds.Tables("caldaia").Columns.Add("Destinata", GetType(System.String))
                ds.Tables("caldaia").Columns.Add("EtaS", GetType(System.String))
                ds.Tables("caldaia").Columns.Add("Etawh", GetType(System.String))
                ds.Tables("caldaia").Columns.Add("TipoAlimentazione", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("caldaia", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                Dim alim As String
                For i As Integer = 0 To tmpCaldaie.Count - 1
                    alim = tmpCaldaie.Item(i).Combustibile
                    ' The fuel name is compared in lower case, and only "metano" is renamed; every
                    ' other fuel name is printed as stored.
                    If alim.ToLower = "metano" Then
                        alim = "Gas naturale"
                    End If
                    ' Efficiencies are stored as fractions and printed as percentages. Example:
                    ' Eta100 0.98 prints 98.00. Destinata reads "Risc + ACS" only when the boiler
                    ' serves both heating and hot water, and only then is Etawh filled, with the
                    ' same etaS percentage. PnGen is passed unformatted.
                    ds.Tables("caldaia").Rows.Add(tmpCaldaie.Item(i).CategoriaSostituito, tmpCaldaie.Item(i).PnSostituito.ToString("N2"), tmpCaldaie.Item(i).Pn, (tmpCaldaie.Item(i).Eta100 * 100).ToString("N2"), IIf(tmpCaldaie.Item(i).Serve_H AndAlso tmpCaldaie.Item(i).Serve_W, "Risc + ACS", "Riscaldamento"), (tmpCaldaie.Item(i).etaS * 100).ToString("N2"), IIf(tmpCaldaie.Item(i).Serve_H AndAlso tmpCaldaie.Item(i).Serve_W, (tmpCaldaie.Item(i).etaS * 100).ToString("N2"), ""), alim)
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaCaldaia")
                ds.Tables("CancellaCaldaia").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaCaldaia", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaCaldaia").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaCaldaia")
                ds.Tables("CancellaCaldaia").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaCaldaia", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If


            If tmpPDC.Count > 0 Then
                ds = New System.Data.DataSet()
                ds.Tables.Add("PDC")
                ds.Tables("PDC").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("PDC").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("PDC").Columns.Add("TipoPDC", GetType(System.String))
                ds.Tables("PDC").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("PDC").Columns.Add("Inverter", GetType(System.String))
                ds.Tables("PDC").Columns.Add("COP", GetType(System.String))
                ds.Tables("PDC").Columns.Add("Sonde", GetType(System.String))
                ds.Tables("PDC").Columns.Add("SupPDC", GetType(System.String))
                Dim Inverter As Boolean
                Dim COP As Double = Double.MinValue
                Dim Rest As Double
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("PDC", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                Dim alcal As New List(Of String)
                For i As Integer = 0 To tmpPDC.Count - 1
                    Rest = 0

                    ' Any operating mode other than OnOff is reported as inverter. The COP is
                    ' printed as the raw Double, without N2 formatting.
                    If tmpPDC.Item(i).TipoFunzionamento <> Archivi.clPompaDiCalore.E_TipoFunzionamento.OnOff Then
                        Inverter = True
                    Else
                        Inverter = False
                    End If
                    COP = tmpPDC.Item(i).CopGueNominale
                    ' SupPDC adds the useful area of every zone of a Superbonus unit that has an
                    ' active heating branch on this heat pump's plant. A branch matches when the
                    ' plant's heating-system GUID equals the branch's system GUID and the heat
                    ' pump belongs to that plant.
                    For j As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        If p_ed.UnitàImmobiliari(j).Dati_Aggiuntivi.InterventoSuperBonus Then
                            For Each zona In z.Get_Zone_DiUI(p_ed.UnitàImmobiliari(j).GUID)
                                ' alcal is cleared per zone, so within one zone the plant is
                                ' counted at most once, however many of its active branches match.
                                ' Example: a 50 m² zone with two matching branches adds 50, not
                                ' 100.
                                alcal.Clear()
                                For Each ramo In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    If ramo.boolAttiva_2013 Then
                                        For x As Integer = 0 To alCompleto.Count - 1
                                            If Not alcal.Contains(alCompleto.Item(x).GUID) Then
                                                If alCompleto.Item(x).GUID_SI_H = ramo.GUID_SI AndAlso tmpPDC.Item(i).GUID_appartenenza = alCompleto.Item(x).GUID Then
                                                    Rest += zona.SupUtile
                                                    alcal.Add(alCompleto.Item(x).GUID)
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            Next
                        End If
                    Next
                    ds.Tables("PDC").Rows.Add(tmpPDC.Item(i).CategoriaSostituito, tmpPDC.Item(i).PnSostituito.ToString("N2"), tmpPDC.Item(i).StringaTipoPDC, tmpPDC.Item(i).Pn, IIf(Inverter, "SI", "NO"), COP, IIf(tmpPDC.Item(i).PompaGeotermica, "SI", "NO"), Rest.ToString("N2"))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'cancella

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaPDC")
                ds.Tables("CancellaPDC").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaPDC", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaPDC").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaPDC")
                ds.Tables("CancellaPDC").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaPDC", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            If tmpPDCGAS.Count > 0 Then
                ds = New System.Data.DataSet()
                ds.Tables.Add("PDCGAS")
                ds.Tables("PDCGAS").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("PDCGAS").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("PDCGAS").Columns.Add("TipoPDC", GetType(System.String))
                ds.Tables("PDCGAS").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("PDCGAS").Columns.Add("Inverter", GetType(System.String))
                ds.Tables("PDCGAS").Columns.Add("GUE", GetType(System.String))
                ds.Tables("PDCGAS").Columns.Add("SupPDC", GetType(System.String))
                Dim Inverter As Boolean
                Dim GUE As Double = Double.MinValue
                Dim Rest As Double
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("PDCGAS", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                Dim alcal As New List(Of String)
                For i As Integer = 0 To tmpPDCGAS.Count - 1
                    Rest = 0

                    If tmpPDCGAS.Item(i).TipoFunzionamento <> Archivi.clPompaDiCalore.E_TipoFunzionamento.OnOff Then
                        Inverter = True
                    Else
                        Inverter = False
                    End If
                    ' The absorption heat-pump table repeats the heating heat-pump logic with GUE
                    ' in place of COP. Its type text comes from stringaTipoGeneratore instead of
                    ' StringaTipoPDC, and it has no geothermal column.
                    GUE = tmpPDCGAS.Item(i).CopGueNominale
                    For j As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        If p_ed.UnitàImmobiliari(j).Dati_Aggiuntivi.InterventoSuperBonus Then
                            For Each zona In z.Get_Zone_DiUI(p_ed.UnitàImmobiliari(j).GUID)
                                alcal.Clear()
                                For Each ramo In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    If ramo.boolAttiva_2013 Then
                                        For x As Integer = 0 To alCompleto.Count - 1
                                            If Not alcal.Contains(alCompleto.Item(x).GUID) Then
                                                If alCompleto.Item(x).GUID_SI_H = ramo.GUID_SI AndAlso tmpPDCGAS.Item(i).GUID_appartenenza = alCompleto.Item(x).GUID Then
                                                    Rest += zona.SupUtile
                                                    alcal.Add(alCompleto.Item(x).GUID)
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            Next
                        End If
                    Next
                    ds.Tables("PDCGAS").Rows.Add(tmpPDCGAS.Item(i).CategoriaSostituito, tmpPDCGAS.Item(i).PnSostituito.ToString("N2"), tmpPDCGAS.Item(i).stringaTipoGeneratore, tmpPDCGAS.Item(i).Pn, IIf(Inverter, "SI", "NO"), GUE, Rest.ToString("N2"))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'cancella

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaPDCGAS")
                ds.Tables("CancellaPDCGAS").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaPDCGAS", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaPDCGAS").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaPDCGAS")
                ds.Tables("CancellaPDCGAS").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaPDCGAS", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            If tmpibrido.Count > 0 Then
                ds = New System.Data.DataSet
                ds.Tables.Add("Ibrido")
                ds.Tables("Ibrido").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("Rend100", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("EtaS", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("TipoAlimentazione", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("TipoPDC", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("PnPDC", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("COP", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("Inverter", GetType(System.String))
                ds.Tables("Ibrido").Columns.Add("Geotermico", GetType(System.String))
                Dim Inverter As Boolean
                Dim COP As Double = Double.MinValue


                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("Ibrido", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                Dim alim As String

                For h As Integer = 0 To tmpibrido.Count - 1

                    ' Hybrid rows take boiler data from genCOND and heat-pump data from genPDC.
                    ' Unlike the boiler table, PnGen here is formatted with N2, and the COP stays
                    ' unformatted.
                    If tmpibrido.Item(h).genPDC.TipoFunzionamento <> Archivi.clPompaDiCalore.E_TipoFunzionamento.OnOff Then
                        Inverter = True
                    Else
                        Inverter = False
                    End If
                    alim = tmpibrido.Item(h).genCOND.Combustibile
                    If alim.ToLower = "metano" Then
                        alim = "Gas naturale"
                    End If
                    COP = tmpibrido.Item(h).genPDC.CopGueNominale
                    ds.Tables("Ibrido").Rows.Add(tmpibrido.Item(h).genCOND.CategoriaSostituito, tmpibrido.Item(h).genCOND.PnSostituito.ToString("N2"), tmpibrido.Item(h).genCOND.Pn.ToString("N2"), (tmpibrido.Item(h).genCOND.Eta100 * 100).ToString("N2"), (tmpibrido.Item(h).genCOND.etaS * 100).ToString("N2"), alim, tmpibrido.Item(h).genPDC.StringaTipoPDC, tmpibrido.Item(h).genPDC.Pn.ToString("N2"), COP, IIf(Inverter, "SI", "NO"), IIf(tmpibrido.Item(h).genPDC.PompaGeotermica, "SI", "NO"))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'cancella

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaIbrido")
                ds.Tables("CancellaIbrido").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaIbrido", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaIbrido").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaIbrido")
                ds.Tables("CancellaIbrido").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaIbrido", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            ' The cogenerator table is filled when there is at least one unit. With none, the
            ' region is removed.
            If tmpcogen.Count > 0 Then
                ds = New System.Data.DataSet()
                ds.Tables.Add("cogen")
                ds.Tables("cogen").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("cogen").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("cogen").Columns.Add("PElettrica", GetType(System.String))
                ds.Tables("cogen").Columns.Add("PImmessa", GetType(System.String))
                ds.Tables("cogen").Columns.Add("PRecuperata", GetType(System.String))
                ds.Tables("cogen").Columns.Add("PES", GetType(System.String))
                ds.Tables("cogen").Columns.Add("TipoAlimentazione", GetType(System.String))
                ds.Tables("cogen").Columns.Add("TipoIntervento", GetType(System.String))
                ds.Tables("cogen").Columns.Add("EtaS", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("cogen", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                For i As Integer = 0 To tmpcogen.Count - 1

                    ' Cogeneration rows carry only the replaced generator's type and power. The
                    ' other seven columns are filled with a single space each, so the fields exist
                    ' but show nothing.
                    ds.Tables("cogen").Rows.Add(tmpcogen.Item(i).CategoriaSostituito, tmpcogen.Item(i).PnSostituito.ToString("N2"), " ", " ", " ", " ", " ", " ", " ")
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'cancella

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaCogen")
                ds.Tables("CancellaCogen").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaCogen", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaCogen").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaCogen")
                ds.Tables("CancellaCogen").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaCogen", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            If tmpPDCACS.Count > 0 Then
                ds = New System.Data.DataSet()
                ds.Tables.Add("PDCACS")
                ds.Tables("PDCACS").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("PDCACS").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("PDCACS").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("PDCACS").Columns.Add("COP", GetType(System.String))
                ds.Tables("PDCACS").Columns.Add("capacita", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("PDCACS", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                For i As Integer = 0 To tmpPDCACS.Count - 1

                    ' Each heating-water heat pump collected in the first pass gives one row:
                    ' replaced type and power, its own power, the raw COP, and the summed storage
                    ' volume with N2.
                    ds.Tables("PDCACS").Rows.Add(tmpPDCACS.Item(i).tipoSost, tmpPDCACS.Item(i).pnSost.ToString("N2"), tmpPDCACS.Item(i).pnPDC.ToString("N2"), tmpPDCACS.Item(i).COP, tmpPDCACS.Item(i).CapacitàAcc.ToString("N2"))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'cancella

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaPDCACS")
                ds.Tables("CancellaPDCACS").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaPDCACS", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaPDCACS").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaPDCACS")
                ds.Tables("CancellaPDCACS").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaPDCACS", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            ' The solar table needs all three conditions: solar thermal installation among the
            ' project's interventions, at least one active system, and the scenario's
            ' SolareTermicoPerH input. Otherwise the region is removed even if systems exist.
            If ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico AndAlso tmpSL.Count > 0 AndAlso ScenStampa.ValutazioneDetrazioni.DatiInput.SolareTermicoPerH Then
                ds = New System.Data.DataSet
                ds.Tables.Add("solare")
                ds.Tables("solare").Columns.Add("Ag", GetType(System.String))
                ds.Tables("solare").Columns.Add("Nmoduli", GetType(System.String))
                ds.Tables("solare").Columns.Add("Tipocollettori", GetType(System.String))
                ds.Tables("solare").Columns.Add("TipoInstallazione", GetType(System.String))
                ds.Tables("solare").Columns.Add("Inclinazione", GetType(System.String))
                ds.Tables("solare").Columns.Add("Orienta", GetType(System.String))
                ds.Tables("solare").Columns.Add("Qcol", GetType(System.String))
                ds.Tables("solare").Columns.Add("QL", GetType(System.String))
                ds.Tables("solare").Columns.Add("Accumulo", GetType(System.String))
                ds.Tables("solare").Columns.Add("Destinazione", GetType(System.String))
                ds.Tables("solare").Columns.Add("ImpiantoIntegrato", GetType(System.String))
                ds.Tables("solare").Columns.Add("Certificazione", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("solare", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                Dim acc As Double
                For i As Integer = 0 To tmpSL.Count - 1

                    acc = 0
                    ' Unlike the heat-pump volume, this is an assignment and not a sum. When
                    ' several storages share the linked GUID, the last one in the list wins.
                    If tmpSL.Item(i).boolHoAccumulo Then
                        For j As Integer = 0 To ClGlobal.edificio.Accumuli.Count - 1
                            If ClGlobal.edificio.Accumuli.Item(j).GUID = tmpSL.Item(i).GUID_ACCUMULO Then
                                acc = ClGlobal.edificio.Accumuli.Item(j).VolumeAccumulo
                            End If
                        Next
                    End If
                    ' Each system's panel data is loaded from its own solar file in the temp
                    ' folder. The printed inclination, orientation and collector type come from
                    ' that file, not from the building archive.
                    Dim slr As New Archivi.Solare.clSolare(tmpSL.Item(i).nomeFileSlrX(foldertemp), "", foldertemp, , , , True)
                    slr.Carica(True)
                    Dim AgT As Integer = 0
                    Dim collAT As Double = 0
                    For zz As Integer = 0 To slr.Pannelli.Count - 1
                        AgT += slr.Pannelli.Item(zz).Numero
                        collAT += slr.Pannelli.Item(zz).Area * slr.Pannelli.Item(zz).Numero
                    Next
                    ' Ag is the mean area per module: the summed area of every panel group divided
                    ' by the total module count. Example: 2 modules of 2.0 m² and 3 of 2.5 m² give
                    ' 11.5 / 5 = 2.30. With no panels the division is 0 / 0, which yields NaN
                    ' rather than an exception.
                    ds.Tables("solare").Rows.Add((collAT / AgT).ToString("N2"), AgT, slr.TipoCollettore_PerStampa, " ", slr.getInclinazionePerc.ToString("N2"), slr.getOrientamentoString, " ", " ", acc.ToString("N2"), tmpSL.Item(i).ServizioStr, "Indicare la tipologia di generatore sostituito", " ")
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaSolare")
                ds.Tables("CancellaSolare").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaSolare", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaSolare").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaSolare")
                ds.Tables("CancellaSolare").Columns.Add("nullo", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaSolare", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If


            If tmpTele.Count > 0 Then
                ds = New System.Data.DataSet()
                ds.Tables.Add("teleriscaldamentoTrainante")
                ds.Tables("teleriscaldamentoTrainante").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("teleriscaldamentoTrainante").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("teleriscaldamentoTrainante").Columns.Add("Tiposcambiatore", GetType(System.String))
                ds.Tables("teleriscaldamentoTrainante").Columns.Add("PU", GetType(System.String))
                ds.Tables("teleriscaldamentoTrainante").Columns.Add("fpnren", GetType(System.String))
                ds.Tables("teleriscaldamentoTrainante").Columns.Add("Eta100", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("teleriscaldamentoTrainante", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                For i As Integer = 0 To tmpTele.Count - 1
                    ' District-heating rows use the fixed exchanger type "C", fiss as the useful
                    ' power and the project's fpnren_TeleRisc_Off factor. Eta100 is printed as
                    ' stored, without the ×100 used for boilers.
                    ds.Tables("teleriscaldamentoTrainante").Rows.Add(tmpTele.Item(i).CategoriaSostituito, tmpTele.Item(i).PnSostituito.ToString("N2"), "C", tmpTele.Item(i).fiss.ToString("N2"), ClGlobal.prog.fpnren_TeleRisc_Off.ToString("N2"), tmpTele.Item(i).Eta100.ToString("N2"))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'cancella

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaTeleriscaldamento")
                ds.Tables("CancellaTeleriscaldamento").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaTeleriscaldamento", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaTeleriscaldamento").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaTeleriscaldamento")
                ds.Tables("CancellaTeleriscaldamento").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaTeleriscaldamento", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            If tmpbio.Count > 0 Then
                ds = New System.Data.DataSet()
                ds.Tables.Add("biomassaTrainante")
                ds.Tables("biomassaTrainante").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("Tipogeneratore", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("Destinata", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("TipoAlimentazione", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("PNom", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("PFocolare", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("Eta100", GetType(System.String))
                ds.Tables("biomassaTrainante").Columns.Add("SupBio", GetType(System.String))
                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("biomassaTrainante", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                Dim Rest As Double
                Dim dest As String

                Dim alcal As List(Of String)

                For i As Integer = 0 To tmpbio.Count - 1
                    Rest = 0

                    For j As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        If p_ed.UnitàImmobiliari(j).Dati_Aggiuntivi.InterventoSuperBonus Then
                            For Each zona In z.Get_Zone_DiUI(p_ed.UnitàImmobiliari(j).GUID)
                                For Each ramo In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    ' alcal is recreated for every branch, so it never carries a
                                    ' plant across branches. Rest adds the zone's SupUtile once
                                    ' for each active branch whose system GUID matches the plant
                                    ' owning this biomass generator.
                                    alcal = New List(Of String)
                                    If ramo.boolAttiva_2013 Then

                                        For x As Integer = 0 To alCompleto.Count - 1
                                            If Not alcal.Contains(alCompleto.Item(x).GUID) Then
                                                If alCompleto.Item(x).GUID_SI_H = ramo.GUID_SI AndAlso tmpbio.Item(i).GUID_appartenenza = alCompleto.Item(x).GUID Then
                                                    Rest += zona.SupUtile
                                                    alcal.Add(alCompleto.Item(x).GUID)
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            Next
                        End If

                    Next
                    ' The fuel is printed as stored, with no renaming. Destinata follows the same
                    ' heating-plus-hot-water rule as boilers. The firebox power column is always
                    ' "-".
                    Dim comb As String = tmpbio.Item(i).Combustibile
                    If tmpbio.Item(i).Serve_H AndAlso tmpbio.Item(i).Serve_W Then
                        dest = "Risc + ACS"
                    Else
                        dest = "Riscaldamento"
                    End If

                    ds.Tables("biomassaTrainante").Rows.Add(tmpbio.Item(i).CategoriaSostituito, tmpbio.Item(i).PnSostituito.ToString("N2"), tmpbio.Item(i).stringaTipoGeneratore, dest, comb, tmpbio.Item(i).Pn, "-", tmpbio.Item(i).Eta100.ToString("N2"), Rest.ToString("N2"))
                Next
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

                'cancella

                ds = New System.Data.DataSet
                ds.Tables.Add("CancellaBiomassa")
                ds.Tables("CancellaBiomassa").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaBiomassa", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                ds.Tables("CancellaBiomassa").Rows.Add("")
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            Else
                ds = New System.Data.DataSet()
                ds.Tables.Add("CancellaBiomassa")
                ds.Tables("CancellaBiomassa").Columns.Add("nullo", GetType(System.String))

                nestedGroupNames.Clear()
                NestedGroupName = New System.Collections.DictionaryEntry("CancellaBiomassa", String.Empty)
                nestedGroupNames.Add(NestedGroupName)
                wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            End If

            ds = New System.Data.DataSet()
            ds.Tables.Add("CancellaImpiantoTrainante")
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("PTotAnte", GetType(System.String))
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("NumGen", GetType(System.String))
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("CostoTot", GetType(System.String))
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("RisparmioTotImpianto", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaImpiantoTrainante", String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            ' The closing plant group is kept whenever SE is True, with CostoTot the sum of the
            ' generator and solar thermal costs and the other three columns empty. Example: 12000
            ' + 3500 prints as 15,500.00 in the current culture.
            ds.Tables("CancellaImpiantoTrainante").Rows.Add("", "", (m.Interventi(TipoInterventoMassimale.Generatore).CostoComplessivo + m.Interventi(TipoInterventoMassimale.SolareTermico).CostoComplessivo).ToString("N2"), "")
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

        Else
            ds = New System.Data.DataSet()
            ds.Tables.Add("CancellaImpiantoTrainante")
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("PTotAnte", GetType(System.String))
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("NumGen", GetType(System.String))
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("CostoTot", GetType(System.String))
            ds.Tables("CancellaImpiantoTrainante").Columns.Add("RisparmioTotImpianto", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaImpiantoTrainante", String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
        End If

        ' Second progress step: the plant section is done.
        If Not IsNothing(status) Then
            status.Avanza()
            Application.DoEvents()
        End If

        ' The trailing building-wide section is kept when any one of photovoltaic, charging points
        ' or barriers is present, regardless of its cost. Inside it each of those three groups
        ' gets a row only when its own intervention is present, so the absent ones are removed
        ' individually.
        If m.InterventoPresenteIgnoraCosto(TipoInterventoMassimale.Fotovoltaico) OrElse m.InterventoPresenteIgnoraCosto(TipoInterventoMassimale.Colonnine) OrElse m.InterventoPresenteIgnoraCosto(TipoInterventoMassimale.Barriere) Then
            ds = New System.Data.DataSet()
            ds.Tables.Add("CancellaFotovoltaico")
            ds.Tables("CancellaFotovoltaico").Columns.Add("PotenzaPicco", GetType(System.String))
            ds.Tables("CancellaFotovoltaico").Columns.Add("Spesatotfotovoltaico", GetType(System.String))
            ds.Tables("CancellaFotovoltaico").Columns.Add("Capacita", GetType(System.String))
            ds.Tables("CancellaFotovoltaico").Columns.Add("SpesatotAccumulofotovoltaico", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaFotovoltaico", String.Empty)
            nestedGroupNames.Add(NestedGroupName)


            If m.InterventoPresenteIgnoraCosto(TipoInterventoMassimale.Fotovoltaico) Then

                Dim fv As Archivi.cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                Dim Pnom As Double = 0
                Dim Cap As Double = 0

                For i As Integer = 0 To fv.Count - 1
                    Dim fotov As Archivi.cl_SolareFotovoltaico = fv.Item(i)
                    ' Systems serving a single unit are skipped here and do not count toward the
                    ' building-level peak power or storage capacity.
                    If fotov.ServeSoloUnaUI Then Continue For
                    Dim solarePhv As New Archivi.Solare.clSolarePhv(fotov.nomeFileSlrY(foldertemp), "", foldertemp, , True)
                    solarePhv.Carica()
                    Dim eff As Single = solarePhv.dblEffPannello
                    Cap += solarePhv.Accumulo.Capacita * solarePhv.Accumulo.Numero
                    ' Peak power is estimated as collecting area times panel efficiency, and
                    ' capacity as unit capacity times number of units, summed over the systems.
                    ' Example: 20 m² at 0.2 gives 4.00.
                    Pnom += solarePhv.AreaTotaleCaptazione * eff
                    fotov = Nothing
                Next i

                ' The battery column uses the Batterie ceiling cost. A row is added only when
                ' photovoltaic is present, so with only charging points or barriers the
                ' photovoltaic region is removed.
                ds.Tables("CancellaFotovoltaico").Rows.Add(Pnom.ToString("N2"), m.Interventi(TipoInterventoMassimale.Fotovoltaico).CostoComplessivo.ToString("N2"), Cap.ToString("N2"), m.Interventi(TipoInterventoMassimale.Batterie).CostoComplessivo.ToString("N2"))
            End If
            ' This merge runs in both cases, and the row count alone decides whether the
            ' photovoltaic region stays.
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

            ds = New System.Data.DataSet()
            ds.Tables.Add("CancellaColonnine2020")
            ds.Tables("CancellaColonnine2020").Columns.Add("NumeroColonnine", GetType(System.String))
            ds.Tables("CancellaColonnine2020").Columns.Add("Spesatotcolonnine", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaColonnine2020", String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            If m.InterventoPresenteIgnoraCosto(TipoInterventoMassimale.Colonnine) Then
                ' The charging-point cost goes to the 2020 table when DataDIA is before 31 Dec
                ' 2020 and to the later table otherwise. The literal is month/day in VB
                ' regardless of culture. A DataDIA of exactly midnight on that day counts as later.
                If ClGlobal.prog.DataDIA < #12/31/2020# Then
                    ds.Tables("CancellaColonnine2020").Rows.Add("", m.Interventi(TipoInterventoMassimale.Colonnine).CostoComplessivo.ToString("N2"))
                End If
            End If
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
            ds = New System.Data.DataSet()
            ds.Tables.Add("CancellaColonnine")
            ds.Tables("CancellaColonnine").Columns.Add("NumeroColonnine", GetType(System.String))
            ds.Tables("CancellaColonnine").Columns.Add("Spesatotcolonnine", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaColonnine", String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            If m.InterventoPresenteIgnoraCosto(TipoInterventoMassimale.Colonnine) Then
                ' The two comparisons are complements of each other, so when charging points are
                ' present exactly one of the two charging-point groups gets the cost row and the
                ' other is removed. The NumeroColonnine column is always empty.
                If ClGlobal.prog.DataDIA >= #12/31/2020# Then
                    ds.Tables("CancellaColonnine").Rows.Add("", m.Interventi(TipoInterventoMassimale.Colonnine).CostoComplessivo.ToString("N2"))
                End If
            End If
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)


            ds = New System.Data.DataSet()
            ds.Tables.Add("CancellaBarriere")
            ds.Tables("CancellaBarriere").Columns.Add("SpesaBarriere", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaBarriere", String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            If m.InterventoPresenteIgnoraCosto(TipoInterventoMassimale.Barriere) Then
                ' The barrier region keeps its single cost cell only when that intervention is
                ' present; otherwise it is merged empty and removed.
                ds.Tables("CancellaBarriere").Rows.Add(m.Interventi(TipoInterventoMassimale.Barriere).CostoComplessivo.ToString("N2"))
            End If
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)

            ds = New System.Data.DataSet
            ds.Tables.Add("CancellaTrainatiEdificio")
            ds.Tables("CancellaTrainatiEdificio").Columns.Add("nullo", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaTrainatiEdificio", String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            ' One row holding a space keeps the outer region whenever any of the three
            ' interventions is present. In the else branch it is merged empty and removed.
            ds.Tables("CancellaTrainatiEdificio").Rows.Add(" ")
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
        Else
            ds = New System.Data.DataSet
            ds.Tables.Add("CancellaTrainatiEdificio")
            ds.Tables("CancellaTrainatiEdificio").Columns.Add("nullo", GetType(System.String))
            nestedGroupNames.Clear()
            NestedGroupName = New System.Collections.DictionaryEntry("CancellaTrainatiEdificio", String.Empty)
            nestedGroupNames.Add(NestedGroupName)
            wordDocument.MailMerge.ExecuteNestedGroup(ds, nestedGroupNames)
        End If


        Dim NomeFileStampa As String
        For Each ui In ClGlobal.edificio.UnitàImmobiliari
            ' The per-unit print runs only for Superbonus units, but progress advances for every
            ' unit, which matches the Maximum set at the start. It receives the scenario, the
            ' zones and the collections built above.
            If ui.Dati_Aggiuntivi.InterventoSuperBonus Then
                NomeFileStampa = StampaPortaleEneaUISDF(ScenStampa, ui, z, al, copertura, controterra, terra, serramenti, alCompleto, coll_pavimenti)
            End If
            If Not IsNothing(status) Then
                status.Avanza()
                Application.DoEvents()
            End If
        Next
        NomeFileStampa = ""
        ' The per-unit and APE results are stored in NomeFileStampa and never used again; the
        ' method returns only the building document's path. Both prints run while the building
        ' document is still open and unsaved.
        NomeFileStampa = CStr(StampaPortaleEneaAPEProgPost(ScenStampa, z))

        If Not IsNothing(status) Then
            status.Avanza()
            Application.DoEvents()
        End If

        ' The document is saved over the same copy it was opened from and then closed, so the
        ' returned path points at the merged file.
        wordDocument.Save(NomeFileWord)
        wordDocument.Close()

        ' The shared connection is closed only here, after every database read, including those
        ' made inside the per-unit and APE prints.
        clHelperDBSqlCE.ChiudiDB(cn)
        cn = Nothing

        Return NomeFileWord
    End Function
End Class
