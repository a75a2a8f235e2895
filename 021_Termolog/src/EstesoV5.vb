' EstesoV5 gathers what is needed to check and export plant data for one building, or for one unit
' of it. The constructor stores the building, target GUID, temp folder and project, and records
' whether the GUID is the building's own. When a multi-unit building is treated as a whole, the
' service flags read project-level settings; otherwise they ask the unit. GetZona loads zones
' lazily from the SQL CE connection and caches them. EsportaCertificatoXML_Controllo runs a pass
' of checks over the project, unit, plants, thermal bridges, scenarios, structures and lighting,
' and returns one bullet line per problem found.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione.Scenario

Partial Public Class EstesoV5

#Region "007_PROGETTOCORRENTE"
    Dim foldertemp As String
    Dim GUID As String = ""
    Dim GUID_UNITAIMMOBILIARE As String
    Dim ed As Archivi.Edificio.Edificio
    Dim ui As Archivi.Edificio.UnitàImmobiliare
    ''' <summary>
    ''' Unita immobiliare che rappresenta l'impianto 
    ''' </summary>
    ''' <remarks>In edifici con più unita immobiliari non è la stessa cosa, in quanto L'impianto è associato al primo appartamento. Se Guid Edificio = Guid Appartamento, le due istanze sono la stessa</remarks>
    Dim UIImpianto As Archivi.Edificio.UnitàImmobiliare
    Dim DettagliImpianto As clSalvataggio_DettagliImpianto_2013
    Dim prg As Archivi.clProgetto
    Private Cnn As SqlServerCe.SqlCeConnection

    ''' <summary>
    ''' Set only by the constructor: True when the GUID passed in equals the building GUID, meaning
    ''' the whole building is being processed rather than a single unit.
    ''' </summary>
    Dim interoEdificio As Boolean

    ''' <summary>
    ''' Scenarios selected for the APE. EsportaCertificatoXML_Controllo reads this field and the
    ''' collective scenario below, not values passed as parameters.
    ''' </summary>
    Private GliScenariScelti_Legge90 As Scenari
    Private LoScenario_REN1_Legge90 As Scenario = Nothing
    Private LoScenario_REN2_Legge90 As Scenario = Nothing
    Private LoScenario_REN3_Legge90 As Scenario = Nothing
    Private LoScenario_REN4_Legge90 As Scenario = Nothing
    Private LoScenario_REN5_Legge90 As Scenario = Nothing
    Private LoScenario_REN6_Legge90 As Scenario = Nothing
    Private LoScenarioCollettivo_Legge90 As Scenario = Nothing

    'Elenco degli impianti
    Private ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate
    Private ZoneRiscaldateCalcolate As Archivi.Edificio.clCollezione_ZoneRiscaldate
    Private risultati As Archivi.clCertificazione_OUTPUT
    Private risultatiPRO As Archivi.clCertificazione_OUTPUT


    Private listaramH As New Archivi.cl_Collezione_Ramificazioni_H
    Private listaramC As New Archivi.cl_Collezione_Ramificazioni_C
    Private listaramW As New Archivi.cl_Collezione_Ramificazioni_W

    Dim listaSI_H As New List(Of String)
    Dim listaSI_W As New List(Of String)
    Dim listaSI_C As New List(Of String)

#End Region
    Dim isLiguria As Boolean = False
    Dim isFriuli As Boolean = False
    Dim isPiemonte As Boolean = False


    ''' <summary>
    ''' Project-level branch runs only for the whole building with other than one unit. For example,
    ''' a 3-unit building with its own GUID reads the project flag, while a single-unit building
    ''' always asks the unit, even in whole-building mode.
    ''' </summary>
    Private ReadOnly Property VentilazioneMeccanica As Boolean
        Get
            If (interoEdificio = True AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1) Then
                Return Not prg.EdificioNonDotatoDiImpianto_VENT_2013
            Else
                Return ui.VentilazioneMeccanica(prg)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Residential use forces True even when the DHW plant is flagged absent, because of the
    ''' OrElse.
    ''' </summary>
    Private ReadOnly Property HaACS As Boolean
        Get
            If (interoEdificio = True AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1) Then
                Return Not (prg.EdificioNonDotatoDiImpianto_ACS_2013) OrElse
                        prg.E_Residenziale()
            Else
                Return Not (ui.ACSassente(prg)) OrElse
                        ui.E_Residenziale(prg)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Lighting counts only for non-residential use: a residential project or unit gives False
    ''' whatever the plant flag says.
    ''' </summary>
    Private ReadOnly Property HaILL As Boolean
        Get
            If (interoEdificio = True AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1) Then
                Return Not prg.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not prg.E_Residenziale()
            Else
                Return Not (ui.ILLAssente(prg)) AndAlso Not (ui.E_Residenziale(prg))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rule as lighting: transport is reported only when it is present and the use is not
    ''' residential.
    ''' </summary>
    Private ReadOnly Property HaTRAS As Boolean
        Get
            If (interoEdificio = True AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1) Then
                Return Not (prg.EdificioNonDotatoDiImpianto_TRA_2013) AndAlso
                        Not (prg.E_Residenziale())
            Else
                Return Not ui.TRAAssente(ClGlobal.edificio, prg) AndAlso Not (ui.E_Residenziale(prg))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Cache of zones keyed by zone id, created on the first call to GetZona.
    ''' </summary>
    Private DizionarioZone As Dictionary(Of Integer, clZonaRiscaldata_11300)

    ''' <summary>
    ''' The first request for an id builds the zone, reads it through Cnn and retrieves its
    ''' branches. Later requests with the same id return that same cached instance without touching
    ''' the database, so Cnn must be open only for ids not yet cached.
    ''' </summary>
    Private ReadOnly Property GetZona(id As Integer) As clZonaRiscaldata_11300
        Get
            If DizionarioZone Is Nothing Then
                DizionarioZone = New Dictionary(Of Integer, clZonaRiscaldata_11300)
            End If
            If Not DizionarioZone.ContainsKey(id) Then
                Dim dicemmaro As New clZonaRiscaldata_11300(prg, foldertemp)
                dicemmaro.readFromDB(Cnn, id, True, True)
                dicemmaro.Recupera_Ramificazioni_2013()
                DizionarioZone.Add(id, dicemmaro)
            End If
            Return DizionarioZone(id)
        End Get
    End Property


End Class

'''<summary>
''' Classe esteso 5 (impianti) per il singolo Edificio
'''</summary>
Partial Public Class EstesoV5
    ''' <summary>
    ''' Only these five values are set here. The unit, connection, results and scenario fields are
    ''' left as they are.
    ''' </summary>
    Public Sub New(_Edificio As Archivi.Edificio.Edificio, _GUID As String, _foldertemp As String, _progettocorrente As Archivi.clProgetto)
        foldertemp = _foldertemp
        GUID = _GUID
        ed = _Edificio
        prg = _progettocorrente
        interoEdificio = ed.GUID = GUID

    End Sub

    ''' <summary>
    ''' The parameters prg and ui hide the fields of the same name, but several checks read
    ''' ClGlobal.prog and ClGlobal.edificio directly. Because of On Error Resume Next, a statement
    ''' that raises an error is skipped and the later checks still run. An empty return means no
    ''' check produced a message.
    ''' </summary>
    Public Function EsportaCertificatoXML_Controllo(prg As Archivi.clProgetto, ui As Archivi.Edificio.UnitàImmobiliare, epgl_nren As Double) As String
        On Error Resume Next
        Dim sb As New System.Text.StringBuilder

        ' A missing cadastral category is first filled from the municipality lookup and written
        ' back into the project. It is reported only if it is still empty after the lookup.
        If prg.istanzaComune.CategoriaCatastale = "" Then
            prg.istanzaComune.CategoriaCatastale = Archivi.Elementi.Comune.GetCategoriaCatastale_SqlCE(prg.istanzaComune.Nome)

        End If

        If prg.istanzaComune.CategoriaCatastale = "" Then
            sb.AppendLine(" • Comune: manca la categoria catastale")

        End If

        ' Missing coordinates are filled from the municipality's sexagesimal values. Str always
        ' formats with a period as decimal separator, which is why the separator is normalised
        ' afterwards.
        If prg.CoordinateGISLat = "" Then
            prg.CoordinateGISLat = Str(prg.istanzaComune.Latitudine_sessagesimale).Trim
        End If

        If prg.CoordinateGISLon = "" Then
            prg.CoordinateGISLon = Str(prg.istanzaComune.Longitudine_sessagesimale).Trim
        End If

        If prg.CoordinateGISLat = "" Then
            sb.AppendLine(" • Comune: manca la latitudine GIS")

        End If
        If prg.CoordinateGISLon = "" Then
            sb.AppendLine(" • Comune: manca la longitudine GIS")

        End If

        ' Rewrites both coordinates to the current decimal separator so IsNumeric and CDbl parse
        ' them. For example, "45.5" becomes "45,5" when the separator is a comma. The project
        ' values are changed in place.
        If TERMOLOG.Strumenti.Programma.Sep_Dec() = "," Then
            prg.CoordinateGISLon = prg.CoordinateGISLon.Replace(".", TERMOLOG.Strumenti.Programma.Sep_Dec())
            prg.CoordinateGISLat = prg.CoordinateGISLat.Replace(".", TERMOLOG.Strumenti.Programma.Sep_Dec())
        Else
            prg.CoordinateGISLon = prg.CoordinateGISLon.Replace(",", TERMOLOG.Strumenti.Programma.Sep_Dec())
            prg.CoordinateGISLat = prg.CoordinateGISLat.Replace(",", TERMOLOG.Strumenti.Programma.Sep_Dec())
        End If


        ' A value that is non-numeric or exactly zero counts as wrong. A value left empty is
        ' reported both as missing and here.
        If Not IsNumeric(prg.CoordinateGISLat) OrElse CDbl(prg.CoordinateGISLat) = 0 Then
            sb.AppendLine(" • Comune: la latitudine non è corretta")
        End If

        If Not IsNumeric(prg.CoordinateGISLon) OrElse CDbl(prg.CoordinateGISLon) = 0 Then
            sb.AppendLine(" • Comune: la longitudine non è corretta")
        End If

        If Not prg.IsCoordinateNeiLimiti_Regione() Then
            sb.AppendLine(" • Comune: le coordinate non sono comprese nei limiti regionali imposti da ENEA")

        End If

        If prg.Indirizzo = "" Then
            sb.AppendLine(" • Comune: manca l'indirizzo")

        End If
        If prg.NCivico = "" Then
            sb.AppendLine(" • Comune: manca il numero civico")

        End If

        ' The school building code is checked only for classification E_7.
        If (risultati.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_7) Then
            If IsNothing(TERMOLOG.Archivi.ClGlobal.prog.codiceEdificioScolastico) OrElse TERMOLOG.Archivi.ClGlobal.prog.codiceEdificioScolastico = String.Empty Then
                sb.AppendLine(" • Manca il codice edificio scolastico. Vai nel menu Relazione e compila il campo nella sezione ""Dati aggiuntivi per la compilazione dell'APE e AQE""")
            Else
                ' Removing every non-digit and comparing lengths detects other characters: "12A4"
                ' becomes "124", so 3 differs from 4 and the message is added.
                If Not System.Text.RegularExpressions.Regex.Replace(TERMOLOG.Archivi.ClGlobal.prog.codiceEdificioScolastico, "[^\d]", "").Length = TERMOLOG.Archivi.ClGlobal.prog.codiceEdificioScolastico.Length Then
                    sb.AppendLine(" • Il codice edificio scolastico deve contenere solamente caratteri numerici. Vai nel menu Relazione e correggi il campo nella sezione ""Dati aggiuntivi per la compilazione dell'APE e AQE""")
                End If
            End If
        End If

        If Not IsNothing(ui) Then
            If (ui.Dati_Aggiuntivi.Sopralluoghi.Count = 0) Then
                sb.AppendLine(" • Unità immobiliare: manca almeno un sopralluogo")
            End If
            If (ui.Dati_Aggiuntivi.Foglio = "") Then
                sb.AppendLine(" • Unità immobiliare: manca il foglio nei dati catastali")
            End If
            If (ui.Dati_Aggiuntivi.Particella = "") Then
                sb.AppendLine(" • Unità immobiliare: manca la particella nei dati catastali")

            End If
            ' The text is limited to 250 characters: 251 or more is reported.
            If (ui.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90.Length > 250) Then
                sb.AppendLine(" • Unità immobiliare: le informazioni sul miglioramento della prestazione energetica non devono superare i 250 caratteri")
            End If
        End If

        ' In whole-building mode every unit is checked, so each residential unit without DHW adds
        ' its own line naming the unit.
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            If interoEdificio = True Then
                For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If (ClGlobal.edificio.UnitàImmobiliari(i).E_Residenziale(ClGlobal.prog) AndAlso ClGlobal.edificio.UnitàImmobiliari(i).ACSassente(ClGlobal.prog)) Then
                        sb.AppendLine(" • Unità immobiliare: la destinazione d'uso dell'unità " + ClGlobal.edificio.UnitàImmobiliari(i).Nome + " è residenziale ma non hai inserito l'impianto di ACS. Attiva il servizio di ACS nel menù Zone e poi completa l'impianto nel menù Impianto")
                    End If
                Next
            Else
                If Not IsNothing(ui) Then
                    If (ui.E_Residenziale(ClGlobal.prog) AndAlso ui.ACSassente(ClGlobal.prog)) Then
                        sb.AppendLine(" • Unità immobiliare: la destinazione d'uso è residenziale ma non hai inserito l'impianto di ACS. Attiva il servizio di ACS nel menù Zone e poi completa l'impianto nel menù Impianto")
                    End If
                End If
            End If
        End If


        If Not prg.EdificioNonDotatoDiImpianto_ACS_2013 Then
            ' With the DHW service active, at least one active DHW central plant in the
            ' current-state configuration is required.
            Dim cls = ClGlobal.edificio.Get_CentraliTermiche_Attive_W(prg, "STATODIFATTO")
            If cls.Count = 0 Then
                sb.AppendLine(" • ACS: il servizio di Acqua Calda Sanitaria è attivo ma manca l'impianto")
            End If
        End If

        ' counter totals the escalators, lifts, goods lifts and stair lifts whose pipe-separated
        ' GUID_UI list contains the instance GUID or the unit GUID. For example, "A|B" matches
        ' GUID "B". The power and daily-travel checks apply to every device in the building,
        ' associated or not.
        If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
            Dim counter As Integer = 0
            If ClGlobal.edificio.Trasporto_ScaleMobili.Count > 0 Then
                For i = 0 To ClGlobal.edificio.Trasporto_ScaleMobili.Count - 1
                    Dim sm = ClGlobal.edificio.Trasporto_ScaleMobili.Item(i)
                    If sm.potenza = 0 Then
                        sb.AppendLine(" • Scale mobili: manca la potenza")
                    End If
                    If sm.GUID_UI.Split("|").Contains(GUID) OrElse (ui IsNot Nothing AndAlso sm.GUID_UI.Split("|").Contains(ui.GUID)) Then
                        counter += 1
                    End If
                    sm = Nothing
                Next
            End If
            If ClGlobal.edificio.Trasporto_Ascensori.Count > 0 Then
                For i = 0 To ClGlobal.edificio.Trasporto_Ascensori.Count - 1
                    Dim ascensore = ClGlobal.edificio.Trasporto_Ascensori.Item(i)
                    If ascensore.potenza = 0 Then
                        sb.AppendLine(" • Ascensori: manca la potenza")
                    End If
                    If ascensore.Cd_input = 0 Then
                        sb.AppendLine(" • Ascensori: manca la corsa giornaliera")
                    End If
                    If ascensore.GUID_UI.Split("|").Contains(GUID) OrElse (ui IsNot Nothing AndAlso ascensore.GUID_UI.Split("|").Contains(ui.GUID)) Then
                        counter += 1
                    End If
                    ascensore = Nothing
                Next
            End If
            If ClGlobal.edificio.Trasporto_MontaCarichi.Count > 0 Then
                For i = 0 To ClGlobal.edificio.Trasporto_MontaCarichi.Count - 1
                    Dim montacarico = ClGlobal.edificio.Trasporto_MontaCarichi.Item(i)
                    If montacarico.GUID_UI.Split("|").Contains(GUID) OrElse (ui IsNot Nothing AndAlso montacarico.GUID_UI.Split("|").Contains(ui.GUID)) Then
                        counter += 1
                    End If
                    montacarico = Nothing
                Next
            End If
            If ClGlobal.edificio.Trasporto_MontaScale.Count > 0 Then
                For i = 0 To ClGlobal.edificio.Trasporto_MontaScale.Count - 1
                    Dim montascale = ClGlobal.edificio.Trasporto_MontaScale.Item(i)
                    If montascale.GUID_UI.Split("|").Contains(GUID) OrElse (ui IsNot Nothing AndAlso montascale.GUID_UI.Split("|").Contains(ui.GUID)) Then
                        counter += 1
                    End If
                    montascale = Nothing
                Next
            End If
            ' Reported only when none of the four device lists links any device to this building
            ' or unit.
            If counter = 0 Then
                sb.AppendLine(" • Unità immobiliare: nessun sistema di trasporto associato")

            End If

        End If

        ' Opens Cnn on the current project database in the temp folder. It is closed again just
        ' before the result is built, after the thermal bridge and structure checks.
        Archivi.clHelperDBSqlCE.ApriConnessione(Cnn, Programma.Nome_dbRelazioneCorrente(foldertemp), False)

        ' Zones in gb_Zone are read at idxSC1 + 1, so the collection is taken as 1-based while the
        ' loop runs from 0 to gb_numZone - 1.
        For idxSC1 As Integer = 0 To prg.IstanzaProprieta.gb_numZone - 1
            Dim collectionMuri As New Archivi.Edificio.clCollezioneDispersioni_11300(prg, foldertemp)

            'Carica la collection
            collectionMuri.RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(prg.IstanzaProprieta.gb_Zone(idxSC1 + 1).id, Cnn)

            For j As Integer = 0 To collectionMuri.Count - 1
                ' A zero net area is reported as a zero-length thermal bridge.
                If collectionMuri(j).AreaNetta = 0 Then
                    sb.AppendLine(" • Ponte termico :" + collectionMuri(j).nome + " la lunghezza non può essere nulla")
                End If
            Next

        Next

        ' Any selected scenario makes the collective scenario mandatory. Unassigned and collective
        ' entries skip the per-scenario checks.
        If GliScenariScelti_Legge90.Count > 0 Then

            If IsNothing(LoScenarioCollettivo_Legge90) Then
                sb.AppendLine(" • Interventi migliorativi: non hai calcolato lo scenario collettivo da includere nell'APE")
            End If

            For i = 0 To GliScenariScelti_Legge90.Count - 1

                If GliScenariScelti_Legge90.Item(i).TipoDiIntervento = E_TIPO_REN.NONASSEGNATO Or GliScenariScelti_Legge90.Item(i).TipoDiIntervento = E_TIPO_REN.COLLETTIVO Then
                    Continue For
                End If

                ' An empty second global class is taken to mean the scenario was never calculated,
                ' so its EPgl,nren is not compared.
                If String.IsNullOrEmpty(GliScenariScelti_Legge90.Item(i).ClasseGLOBALE2) Then
                    sb.AppendLine(" • Intervento migliorativo [" + GliScenariScelti_Legge90.Item(i).Descrizione + "]: lo scenario non è stato calcolato")
                Else
                    ' Both values are rounded to 2 decimals, so 85.004 against 85.001 compares as
                    ' 85.00 to 85.00 and is reported: an equal value is reported too.
                    If (Math.Round(GliScenariScelti_Legge90.Item(i).EpTot2, 2)) >= (Math.Round(epgl_nren, 2)) Then
                        sb.AppendLine(" • Intervento migliorativo [" + GliScenariScelti_Legge90.Item(i).Descrizione + "]: l' EPgl,nren dell'intervento deve essere minore dello stato fatto")
                    End If

                End If

            Next

        End If

        'Controllo che ogni struttura abbia una stratigrafia
        For idxstr = 0 To prg.IstanzaProprieta.gb_Strutture.Count - 1

            ' Only opaque structures, with or without openings, are checked, and the
            ' transparent-element type is left out. Each one is reloaded by id from the project
            ' database file.
            If (prg.IstanzaProprieta.gb_Strutture(idxstr).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or prg.IstanzaProprieta.gb_Strutture(idxstr).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA) And
                    Not (prg.IstanzaProprieta.gb_Strutture(idxstr).TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE) Then

                Dim dt = New Archivi.Elementi.Opaca
                dt.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(foldertemp), prg.IstanzaProprieta.gb_Strutture(idxstr).id, False, Nothing)

                Dim counter_good = 0
                ' Layers of the fictitious absorbing-mattress type are ignored. The structure
                ' passes if at least one other layer has a positive value from GetCampoRound(R,
                ' 4).
                For idxmat = 0 To dt.Materiali.Count - 1
                    If (dt.Materiali(idxmat).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.Materasso_Assorbente_R) Then   'Mat fittizio
                        Continue For
                    End If
                    If GetCampoRound(dt.Materiali(idxmat).R, 4) > 0 Then
                        counter_good += 1
                    End If
                Next
                If counter_good = 0 Then
                    sb.AppendLine(" • Struttura :" + dt.Nome + " non ha una stratigrafia valida. Se l´intera struttura è composta da materiali con resistenza termica nulla eliminare la struttura dal menu Strutture in quanto altrimenti non è possibile esportare l´XML")

                End If
            End If

        Next idxstr

        If (prg.EdificioNonDotatoDiImpianto_ILL_2013 = False) Then

            ' The year 1900 itself passes; only earlier years are reported.
            If prg.Ill_AnnoInstallazione < 1900 Then
                sb.AppendLine(" • l'anno d'installazione dell'illuminazione deve essere superiore a 1900")
            End If

        End If

        Archivi.clHelperDBSqlCE.ChiudiDB(Cnn)


        Return sb.ToString

    End Function

    ''' <summary>
    ''' Replaces only the five lower-case grave-accented vowels with the vowel plus an apostrophe,
    ''' so "Città" becomes "Citta'". Upper-case and acute-accented letters are left as they are.
    ''' </summary>
    Private Function Replace_Comune(comune As String) As String
        On Error Resume Next
        Dim ritorno As String
        ritorno = Replace(comune, "à", "a'")
        ritorno = Replace(ritorno, "è", "e'")
        ritorno = Replace(ritorno, "ì", "i'")
        ritorno = Replace(ritorno, "ò", "o'")
        ritorno = Replace(ritorno, "ù", "u'")

        ' The comparison ignores case and maps this one municipality to its upper-case hyphenated
        ' form. Every other name keeps its original case.
        If ritorno.ToLower = "Bellaria Igea Marina".ToLower Then
            ritorno = "BELLARIA-IGEA MARINA"
        End If
        Return ritorno
    End Function
End Class
