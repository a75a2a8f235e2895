' Builds a grid report of primary-energy savings, comparing the "ante" state-of-fact certification
' outputs with the outputs of one intervention scenario, for each dwelling unit and for the whole
' building. CreazioneTabelle is the entry point. It calls CaricaDati, which loads both sets of
' outputs and fills the per-unit electric-consumption dictionaries and the per-window shutter
' deltas, and then, only if loading succeeded, draws the envelope, heating/DHW generator,
' solar-thermal, shading and shutter tables in that order. Each table fills a Delta* dictionary
' keyed by certification GUID, so these public results are valid only after CreazioneTabelle has
' run. All rows share the Valori buffer and the base class's row counter nRiga.
Imports Syncfusion.Diagram.Base
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Certificazione.Sostituzione

''' <summary>
''' Each table body holds one row per unit plus a bold building row at the end. Most methods use On
''' Error Resume Next, so a failing statement is skipped and the method continues with whatever
''' values it already holds.
''' </summary>
Public Class clGriglia_RisparmioSemplificato
    Inherits clGriglia_Base

    ''' <summary>
    ''' Grid column indices. Column 1 and column 3 are narrow spacers with no borders, column 2
    ''' holds the row label, and Val1 to Val11 take columns 4 to 14, which matches nColonne = 14.
    ''' </summary>
    Private Enum E_COLONNA As Integer
        Spazio_inizio = 1
        Cosa = 2
        Spazio_1 = 3

        Val1 = 4
        Val2
        Val3
        Val4
        Val5
        Val6
        Val7
        Val8
        Val9
        Val10
        Val11
    End Enum

    ''' <summary>
    ''' Buffer for one row's cell texts. Each table ReDims it to its own width before its rows are
    ''' built, and the row builders write index i into column Val1 + i.
    ''' </summary>
    Private Valori As String()

#Region "Proprieta"

    ''' <summary>
    ''' Passes the global building, project and temp folder to the base grid and fixes 14 columns.
    ''' With this overload Scenario stays Nothing until CaricaDati looks it up by GUID.
    ''' </summary>
    Public Sub New(_Grid As GridControl, scenario As String, Optional progress As ProgressBarX = Nothing)
        MyBase.New(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, _Grid, progress, False, String.Empty, True, False, True, False, scenario, False)
        nColonne = 14
    End Sub
    ''' <summary>
    ''' Chains to the string constructor with the scenario's GUID and then keeps the scenario
    ''' object. The scenario is marked as an external project when its intervention type is
    ''' PROGETTO, and that choice later decides how scenario outputs and shutter deltas are
    ''' obtained.
    ''' </summary>
    Public Sub New(_Grid As GridControl, scenario As Scenario, Optional progress As ProgressBarX = Nothing)
        Me.New(_Grid, scenario.GUID, progress)

        Me.Scenario = scenario
        Me.ProgettoEsterno = (scenario.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO)
    End Sub

    ''' <summary>
    ''' Used in CaricaDati as the scenario key: to find the scenario, to build the scenario building
    ''' output, and to match scenario output file names.
    ''' </summary>
    Public ReadOnly Property GUID_Scenario As String
        Get
            Return ha
        End Get
    End Property

    ''' <summary>
    ''' When True, per-unit scenario outputs are read from XML files in the temp folder and shutter
    ''' savings come from each output's own DeltaChiusure. When False, they are derived from the
    ''' database windows and the scenario's substitutions.
    ''' </summary>
    Public Property ProgettoEsterno As Boolean = False

    ''' <summary>
    ''' Scenario (post-intervention) output for the whole building, rebuilt on every CaricaDati
    ''' call.
    ''' </summary>
    Public ReadOnly Property OutCertEdificio As clCertificazione_OUTPUT

    ''' <summary>
    ''' Scenario outputs per unit, keyed by unit GUID or, for external projects, by the
    ''' GUID_Certificazione read from each file.
    ''' </summary>
    Public ReadOnly Property OutCertUI As New Dictionary(Of String, clCertificazione_OUTPUT)

    ''' <summary>
    ''' Ante (state-of-fact) output for the whole building. Its successful XML load is the first
    ''' condition for Calcolato.
    ''' </summary>
    Public ReadOnly Property OutCertEdificioSDF As clCertificazione_OUTPUT

    ''' <summary>
    ''' Ante outputs per unit, keyed by unit GUID. Iterating its keys sets the row order of every
    ''' table when the unit sets match.
    ''' </summary>
    Public ReadOnly Property OutCertUISDF As New Dictionary(Of String, clCertificazione_OUTPUT)

    ''' <summary>
    ''' True only when ante and scenario hold the same number of units and every ante key exists in
    ''' the scenario. Then rows pair by key; otherwise they pair by position.
    ''' </summary>
    Private UgualiUI As Boolean

    Private Scenario As Scenario

    ''' <summary>
    ''' Per-GUID values equal to Qdel_i_PHV_H (and _W) divided by 3.6, post and ante. The building
    ''' GUID entry holds the sum over all units, not a building-level value.
    ''' </summary>
    Private QH_el As Dictionary(Of String, Double), QH_elSDF As Dictionary(Of String, Double)

    Private QW_el As Dictionary(Of String, Double), QW_elSDF As Dictionary(Of String, Double)

    ''' <summary>
    ''' Cooling counterpart, kept only for the ante state. The shading table uses the ante value
    ''' alone.
    ''' </summary>
    Private QC_elSDF As Dictionary(Of String, Double)

    ''' <summary>
    ''' Per-window-Id delta returned by DeltaChiusura. Windows flagged SenzaTapparelle never get an
    ''' entry. It is filled only when the scenario is not an external project.
    ''' </summary>
    Private DeltaChiusuraFinestra As Dictionary(Of Integer, Double)

    ''' <summary>
    ''' Set by CaricaDati; CreazioneTabelle draws nothing while it is False.
    ''' </summary>
    Public ReadOnly Property Calcolato As Boolean

    Private ReadOnly Property NomeDB As String
        Get
            Return File_DB
        End Get
    End Property


    ''' <summary>
    ''' The result dictionaries below are cleared by CaricaDati and filled row by row as the
    ''' matching table is drawn, keyed by GUID_Certificazione.
    ''' </summary>
    Public ReadOnly Property DeltaOpache As Dictionary(Of String, Double)

    Public ReadOnly Property DeltaSerramenti As Dictionary(Of String, Double)

    Public ReadOnly Property DeltaQh_IMP As Dictionary(Of String, Double)

    Public ReadOnly Property DeltaSol As Dictionary(Of String, Double)

    Public ReadOnly Property DeltaSchermature As Dictionary(Of String, Double)

    ''' <summary>
    ''' Entries hold the shutter saving after scaling by the ante primary-energy ratio, not the raw
    ''' delta1.
    ''' </summary>
    Public ReadOnly Property DeltaChiusure As Dictionary(Of String, Double)

    ''' <summary>
    ''' Log writer, created lazily by Logga and released by ChiudiLog. Each run therefore starts a
    ''' new file.
    ''' </summary>
    Private swrScrivi As StreamWriter
    ''' <summary>
    ''' Writes a line only when Programma.isLogical() is True. The first write after ChiudiLog opens
    ''' RisparmioSemplificato.txt in the results temp folder with append False, so earlier content
    ''' is overwritten. Errors are swallowed, so logging never stops the calculation.
    ''' </summary>
    Private Sub Logga(s As String)
        On Error Resume Next

        If Programma.isLogical() = False Then Exit Sub

        If swrScrivi Is Nothing Then
            Dim pathLogFile As String = Path.Combine(Programma.Folder_Temp_Risultati(folderTemp), "RisparmioSemplificato.txt")
            swrScrivi = New StreamWriter(pathLogFile, False)
        End If

        swrScrivi.WriteLine(s)
    End Sub
    ''' <summary>
    ''' Closes and drops the writer so the next Logga call reopens the file. CreazioneTabelle calls
    ''' it on both of its exit paths.
    ''' </summary>
    Private Sub ChiudiLog()
        On Error Resume Next

        If swrScrivi IsNot Nothing Then
            swrScrivi.Close()
            swrScrivi = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag only. The loaded data is rebuilt the next time CreazioneTabelle runs
    ''' CaricaDati.
    ''' </summary>
    Public Sub invalidaCalcolo()
        _Calcolato = False
    End Sub
#End Region

#Region "Griglia"

    ''' <summary>
    ''' Column 1 gets 8 px, column 3 gets 10 px, the label column gets 250 px and every value column
    ''' gets 80 px.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next

        For iii As Integer = 1 To nColonne
            Select Case iii
                Case E_COLONNA.Spazio_inizio
                    _Grid.ColWidths(iii) = 8
                Case E_COLONNA.Spazio_1
                    _Grid.ColWidths(iii) = 10
                Case E_COLONNA.Cosa
                    _Grid.ColWidths(iii) = 250
                Case Else
                    _Grid.ColWidths(iii) = 80
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Loads the data, then draws five table groups between BeginUpdate and EndUpdate so the grid
    ''' repaints once. The order matters: the ACS solar table adds to DeltaSol entries that only the
    ''' heating solar table creates, and every table reads the dictionaries filled by CaricaDati.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next

        ' The progress bar is optional; with Nothing the AvanzaProgress calls are expected to do
        ' nothing visible.
        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 5
        End If

        Logga("Valutazione risparmio semplificato")
        Logga(String.Empty)

        'Una volta caricato si può aggiornare la griglia
        CaricaDati()
        AvanzaProgress()

        ' Reached after CaricaDati. A missing ante or scenario XML leaves Calcolato False, so the
        ' grid is not touched and the log is closed.
        If Calcolato = False Then
            ChiudiLog()
            Return
        End If

        _Grid.BeginUpdate()

        InitGrid()
        AvanzaProgress()

        CreaTabella_RisparmioInvolucro()
        AvanzaProgress()

        CreaTabella_RisparmioImpianto()
        AvanzaProgress()

        CreaTabella_RisparmioSolare()
        AvanzaProgress()

        CreaTabella_RisparmioSerramenti()
        AvanzaProgress()

        _Grid.EndUpdate()

        ' Row heights are fitted after EndUpdate so the measurement sees the final cell contents.
        AutoSizeHeight()

        ChiudiLog()
    End Sub

    ''' <summary>
    ''' Rebuilds every shared collection from scratch. It clears the six Delta* results, loads the
    ''' ante building and unit outputs, resolves the scenario, computes the per-window shutter
    ''' deltas, then loads the scenario building and unit outputs and compares the two unit sets.
    ''' The ante section must run first because Calcolato is combined with the scenario load later.
    ''' </summary>
    Private Sub CaricaDati()
        On Error Resume Next

        ' Without the SuperBonusCertificatore option nothing is cleared or reloaded, so Calcolato
        ' and all dictionaries keep the values of the previous run.
        If prog.SuperBonusCertificatore = False Then Exit Sub

        ' Existing dictionaries are cleared instead of replaced, so callers holding a reference to
        ' a public Delta* dictionary see the reset.
        If DeltaOpache Is Nothing Then
            _DeltaOpache = New Dictionary(Of String, Double)
        Else
            DeltaOpache.Clear()
        End If
        If DeltaSerramenti Is Nothing Then
            _DeltaSerramenti = New Dictionary(Of String, Double)
        Else
            DeltaSerramenti.Clear()
        End If
        If DeltaQh_IMP Is Nothing Then
            _DeltaQh_IMP = New Dictionary(Of String, Double)
        Else
            DeltaQh_IMP.Clear()
        End If
        If DeltaSol Is Nothing Then
            _DeltaSol = New Dictionary(Of String, Double)
        Else
            DeltaSol.Clear()
        End If
        If DeltaSchermature Is Nothing Then
            _DeltaSchermature = New Dictionary(Of String, Double)
        Else
            DeltaSchermature.Clear()
        End If
        If DeltaChiusure Is Nothing Then
            _DeltaChiusure = New Dictionary(Of String, Double)
        Else
            DeltaChiusure.Clear()
        End If

        ' Building-level ante output loaded from XML. The boolean result of CaricaDaXML becomes
        ' the first part of Calcolato.
        _OutCertEdificioSDF = New clCertificazione_OUTPUT(My.Resources.Intero_edificio, folderTemp, ClGlobal.edificio.GUID, False, False, False, False, String.Empty, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        _Calcolato = OutCertEdificioSDF.CaricaDaXML()

        ' Every key is added fresh with Add after these clears. A unit GUID appearing twice would
        ' throw, and On Error Resume Next would skip that Add.
        If QH_elSDF Is Nothing Then
            QH_elSDF = New Dictionary(Of String, Double)
        Else
            QH_elSDF.Clear()
        End If
        If QW_elSDF Is Nothing Then
            QW_elSDF = New Dictionary(Of String, Double)
        Else
            QW_elSDF.Clear()
        End If
        If QC_elSDF Is Nothing Then
            QC_elSDF = New Dictionary(Of String, Double)
        Else
            QC_elSDF.Clear()
        End If

        ' Cleared even when loading fails, so the tables never see stale ante units.
        OutCertUISDF.Clear()
        If Calcolato = True Then
            ' The building GUID total starts at 0 and collects each unit's contribution inside the
            ' loop below.
            QH_elSDF.Add(ClGlobal.edificio.GUID, 0)
            QW_elSDF.Add(ClGlobal.edificio.GUID, 0)
            QC_elSDF.Add(ClGlobal.edificio.GUID, 0)

            ' A unit without a computed Legge90 certification gets its ante output reloaded from
            ' XML and recalculated here. Units that already have one reuse it as is.
            For Each _ui In Edificio.UnitàImmobiliariSuperbonus
                If _ui.out_Certificazione_2013.Certificazione_Legge90 Is Nothing Then
                    _ui.out_Certificazione_2013 = New clCertificazione_OUTPUT(_ui.Nome, folderTemp, _ui.GUID, False, False, False, False, String.Empty, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                    _ui.out_Certificazione_2013.CaricaDaXML()

                    _ui.out_Certificazione_2013.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(_ui.out_Certificazione_2013)
                    CType(_ui.out_Certificazione_2013.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                End If

                ' Name and GUID are forced to the unit's own, so the row label and every
                ' dictionary lookup by GUID_Certificazione match the unit key.
                _ui.out_Certificazione_2013.Nome_Certificazione = _ui.Nome
                _ui.out_Certificazione_2013.GUID_Certificazione = _ui.GUID

                OutCertUISDF.Add(_ui.GUID, _ui.out_Certificazione_2013)

                ' Example: Qdel_i_PHV_H = 360 gives 100 for the unit and adds 100 to the building
                ' total. Two such units give a building entry of 200.
                QH_elSDF.Add(_ui.GUID, _ui.out_Certificazione_2013.Qdel_i_PHV_H / 3.6)
                QW_elSDF.Add(_ui.GUID, _ui.out_Certificazione_2013.Qdel_i_PHV_W / 3.6)
                QC_elSDF.Add(_ui.GUID, _ui.out_Certificazione_2013.Qdel_i_PHV_C / 3.6)

                QH_elSDF(ClGlobal.edificio.GUID) += _ui.out_Certificazione_2013.Qdel_i_PHV_H / 3.6
                QW_elSDF(ClGlobal.edificio.GUID) += _ui.out_Certificazione_2013.Qdel_i_PHV_W / 3.6
                QC_elSDF(ClGlobal.edificio.GUID) += _ui.out_Certificazione_2013.Qdel_i_PHV_C / 3.6
            Next
        End If

        ' Only the string constructor reaches this branch. The scenario is loaded from the
        ' building's scenario list and found by GUID.
        If Me.Scenario Is Nothing Then
            Dim certScenario = New Scenari(ClGlobal.edificio.GUID, folderTemp)
            certScenario.Carica(False)
            Me.Scenario = certScenario.Find(Me.GUID_Scenario)
        End If

        Logga("INTERVENTO: " & Me.Scenario.Descrizione)
        Logga(String.Empty)
        ' Rebuilt on every call, even for external projects where it stays empty.
        If DeltaChiusuraFinestra Is Nothing Then
            DeltaChiusuraFinestra = New Dictionary(Of Integer, Double)
        Else
            DeltaChiusuraFinestra.Clear()
        End If

        ' The shutter deltas are computed from the windows in the database only for in-house
        ' scenarios. External projects take them from each output file instead.
        If Me.ProgettoEsterno = False Then
            Logga("Calcolo delta chisure uscuranti per serramento")
            Logga("GG_Riscaldamento: " & prog.istanzaComune.N_GG_Riscaldamento)
            Logga("GradiGiorno: " & prog.istanzaComune.GradiGiorno)
            Dim SqlConn As SqlCeConnection = Nothing
            ' The connection opened here serves the window collection and every RetrieveFromId
            ' below, and it is closed only after the substitution loop.
            ApriConnessione(SqlConn, NomeDB, False)

            ' Map of shutter substitutions keyed by window GUID. When it is Nothing, the database
            ' window pass is skipped and only the substituted windows below are evaluated.
            Dim dic As Dictionary(Of String, SostituzioneChiusura) = Scenario.GetChiusure()

            If dic IsNot Nothing Then
                Dim finestre As New clCollezioneFinestre(folderTemp)
                finestre.RetrieveFromDB(NomeDB, SqlConn, prog)

                'questa è la lista delle chiusure post-intervento
                For Each _chiusura In finestre
                    ' A substitution for the window's own GUID takes precedence. An entry keyed by
                    ' the empty string is applied to every window without its own entry, and a
                    ' window matching neither keeps its current shutter data.
                    If dic IsNot Nothing Then
                        If dic.ContainsKey(_chiusura.GUID) Then
                            dic(_chiusura.GUID).ApplicaSostituzione(_chiusura)
                        ElseIf dic.ContainsKey(String.Empty) Then
                            dic(String.Empty).ApplicaSostituzione(_chiusura)
                        End If
                    End If

                    ' Windows flagged SenzaTapparelle get no delta, so they later contribute
                    ' nothing to the shutter savings.
                    If _chiusura.SenzaTapparelle Then Continue For

                    ' The delta is computed after the substitution is applied, so it reflects the
                    ' post-intervention shutter on that window.
                    Dim delta As Double = _chiusura.DeltaChiusura(prog.istanzaComune)
                    DeltaChiusuraFinestra.Add(_chiusura.Id, delta)
                    Logga($"- [{_chiusura.Id}] {_chiusura.Nome} (Area={_chiusura.AW1.ToString("N2")}, DR={_chiusura.DR.ToString("N2")}): {delta.ToString("N2")}")
                Next
            End If

            ' Windows installed by structural substitutions (IdDopo) may not be in the collection
            ' above. Each is loaded by Id and added only if it has no entry yet and has shutters,
            ' so no Id is ever added twice.
            For Each _sost In Me.Scenario.Sostituzioni
                If _sost.Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then Continue For
                If _sost.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For

                Dim finestra As New Finestra
                finestra.RetrieveFromId(NomeDB, CType(_sost.IdDopo, Integer), SqlConn)

                If DeltaChiusuraFinestra.ContainsKey(finestra.Id) Then Continue For

                If finestra.SenzaTapparelle = True Then Continue For

                Dim delta As Double = finestra.DeltaChiusura(prog.istanzaComune)
                DeltaChiusuraFinestra.Add(finestra.Id, delta)
                Logga($"- [{finestra.Id}] {finestra.Nome} (Area={finestra.AW1.ToString("N2")}, DR={finestra.DR.ToString("N2")}): {delta.ToString("N2")}")
            Next

            Logga(String.Empty)
            ' Closed here, inside the same branch that opened it.
            ChiudiDB(SqlConn)
        End If

        ' Scenario building output. It differs from the ante one in the True flag and in the
        ' scenario GUID passed to the constructor.
        _OutCertEdificio = New clCertificazione_OUTPUT(My.Resources.Intero_edificio, folderTemp, ClGlobal.edificio.GUID, False, False, True, False, GUID_Scenario, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        ' This combines the flag from the ante load with the scenario building load, so
        ' Calcolato is True only when both load.
        _Calcolato = OutCertEdificio.CaricaDaXML() AndAlso Calcolato

        ' There is no post-intervention cooling dictionary; only heating and DHW are tracked here.
        If QH_el Is Nothing Then
            QH_el = New Dictionary(Of String, Double)
        Else
            QH_el.Clear()
        End If
        If QW_el Is Nothing Then
            QW_el = New Dictionary(Of String, Double)
        Else
            QW_el.Clear()
        End If

        OutCertUI.Clear()
        If Calcolato = True Then
            QH_el.Add(ClGlobal.edificio.GUID, 0)
            QW_el.Add(ClGlobal.edificio.GUID, 0)

            ' External projects read every XML in the temp folder whose name matches the scenario
            ' GUID. A file whose name also holds the building GUID is skipped because it is the
            ' building output already loaded above. Each file is keyed by its own
            ' GUID_Certificazione, so the unit set can differ from the ante one.
            If Me.ProgettoEsterno = True Then
                Dim fs As String() = IO.Directory.GetFiles(folderTemp, $"Certificazione_OUTPUT_*{GUID_Scenario}*.xml")
                For Each fn In fs
                    If fn.Contains(ClGlobal.edificio.GUID) Then Continue For

                    Dim r As clCertificazione_OUTPUT = New clCertificazione_OUTPUT()
                    r.CaricaDaXML(fn)
                    r.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(r)
                    CType(r.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                    OutCertUI.Add(r.GUID_Certificazione, r)
                Next
            Else
                ' In-house scenarios load one output per Superbonus unit, using the same unit list
                ' as the ante loop, and key it by the unit GUID.
                For Each _ui In Edificio.UnitàImmobiliariSuperbonus
                    Dim r As clCertificazione_OUTPUT = New clCertificazione_OUTPUT(_ui.Nome, folderTemp, _ui.GUID, False, False, True, False, GUID_Scenario, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                    r.CaricaDaXML()
                    r.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(r)
                    CType(r.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                    r.Nome_Certificazione = _ui.Nome
                    r.GUID_Certificazione = _ui.GUID
                    OutCertUI.Add(_ui.GUID, r)
                Next
            End If

            ' Totals are filled after all outputs load, from whichever branch ran. The building
            ' entry again accumulates the sum over units.
            For Each k In OutCertUI.Keys
                QH_el.Add(k, OutCertUI(k).Qdel_i_PHV_H / 3.6)
                QW_el.Add(k, OutCertUI(k).Qdel_i_PHV_W / 3.6)

                QH_el(ClGlobal.edificio.GUID) += OutCertUI(k).Qdel_i_PHV_H / 3.6
                QW_el(ClGlobal.edificio.GUID) += OutCertUI(k).Qdel_i_PHV_W / 3.6
            Next
        End If

        ' With zero units on both sides, the counts match but the loop never runs, so UgualiUI
        ' stays False and the positional path draws no unit rows.
        UgualiUI = False
        If OutCertUISDF.Count = OutCertUI.Count Then
            For Each k In OutCertUISDF.Keys
                If OutCertUI.ContainsKey(k) Then
                    UgualiUI = True
                Else
                    UgualiUI = False
                    Exit For
                End If
            Next
        End If

    End Sub

#Region "RisparmioInvolucro"
    ''' <summary>
    ''' Writes a green title and its explanatory comment from column 2 to the last column, then
    ''' grows the last row's height to fit when a comment is present.
    ''' </summary>
    Private Sub TitoloVerde_Commento(titolo As String, commento As String)
        On Error Resume Next

        MyBase.TitoloVerde_Commento(titolo, commento, 2, nColonne, True)

        If String.IsNullOrEmpty(commento) = False Then [Grid].Model.RowHeights.ResizeToFit(GridRangeInfo.Row([Grid].RowCount - 1), GridResizeToFitOptions.NoShrinkSize)
    End Sub
    ''' <summary>
    ''' Draws the band row above a table's column headers. Columns Val1..ante are merged as "ANTE
    ''' INTERVENTO", ante+1..post as "POST INTERVENTO" and post+1..delta as "Risparmio". Example:
    ''' (Val2, Val4, Val6) merges columns 4-5, 6-7 and 8-9.
    ''' </summary>
    Private Sub Tabella_Intestazione(ante As E_COLONNA, post As E_COLONNA, delta As E_COLONNA)
        On Error Resume Next

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        CoveredRanges(nRiga, E_COLONNA.Val1, nRiga, ante)
        [Grid](nRiga, E_COLONNA.Val1).Text = "ANTE INTERVENTO"

        CoveredRanges(nRiga, ante + 1, nRiga, post)
        [Grid](nRiga, ante + 1).Text = "POST INTERVENTO"

        CoveredRanges(nRiga, post + 1, nRiga, delta)
        [Grid](nRiga, post + 1).Text = "Risparmio"

        ' Border pass over the band columns. Spacer columns are excluded so they stay borderless.
        For j1 As E_COLONNA = E_COLONNA.Val1 To delta
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            'riga Spazio e Spazio_1 non devono avere bordi
            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws the bottom border on the last row written (nRiga) from column 1 to lastCol, skipping
    ''' both spacer columns, which closes the table box.
    ''' </summary>
    Private Sub Tabella_Chiusura(lastCol As E_COLONNA)
        On Error Resume Next

        For j1 As Integer = 1 To lastCol
            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then Grid_Cella_RigaSottoNera(nRiga, j1)
        Next
    End Sub

    ''' <summary>
    ''' Appends one data row: the label goes in column 2 with a tooltip, and the values fill from
    ''' Val1 on. The loop runs to column 3 + valori.Count, so 6 values cover columns 1-9 and
    ''' valori(0) lands in column 4. The current riga_grigia value decides the light-grey fill.
    ''' </summary>
    Private Sub CreazioneRiga(nome As String, valori As String())
        On Error Resume Next

        aggiungiRiga()

        [Grid](nRiga, 2).Text = nome
        [Grid](nRiga, 2).CellTipText = [Grid](nRiga, 2).Text
        [Grid](nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        For j1 As Integer = 1 To 4 + valori.Count - 1
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoGrigia(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                If riga_grigia Then Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If

            ' The index offset maps column Val1 (4) to valori(0).
            If j1 >= E_COLONNA.Val1 Then [Grid](nRiga, j1).Text = valori(j1 - E_COLONNA.Val1)
        Next
    End Sub
    ''' <summary>
    ''' Envelope table. A single building-wide saving _deltaQh is split between opaque and glazed
    ''' elements in proportion to each row's reduction of transmission losses. The row results go
    ''' into DeltaOpache and DeltaSerramenti.
    ''' </summary>
    Private Sub CreaTabella_RisparmioInvolucro()
        On Error Resume Next

        Dim commento As String = "La tabella riporta il delta di risparmio in kWh di energia primaria a seguito di interventi sull’involucro opaco e/o trasparente. A seconda del tipo di intervento realizzato (trainante o trainato), per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento o il valore dell’edificio. In caso di risparmio negativo verrà riportato un valore nullo."
        TitoloVerde_Commento("Risparmio in energia primaria per interventi sull'involucro dell'edificio", commento)
        Tabella_Intestazione_RisparmioInvolucro()

        ' Uses the summed ante unit consumption under the building key, not a building-level
        ' value.
        Dim QH_elUI As Double = QH_elSDF(ClGlobal.edificio.GUID)

        ' Ante non-renewable heating primary energy plus 1.95 times the electric share, scaled by
        ' the relative drop in heating need. Example: Qp_H_nren/3.6 = 10000 and QH_el = 1000 give
        ' 11950. A post Qhnd of 5000 against an ante one of 10000 gives a factor of 0.5, so
        ' _deltaQh = 5975. A rise in need makes this negative.
        Dim _deltaQh As Double = (OutCertEdificioSDF.Qp_H_nren / 3.6 + QH_elUI * 1.95) *
            (1 - OutCertEdificio.Qhnd / 3.6 / (OutCertEdificioSDF.Qhnd / 3.6))
        ' Building totals, each clamped at 0. Every row, units included, divides by this same sum
        ' of building reductions.
        Dim deltaOpacheTot As Double = (OutCertEdificioSDF.Qh_tr_Opache - OutCertEdificio.Qh_tr_Opache) / 3.6
        If deltaOpacheTot < 0 Then deltaOpacheTot = 0
        Dim deltaSerr As Double = (OutCertEdificioSDF.Qh_tr_Serramenti - OutCertEdificio.Qh_tr_Serramenti) / 3.6
        If deltaSerr < 0 Then deltaSerr = 0

        ' Six values: ante opaque, ante glazing, post opaque, post glazing, opaque saving and
        ' glazing saving.
        ReDim Valori(5)
        riga_grigia = False
        ' The matched path pairs each unit's scenario and ante outputs by key. The other path
        ' pairs them by enumeration position, so the Nth scenario output is compared with the Nth
        ' ante output.
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                CreazioneRiga_RisparmioInvolucro(OutCertUI(k), OutCertUISDF(k), _deltaQh, deltaOpacheTot, deltaSerr)
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioInvolucro(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value, _deltaQh, deltaOpacheTot, deltaSerr)
                riga_grigia = Not riga_grigia
            Next
        End If

        ' The building row uses the same formula. With the example figures, an opaque reduction of
        ' 2000 and a glazing reduction of 500 give 5975 × 2000 / 2500 = 4780 and 5975 × 500 / 2500
        ' = 1195, which together add up to _deltaQh.
        CreazioneRiga_RisparmioInvolucro(OutCertEdificio, OutCertEdificioSDF, _deltaQh, deltaOpacheTot, deltaSerr)

        ' nRiga now points at the building row just added, so only that row is bolded.
        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val6)
    End Sub
    ''' <summary>
    ''' Adds the band with ante Val1-Val2, post Val3-Val4 and savings Val5-Val6, then a boxed header
    ''' row of quantity labels.
    ''' </summary>
    Private Sub Tabella_Intestazione_RisparmioInvolucro()
        On Error Resume Next

        Tabella_Intestazione(E_COLONNA.Val2, E_COLONNA.Val4, E_COLONNA.Val6)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "Qh,tr,op"
        [Grid](nRiga, E_COLONNA.Val2).Text = "Qtr,in"
        [Grid](nRiga, E_COLONNA.Val3).Text = "Qh,tr,op"
        [Grid](nRiga, E_COLONNA.Val4).Text = "Qtr,in"

        [Grid](nRiga, E_COLONNA.Val5).Text = "Opache"
        [Grid](nRiga, E_COLONNA.Val6).Text = "Serramenti"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val6
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills Valori for one row and records its savings. The shares use the row's own clamped
    ''' reductions over the shared building denominator, so a unit's savings are its fraction of
    ''' _deltaQh.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioInvolucro(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT, deltaQh As Double, deltaOpacheTot As Double, deltaSerr As Double)
        On Error Resume Next

        Valori(0) = Math.Round(rSDF.Qh_tr_Opache / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(rSDF.Qh_tr_Serramenti / 3.6, 2).ToString("N2")

        Valori(2) = Math.Round(r.Qh_tr_Opache / 3.6, 2).ToString("N2")
        Valori(3) = Math.Round(r.Qh_tr_Serramenti / 3.6, 2).ToString("N2")

        ' With no building-wide reduction in either element, both savings are 0, which also avoids
        ' dividing by 0.
        If deltaOpacheTot + deltaSerr <= 0 Then
            Valori(4) = 0.0.ToString("N2")
            Valori(5) = 0.0.ToString("N2")

            DeltaOpache.Add(r.GUID_Certificazione, 0)
            DeltaSerramenti.Add(r.GUID_Certificazione, 0)
        Else
            ' Example: a unit opaque reduction of 500 with _deltaQh = 5975 and a denominator of
            ' 2500 gives 1195. The rounded text is what gets stored in DeltaOpache.
            Dim _difOpache As Double = (rSDF.Qh_tr_Opache - r.Qh_tr_Opache) / 3.6
            If _difOpache < 0 Then _difOpache = 0
            Valori(4) = Math.Round(deltaQh * (_difOpache) / (deltaOpacheTot + deltaSerr), 2).ToString("N2")
            DeltaOpache.Add(r.GUID_Certificazione, Valori(4))

            Dim _difSerr As Double = (rSDF.Qh_tr_Serramenti - r.Qh_tr_Serramenti) / 3.6
            If _difSerr < 0 Then _difSerr = 0
            Valori(5) = Math.Round(deltaQh * (_difSerr) / (deltaOpacheTot + deltaSerr), 2).ToString("N2")
            DeltaSerramenti.Add(r.GUID_Certificazione, Valori(5))
        End If

        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub
#End Region

#Region "RisparmioImpianto"
    ''' <summary>
    ''' Draws three generator tables (heating, DHW, and combined heating+DHW) from the same output
    ''' pairs. Only the combined table records results, in DeltaQh_IMP. The H and W tables repeat
    ''' the same arithmetic for display only.
    ''' </summary>
    Private Sub CreaTabella_RisparmioImpianto()
        On Error Resume Next

        Dim commento As String = "La tabella riporta il delta di risparmio in kWh di energia primaria attribuibile ai soli interventi di sostituzione del generatore (vale per qualsiasi tipo di generatore che assolve il servizio di riscaldamento). A seconda del tipo di intervento realizzato (trainante o trainato), per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento o il valore dell’edificio. In caso di risparmio negativo verrà riportato un valore nullo. Il risparmio di energia primaria totale è dato inoltre dalla somma del risparmio per impianto di riscaldamento e per impianto ACS."
        TitoloVerde_Commento("Risparmio in energia primaria non rinnovabile per interventi sui generatori di riscaldamento", commento)

        Tabella_Intestazione_RisparmioImpiantoH()

        ' Seven values for the heating table: three ante, three post and the saving. Each later
        ' table ReDims again for its own width.
        ReDim Valori(6)
        riga_grigia = False
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                CreazioneRiga_RisparmioImpiantoH(OutCertUI(k), OutCertUISDF(k))
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioImpiantoH(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value)
                riga_grigia = Not riga_grigia
            Next
        End If

        ' Building row. Its dictionary lookups use the building GUID totals, which are sums over
        ' units.
        CreazioneRiga_RisparmioImpiantoH(OutCertEdificio, OutCertEdificioSDF)

        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val7)

        commento = "La tabella riporta il delta di risparmio in kWh di energia primaria attribuibile ai soli interventi di sostituzione del generatore per il servizio di ACS. A seconda del tipo di intervento realizzato (trainante o trainato), per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento o il valore dell’edificio. In caso di risparmio negativo verrà riportato un valore nullo. Il risparmio di energia primaria totale è dato inoltre dalla somma del risparmio per impianto di riscaldamento e per impianto ACS."
        TitoloVerde_Commento("Risparmio in energia primaria non rinnovabile per interventi sui generatori di ACS", commento)

        Tabella_Intestazione_RisparmioImpiantoW()

        ReDim Valori(4)
        riga_grigia = False
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                CreazioneRiga_RisparmioImpiantoW(OutCertUI(k), OutCertUISDF(k))
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioImpiantoW(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value)
                riga_grigia = Not riga_grigia
            Next
        End If

        CreazioneRiga_RisparmioImpiantoW(OutCertEdificio, OutCertEdificioSDF)

        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val5)

        commento = "La tabella riporta il delta di risparmio in kWh di energia primaria attribuibile ai soli interventi di sostituzione del generatore sia per il servizio di riscaldamento che per il servizio di ACS. A seconda del tipo di intervento realizzato (trainante o trainato), per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento o il valore dell’edificio. In caso di risparmio negativo verrà riportato un valore nullo. Il risparmio di energia primaria totale è dato inoltre dalla somma del risparmio per impianto di riscaldamento e per impianto ACS."
        TitoloVerde_Commento("Risparmio in energia primaria non rinnovabile per interventi sui generatori combinati H-W", commento)

        Tabella_Intestazione_RisparmioImpiantoHW()

        ' Eleven values, filling columns Val1 to Val11.
        ReDim Valori(10)
        riga_grigia = False
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                CreazioneRiga_RisparmioImpiantoHW(OutCertUI(k), OutCertUISDF(k))
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioImpiantoHW(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value)
                riga_grigia = Not riga_grigia
            Next
        End If

        CreazioneRiga_RisparmioImpiantoHW(OutCertEdificio, OutCertEdificioSDF)

        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val11)
    End Sub
    ''' <summary>
    ''' Band with ante Val1-Val3, post Val4-Val6 and saving Val7.
    ''' </summary>
    Private Sub Tabella_Intestazione_RisparmioImpiantoH()
        On Error Resume Next

        Tabella_Intestazione(E_COLONNA.Val3, E_COLONNA.Val6, E_COLONNA.Val7)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "QH,nd"
        [Grid](nRiga, E_COLONNA.Val2).Text = "QP,H,nren"
        [Grid](nRiga, E_COLONNA.Val3).Text = "QH,el,used"
        [Grid](nRiga, E_COLONNA.Val4).Text = "QH,nd"
        [Grid](nRiga, E_COLONNA.Val5).Text = "QP,H,nren"
        [Grid](nRiga, E_COLONNA.Val6).Text = "QH,el,used"
        [Grid](nRiga, E_COLONNA.Val7).Text = "Qh,IMP"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val7
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Heating saving. The ante and post primary energy per unit of heating need are compared and
    ''' the difference is multiplied by the post need, which isolates the generator effect from
    ''' envelope changes.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioImpiantoH(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Dim QH_elUI As Double = QH_elSDF(r.GUID_Certificazione)
        Dim QH_ElUI_Inter As Double = QH_el(r.GUID_Certificazione)
        ' Example: ante (10000 + 1000 × 1.95) / 10000 = 1.195 and post (4000 + 200 × 1.95) / 5000
        ' = 0.878. The difference 0.317 times a post need of 5000 gives 1585.
        Dim _deltaImpiantoH As Double = r.Qhnd / 3.6 * ((rSDF.Qp_H_nren / 3.6 + QH_elUI * 1.95) / (rSDF.Qhnd / 3.6) -
                                                        (r.Qp_H_nren / 3.6 + QH_ElUI_Inter * 1.95) / (r.Qhnd / 3.6))
        ' A zero heating need yields NaN or Infinity; that, and any negative saving, are shown as
        ' 0.
        If ((Double.IsNaN(_deltaImpiantoH) = False) AndAlso (Double.IsInfinity(_deltaImpiantoH) = False)) = False OrElse _deltaImpiantoH < 0 Then _deltaImpiantoH = 0

        Valori(0) = Math.Round(rSDF.Qhnd / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(rSDF.Qp_H_nren / 3.6, 2).ToString("N2")
        Valori(2) = Math.Round(QH_elUI, 2).ToString("N2")

        Valori(3) = Math.Round(r.Qhnd / 3.6, 2).ToString("N2")
        Valori(4) = Math.Round(r.Qp_H_nren / 3.6, 2).ToString("N2")
        Valori(5) = Math.Round(QH_ElUI_Inter, 2).ToString("N2")

        Valori(6) = Math.Round(_deltaImpiantoH, 2).ToString("N2")
        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub

    ''' <summary>
    ''' Band with ante Val1-Val2, post Val3-Val4 and saving Val5.
    ''' </summary>
    Private Sub Tabella_Intestazione_RisparmioImpiantoW()
        On Error Resume Next

        Tabella_Intestazione(E_COLONNA.Val2, E_COLONNA.Val4, E_COLONNA.Val5)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "QP,W,nren"
        [Grid](nRiga, E_COLONNA.Val2).Text = "QW,el,used"
        [Grid](nRiga, E_COLONNA.Val3).Text = "QP,W,nren"
        [Grid](nRiga, E_COLONNA.Val4).Text = "QW,el,used"
        [Grid](nRiga, E_COLONNA.Val5).Text = "Qh,IMP"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val5
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' DHW saving as the plain difference of ante and post primary energy, with no normalisation by
    ''' need. Example: 3000 + 100 × 1.95 = 3195 ante and 1000 + 500 × 1.95 = 1975 post give 1220.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioImpiantoW(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Dim QW_elUI As Double = QW_elSDF(r.GUID_Certificazione)
        Dim QW_ElUI_Inter As Double = QW_el(r.GUID_Certificazione)
        Dim _deltaImpiantoW As Double = rSDF.Qp_W_nren / 3.6 + QW_elUI * 1.95 - (r.Qp_W_nren / 3.6 + QW_ElUI_Inter * 1.95)
        If ((Double.IsNaN(_deltaImpiantoW) = False) AndAlso (Double.IsInfinity(_deltaImpiantoW) = False)) = False OrElse _deltaImpiantoW < 0 Then _deltaImpiantoW = 0
        Valori(0) = Math.Round(rSDF.Qp_W_nren / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(QW_elUI, 2).ToString("N2")

        Valori(2) = Math.Round(r.Qp_W_nren / 3.6, 2).ToString("N2")
        Valori(3) = Math.Round(QW_ElUI_Inter, 2).ToString("N2")

        Valori(4) = Math.Round(_deltaImpiantoW, 2).ToString("N2")
        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub

    ''' <summary>
    ''' Band with ante Val1-Val5, post Val6-Val10 and saving Val11.
    ''' </summary>
    Private Sub Tabella_Intestazione_RisparmioImpiantoHW()
        On Error Resume Next

        Tabella_Intestazione(E_COLONNA.Val5, E_COLONNA.Val10, E_COLONNA.Val11)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "QH,nd"
        [Grid](nRiga, E_COLONNA.Val2).Text = "QP,H,nren"
        [Grid](nRiga, E_COLONNA.Val3).Text = "QH,el,used"
        [Grid](nRiga, E_COLONNA.Val4).Text = "QP,W,nren"
        [Grid](nRiga, E_COLONNA.Val5).Text = "QW,el,used"
        [Grid](nRiga, E_COLONNA.Val6).Text = "QH,nd"
        [Grid](nRiga, E_COLONNA.Val7).Text = "QP,H,nren"
        [Grid](nRiga, E_COLONNA.Val8).Text = "QH,el,used"
        [Grid](nRiga, E_COLONNA.Val9).Text = "QP,W,nren"
        [Grid](nRiga, E_COLONNA.Val10).Text = "QW,el,used"
        [Grid](nRiga, E_COLONNA.Val11).Text = "Qh,IMP"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val11
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Repeats the heating and DHW formulas of the two tables above, each clamped at 0 on its own.
    ''' The column shows their sum, so a DHW loss cannot cancel a heating gain.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioImpiantoHW(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Dim QH_elUI As Double = QH_elSDF(r.GUID_Certificazione)
        Dim QH_ElUI_Inter As Double = QH_el(r.GUID_Certificazione)
        Dim _deltaImpiantoH As Double = r.Qhnd / 3.6 * ((rSDF.Qp_H_nren / 3.6 + QH_elUI * 1.95) / (rSDF.Qhnd / 3.6) -
                                                        (r.Qp_H_nren / 3.6 + QH_ElUI_Inter * 1.95) / (r.Qhnd / 3.6))
        If ((Double.IsNaN(_deltaImpiantoH) = False) AndAlso (Double.IsInfinity(_deltaImpiantoH) = False)) = False OrElse _deltaImpiantoH < 0 Then _deltaImpiantoH = 0

        Dim QW_elUI As Double = QW_elSDF(r.GUID_Certificazione)
        Dim QW_ElUI_Inter As Double = QW_el(r.GUID_Certificazione)
        Dim _deltaImpiantoW As Double = rSDF.Qp_W_nren / 3.6 + QW_elUI * 1.95 - (r.Qp_W_nren / 3.6 + QW_ElUI_Inter * 1.95)
        If ((Double.IsNaN(_deltaImpiantoW) = False) AndAlso (Double.IsInfinity(_deltaImpiantoW) = False)) = False OrElse _deltaImpiantoW < 0 Then _deltaImpiantoW = 0

        Valori(0) = Math.Round(rSDF.Qhnd / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(rSDF.Qp_H_nren / 3.6, 2).ToString("N2")
        Valori(2) = Math.Round(QH_elUI, 2).ToString("N2")
        Valori(3) = Math.Round(rSDF.Qp_W_nren / 3.6, 2).ToString("N2")
        Valori(4) = Math.Round(QW_elUI, 2).ToString("N2")

        Valori(5) = Math.Round(r.Qhnd / 3.6, 2).ToString("N2")
        Valori(6) = Math.Round(r.Qp_H_nren / 3.6, 2).ToString("N2")
        Valori(7) = Math.Round(QH_ElUI_Inter, 2).ToString("N2")
        Valori(8) = Math.Round(r.Qp_W_nren / 3.6, 2).ToString("N2")
        Valori(9) = Math.Round(QW_ElUI_Inter, 2).ToString("N2")

        ' Example: heating 1585 and DHW 1220 give 2805. The rounded text is what DeltaQh_IMP
        ' receives.
        Valori(10) = Math.Round(_deltaImpiantoH + _deltaImpiantoW, 2).ToString("N2")
        DeltaQh_IMP.Add(r.GUID_Certificazione, Valori(10))

        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub
#End Region

#Region "Risparmio pannelli solari"
    ''' <summary>
    ''' Solar-thermal tables. The heating one creates each DeltaSol entry, and the DHW one adds its
    ''' share to that same entry, so the heating table must be drawn first.
    ''' </summary>
    Private Sub CreaTabella_RisparmioSolare()
        On Error Resume Next

        Dim commento As String = "La tabella riporta il delta di risparmio in kWh di energia primaria per installazione di pannelli solari termici sul servizio di riscaldamento. A seconda del tipo di intervento realizzato (trainante o trainato), per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento o il valore dell’edificio. In caso di risparmio negativo verrà riportato un valore nullo. Il risparmio di energia primaria totale è dato inoltre dalla somma del risparmio per impianto di riscaldamento e per impianto ACS."
        TitoloVerde_Commento("Risparmio in energia primaria non rinnovabile per installazione di pannelli solari termici – servizio riscaldamento", commento)

        Tabella_Intestazione_RisparmioSolareH()

        ReDim Valori(7)
        riga_grigia = False
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                CreazioneRiga_RisparmioSolareH(OutCertUI(k), OutCertUISDF(k))
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioSolareH(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value)
                riga_grigia = Not riga_grigia
            Next
        End If

        CreazioneRiga_RisparmioSolareH(OutCertEdificio, OutCertEdificioSDF)

        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val8)

        commento = "La tabella riporta il delta di risparmio in kWh di energia primaria per installazione di pannelli solari termici sul servizio di ACS. A seconda del tipo di intervento realizzato (trainante o trainato), per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento o il valore dell’edificio. In caso di risparmio negativo verrà riportato un valore nullo. Il risparmio di energia primaria totale è dato inoltre dalla somma del risparmio per impianto di riscaldamento e per impianto ACS."
        TitoloVerde_Commento("Risparmio in energia primaria non rinnovabile per installazione di pannelli solari termici – servizio ACS", commento)

        Tabella_Intestazione_RisparmioSolareW()

        ReDim Valori(5)
        riga_grigia = False
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                CreazioneRiga_RisparmioSolareW(OutCertUI(k), OutCertUISDF(k))
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioSolareW(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value)
                riga_grigia = Not riga_grigia
            Next
        End If

        CreazioneRiga_RisparmioSolareW(OutCertEdificio, OutCertEdificioSDF)

        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val6)
    End Sub
    Private Sub Tabella_Intestazione_RisparmioSolareH()
        On Error Resume Next

        ' Band with ante Val1-Val3, post Val4-Val6 and savings Val7-Val8.
        Tabella_Intestazione(E_COLONNA.Val3, E_COLONNA.Val6, E_COLONNA.Val8)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "QH,nd"
        [Grid](nRiga, E_COLONNA.Val2).Text = "QP,H,nren"
        [Grid](nRiga, E_COLONNA.Val3).Text = "QH,el,used"
        [Grid](nRiga, E_COLONNA.Val4).Text = "QH,nd"
        [Grid](nRiga, E_COLONNA.Val5).Text = "QP,H,nren"
        [Grid](nRiga, E_COLONNA.Val6).Text = "QH,el,used"
        [Grid](nRiga, E_COLONNA.Val7).Text = "Qh,IMP,senza sol"
        [Grid](nRiga, E_COLONNA.Val8).Text = "Qh,IMP,solosol"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val8
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Splits the heating saving into a generator part and a solar part. The post primary energy is
    ''' inflated by Percentuale_SolareTermico_H to estimate it without the solar contribution, and
    ''' the solar part is that same percentage of the post value.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioSolareH(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Dim QH_elUI As Double = QH_elSDF(r.GUID_Certificazione)
        Dim QH_ElUI_Inter As Double = QH_el(r.GUID_Certificazione)
        ' Example with 20%: post 4390 × 1.2 = 5268 and 5268 / 5000 = 1.0536. Then (1.195 − 1.0536)
        ' × 5000 = 707 is the generator part, and 4390 × 0.2 = 878 is the solar part.
        Dim _deltaImpiantoH As Double = r.Qhnd / 3.6 * ((rSDF.Qp_H_nren / 3.6 + QH_elUI * 1.95) / (rSDF.Qhnd / 3.6) -
            (r.Qp_H_nren / 3.6 + QH_ElUI_Inter * 1.95) * (1 + r.Percentuale_SolareTermico_H / 100) / (r.Qhnd / 3.6))
        If ((Double.IsNaN(_deltaImpiantoH) = False) AndAlso (Double.IsInfinity(_deltaImpiantoH) = False)) = False OrElse _deltaImpiantoH < 0 Then _deltaImpiantoH = 0
        Dim _deltaSolareH As Double = (r.Qp_H_nren / 3.6 + QH_ElUI_Inter * 1.95) * (r.Percentuale_SolareTermico_H / 100)
        If ((Double.IsNaN(_deltaSolareH) = False) AndAlso (Double.IsInfinity(_deltaSolareH) = False)) = False OrElse _deltaSolareH < 0 Then _deltaSolareH = 0

        Valori(0) = Math.Round(rSDF.Qhnd / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(rSDF.Qp_H_nren / 3.6, 2).ToString("N2")
        Valori(2) = Math.Round(QH_elUI, 2).ToString("N2")

        Valori(3) = Math.Round(r.Qhnd / 3.6, 2).ToString("N2")
        Valori(4) = Math.Round(r.Qp_H_nren / 3.6, 2).ToString("N2")
        Valori(5) = Math.Round(QH_ElUI_Inter, 2).ToString("N2")

        Valori(6) = Math.Round(_deltaImpiantoH, 2).ToString("N2")
        Valori(7) = Math.Round(_deltaSolareH, 2).ToString("N2")

        ' Only the solar part is recorded. Add creates the entry that the DHW solar row later adds
        ' to.
        DeltaSol.Add(r.GUID_Certificazione, Valori(7))
        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub

    Private Sub Tabella_Intestazione_RisparmioSolareW()
        On Error Resume Next

        Tabella_Intestazione(E_COLONNA.Val2, E_COLONNA.Val4, E_COLONNA.Val6)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "QP,W,nren"
        [Grid](nRiga, E_COLONNA.Val2).Text = "QW,el,used"
        [Grid](nRiga, E_COLONNA.Val3).Text = "QP,W,nren"
        [Grid](nRiga, E_COLONNA.Val4).Text = "QW,el,used"
        [Grid](nRiga, E_COLONNA.Val5).Text = "Qh,IMP,senza sol"
        [Grid](nRiga, E_COLONNA.Val6).Text = "Qh,IMP,solosol"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val6
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' DHW counterpart of the solar split, using Percentuale_SolareTermico_W, without normalising
    ''' by need.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioSolareW(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Dim QW_elUI As Double = QW_elSDF(r.GUID_Certificazione)
        Dim QW_ElUI_Inter As Double = QW_el(r.GUID_Certificazione)
        ' Example with 10%: ante 3195 minus post 1975 × 1.1 = 2172.5 gives 1022.5, and the solar
        ' part is 197.5.
        Dim _deltaImpiantoW As Double = rSDF.Qp_W_nren / 3.6 + QW_elUI * 1.95 -
            (r.Qp_W_nren / 3.6 + QW_ElUI_Inter * 1.95) * (1 + r.Percentuale_SolareTermico_W / 100)
        If ((Double.IsNaN(_deltaImpiantoW) = False) AndAlso (Double.IsInfinity(_deltaImpiantoW) = False)) = False OrElse _deltaImpiantoW < 0 Then _deltaImpiantoW = 0
        Dim _deltaSolareW As Double = (r.Qp_W_nren / 3.6 + QW_ElUI_Inter * 1.95) * (r.Percentuale_SolareTermico_W / 100)
        If ((Double.IsNaN(_deltaSolareW) = False) AndAlso (Double.IsInfinity(_deltaSolareW) = False)) = False OrElse _deltaSolareW < 0 Then _deltaSolareW = 0
        Valori(0) = Math.Round(rSDF.Qp_W_nren / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(QW_elUI, 2).ToString("N2")

        Valori(2) = Math.Round(r.Qp_W_nren / 3.6, 2).ToString("N2")
        Valori(3) = Math.Round(QW_ElUI_Inter, 2).ToString("N2")

        Valori(4) = Math.Round(_deltaImpiantoW, 2).ToString("N2")
        Valori(5) = Math.Round(_deltaSolareW, 2).ToString("N2")

        ' Adds to the entry made by the heating solar row for the same GUID. Without that entry
        ' the statement fails and is skipped, so no DHW share is recorded.
        DeltaSol(r.GUID_Certificazione) += Valori(5)

        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub
#End Region

#Region "Risparmio schermature solari"
    ''' <summary>
    ''' Draws the movable-shading table, which fills DeltaSchermature, and then the shutter table,
    ''' which fills DeltaChiusure. Starting the shutter section in the log groups the per-row window
    ''' details that CreazioneRiga_RisparmioChiusure writes.
    ''' </summary>
    Private Sub CreaTabella_RisparmioSerramenti()
        On Error Resume Next

        Dim commento As String = "La tabella riporta il delta di risparmio in kWh di energia primaria per l’installazione di schermature solari con l’effetto di ridurre gli apporti solari attraverso i vetri. Per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento. In caso di risparmio negativo o assenza di impianto di raffrescamento verrà riportato un valore nullo. Il risparmio di energia primaria totale è dato inoltre dalla somma del risparmio per l’installazione di schermature mobili e chiusure oscuranti."
        TitoloVerde_Commento("Risparmio in energia primaria non rinnovabile per installazione di schermature mobili", commento)

        Tabella_Intestazione_RisparmioSchermature()

        ReDim Valori(5)
        riga_grigia = False
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                CreazioneRiga_RisparmioSchermature(OutCertUI(k), OutCertUISDF(k))
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioSchermature(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value)
                riga_grigia = Not riga_grigia
            Next
        End If

        CreazioneRiga_RisparmioSchermature(OutCertEdificio, OutCertEdificioSDF)

        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val6)

        Logga("Installazione di chiusure oscuranti")
        Logga(String.Empty)

        commento = "La tabella riporta il delta di risparmio in kWh di energia primaria per l’installazione di chiusure oscuranti con l’effetto di ridurre le perdite per trasmissione. Per i dati da inserire nel portale ENEA verrà prelevato il valore della singola unità immobiliare su cui si è effettuato l’intervento. In caso di risparmio negativo verrà riportato un valore nullo. Il risparmio di energia primaria totale è dato inoltre dalla somma del risparmio per l’installazione di schermature mobili e chiusure oscuranti."
        TitoloVerde_Commento("Risparmio in energia primaria non rinnovabile per installazione di di chiusure oscuranti", commento)

        Tabella_Intestazione_RisparmioChiusure()

        ReDim Valori(4)
        riga_grigia = False
        If UgualiUI Then
            For Each k In OutCertUISDF.Keys
                ' True limits the window count to the row's own unit.
                CreazioneRiga_RisparmioChiusure(OutCertUI(k), OutCertUISDF(k), True)
                riga_grigia = Not riga_grigia
            Next
        Else
            For j = 0 To OutCertUI.Count - 1
                CreazioneRiga_RisparmioChiusure(OutCertUI.ElementAt(j).Value, OutCertUISDF.ElementAt(j).Value, True)
                riga_grigia = Not riga_grigia
            Next
        End If

        ' False counts windows across the whole building for the total row.
        CreazioneRiga_RisparmioChiusure(OutCertEdificio, OutCertEdificioSDF, False)

        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura(E_COLONNA.Val5)
    End Sub
    ''' <summary>
    ''' Band with ante Val1-Val4, post Val5 and saving Val6.
    ''' </summary>
    Private Sub Tabella_Intestazione_RisparmioSchermature()
        On Error Resume Next

        Tabella_Intestazione(E_COLONNA.Val4, E_COLONNA.Val5, E_COLONNA.Val6)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "Qsol,w"
        [Grid](nRiga, E_COLONNA.Val2).Text = "QC,nd"
        [Grid](nRiga, E_COLONNA.Val3).Text = "QpC,nren"
        [Grid](nRiga, E_COLONNA.Val4).Text = "QC,el,used"
        [Grid](nRiga, E_COLONNA.Val5).Text = "Qsol,w"
        [Grid](nRiga, E_COLONNA.Val6).Text = "Q_schermature,P,nren"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val6
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shading saving: the reduction in solar gains, scaled by the ante cooling primary energy per
    ''' unit of cooling need. Only ante cooling values are used.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioSchermature(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Dim QC_elUI As Double = QC_elSDF(r.GUID_Certificazione)
        ' Example: a gain reduction of 1000 and an ante ratio of (2000 + 100 × 1.95) / 4000 =
        ' 0.54875 give 548.75. With no ante cooling need the result is NaN or Infinity and is
        ' shown as 0.
        Dim _deltaSch As Double = (rSDF.Qsol_i_C / 3.6 - r.Qsol_i_C / 3.6) * (rSDF.Qp_C_nren / 3.6 + QC_elUI * 1.95) / (rSDF.Qcnd / 3.6)
        If ((Double.IsNaN(_deltaSch) = False) AndAlso (Double.IsInfinity(_deltaSch) = False)) = False OrElse _deltaSch < 0 Then _deltaSch = 0

        Valori(0) = Math.Round(rSDF.Qsol_i_C / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(rSDF.Qcnd / 3.6, 2).ToString("N2")
        Valori(2) = Math.Round(rSDF.Qp_C_nren / 3.6, 2).ToString("N2")
        Valori(3) = Math.Round(QC_elUI, 2).ToString("N2")
        Valori(4) = Math.Round(r.Qsol_i_C / 3.6, 2).ToString("N2")
        Valori(5) = Math.Round(_deltaSch, 2).ToString("N2")
        ' The unrounded saving is stored, unlike the rounded text the display uses.
        DeltaSchermature.Add(r.GUID_Certificazione, _deltaSch)
        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub

    ''' <summary>
    ''' Band with ante Val1-Val3, post Val4 and saving Val5.
    ''' </summary>
    Private Sub Tabella_Intestazione_RisparmioChiusure()
        On Error Resume Next

        Tabella_Intestazione(E_COLONNA.Val3, E_COLONNA.Val4, E_COLONNA.Val5)

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        [Grid](nRiga, 2).Text = My.Resources.Unità_immobiliare
        [Grid](nRiga, E_COLONNA.Val1).Text = "QH,nd"
        [Grid](nRiga, E_COLONNA.Val2).Text = "QP,H,nren"
        [Grid](nRiga, E_COLONNA.Val3).Text = "QH,el,used"
        [Grid](nRiga, E_COLONNA.Val4).Text = "Q_chiusure"
        [Grid](nRiga, E_COLONNA.Val5).Text = "Q_chiusure"

        For j1 As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Val5
            If j1 = E_COLONNA.Cosa OrElse j1 = E_COLONNA.Val1 Then Grid_Cella_RigaSinistraNera(nRiga, j1)

            If j1 <> E_COLONNA.Spazio_inizio AndAlso j1 <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, j1)
                Grid_Cella_RigaSottoNera(nRiga, j1)
                Grid_Cella_RigaDestraNera(nRiga, j1)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, j1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shutter saving. The raw loss reduction delta1 is converted with the ante heating primary
    ''' energy per unit of heating need. soloUnaUI and the row GUID limit the window counts to one
    ''' unit or leave them building-wide.
    ''' </summary>
    Private Sub CreazioneRiga_RisparmioChiusure(r As clCertificazione_OUTPUT, rSDF As clCertificazione_OUTPUT, soloUnaUI As Boolean)
        On Error Resume Next

        Logga(r.Nome_Certificazione)

        Dim QH_elUI As Double = QH_elSDF(r.GUID_Certificazione)

        Dim delta1 As Double = 0

        ' External projects take the reduction straight from the scenario output.
        If Me.ProgettoEsterno Then
            delta1 = r.DeltaChiusure
        Else
            ' Holds the Ids of windows before and after each window substitution. The second loop
            ' uses it to skip them, so substituted windows are counted only through their IdDopo.
            Dim nElem As New List(Of Integer)
            For Each sost In Scenario.Sostituzioni
                If sost.Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then Continue For
                If sost.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For

                nElem.Add(sost.IdPrima)
                nElem.Add(sost.IdDopo)

                ' A replaced window counts only if its new Id has a positive delta. The delta is
                ' multiplied by the number of windows counted under the original IdPrima.
                If DeltaChiusuraFinestra.ContainsKey(sost.IdDopo) AndAlso DeltaChiusuraFinestra(sost.IdDopo) > 0 Then
                    Dim numFin As Integer = clCollezioneDispersioni_11300.ContaFinestre(NomeDB, sost.IdPrima, soloUnaUI, r.GUID_Certificazione)
                    delta1 += DeltaChiusuraFinestra(sost.IdDopo) * numFin
                    Logga($"- [{sost.IdDopo}] {sost.DescDopo} (n={numFin}): {(DeltaChiusuraFinestra(sost.IdDopo) * numFin).ToString("N2")}")
                End If
            Next

            ' Windows with shutter deltas that no substitution touched. Example: a delta of 50 on
            ' 4 windows adds 200.
            For Each k1 In DeltaChiusuraFinestra.Keys
                If nElem.Contains(k1) Then Continue For
                If DeltaChiusuraFinestra.ContainsKey(k1) AndAlso DeltaChiusuraFinestra(k1) > 0 Then
                    Dim numFin As Integer = clCollezioneDispersioni_11300.ContaFinestre(NomeDB, k1, soloUnaUI, r.GUID_Certificazione)
                    delta1 += DeltaChiusuraFinestra(k1) * numFin
                    Logga($"- [{k1}] {String.Empty} (n={numFin}): {(DeltaChiusuraFinestra(k1) * numFin).ToString("N2")}")
                End If
            Next
        End If

        Logga($"delta totale: {delta1.ToString("N2")}")

        ' Example: delta1 = 200 and an ante ratio of (10000 + 1000 × 1.95) / 10000 = 1.195 give
        ' 239. A zero heating need or a negative result shows 0.
        Dim _deltaChiusure As Double = delta1 * (rSDF.Qp_H_nren / 3.6 + QH_elUI * 1.95) / (rSDF.Qhnd / 3.6)
        If ((Double.IsNaN(_deltaChiusure) = False) AndAlso (Double.IsInfinity(_deltaChiusure) = False)) = False OrElse _deltaChiusure < 0 Then _deltaChiusure = 0

        Logga($"delta chiusure: {_deltaChiusure.ToString("N2")}")

        Valori(0) = Math.Round(rSDF.Qhnd / 3.6, 2).ToString("N2")
        Valori(1) = Math.Round(rSDF.Qp_H_nren / 3.6, 2).ToString("N2")
        Valori(2) = Math.Round(QH_elUI, 2).ToString("N2")
        Valori(3) = Math.Round(delta1, 2).ToString("N2")
        Valori(4) = Math.Round(_deltaChiusure, 2).ToString("N2")

        ' Stores the unrounded converted saving, not delta1.
        DeltaChiusure.Add(r.GUID_Certificazione, _deltaChiusure)

        CreazioneRiga(r.Nome_Certificazione, Valori)
    End Sub
#End Region

#End Region

End Class
