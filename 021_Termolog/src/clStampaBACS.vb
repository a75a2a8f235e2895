' Produces the BACS compliance-statement Word document for the whole building or for one unit.
' StampaAsseverazione picks a .docx template from the residential flag and the global class,
' copies it to the output path and loads it with Syncfusion DocIO. It loads the heated zones into
' the ZoneRiscaldate field, then fills the document in a fixed order: cover, Cap01, Cap02 and
' Cap03. Each step builds a small DataSet whose table and column names match merge fields in the
' template, and runs a nested-group mail merge. The shared GetValuesBACS_* functions return flat
' description/code lists for each system group and do not touch the document.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports Syncfusion.DocIO.DLS

''' <summary>
''' The building, project and temp folder come from ClGlobal when the instance is created. GUID_UI
''' selects the scope of the document, and ZoneRiscaldate is filled only by StampaAsseverazione.
''' </summary>
Public Class clStampaBACS
    ''' <summary>
    ''' These field initializers run when New is called, so the instance keeps the building, project
    ''' and temp folder that ClGlobal held at that moment, not any set later.
    ''' </summary>
    Private Edificio As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio
    Private prog As Archivi.clProgetto = Archivi.ClGlobal.prog
    Private folderTemp As String = Archivi.ClGlobal.folderTemp
    ''' <summary>
    ''' Holds either the building's own GUID, which means the whole building, or the GUID of one
    ''' unit. InteroEdificio and UI tell the two cases apart.
    ''' </summary>
    Private GUID_UI As String

    ''' <summary>
    ''' Only stores the GUID. The zones are loaded later, inside StampaAsseverazione.
    ''' </summary>
    Public Sub New(ByVal guidUI As String)
        Me.GUID_UI = guidUI
    End Sub

    ''' <summary>
    ''' True when the requested GUID is the building's own GUID rather than a unit's. It decides the
    ''' zone filter used when loading and which unit-only fields Cap02 prints.
    ''' </summary>
    Private ReadOnly Property InteroEdificio As Boolean
        Get
            Return (Me.GUID_UI = Me.Edificio.GUID)
        End Get
    End Property

    ''' <summary>
    ''' For the whole building this falls back to the first unit in the collection, so unit-specific
    ''' checks then read that unit. Otherwise the unit is looked up by GUID.
    ''' </summary>
    Private ReadOnly Property UI As UnitàImmobiliare
        Get
            If Me.InteroEdificio Then
                Return Me.Edificio.UnitàImmobiliari.Item(0)
            Else
                Return Me.Edificio.UnitàImmobiliari.Find(Me.GUID_UI)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Scans every heated zone, every room in it and both service types 0 and 1. It returns True at
    ''' the first service that has mechanical ventilation with the TERMODINAMICA ventilation type.
    ''' It returns False when nothing matches or when the zones have not been loaded yet.
    ''' </summary>
    Private ReadOnly Property VentilazioneMeccanicaControllata As Boolean
        Get
            If (Me.ZoneRiscaldate Is Nothing) Then Return False
            ' The zones must already be loaded by StampaAsseverazione. Before that the field is
            ' Nothing and the check above returns False.
            Dim coll As clCollezione_ZoneRiscaldate = Me.ZoneRiscaldate 'For "Zone Riscaldate"
            For iZona As Integer = 0 To coll.Count - 1

                Dim VS As clLocale_Ventilazione_Servizio = Nothing

                'For "Locali"
                For iLocalePulizia = 0 To coll.Item(iZona).collLocali.Count - 1
                    ' For "Tipologia Servizio Ventilazione Meccanica"
                    For iTipoServizio = 0 To 1
                        ' FindBy_Servizio returns Nothing when a room has no service of that type,
                        ' so the null check comes before any property is read.
                        VS = coll.Item(iZona).collLocali.Item(iLocalePulizia).collVentilazione_Servizi.FindBy_Servizio(iTipoServizio)
                        If VS IsNot Nothing Then
                            If VS.boolVentilazioneMeccanica Then
                                ' Only the TERMODINAMICA type counts here. Every other type of
                                ' mechanical ventilation is counted by CondizionamentoAria
                                ' instead.
                                If VS.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.TERMODINAMICA Then
                                    Return True
                                End If
                            End If
                        End If
                    Next 'Next iTipoServizio
                Next 'Next iLocalePulizia
            Next 'Next iZona
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Runs the same zone, room and service scan as VentilazioneMeccanicaControllata, but returns
    ''' True at the first mechanical ventilation service whose type is not TERMODINAMICA. The two
    ''' properties can both be True when a building has services of both kinds, and Cap02 then ticks
    ''' both the V and the A boxes.
    ''' </summary>
    Private ReadOnly Property CondizionamentoAria As Boolean
        Get
            If (Me.ZoneRiscaldate Is Nothing) Then Return False
            Dim coll As clCollezione_ZoneRiscaldate = Me.ZoneRiscaldate 'For "Zone Riscaldate"
            For iZona As Integer = 0 To coll.Count - 1

                Dim VS As clLocale_Ventilazione_Servizio = Nothing

                'For "Locali"
                For iLocalePulizia = 0 To coll.Item(iZona).collLocali.Count - 1
                    ' For "Tipologia Servizio Ventilazione Meccanica"
                    For iTipoServizio = 0 To 1
                        VS = coll.Item(iZona).collLocali.Item(iLocalePulizia).collVentilazione_Servizi.FindBy_Servizio(iTipoServizio)
                        If VS IsNot Nothing Then

                            If VS.boolVentilazioneMeccanica Then
                                ' This is the negated version of the test in
                                ' VentilazioneMeccanicaControllata, so every service with
                                ' mechanical ventilation makes at least one of the two properties
                                ' True.
                                If Not (VS.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.TERMODINAMICA) Then
                                    Return True
                                End If
                            End If
                        End If
                    Next 'Next iTipoServizio
                Next 'next iLocalePulizia
            Next 'next iZona
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Filled in StampaAsseverazione before the chapter methods run. The two ventilation properties
    ''' read it while Cap02 is being built.
    ''' </summary>
    Private ZoneRiscaldate As clCollezione_ZoneRiscaldate

    ''' <summary>
    ''' The template parameter is the destination path: the chosen template is copied over it,
    ''' filled in place, saved and then opened. The chapter methods must run after the zones are
    ''' loaded, because Cap02 depends on them.
    ''' </summary>
    Public Sub StampaAsseverazione(ByVal template As String, ByVal istanzaBACS As Archivi.BACS.BACS)

        ' With On Error Resume Next, a statement that throws is skipped and execution carries on
        ' with the next one. A missing template or a failed step therefore does not stop the
        ' remaining steps.
        On Error Resume Next

        Dim labelTipo As String = String.Empty

        ' Builds the file-name suffix. For example, a residential case gives "_res_" followed by
        ' the class name from ClasseGlobale.ToString(). When istanzaBACS is Nothing the suffix
        ' stays empty and the base template name is used.
        If istanzaBACS IsNot Nothing Then
            If istanzaBACS.Residenziale Then
                labelTipo &= "_res"
            Else
                labelTipo &= "_nores"
            End If
            labelTipo &= "_" & istanzaBACS.Output.ClasseGlobale.ToString()
        End If

        ' The name is joined to the templates folder, so each residential/non-residential and
        ' class combination needs its own .docx file there.
        Dim pathInput As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), String.Format("asseverazione_sistemi_bacs{0}.docx", labelTipo))

        ' Passing True lets the copy overwrite an existing file at the destination, so running the
        ' print again replaces the previous output.
        System.IO.File.Copy(pathInput, template, True)

        Dim doc As WordDocument = Strumenti.GestoreSyncfusion.CaricaFile(template)
        ' The third argument is False. Whole-building runs load with no filter, while unit runs
        ' filter by UI and pass the unit GUID.
        Me.ZoneRiscaldate = New clCollezione_ZoneRiscaldate(Me.prog, Me.folderTemp, False)
        If InteroEdificio Then
            Me.ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Me.Edificio, String.Empty, True, False, False)
        Else
            Me.ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, Me.Edificio, Me.GUID_UI, True, False, False)
        End If

        ' The sections are merged in this order into the same document, and each merge fills only
        ' the groups named in its own DataSet.
        Me.StampaAsseverazione_Copertina(doc)
        Me.StampaAsseverazione_Cap01(doc, istanzaBACS)
        Me.StampaAsseverazione_Cap02(doc, istanzaBACS)
        Me.StampaAsseverazione_Cap03(doc, istanzaBACS)

        ' Saves to the same path the template was copied to. The document is closed only after
        ' saving and before the file is opened for the user.
        Strumenti.GestoreSyncfusion.SalvaFile(doc, template)

        doc.Close()

        StampaGenerica.ApriFile(template, False, False)

    End Sub

    ''' <summary>
    ''' Fills the cover group "p_Generale0" with one row: project description, designer and today's
    ''' date as a short string. The column order set here must match the order of values in
    ''' Rows.Add.
    ''' </summary>
    Private Sub StampaAsseverazione_Copertina(ByRef doc As WordDocument)

        On Error Resume Next

        Dim LstStrutture As New ArrayList

        Dim currentEntry As DictionaryEntry

        Dim dtsCopertina As New DataSet
        dtsCopertina.Tables.Add("p_Generale0")
        dtsCopertina.Tables("p_Generale0").Columns.Add("DescrizioneEdificio2", GetType(String))
        dtsCopertina.Tables("p_Generale0").Columns.Add("Progettista", GetType(String))
        dtsCopertina.Tables("p_Generale0").Columns.Add("data", GetType(String))


        Dim progettista As String = String.Empty
        ' An ID of zero means no certifying technician is set, so the designer field stays empty.
        ' Otherwise the full title-and-name string from the building's registry is used.
        If (Me.prog.IDTecnicoCertificatore <> 0) Then progettista = Me.Edificio.Anagrafica(Me.prog.IDTecnicoCertificatore).Titolo_Nome_e_Cognome

        LstStrutture.Clear()
        ' The key names the template group to fill and the empty value means no extra command
        ' text, so the group takes the table's rows as they are.
        currentEntry = New DictionaryEntry("p_Generale0", String.Empty)
        LstStrutture.Add(currentEntry)
        ' Values are positional: description, designer and date go into the three columns in the
        ' order they were declared.
        dtsCopertina.Tables("p_Generale0").Rows.Add(prog.Descrizione, progettista, Today.ToShortDateString)

        'Esecuzione del mail merge innestato
        doc.MailMerge.ExecuteNestedGroup(dtsCopertina, LstStrutture)

    End Sub

    ''' <summary>
    ''' Builds seven single-row merge groups, "cap1" to "cap7", one per system group. For each
    ''' active function it adds a column named from a group prefix and the selected option's integer
    ''' value, and puts a check mark in it. Each group then gets two text columns for functions that
    ''' do not apply and functions that are installed. The DataSet and the group list are rebuilt
    ''' before each merge so that each merge sees only its own table.
    ''' </summary>
    Private Sub StampaAsseverazione_Cap01(ByRef doc As WordDocument, ByVal istanzaBACS As Archivi.BACS.BACS)
        On Error Resume Next

        Dim lstValori As New List(Of String)
        Dim LstStrutture As New ArrayList

        Dim currentEntry As DictionaryEntry
        Dim dtsStrutture As DataSet
        ' The check-mark symbol is the value placed in every option column that is ticked.
        Dim CM As String = ControlliStringhe.CheckMarkSimbolo

        ' Each chapter follows the same pattern: a new DataSet, a fresh single-entry group list,
        ' optional columns, one row and then a merge.
        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("cap1")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("cap1", String.Empty)
        LstStrutture.Add(currentEntry)

        ' When the project says the building has no heating system, the cap1 table is left with no
        ' columns and no row. The merge below still runs, with no data for that group.
        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then

            lstValori.Clear()

            With istanzaBACS.ImpiantoH
                'Elenco compilato nella stesso ordine di arrivo dei campi
                If .ControlloEmissione_Attivo Then
                    ' The column name is the prefix followed by the option's integer value. For
                    ' example, prefix "11" with option value 2 gives field "112", which should be
                    ' a merge field in the template that receives the check mark. Each column is
                    ' added together with exactly one value so that the row lines up by position.
                    dtsStrutture.Tables("cap1").Columns.Add("11" & CInt(.ControlloEmissione), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloEmissioneTABS_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("12" & CInt(.ControlloEmissioneTABS), GetType(String))
                    lstValori.Add(CM)
                End If
                If .RegolazioneTemperaturaAcqua_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("13" & CInt(.RegolazioneTemperaturaAcqua), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloPompeCircolazione_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("14" & CInt(.ControlloPompeCircolazione), GetType(String))
                    lstValori.Add(CM)
                End If
                If .DistribuzioneBilanciamento_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("14a" & CInt(.DistribuzioneBilanciamento), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloIntermittenteDistribuzione_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("15" & CInt(.ControlloIntermittenteDistribuzione), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloGenerazioneCaldaie_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("16" & CInt(.ControlloGenerazioneCaldaie), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloGenerazionePDC_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("17" & CInt(.ControlloGenerazionePDC), GetType(String))
                    lstValori.Add(CM)
                End If

                If .ControlloGenerazioneUnita_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("18" & CInt(.ControlloGenerazioneUnita), GetType(String))
                    lstValori.Add(CM)
                End If
                If .GestioneSequenzialeGeneratori_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("19" & CInt(.GestioneSequenzialeGeneratori), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloAccumulatoreTES_Attivo Then
                    dtsStrutture.Tables("cap1").Columns.Add("110" & CInt(.ControlloAccumulatoreTES), GetType(String))
                    lstValori.Add(CM)
                End If

                ' These two text columns are always added last in each active chapter, after the
                ' optional check-mark columns. The two list entries follow in the same order.
                dtsStrutture.Tables("cap1").Columns.Add("controllo1", GetType(String))
                lstValori.Add(.FunzioniNonApplicabili)
                dtsStrutture.Tables("cap1").Columns.Add("installati1", GetType(String))
                lstValori.Add(.FunzioniInstallate)

            End With

            ' Rows.Add maps the array to the columns by position, so the value list must have the
            ' same length and order as the columns added above.
            dtsStrutture.Tables("cap1").Rows.Add(lstValori.ToArray)
        End If
        ' The merge runs even when the table is empty, as happens for a building without heating,
        ' so the template group gets no row.
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)

        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("cap2")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("cap2", String.Empty)
        LstStrutture.Add(currentEntry)

        ' The same pattern applies to hot water: it is skipped when the project has no hot-water
        ' system, and prefixes "21" to "24" are followed by the option value.
        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            lstValori.Clear()
            With istanzaBACS.ImpiantoW
                If .ControlloTMediantePDC_Attivo Then
                    dtsStrutture.Tables("cap2").Columns.Add("21" & CInt(.ControlloTMediantePDC), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloTMedianteGeneratore_Attivo Then
                    dtsStrutture.Tables("cap2").Columns.Add("22" & CInt(.ControlloTMedianteGeneratore), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloTMedianteCollettore_Attivo Then
                    dtsStrutture.Tables("cap2").Columns.Add("23" & CInt(.ControlloTMedianteCollettore), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloPompeCircolazione_Attivo Then
                    dtsStrutture.Tables("cap2").Columns.Add("24" & CInt(.ControlloPompeCircolazione), GetType(String))
                    lstValori.Add(CM)
                End If
                dtsStrutture.Tables("cap2").Columns.Add("controllo2", GetType(String))
                lstValori.Add(.FunzioniNonApplicabili)
                dtsStrutture.Tables("cap2").Columns.Add("installati2", GetType(String))
                lstValori.Add(.FunzioniInstallate)
            End With
            dtsStrutture.Tables("cap2").Rows.Add(lstValori.ToArray)
        End If
        ' The DataSet is replaced rather than reused, so the cooling tables below never carry over
        ' the hot-water columns.
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)
        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("cap3")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("cap3", String.Empty)
        LstStrutture.Add(currentEntry)

        ' This is the cooling chapter. It uses prefixes "31" to "39", plus "34a" for balancing,
        ' and ends with the "controllo3" and "installati3" text columns.
        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            lstValori.Clear()
            With istanzaBACS.ImpiantoC
                If .ControlloEmissione_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("31" & CInt(.ControlloEmissione), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloEmissioneTABS_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("32" & CInt(.ControlloEmissioneTABS), GetType(String))
                    lstValori.Add(CM)
                End If
                If .RegolazioneTemperaturaAcqua_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("33" & CInt(.RegolazioneTemperaturaAcqua), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloPompeDistribuzione_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("34" & CInt(.ControlloPompeDistribuzione), GetType(String))
                    lstValori.Add(CM)
                End If
                If .DistribuzioneBilanciamento_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("34a" & CInt(.DistribuzioneBilanciamento), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloIntermittenteDistribuzione_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("35" & CInt(.ControlloIntermittenteDistribuzione), GetType(String))
                    lstValori.Add(CM)
                End If

                If .InterlockSistemiHC_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("36" & CInt(.InterlockSistemiHC), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloGeneratori_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("37" & CInt(.ControlloGeneratori), GetType(String))
                    lstValori.Add(CM)
                End If
                If .GestioneSequenzialeGeneratori_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("38" & CInt(.GestioneSequenzialeGeneratori), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloAccumulatoreTES_Attivo Then
                    dtsStrutture.Tables("cap3").Columns.Add("39" & CInt(.ControlloAccumulatoreTES), GetType(String))
                    lstValori.Add(CM)
                End If
                dtsStrutture.Tables("cap3").Columns.Add("controllo3", GetType(String))
                lstValori.Add(.FunzioniNonApplicabili)
                dtsStrutture.Tables("cap3").Columns.Add("installati3", GetType(String))
                lstValori.Add(.FunzioniInstallate)
            End With
            dtsStrutture.Tables("cap3").Rows.Add(lstValori.ToArray)
        End If
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)
        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("cap4")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("cap4", String.Empty)
        LstStrutture.Add(currentEntry)
        ' This is the ventilation chapter, skipped when the project has no ventilation system.
        ' Prefixes "41" to "49" and "410" are followed by the option value.
        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            lstValori.Clear()
            With istanzaBACS.ImpiantoV
                'Elenco compilato nella stesso ordine di arrivo dei campi
                If .ControlloPortataAmbienti_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("41" & CInt(.ControlloPortataAmbienti), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloTtuttaria_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("42" & CInt(.ControlloTtuttaria), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloTmisto_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("43" & CInt(.ControlloTmisto), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloPortataEsterna_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("44" & CInt(.ControlloPortataEsterna), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloPortataUTA_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("45" & CInt(.ControlloPortataUTA), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloAntiGhiaccio_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("46" & CInt(.ControlloAntiGhiaccio), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloRecuperatore_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("47" & CInt(.ControlloRecuperatore), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ModalitàFreeCooling_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("48" & CInt(.ModalitàFreeCooling), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloTaria_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("49" & CInt(.ControlloTaria), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloUmidità_Attivo Then
                    dtsStrutture.Tables("cap4").Columns.Add("410" & CInt(.ControlloUmidità), GetType(String))
                    lstValori.Add(CM)
                End If
                dtsStrutture.Tables("cap4").Columns.Add("controllo4", GetType(String))
                lstValori.Add(.FunzioniNonApplicabili)
                dtsStrutture.Tables("cap4").Columns.Add("installati4", GetType(String))
                lstValori.Add(.FunzioniInstallate)
            End With
            dtsStrutture.Tables("cap4").Rows.Add(lstValori.ToArray)
        End If
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)
        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("cap5")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("cap5", String.Empty)
        LstStrutture.Add(currentEntry)
        ' This is the lighting chapter, with only two optional functions, "51" and "52", plus the
        ' two text columns.
        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
            lstValori.Clear()
            With istanzaBACS.ImpiantoL
                'Elenco compilato nella stesso ordine di arrivo dei campi
                If .ControlloOccupanti_Attivo Then
                    dtsStrutture.Tables("cap5").Columns.Add("51" & CInt(.ControlloOccupanti), GetType(String))
                    lstValori.Add(CM)
                End If
                If .ControlloNaturale_Attivo Then
                    dtsStrutture.Tables("cap5").Columns.Add("52" & CInt(.ControlloNaturale), GetType(String))
                    lstValori.Add(CM)
                End If
                dtsStrutture.Tables("cap5").Columns.Add("controllo5", GetType(String))
                lstValori.Add(.FunzioniNonApplicabili)
                dtsStrutture.Tables("cap5").Columns.Add("installati5", GetType(String))
                lstValori.Add(.FunzioniInstallate)
            End With
            dtsStrutture.Tables("cap5").Rows.Add(lstValori.ToArray)
        End If
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)
        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("cap6")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("cap6", String.Empty)
        LstStrutture.Add(currentEntry)
        ' cap6 has no project-level exclusion, so it always gets a row. It uses the "Fin" variants
        ' of the summary texts from ImpiantoAltro.
        lstValori.Clear()
        With istanzaBACS.ImpiantoAltro
            'Elenco compilato nella stesso ordine di arrivo dei campi
            If .ControlloAperture_Attivo Then
                dtsStrutture.Tables("cap6").Columns.Add("61" & CInt(.ControlloAperture), GetType(String))
                lstValori.Add(CM)
            End If
            dtsStrutture.Tables("cap6").Columns.Add("controllo6", GetType(String))
            lstValori.Add(.FunzioniNonApplicabiliFin)
            dtsStrutture.Tables("cap6").Columns.Add("installati6", GetType(String))
            lstValori.Add(.FunzioniInstallateFin)
        End With
        dtsStrutture.Tables("cap6").Rows.Add(lstValori.ToArray)
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)
        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("cap7")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("cap7", String.Empty)
        LstStrutture.Add(currentEntry)
        ' cap7 also always gets a row. It draws its seven optional functions and its "TBM" summary
        ' texts from the same ImpiantoAltro object as cap6.
        lstValori.Clear()
        With istanzaBACS.ImpiantoAltro
            'Elenco compilato nella stesso ordine di arrivo dei campi
            If .GestioneSetpoint_Attivo Then
                dtsStrutture.Tables("cap7").Columns.Add("71" & CInt(.GestioneSetpoint), GetType(String))
                lstValori.Add(CM)
            End If
            If .GestioneTempoEsecuzione_Attivo Then
                dtsStrutture.Tables("cap7").Columns.Add("72" & CInt(.GestioneTempoEsecuzione), GetType(String))
                lstValori.Add(CM)
            End If
            If .RilevamentoGuasti_Attivo Then
                dtsStrutture.Tables("cap7").Columns.Add("73" & CInt(.RilevamentoGuasti), GetType(String))
                lstValori.Add(CM)
            End If

            If .ReportConsumi_Attivo Then
                dtsStrutture.Tables("cap7").Columns.Add("74" & CInt(.ReportConsumi), GetType(String))
                lstValori.Add(CM)
            End If
            If .ProduzioneEnergia_Attivo Then
                dtsStrutture.Tables("cap7").Columns.Add("75" & CInt(.ProduzioneEnergia), GetType(String))
                lstValori.Add(CM)

            End If
            If .RecuperoCalore_Attivo Then
                dtsStrutture.Tables("cap7").Columns.Add("76" & CInt(.RecuperoCalore), GetType(String))
                lstValori.Add(CM)
            End If
            If .SmartGrid_Attivo Then
                dtsStrutture.Tables("cap7").Columns.Add("77" & CInt(.SmartGrid), GetType(String))
                lstValori.Add(CM)
            End If
            dtsStrutture.Tables("cap7").Columns.Add("controllo7", GetType(String))
            lstValori.Add(.FunzioniNonApplicabiliTBM)
            dtsStrutture.Tables("cap7").Columns.Add("installati7", GetType(String))
            lstValori.Add(.FunzioniInstallateTBM)
        End With
        dtsStrutture.Tables("cap7").Rows.Add(lstValori.ToArray)
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)
    End Sub

    ''' <summary>
    ''' Fills the single-row "capModello" group with location, intervention type, use and
    ''' certificate-object check marks, and a present/active pair for each system. Whether a column
    ''' exists decides whether the template shows a tick, so most columns are added only when their
    ''' condition holds. Each column is still paired with one value in the same order.
    ''' </summary>
    Private Sub StampaAsseverazione_Cap02(ByRef doc As WordDocument, ByVal istanzaBACS As Archivi.BACS.BACS)
        On Error Resume Next

        Dim lstValori As New List(Of String)
        Dim LstStrutture As New ArrayList

        Dim currentEntry As DictionaryEntry
        Dim dtsStrutture As DataSet
        Dim CM As String = ControlliStringhe.CheckMarkSimbolo

        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("capModello")
        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("capModello", String.Empty)
        LstStrutture.Add(currentEntry)

        ' The With block targets the unit returned by UI. Its extra data is read only for
        ' unit-level documents.
        With UI

            dtsStrutture.Tables("capModello").Columns.Add("regione", GetType(String))
            lstValori.Add(Me.prog.istanzaComune.Regione)

            dtsStrutture.Tables("capModello").Columns.Add("comune", GetType(String))
            lstValori.Add(Me.prog.Comune)

            dtsStrutture.Tables("capModello").Columns.Add("indirizzo", GetType(String))
            lstValori.Add(Me.prog.Indirizzo & " " & Me.prog.NCivico)

            ' Floor and internal-unit number appear only when the document covers a single unit.
            ' For the whole building these columns are never created.
            If Not Me.InteroEdificio Then
                dtsStrutture.Tables("capModello").Columns.Add("piano", GetType(String))
                lstValori.Add(.Dati_Aggiuntivi.NPiano)

                dtsStrutture.Tables("capModello").Columns.Add("interno", GetType(String))
                lstValori.Add(.Dati_Aggiuntivi.Interno)
            End If

            ' Only the column for the chosen intervention type is added. The single check-mark
            ' value after the Select is the value that fills it.
            Select Case istanzaBACS.TipologiaIntervento
                Case Archivi.BACS.BACS.E_INTERVENTO_BACS.NuovoEdificio
                    dtsStrutture.Tables("capModello").Columns.Add("nuovo", GetType(String))

                Case Archivi.BACS.BACS.E_INTERVENTO_BACS.Ristrutturazione
                    dtsStrutture.Tables("capModello").Columns.Add("ristrutturazione", GetType(String))

                Case Archivi.BACS.BACS.E_INTERVENTO_BACS.ModificaEsistente
                    dtsStrutture.Tables("capModello").Columns.Add("modifica", GetType(String))

                Case Archivi.BACS.BACS.E_INTERVENTO_BACS.Altro
                    dtsStrutture.Tables("capModello").Columns.Add("altro", GetType(String))

            End Select
            ' This one value belongs to whichever intervention column was added just above.
            lstValori.Add(CM)
            dtsStrutture.Tables("capModello").Columns.Add("note", GetType(String))
            lstValori.Add(istanzaBACS.InterventoAltro)

            dtsStrutture.Tables("capModello").Columns.Add("note_aggiuntive", GetType(String))
            lstValori.Add(istanzaBACS.NoteAggiuntive)

            ' The ticked box is either "res" or "nores", and the check mark that follows fills it.
            If istanzaBACS.Residenziale Then
                dtsStrutture.Tables("capModello").Columns.Add("res", GetType(String))
            Else
                dtsStrutture.Tables("capModello").Columns.Add("nores", GetType(String))
            End If
            lstValori.Add(CM)

            ' The column for the certificate object (whole building, single unit or group of
            ' units) is chosen from the project's APE 2015 setting, and is followed by a single
            ' check mark.
            Select Case Me.prog.APE2015_OggettoAttestato

                Case Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO
                    dtsStrutture.Tables("capModello").Columns.Add("intero", GetType(String))

                Case Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
                    dtsStrutture.Tables("capModello").Columns.Add("unita", GetType(String))

                Case Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA
                    dtsStrutture.Tables("capModello").Columns.Add("gruppo", GetType(String))
            End Select
            lstValori.Add(CM)

            ' A "p" column marks the system as present and an "a" column marks it as having active
            ' BACS controls. For example, with heating present and ControlliAttivi = 0, only "Hp"
            ' is ticked and "Ha" is left out.
            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then

                dtsStrutture.Tables("capModello").Columns.Add("Hp", GetType(String))
                lstValori.Add(CM)

                ' ControlliAttivi above zero means at least one heating control function is
                ' counted as active, which adds the "Ha" tick.
                If istanzaBACS.ImpiantoH.ControlliAttivi > 0 Then
                    dtsStrutture.Tables("capModello").Columns.Add("Ha", GetType(String))
                    lstValori.Add(CM)
                End If

            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                ' For the whole building, cooling is ticked whenever the project has it. For a
                ' unit, it is also required that the unit itself does not report cooling as
                ' absent. Hot water and lighting below use the same rule.
                If Me.InteroEdificio OrElse (Not Me.UI.RAFFassente(Me.prog)) Then

                    dtsStrutture.Tables("capModello").Columns.Add("Cp", GetType(String))
                    lstValori.Add(CM)
                    If istanzaBACS.ImpiantoC.ControlliAttivi > 0 Then
                        dtsStrutture.Tables("capModello").Columns.Add("Ca", GetType(String))
                        lstValori.Add(CM)
                    End If

                End If

            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then

                If Me.InteroEdificio OrElse (Not Me.UI.ACSassente(Me.prog)) Then

                    dtsStrutture.Tables("capModello").Columns.Add("Wp", GetType(String))
                    lstValori.Add(CM)
                    If istanzaBACS.ImpiantoW.ControlliAttivi > 0 Then
                        dtsStrutture.Tables("capModello").Columns.Add("Wa", GetType(String))
                        lstValori.Add(CM)
                    End If

                End If

            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then

                ' These ticks depend on the zone scan, so they need ZoneRiscaldate to have been
                ' loaded first. If it is missing, neither "Vp" nor "Ap" is added.
                If Me.VentilazioneMeccanicaControllata Then
                    dtsStrutture.Tables("capModello").Columns.Add("Vp", GetType(String))
                    lstValori.Add(CM)
                    If istanzaBACS.ImpiantoV.ControlliAttivi > 0 Then
                        dtsStrutture.Tables("capModello").Columns.Add("Va", GetType(String))
                        lstValori.Add(CM)
                    End If
                End If

                ' "Aa" reuses the ventilation system's ControlliAttivi count, the same count
                ' behind "Va".
                If Me.CondizionamentoAria Then
                    dtsStrutture.Tables("capModello").Columns.Add("Ap", GetType(String))
                    lstValori.Add(CM)
                    If istanzaBACS.ImpiantoV.ControlliAttivi > 0 Then
                        dtsStrutture.Tables("capModello").Columns.Add("Aa", GetType(String))
                        lstValori.Add(CM)
                    End If
                End If

            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then

                If Me.InteroEdificio OrElse (Not Me.UI.ILLAssente(Me.prog)) Then

                    dtsStrutture.Tables("capModello").Columns.Add("Lp", GetType(String))
                    lstValori.Add(CM)
                    If istanzaBACS.ImpiantoL.ControlliAttivi > 0 Then
                        dtsStrutture.Tables("capModello").Columns.Add("La", GetType(String))
                        lstValori.Add(CM)
                    End If

                End If

            End If

            ' For the window/blind functions ("Fin") and the building-management functions
            ' ("TBM"), the present and active boxes are ticked together, both only when their
            ' active count is above zero.
            If istanzaBACS.ImpiantoAltro.ControlliAttiviFin > 0 Then
                dtsStrutture.Tables("capModello").Columns.Add("Sp", GetType(String))
                lstValori.Add(CM)
                dtsStrutture.Tables("capModello").Columns.Add("Sa", GetType(String))
                lstValori.Add(CM)
            End If

            If istanzaBACS.ImpiantoAltro.ControlliAttiviTBM > 0 Then
                dtsStrutture.Tables("capModello").Columns.Add("Gp", GetType(String))
                lstValori.Add(CM)
                dtsStrutture.Tables("capModello").Columns.Add("Ga", GetType(String))
                lstValori.Add(CM)
            End If

        End With

        ' The single row takes all collected values in the order the columns were added. The count
        ' of values must equal the count of columns.
        dtsStrutture.Tables("capModello").Rows.Add(lstValori.ToArray)

        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)

    End Sub

    ''' <summary>
    ''' Runs two merges. "gBACS" gets the efficiency-table image and "capAsseverazione" gets the
    ''' global class text and the designer's name.
    ''' </summary>
    Private Sub StampaAsseverazione_Cap03(ByRef doc As WordDocument, ByVal istanzaBACS As Archivi.BACS.BACS)
        On Error Resume Next

        Dim LstStrutture As New ArrayList
        Dim currentEntry As DictionaryEntry

        Dim dtsStrutture As DataSet

        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("gBACS")


        ' This column holds an Image, not text, so the merge field receives the picture object
        ' itself.
        dtsStrutture.Tables("gBACS").Columns.Add("ClasseEfficienza", GetType(Image))

        Dim imgEfficienza As Drawing.Image
        Dim fileTabelle As String
        ' The image file computed for this project in the temp folder is used when it exists.
        ' Otherwise the fixed "non calcolato" image is used.
        fileTabelle = BACS.BACS_Immagini.OUTPUT_nomefileImmagine_TabellaEfficienza(folderTemp)
        If Not System.IO.File.Exists(fileTabelle) Then
            fileTabelle = BACS.BACS_Immagini.INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO()
        End If

        Dim imgOriginale As Drawing.Image = Immagini.CaricaImmagine(fileTabelle)
        ' The loaded image is resized with the value 400 before it is placed in the row.
        imgEfficienza = Immagini.Ridimensiona(imgOriginale, 400)

        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("gBACS", String.Empty)
        LstStrutture.Add(currentEntry)

        dtsStrutture.Tables("gBACS").Rows.Add(imgEfficienza)
        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)
        ' Both images are disposed after the merge has used them. The original is disposed
        ' separately only when Ridimensiona returned a different object, so the same instance is
        ' never disposed twice.
        imgEfficienza.Dispose()
        If imgOriginale IsNot imgEfficienza Then imgOriginale.Dispose()

        dtsStrutture = New DataSet
        dtsStrutture.Tables.Add("capAsseverazione")
        dtsStrutture.Tables("capAsseverazione").Columns.Add("classeBACS", GetType(String))
        dtsStrutture.Tables("capAsseverazione").Columns.Add("PROGETTISTA", GetType(String))

        Dim progettista As String = String.Empty
        ' Unlike the cover, this field joins the registry's first name and surname with a space,
        ' without the title. A zero ID leaves it empty.
        If Me.prog.IDTecnicoCertificatore <> 0 Then progettista = Me.Edificio.Anagrafica(Me.prog.IDTecnicoCertificatore).Nome & " " & Me.Edificio.Anagrafica(Me.prog.IDTecnicoCertificatore).Cognome

        LstStrutture.Clear()
        currentEntry = New DictionaryEntry("capAsseverazione", String.Empty)
        LstStrutture.Add(currentEntry)

        ' Positional again: the class text goes into "classeBACS" and the designer's name into
        ' "PROGETTISTA".
        dtsStrutture.Tables("capAsseverazione").Rows.Add(istanzaBACS.Output.ClasseGlobale.ToString(), progettista)

        doc.MailMerge.ExecuteNestedGroup(dtsStrutture, LstStrutture)

    End Sub


    ''' <summary>
    ''' Returns the building-management functions as pairs of entries: the description of the chosen
    ''' option, then the related BMS code as text. An inactive function adds two empty strings, so
    ''' when no call fails the list keeps 14 entries in a fixed order and callers can read it by
    ''' position.
    ''' </summary>
    Public Shared Function GetValuesBACS_TBM(ByVal istanzaBACS As TERMOLOG.Archivi.BACS.BACS) As List(Of String)

        On Error Resume Next

        Dim lista As New List(Of String)

        With istanzaBACS.ImpiantoAltro

            ' Each block adds exactly two entries, whether the function is active or not, which
            ' keeps the pairs aligned by index.
            If .GestioneSetpoint_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.GESTIONE_SETPOINT_ToString(.GestioneSetpoint))
                lista.Add(.BMS_SP.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .GestioneTempoEsecuzione_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.GESTIONE_T_EXE_ToString(.GestioneTempoEsecuzione))
                lista.Add(.BMS_RT.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .RilevamentoGuasti_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.RILEVAMENTO_GUASTI_ToString(.RilevamentoGuasti))
                lista.Add(.BMS_FD.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ReportConsumi_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.REPORT_CONSUMI_ToString(.ReportConsumi))
                lista.Add(.BMS_RPR.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .ProduzioneEnergia_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.PRODUZIONE_ENERGIA_ToString(.ProduzioneEnergia))
                lista.Add(.BMS_RES.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .RecuperoCalore_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.RECUPERO_CALORE_ToString(.RecuperoCalore))
                lista.Add(.BMS_HRC.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .SmartGrid_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.SMARTGRID_ToString(.SmartGrid))
                lista.Add(.BMS_SG.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

        End With

        Return lista
    End Function

    ''' <summary>
    ''' Returns one description/code pair for the opening-control function, or two empty strings
    ''' when it is inactive: 2 entries when no call fails.
    ''' </summary>
    Public Shared Function GetValuesBACS_Fin(ByVal istanzaBACS As TERMOLOG.Archivi.BACS.BACS) As List(Of String)
        On Error Resume Next
        Dim lista As New List(Of String)

        With istanzaBACS.ImpiantoAltro

            If .ControlloAperture_Attivo Then
                lista.Add(Archivi.BACS.BACS_Altro.CONTROLLO_APERTURE_ToString(.ControlloAperture))
                lista.Add(.BLIND_CTRL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
        End With

        Return lista
    End Function

    ''' <summary>
    ''' Returns description/code pairs for the eleven heating functions, in the same order Cap01
    ''' uses for the "cap1" columns. Inactive functions add two empty strings, giving 22 entries
    ''' when no call fails.
    ''' </summary>
    Public Shared Function GetValuesBACS_H(ByVal istanzaBACS As TERMOLOG.Archivi.BACS.BACS) As List(Of String)
        On Error Resume Next
        Dim lista As New List(Of String)

        With istanzaBACS.ImpiantoH
            'Elenco compilato nella stesso ordine di arrivo dei campi
            If .ControlloEmissione_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.CONTROLLO_EMISSIONE_ToString(.ControlloEmissione))
                lista.Add(.HEAT_EMIS_CTRL_DEF.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloEmissioneTABS_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.CONTROLLO_EMISSIONE_TABS_ToString(.ControlloEmissioneTABS))
                lista.Add(.HEAT_EMIS_CTRL_TABS.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .RegolazioneTemperaturaAcqua_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.REGOLAZIONE_T_ACQUA_ToString(.RegolazioneTemperaturaAcqua))
                lista.Add(.HEAT_DISTR_CTRL_TMP.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloPompeCircolazione_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.CONTROLLO_POMPE_CIRCOLAZIONE_ToString(.ControlloPompeCircolazione))
                lista.Add(.HEAT_DISTR_CTRL_PMP.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .DistribuzioneBilanciamento_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.DISTRIBUZIONE_BILANCIAMENTO_ToString(.DistribuzioneBilanciamento))
                lista.Add(.HEAT_DISTR_CTRL_HYDR.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .ControlloIntermittenteDistribuzione_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.CONTROLLO_INTERMITTENTE_ToString(.ControlloIntermittenteDistribuzione))
                lista.Add(.HEAT_DISTR_CTRL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .ControlloGenerazioneCaldaie_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.GENERAZIONE_CALDAIE_ToString(.ControlloGenerazioneCaldaie))
                lista.Add(.HEAT_GEN_CTRL_CD.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloGenerazionePDC_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.GENERAZIONE_PDC_ToString(.ControlloGenerazionePDC))
                lista.Add(.HEAT_GEN_CTRL_HP.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .ControlloGenerazioneUnita_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.GENERAZIONE_UNITA_ToString(.ControlloGenerazioneUnita))
                lista.Add(.HEAT_GEN_CTRL_OU.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .GestioneSequenzialeGeneratori_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.GESTIONE_GENERATORI_ToString(.GestioneSequenzialeGeneratori))
                lista.Add(.HEAT_GEN_CTRL_SEQ.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloAccumulatoreTES_Attivo Then
                lista.Add(Archivi.BACS.BACS_H.CONTROLLO_TES_ToString(.ControlloAccumulatoreTES))
                lista.Add(.HEAT_TES_CTRL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


        End With

        Return lista

    End Function


    ''' <summary>
    ''' Returns description/code pairs for the four hot-water functions. Inactive functions add two
    ''' empty strings, giving 8 entries when no call fails.
    ''' </summary>
    Public Shared Function GetValuesBACS_W(ByVal istanzaBACS As TERMOLOG.Archivi.BACS.BACS) As List(Of String)
        On Error Resume Next
        Dim lista As New List(Of String)

        With istanzaBACS.ImpiantoW

            If .ControlloTMediantePDC_Attivo Then
                lista.Add(Archivi.BACS.BACS_W.CONTROLLO_T_PDC_ToString(.ControlloTMediantePDC))
                lista.Add(.DHW_STRG_CTRL_EL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloTMedianteGeneratore_Attivo Then
                lista.Add(Archivi.BACS.BACS_W.CONTROLLO_T_GENERATORE_ToString(.ControlloTMedianteGeneratore))
                lista.Add(.DHW_STRG_CTRL_HG.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .ControlloTMedianteCollettore_Attivo Then
                lista.Add(Archivi.BACS.BACS_W.CONTROLLO_T_COLLETTORE_ToString(.ControlloTMedianteCollettore))
                lista.Add(.DHW_STRG_CTRL_SOL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .ControlloPompeCircolazione_Attivo Then
                lista.Add(Archivi.BACS.BACS_W.CONTROLLO_POMPE_CIRCOLAZIONE_ToString(.ControlloPompeCircolazione))
                lista.Add(.DHW_CIRC_CTRL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


        End With



        Return lista

    End Function

    ''' <summary>
    ''' Returns description/code pairs for the ten cooling functions, in the same order as the
    ''' "cap3" columns. Inactive functions add two empty strings, giving 20 entries when no call
    ''' fails.
    ''' </summary>
    Public Shared Function GetValuesBACS_C(ByVal istanzaBACS As TERMOLOG.Archivi.BACS.BACS) As List(Of String)
        On Error Resume Next
        Dim lista As New List(Of String)

        With istanzaBACS.ImpiantoC

            If .ControlloEmissione_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.CONTROLLO_EMISSIONE_ToString(.ControlloEmissione))
                lista.Add(.CLG_EMIS_CTRL_DEF.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloEmissioneTABS_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.CONTROLLO_EMISSIONE_TABS_ToString(.ControlloEmissioneTABS))
                lista.Add(.CLG_EMIS_CTRL_TABS.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .RegolazioneTemperaturaAcqua_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.REGOLAZIONE_T_ACQUA_ToString(.RegolazioneTemperaturaAcqua))
                lista.Add(.CLG_DISTR_CTRL_TMP.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloPompeDistribuzione_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.CONTROLLO_POMPE_DISTRIBUZIONE_ToString(.ControlloPompeDistribuzione))
                lista.Add(.CLG_DISTR_CTRL_PMP.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .DistribuzioneBilanciamento_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.DISTRIBUZIONE_BILANCIAMENTO_ToString(.DistribuzioneBilanciamento))
                lista.Add(.CLG_DISTR_CTRL_HYDR.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloIntermittenteDistribuzione_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.CONTROLLO_INTERMITTENTE_ToString(.ControlloIntermittenteDistribuzione))
                lista.Add(.CLG_DISTR_CTRL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .InterlockSistemiHC_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.INTERLOCK_SISTEMI_ToString(.InterlockSistemiHC))
                lista.Add(.CLG_GEN_CTRL_HC.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


            If .ControlloGeneratori_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.CONTOLLO_GENERATORI_ToString(.ControlloGeneratori))
                lista.Add(.CLG_GEN_CTRL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .GestioneSequenzialeGeneratori_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.GESTIONE_GENERATORI_ToString(.GestioneSequenzialeGeneratori))
                lista.Add(.CLG_GEN_CTRL_SEQ.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

            If .ControlloAccumulatoreTES_Attivo Then
                lista.Add(Archivi.BACS.BACS_C.CONTROLLO_TES_ToString(.ControlloAccumulatoreTES))
                lista.Add(.CLG_TES_CTRL.ToString())
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

        End With


        Return lista

    End Function


    ''' <summary>
    ''' Returns description/code pairs for the ten ventilation functions, in the same order as the
    ''' "cap4" columns. Inactive functions add two empty strings, giving 20 entries when no call
    ''' fails.
    ''' </summary>
    Public Shared Function GetValuesBACS_V(ByVal istanzaBACS As TERMOLOG.Archivi.BACS.BACS) As List(Of String)
        On Error Resume Next
        Dim lista As New List(Of String)
        With istanzaBACS.ImpiantoV

            'Elenco compilato nella stesso ordine di arrivo dei campi
            If .ControlloPortataAmbienti_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_PORTATA_AMBIENTI_ToString(.ControlloPortataAmbienti))
                lista.Add(.VENT_RMFLOW_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)

            End If
            If .ControlloTtuttaria_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_T_TUTTARIA_ToString(.ControlloTtuttaria))
                lista.Add(.VENT_RTEMP_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloTmisto_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_T_MISTO_ToString(.ControlloTmisto))
                lista.Add(.VENT_RTEMP_COORD.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloPortataEsterna_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_PORTATA_ToString(.ControlloPortataEsterna))
                lista.Add(.VENT_OAFLOW_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloPortataUTA_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_PORTATA_UTA_ToString(.ControlloPortataUTA))
                lista.Add(.VENT_AHUFLOW_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloAntiGhiaccio_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_ANTI_GHIACCIO_ToString(.ControlloAntiGhiaccio))
                lista.Add(.VENT_HRICE_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloRecuperatore_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_RECUPERATORE_ToString(.ControlloRecuperatore))
                lista.Add(.VENT_HRHEAT_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ModalitàFreeCooling_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.MODALITA_FREECOOLING_ToString(.ModalitàFreeCooling))
                lista.Add(.VENT_FREECOOL_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloTaria_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_T_ARIA_ToString(.ControlloTaria))
                lista.Add(.VENT_AHUSAT_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloUmidità_Attivo Then
                lista.Add(Archivi.BACS.BACS_V.CONTROLLO_UMIDITA_ToString(.ControlloUmidità))
                lista.Add(.VENT_HUM_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If

        End With


        Return lista

    End Function

    ''' <summary>
    ''' Returns description/code pairs for the two lighting functions, occupancy control and then
    ''' daylight-level control. Inactive functions add two empty strings, giving 4 entries when no
    ''' call fails.
    ''' </summary>
    Public Shared Function GetValuesBACS_L(ByVal istanzaBACS As TERMOLOG.Archivi.BACS.BACS) As List(Of String)
        On Error Resume Next
        Dim lista As New List(Of String)
        With istanzaBACS.ImpiantoL

            'Elenco compilato nella stesso ordine di arrivo dei campi
            If .ControlloOccupanti_Attivo Then
                lista.Add(Archivi.BACS.BACS_L.CONTROLLO_OCCUPANTI_ToString(.ControlloOccupanti))
                lista.Add(.LIGHT_OCC_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If
            If .ControlloNaturale_Attivo Then
                lista.Add(Archivi.BACS.BACS_L.E_CONTROLLO_NATURALE_ToString(.ControlloNaturale))
                lista.Add(.LIGHT_LEVEL_CTRL.ToString)
            Else
                lista.Add(String.Empty)
                lista.Add(String.Empty)
            End If


        End With


        Return lista

    End Function

End Class
