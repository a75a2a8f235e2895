Imports System.Threading
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Stampe
Imports TERMOLOG.XCAD

Partial Public Class clStampa_Progetto
    Inherits clStampaCapitoli

    ''' <summary>
    ''' Template paths are resolved once per instance against Folder_Templates; the chapter methods
    ''' shown here return an empty string, and so skip the chapter, when their template file does
    ''' not exist.
    ''' </summary>
    Private nomeTemplate_00_DatiClimatici As String = IO.Path.Combine(Folder_Templates, "RisP01_Dati_climatici.doc")
    Private nomeTemplate_01_DatiGenerali As String = IO.Path.Combine(Folder_Templates, "RisP02_Dati_generali.doc")
    Private nomeTemplate_01_DatiGenerali_ZR As String = IO.Path.Combine(Folder_Templates, "RisP02a_Dati_generali_Dati_ZR.doc")
    Private nomeTemplate_02_ElStrutture As String = IO.Path.Combine(Folder_Templates, "RisP03_Elenco_strutture.doc")
    Private nomeTemplate_03_TrasmPicco As String = IO.Path.Combine(Folder_Templates, "RisP04_TrasmissionePicco.doc")
    Private nomeTemplate_03_TrasmPicco_Dispersioni As String = IO.Path.Combine(Folder_Templates, "RisP04a_Trasmissione_DispersioniPicco.doc")
    Private nomeTemplate_03_TrasmPicco_Potenze As String = IO.Path.Combine(Folder_Templates, "RisP04b_Trasmissione_DispersioniPicco.doc")
    Private nomeTemplate_03_TrasmPicco_ZR As String = IO.Path.Combine(Folder_Templates, "RisP04c_TrasmissionePicco_ZR.doc")
    Private nomeTemplate_04_TrasmZNR As String = IO.Path.Combine(Folder_Templates, "RisP05_Trasmissione_ZNR.doc")
    Private nomeTemplate_04_Trasm_ZNR As String = IO.Path.Combine(Folder_Templates, "RisP05a_Trasmissione_ZNR.doc")
    Private nomeTemplate_04_Trasm_vs_ZNR As String = IO.Path.Combine(Folder_Templates, "RisP05b_Trasmissione_vs_ZNR.doc")
    Private nomeTemplate_04_Trasm_vs_ZConf As String = IO.Path.Combine(Folder_Templates, "RisP05c_Trasmissione_vs_ZConf.doc")
    Private nomeTemplate_04_TrasmTabellaZNR As String = IO.Path.Combine(Folder_Templates, "RisP05d_Trasmissione_ZNR.doc")
    Private nomeTemplate_05_Ventilazione As String = IO.Path.Combine(Folder_Templates, "RisP06_VentilazioneRipresaPicco.doc")
    Private nomeTemplate_05_Ventilazione_Portate_ZR As String = IO.Path.Combine(Folder_Templates, "RisP06a_VentilazionePortate_ZR.doc")
    Private nomeTemplate_05_Ventilazione_ZR As String = IO.Path.Combine(Folder_Templates, "RisP06b_VentilazioneRipresaPicco_ZR.doc")
    Private nomeTemplate_06_PotProgetto As String = IO.Path.Combine(Folder_Templates, "RisP07_PotenzeProgetto.doc")
    Private nomeTemplate_06_PotProgetto_ZR As String = IO.Path.Combine(Folder_Templates, "RisP07a_PotenzeProgetto_ZR.doc")

    ''' <summary>
    ''' State shared by the constructor and the chapter methods: the building and project passed in,
    ''' and FolderTemp, the working folder also used to locate the current report database.
    ''' </summary>
    Private progettoCorrente As clProgetto
    Private FolderTemp As String = ""
    Private Edificio As TERMOLOG.Archivi.Edificio.Edificio

    ''' <summary>
    ''' nrZone and nrZoneNON are read once in the constructor and used only to size the progress
    ''' bar; contatoreZone numbers the heated zones as they are printed.
    ''' </summary>
    Private nrZone As Integer
    Private nrZoneNON As Integer
    Private contatoreZone As Integer

    ''' <summary>
    ''' The calculation object is created in the constructor and computed on ThreadIstanzaProgetto;
    ''' while istanzaProgetto_Calcolate is False, reading IstanzaProgetto waits for that thread.
    ''' </summary>
    Private ThreadIstanzaProgetto As Thread
    Private _istanzaProgetto As clCalcoloProgetto
    Private Cosa_S_V As clProprietaProgetto.E_COSA_S_V
    Private istanzaProgetto_Calcolate As Boolean

    ''' <summary>
    ''' Peak dispersion outputs are produced by a worker into _stampeDispersioniPicco, keyed by
    ''' GUID; the flag marks the end of the worker and TempoMedio is the polling interval in
    ''' milliseconds used by StampaDispersioniPicco.
    ''' </summary>
    Private ThreadDispersioniPicco As Thread
    Private DispersioniPicco_Calcolate As Boolean
    Private contatoreZoneDispersioniPicco As Integer
    Private TempoMedioDispersioniPicco As Integer
    Private _stampeDispersioniPicco As Dictionary(Of String, String)

    ''' <summary>
    ''' Same arrangement as the dispersion worker, here for peak power outputs read through
    ''' StampaPotenzePicco.
    ''' </summary>
    Private ThreadPotenzePicco As Thread
    Private PotenzePicco_Calcolate As Boolean
    Private contatoreZonePotenzePicco As Integer
    Private TempoMedioPotenzePicco As Integer
    Private _stampePotenzePicco As Dictionary(Of String, String)

    ''' <summary>
    ''' Returns Nothing only when no calculation object was created; otherwise it blocks on Join
    ''' until the worker ends, so callers never read a partly computed instance, and once the flag
    ''' is True it returns at once.
    ''' </summary>
    Private ReadOnly Property IstanzaProgetto As clCalcoloProgetto
        Get
            If _istanzaProgetto Is Nothing Then
                Return Nothing
            Else
                If Not istanzaProgetto_Calcolate Then ThreadIstanzaProgetto.Join()
                Return _istanzaProgetto
            End If
        End Get
    End Property

    ''' <summary>
    ''' Nothing in the dictionary means chapter 3 was not selected, so the worker never ran. A
    ''' missing key makes the caller poll, sleeping TempoMedioDispersioniPicco ms per round (1000
    ''' after InitProgress), until the key appears or the worker reports it is done. The key is then
    ''' checked once more, so an entry added just as the flag turned True is still returned;
    ''' otherwise the result is empty.
    ''' </summary>
    Private ReadOnly Property StampaDispersioniPicco(ByVal GUID As String) As String
        Get
            If _stampeDispersioniPicco Is Nothing Then
                Return String.Empty
            ElseIf _stampeDispersioniPicco.ContainsKey(GUID) Then
                Return _stampeDispersioniPicco(GUID)
            Else
                If Not DispersioniPicco_Calcolate Then
                    While Not DispersioniPicco_Calcolate AndAlso Not _stampeDispersioniPicco.ContainsKey(GUID)
                        Thread.Sleep(TempoMedioDispersioniPicco)
                    End While
                End If
                If _stampeDispersioniPicco.ContainsKey(GUID) Then
                    Return _stampeDispersioniPicco(GUID)
                Else
                    Return String.Empty
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same polling scheme as StampaDispersioniPicco, over the power dictionary and its own flag
    ''' and interval.
    ''' </summary>
    Private ReadOnly Property StampaPotenzePicco(ByVal GUID As String) As String
        Get
            If _stampePotenzePicco Is Nothing Then
                Return String.Empty
            ElseIf _stampePotenzePicco.ContainsKey(GUID) Then
                Return _stampePotenzePicco(GUID)
            Else
                If Not PotenzePicco_Calcolate Then
                    While Not PotenzePicco_Calcolate AndAlso Not _stampePotenzePicco.ContainsKey(GUID)
                        Thread.Sleep(TempoMedioPotenzePicco)
                    End While
                End If
                If _stampePotenzePicco.ContainsKey(GUID) Then
                    Return _stampePotenzePicco(GUID)
                Else
                    Return String.Empty
                End If
            End If
        End Get
    End Property


    Public Sub New(ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal folder As String, ByVal GUID As String)

        ' The base class receives the chapter list file, the print title and the output document
        ' path inside the working folder.
        MyBase.New(IO.Path.Combine(Folder_Templates, "ProgInvernale_Capitoli.txt"), "Stampa progetto invernale", IO.Path.Combine(folder, StampaGenerica.NomeDOC_CalcoloProgettoInvernale_OUTPUT))

        ' With On Error Resume Next a failing statement is skipped and the next one runs, so bad
        ' input leaves fields at their defaults (for example nrZone at 0) instead of raising to
        ' the caller.
        On Error Resume Next

        Edificio = _Edificio
        FolderTemp = folder
        progettoCorrente = _progettoCorrente

        nrZone = progettoCorrente.IstanzaProprieta.gb_numZone
        nrZoneNON = progettoCorrente.IstanzaProprieta.gb_numZoneNon

        istanzaProgetto_Calcolate = False
        ' The whole building is calculated (Tutto) under the given GUID; Cosa_S_V = TUTTO is
        ' passed later when net surface and volume are computed.
        _istanzaProgetto = New clCalcoloProgetto(GUID, Edificio, progettoCorrente, FolderTemp, ClGlobal.E_QUANTO_CALCOLO.Tutto, Nothing, Nothing)

        Cosa_S_V = clProprietaProgetto.E_COSA_S_V.TUTTO


        ' The calculation starts at once, so it overlaps with setup and the earlier chapters; any
        ' chapter that reads IstanzaProgetto waits for it.
        If Not ThreadIstanzaProgetto Is Nothing Then ThreadIstanzaProgetto.Abort()
        ThreadIstanzaProgetto = New Thread(AddressOf Calcola_istanzaProgetto_Thread)
        ThreadIstanzaProgetto.Start()


    End Sub

    ''' <summary>
    ''' Counts how many times the selected chapters will call AvanzaProgress, so the bar ends full.
    ''' Example with nrZone = 2, nrZoneNON = 1 and all chapters selected: 1 + 5 + 1 + 7 + 7 + 3 + 1
    ''' = 25.
    ''' </summary>
    Protected Overrides Sub InitProgress()
        MyBase.InitProgress()

        If Not PrgBar Is Nothing Then
            Dim quanteFasiStampo = 0
            For n = 0 To Capitoli.Count - 1

                If Capitoli(n).Stampa Then

                    ' Indexes follow the same chapter numbering as CompilaCapitolo, so reordering
                    ' the chapter list means changing both places.
                    Select Case n
                        Case 0            ' Dati climatici
                            quanteFasiStampo += 1
                        Case 1          ' Dati generali
                            ' Stampa_DatiGenerali advances once at start, once per heated zone,
                            ' once for non-heated zones and once for bordering buildings: 3 +
                            ' nrZone.
                            quanteFasiStampo += 3 + nrZone
                        Case 2          ' Elenco strutture
                            quanteFasiStampo += 1
                        Case 3          ' Trasmissioni in regime di picco
                            quanteFasiStampo += 1 + nrZone * 3
                        Case 4          ' Trasmissioni zone non riscaldate
                            quanteFasiStampo += 2 + nrZone * 2 + nrZoneNON
                        Case 5          ' Ventilazione
                            quanteFasiStampo += 3
                        Case 6          ' Potenze di progetto
                            quanteFasiStampo += 1
                    End Select


                End If
            Next

            PrgBar.Maximum = quanteFasiStampo
        End If

        ' dobbiamo lanciare dei thread per le stampe che richiedono più tempo a calcolare degli altri che prendono più tempo 


        If Capitoli(3).Stampa Then


            ' The two workers start only when chapter 3 is selected; the dictionaries and flags
            ' are reset before each thread starts, so the properties never return results from an
            ' earlier run.
            DispersioniPicco_Calcolate = False
            _stampeDispersioniPicco = New Dictionary(Of String, String)
            TempoMedioDispersioniPicco = 1000

            ' A worker left from a previous InitProgress is aborted before a new one replaces it.
            If Not ThreadDispersioniPicco Is Nothing Then ThreadDispersioniPicco.Abort()
            ThreadDispersioniPicco = New Thread(AddressOf Stampa_DispersioniPicco_Thread)
            ThreadDispersioniPicco.Start()


            PotenzePicco_Calcolate = False
            _stampePotenzePicco = New Dictionary(Of String, String)
            TempoMedioPotenzePicco = 1000

            If Not ThreadPotenzePicco Is Nothing Then ThreadPotenzePicco.Abort()
            ThreadPotenzePicco = New Thread(AddressOf Stampa_PotenzePicco_Thread)
            ThreadPotenzePicco.Start()

        End If


    End Sub

    ''' <summary>
    ''' Each chapter method returns the path of a temporary document, or an empty string when
    ''' nothing was produced; indexes beyond 6 go to the base class.
    ''' </summary>
    Protected Overrides Function CompilaCapitolo(capitolo As Integer) As String

        Select Case capitolo
            Case 0 : Return Stampa_DatiClimatici()
            Case 1 : Return Stampa_DatiGenerali()
            Case 2 : Return Stampa_ElencoStrutture()
            Case 3 : Return Stampa_TrasmPicco()
            Case 4 : Return Stampa_TrasmZNR()
            Case 5 : Return Stampa_Ventilazione()
            Case 6 : Return Stampa_PotProgetto()
            Case Else : Return MyBase.CompilaCapitolo(capitolo)
        End Select

    End Function


    ''' <summary>
    ''' Every chapter of this print is landscape, whatever its index.
    ''' </summary>
    Protected Overrides Function LandscapeCapitolo(capitolo As Integer) As Boolean

        Return True

    End Function



#Region "Stampa dati climatici"

    ''' <summary>
    ''' Loads the template into the shared txText, lets ComunePerStampa fill the municipality fields
    ''' from the project's municipality and the report database in FolderTemp, then saves the result
    ''' to a temporary file.
    ''' </summary>
    Private Function Stampa_DatiClimatici() As String

        AvanzaProgress("Dati climatici")

        Dim templateP01 As String = nomeTemplate_00_DatiClimatici

        If Not System.IO.File.Exists(templateP01) Then Return String.Empty

        ' A fixed name in the user's temp folder, so each run overwrites the previous output.
        Dim out_RisP01_Dati_climatici_pathCompleto As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp(), "Out_P01_Dati_climatici.doc")

        TxText_CaricaTemplateCapitolo(templateP01)

        Dim clComuneStampa As New TERMOLOG.Archivi.Elementi.ComunePerStampa(progettoCorrente.Comune(), Programma.Nome_dbRelazioneCorrente(FolderTemp))

        clComuneStampa.SostituisciCampiComune(txText)

        clComuneStampa = Nothing

        ' Deleting first makes the existence check after SalvaFile reflect only this save.
        If System.IO.File.Exists(out_RisP01_Dati_climatici_pathCompleto) Then
            System.IO.File.Delete(out_RisP01_Dati_climatici_pathCompleto)
        End If

        'salva il file in path come RTF, senza interpretare i campi
        GestoreTxtControl.SalvaFile(txText, out_RisP01_Dati_climatici_pathCompleto)

        ' The file's existence is the only success test for the save; without it the chapter is
        ' dropped.
        If Not System.IO.File.Exists(out_RisP01_Dati_climatici_pathCompleto) Then
            Return String.Empty
        Else
            Return out_RisP01_Dati_climatici_pathCompleto
        End If

    End Function


#End Region

#Region "Stampa dati generali"

    ''' <summary>
    ''' Walks every application field of the template and fills it according to its first parameter;
    ''' heated zones are inserted as separate documents, and non-heated and bordering zones become
    ''' table rows.
    ''' </summary>
    Private Function Stampa_DatiGenerali() As String

        AvanzaProgress("Dati generali")

        ' Reset so the zone count in the progress text starts again from 1 on every print.
        contatoreZone = 0

        Dim out_RisP02_Dati_generali_pathCompleto As String

        Dim templateP02 As String = nomeTemplate_01_DatiGenerali

        If Not System.IO.File.Exists(templateP02) Then Return String.Empty


        out_RisP02_Dati_generali_pathCompleto = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp(), "Out_P02_Dati_generali.doc")



        TxText_CaricaTemplateCapitolo(templateP02)


        ' Totals for the non-heated zone table, filled in the DatiGeneraliZNR case. totale_Vn
        ' shows the sum of VNetto and totale_Hvue shows the sum of 0.34 · VNetto · N (VNetto 100
        ' with N 0.5 adds 17.0). Both fields show these sums only if they come after that table in
        ' field order.
        Dim Ss_utile As Double
        Dim V_lordo As Double

        Dim txBeta1 As String

        For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields

            ' The parameter and every case literal are upper-cased, so field names match
            ' regardless of case.
            txBeta1 = campo.Parameters(0).ToUpper
            Select Case txBeta1

                Case "nomeEdificio".ToUpper : campo.Text = Edificio.Descrizione
                ' Values come from the whole building or from the unit matching the calculation
                ' GUID; any other QuantoCalcolo leaves the field text as it is. Reading
                ' IstanzaProgetto here may wait for the calculation thread.
                Case "EdSdisp".ToUpper : Select Case IstanzaProgetto.QuantoCalcolo
                    Case ClGlobal.E_QUANTO_CALCOLO.Tutto : campo.Text = Format(Edificio.Superficie_2013, "#,##0.0")
                    Case ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare : campo.Text = Format(Edificio.GetUnitàImmobiliare(IstanzaProgetto.GUID).Superficie_2013, "#,##0.0")

                End Select
                Case "EdVlordo".ToUpper : Select Case IstanzaProgetto.QuantoCalcolo
                    Case ClGlobal.E_QUANTO_CALCOLO.Tutto : campo.Text = Format(Edificio.VolumeLordo_H_2013, "#,##0.0")
                    Case ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare : campo.Text = Format(Edificio.GetUnitàImmobiliare(IstanzaProgetto.GUID).VolumeLordo_H_2013, "#,##0.0")
                End Select
                ' Net surface and volume are computed by the project properties for Cosa_S_V
                ' (TUTTO) and the calculation GUID, with one decimal place.
                Case "EdSutile".ToUpper : campo.Text = Format(progettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_H(Cosa_S_V, IstanzaProgetto.GUID, Edificio), "#,##0.0")
                Case "EdVnetto".ToUpper : campo.Text = Format(progettoCorrente.IstanzaProprieta.Calcola_VolumeNetto(Cosa_S_V, IstanzaProgetto.GUID, Edificio), "#,##0.0")

                ' calcolo del fattore di forma
                Case "EdFforma".ToUpper : Select Case IstanzaProgetto.QuantoCalcolo
                    ' The form factor is shown with three decimals, unlike the other quantities.
                    Case ClGlobal.E_QUANTO_CALCOLO.Tutto : campo.Text = Format(Edificio.SsuV_2013, "#,##0.000")
                    Case ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare : campo.Text = Format(Edificio.GetUnitàImmobiliare(IstanzaProgetto.GUID).SsuV_2013, "#,##0.000")
                End Select

                ' The field is emptied and the selection collapsed at its start, so every zone
                ' document is inserted there, in the order of IstanzaProgetto.ZoneRiscaldate.
                Case "TabelleDatiZR".ToUpper

                    campo.Text = ""
                    txText.Selection.Start = campo.Start
                    txText.Selection.Length = 0

                    Using txText_i = New TXTextControl.TextControl
                        ' The off-screen control is created explicitly so
                        ' SostituisciCampi_DatiGenerali_ZR can load and save through it; Using
                        ' disposes it after the last zone.
                        txText_i.CreateControl()        ' lo creo e lo prendo come input per poi copiare il contenuto

                        For Each ZonaRiscaldata In IstanzaProgetto.ZoneRiscaldate

                            ' On cancellation the remaining zones are skipped and the zones
                            ' already inserted stay in the document.
                            If Annulla Then Exit For

                            contatoreZone += 1

                            AvanzaProgress($"Dati generali di zona [{contatoreZone}/{nrZone}]")

                            'compila i capitoli per le zone riscaldate, nella  stesso ordine delle zone in xml
                            'per ogni considerazione di zona accoda in out_RisP02_Dati_generali_pathCompleto il contenuto
                            Dim out_RisP02a_Dati_generali_ZR_pathCompleto = SostituisciCampi_DatiGenerali_ZR(txText_i, ZonaRiscaldata)

                            ' If a zone's document was not produced, that zone is left out
                            ' silently, although its progress step has already been counted.
                            If System.IO.File.Exists(out_RisP02a_Dati_generali_ZR_pathCompleto) Then

                                ' The zone file is inserted as a Word stream at the current
                                ' selection using the ls load settings.
                                txText.Selection.Load(out_RisP02a_Dati_generali_ZR_pathCompleto, TXTextControl.StreamType.MSWord, ls)
                                txText.Selection.Length = 0     'se no poi scrive sull'ultimo carattere della zona e fa danno

                                ' Each temporary zone file is deleted right after insertion so the
                                ' next zone cannot pick it up.
                                System.IO.File.Delete(out_RisP02a_Dati_generali_ZR_pathCompleto)
                            End If
                        Next
                    End Using

                Case "DatiGeneraliZNR".ToUpper

                    AvanzaProgress("Dati generali di zona non riscaldata")

                    campo.Text = ""
                    txText.InputPosition = New TXTextControl.InputPosition(campo.Start)

                    ' GetItem without arguments returns the table at the input position just moved
                    ' to the field; data rows start at row 3, and the rows above keep the
                    ' template's contents.
                    Dim tbl = txText.Tables.GetItem()
                    Dim rw = 3

                    Dim numSedi = progettoCorrente.IstanzaProprieta.gb_ZoneNon.Where(Function(x) x.TipoZNR = clProprietaProgetto.TIPO_ZONE.AMBIENTE_NON_RISCALDATO OrElse x.TipoZNR = clProprietaProgetto.TIPO_ZONE.AMBIENTE_NON_RISCALDATO).Count

                    ' The template supplies one data row, so numSedi - 1 rows are added: with 4
                    ' zones, 3 rows are added and rows 3 to 6 are filled.
                    If numSedi > 1 Then
                        tbl.Rows.Add(TXTextControl.TableAddPosition.After, numSedi - 1)
                    End If

                    ' With no matching zones the first data row gets "Assenti", right-aligned, and
                    ' both totals stay 0.
                    If numSedi > 0 Then

                        For Each zone In progettoCorrente.IstanzaProprieta.gb_ZoneNon.Where(Function(x) (x.TipoZNR = clProprietaProgetto.TIPO_ZONE.AMBIENTE_NON_RISCALDATO OrElse x.TipoZNR = clProprietaProgetto.TIPO_ZONE.AMBIENTE_NON_RISCALDATO))     'riscontro
                            DatiGeneraliZNR_AggiungiRiga(txText, tbl, rw, zone)
                            Ss_utile += zone.VNetto
                            V_lordo += 0.34 * zone.VNetto * zone.N
                            rw += 1
                        Next
                    Else

                        ' Scrive nella prima cella e al primo rigo: Assenti

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tbl, rw, 1, "Assenti")

                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    End If

                Case "totale_Hvue".ToUpper : campo.Text = Format(V_lordo, "#,##0.0")
                Case "totale_Vn".ToUpper : campo.Text = Format(Ss_utile, "#,##0.0")

                ' Same table filling as for non-heated zones, here for heated bordering buildings
                ' and without totals.
                Case "DatiGeneraliZConf".ToUpper

                    AvanzaProgress("Dati generali di zona confinante")

                    campo.Text = ""
                    txText.InputPosition = New TXTextControl.InputPosition(campo.Start)

                    Dim tbl = txText.Tables.GetItem()
                    Dim rw = 3

                    Dim numSedi = progettoCorrente.IstanzaProprieta.gb_ZoneNon.Where(Function(x) x.TipoZNR = clProprietaProgetto.TIPO_ZONE.EDIFICIO_CONFINANTE_RISCALDATO).Count

                    If numSedi > 1 Then
                        tbl.Rows.Add(TXTextControl.TableAddPosition.After, numSedi - 1)
                    End If


                    If numSedi > 0 Then

                        For Each zone In progettoCorrente.IstanzaProprieta.gb_ZoneNon.Where(Function(x) x.TipoZNR = clProprietaProgetto.TIPO_ZONE.EDIFICIO_CONFINANTE_RISCALDATO)     'riscontro
                            DatiGeneraliZConf_AggiungiRiga(txText, tbl, rw, zone)
                            rw += 1
                        Next

                    Else

                        ' Scrive nella prima cella e al primo rigo: Assenti

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tbl, rw, 1, "Assenti")

                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    End If

            End Select

        Next

        ' Delete, save and existence check follow the same pattern as the climatic data chapter.
        If System.IO.File.Exists(out_RisP02_Dati_generali_pathCompleto) Then
            System.IO.File.Delete(out_RisP02_Dati_generali_pathCompleto)
        End If

        'salva il file in path come RTF, senza interpretare i campi
        GestoreTxtControl.SalvaFile(txText, out_RisP02_Dati_generali_pathCompleto)


        ' The result is returned by assigning to the function name; a missing file yields an empty
        ' string so the chapter is skipped.
        If System.IO.File.Exists(out_RisP02_Dati_generali_pathCompleto) Then
            Stampa_DatiGenerali = out_RisP02_Dati_generali_pathCompleto
        Else
            Stampa_DatiGenerali = String.Empty
        End If




    End Function


#End Region


End Class
