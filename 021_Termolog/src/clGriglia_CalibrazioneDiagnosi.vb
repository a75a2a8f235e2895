' Fills a Syncfusion grid with calibration tables that set model results beside tailored or
' bill-based figures. The constructor picks the mode: given a diagnosis, it loads the standard and
' tailored calculation outputs from XML; otherwise it loads the building's certification output.
' CreazioneTabelle draws envelope and plant tables, in diagnosis mode only, reading both outputs
' through GetValore. CreazioneTabelleCombustibili rebuilds the per-fuel dictionaries and draws one
' table for QualeComb, comparing delivered energy from GetQdel_Combustibile with bill consumption
' to derive the index k. QualeComb must be set before that call, and K, Consumi and Bollette hold
' data only after it.
Imports Syncfusion.Windows.Forms.Grid
Imports System
Imports System.Drawing
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi


''' <summary>
''' Each row writer in this class first calls the base aggiungiRiga and then writes into row nRiga,
''' so it relies on that call moving nRiga to the new row.
''' </summary>
Public Class clGriglia_CalibrazioneDiagnosi
    Inherits clGriglia_Base

    ''' <summary>
    ''' Fuel category whose table CreaTabellaCombustibile draws; every other category is still
    ''' visited but stops before any row is drawn, so its lists stay empty.
    ''' </summary>
    Property QualeComb As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA

    ''' <summary>
    ''' Diagnosis whose data and flags drive the tables; Nothing selects the mode that reads
    ''' ClGlobal.prog, ClGlobal.edificio and DettagliImpianto instead.
    ''' </summary>
    Private Property IstanzaDiagnosi As Archivi.DIAGNOSI.clDiagnosi
    ''' <summary>
    ''' Mode switch used throughout: True means values come from IstanzaDiagnosi and the tailored
    ''' output, False means they come from the global project and building.
    ''' </summary>
    Private ReadOnly Property IsDiagnosi As Boolean
        Get
            Return (IstanzaDiagnosi IsNot Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Output of the standard-conditions run, created in the constructor in both modes; in
    ''' diagnosis mode it is filled from XML only when the file exists.
    ''' </summary>
    Private Property outCertificazione As Archivi.clCertificazione_OUTPUT
    ''' <summary>
    ''' Output of the tailored run, created only in diagnosis mode; it stays Nothing otherwise,
    ''' which makes the envelope and plant builders exit at once.
    ''' </summary>
    Private Property outTAILORED As Archivi.clCertificazione_OUTPUT

#Region "COSTANTI"

    ''' <summary>
    ''' Unit labels for the unit column: energy rows use the first, per-area performance index rows
    ''' the second.
    ''' </summary>
    Private Const UM_KWH As String = "kWh"
    Private Const UM_KWHm2 As String = "kWh/m²"
#End Region

    ''' <summary>
    ''' Calibration index k per fuel, as (service code, k in %) pairs; the code is the integer value
    ''' of E_SINGOLO_SERVIZIO, or -1 for the fuel's total row. Double.NegativeInfinity marks a
    ''' service where neither the model nor the bills had a positive value.
    ''' </summary>
    Private CoeffK As Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))

    ''' <summary>
    ''' Same keys and pairing as CoeffK: pConsumi holds model consumption in the fuel's own unit and
    ''' pBollette the bill consumption. Both are appended in step with CoeffK, so the three lists
    ''' stay aligned index by index.
    ''' </summary>
    Private pConsumi As Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))
    Private pBollette As Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))

    ''' <summary>
    ''' Default property, so an instance can be indexed directly by fuel category. It returns
    ''' Nothing until CreazioneTabelleCombustibili has built the dictionary; after that every
    ''' category has a list, empty when no table was drawn for it.
    ''' </summary>
    Default Public ReadOnly Property K(ByVal comb As clCombustibile.E_CATEGORIA) As List(Of KeyValuePair(Of Integer, Double))
        Get
            If CoeffK Is Nothing Then Return Nothing
            If Not CoeffK.ContainsKey(comb) Then Return Nothing
            Return CoeffK(comb)
        End Get
    End Property

    ''' <summary>
    ''' Model consumption per service for a fuel, with the same Nothing and empty-list behaviour as
    ''' K.
    ''' </summary>
    Public ReadOnly Property Consumi(ByVal comb As clCombustibile.E_CATEGORIA) As List(Of KeyValuePair(Of Integer, Double))
        Get
            If pConsumi Is Nothing Then Return Nothing
            If Not pConsumi.ContainsKey(comb) Then Return Nothing
            Return pConsumi(comb)
        End Get
    End Property
    ''' <summary>
    ''' Bill consumption per service for a fuel, aligned entry by entry with K and Consumi.
    ''' </summary>
    Public ReadOnly Property Bollette(ByVal comb As clCombustibile.E_CATEGORIA) As List(Of KeyValuePair(Of Integer, Double))
        Get
            If pBollette Is Nothing Then Return Nothing
            If Not pBollette.ContainsKey(comb) Then Return Nothing
            Return pBollette(comb)
        End Get
    End Property


    ''' <summary>
    ''' Chooses the mode from _Diagnosi and loads the outputs the tables will read; nothing is drawn
    ''' here.
    ''' </summary>
    Public Sub New(ByVal _Diagnosi As Archivi.DIAGNOSI.clDiagnosi, ByVal guid As String,
                   ByVal _Edificio As Archivi.Edificio.Edificio,
                   ByVal _progettoCorrente As Archivi.clProgetto,
                   ByVal _folderTemp As String,
                   ByVal _Grid As GridControl,
                   Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)
        ' The base class receives the diagnosis state in two argument positions, once negated and
        ' once as is.
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, _Diagnosi Is Nothing, "", True, _Diagnosi IsNot Nothing, False, False, "", False)

        ' Seven grid columns, matching E_COLONNA up to LEGENDA; fuel tables lower this by one
        ' while they draw.
        nColonne = 7

        IstanzaDiagnosi = _Diagnosi

        If IsDiagnosi Then
            ' The XML name is built from the temp folder, the phase and guid. When the file is
            ' absent, the output keeps the values it was constructed with, so the tables show
            ' those rather than failing.
            Dim NOMEXML As String = TERMOLOG.ctrDiagnosi.NomeXML_Diagnosi(_folderTemp, TERMOLOG.frmDiagnosi.E_FASE.STATO_DI_FATTO, guid)
            outCertificazione = New Archivi.clCertificazione_OUTPUT("", _folderTemp, guid, False, False, False, False, String.Empty, Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI)
            If IO.File.Exists(NOMEXML) Then
                outCertificazione.CaricaDaXML(NOMEXML)
            End If
            ' Same loading for the tailored phase; the seventh constructor argument is the only
            ' one that differs from the standard output above.
            NOMEXML = TERMOLOG.ctrDiagnosi.NomeXML_Diagnosi(_folderTemp, TERMOLOG.frmDiagnosi.E_FASE.STATO_DI_FATTO_TAILORED, guid)
            outTAILORED = New Archivi.clCertificazione_OUTPUT("", _folderTemp, guid, False, False, False, True, String.Empty, Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI)
            If IO.File.Exists(NOMEXML) Then
                outTAILORED.CaricaDaXML(NOMEXML)
            End If
        Else
            ' In certification mode the output is keyed by the building GUID and loaded by
            ' CaricaDaXML without a path; no tailored output is created.
            outCertificazione = New Archivi.clCertificazione_OUTPUT("", _folderTemp, _Edificio.GUID, False, False, False, False, String.Empty, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
            outCertificazione.CaricaDaXML()

        End If

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets each width assignment run even if an earlier one fails, so one bad
    ''' column does not leave the rest at their default widths.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next

        ' Column 1 is a narrow margin; the content starts at column 2.
        _Grid.ColWidths(1) = 8
        _Grid.ColWidths(E_COLONNA.VARIABILE) = 90
        _Grid.ColWidths(E_COLONNA.UM) = 55
        _Grid.ColWidths(E_COLONNA.SDF) = 120
        _Grid.ColWidths(E_COLONNA.SDF_TAILORED) = 120
        _Grid.ColWidths(E_COLONNA.K) = 90
        _Grid.ColWidths(E_COLONNA.LEGENDA) = 160

        ' The column widths above add up to 643, just under the 650 set here for the whole grid.
        _Grid.Width = 650

    End Sub

    ''' <summary>
    ''' Draws the envelope and plant comparison tables in diagnosis mode; in certification mode the
    ''' grid is only prepared and left without tables. Progress gets a maximum of 4 and is advanced
    ''' three times in diagnosis mode, once otherwise.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next


        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 4
        End If

        ' BeginUpdate and EndUpdate bracket all drawing so the grid repaints once; with On Error
        ' Resume Next, a failing step is skipped and EndUpdate is still reached.
        _Grid.BeginUpdate()

        InitGrid()

        ' Alignment is set per column, so it applies to every row drawn afterwards in the label,
        ' unit and legend columns.
        _Grid.ColStyles(2).HorizontalAlignment = 0
        _Grid.ColStyles(3).HorizontalAlignment = 2
        _Grid.ColStyles(7).HorizontalAlignment = 0


        AvanzaProgress()

        Dim strSommario As String

        ' Both table groups need the standard and the tailored outputs, which exist together only
        ' in diagnosis mode.
        If IsDiagnosi Then
            strSommario =
              "Dettagli di calcolo - Involucro: fabbisogno di energia termica"
            TitoloVerde_Commento(strSommario, "", 2, nColonne)
            CreaTabelleInvolucro()

            AvanzaProgress()

            strSommario = "Dettagli di calcolo - Impianto"
            TitoloVerde_Commento(strSommario, "", 2, nColonne)
            CreaTabelleImpianti()

            AvanzaProgress()
        End If
        _Grid.EndUpdate()

    End Sub

    ''' <summary>
    ''' Entry point for the fuel comparison. It prepares the grid as CreazioneTabelle does, then
    ''' CreaTabelleCombustibili rebuilds K, Consumi and Bollette and draws the table for QualeComb.
    ''' </summary>
    Public Sub CreazioneTabelleCombustibili()
        On Error Resume Next

        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 4
        End If

        _Grid.BeginUpdate()

        InitGrid()

        _Grid.ColStyles(2).HorizontalAlignment = 0
        _Grid.ColStyles(3).HorizontalAlignment = 2
        _Grid.ColStyles(7).HorizontalAlignment = 0


        AvanzaProgress()

        CreaTabelleCombustibili()

        AvanzaProgress()

        _Grid.EndUpdate()

    End Sub


    ''' <summary>
    ''' Replaces all three dictionaries on every call, so values from an earlier run or an earlier
    ''' QualeComb are discarded.
    ''' </summary>
    Private Sub CreaTabelleCombustibili()
        On Error Resume Next

        CoeffK = New Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))
        pConsumi = New Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))
        pBollette = New Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))

        ' Every category gets its three empty lists before CreaTabellaCombustibile runs for it, so
        ' the later CoeffK(comb).Add calls always find a list.
        For Each comb As clCombustibile.E_CATEGORIA In [Enum].GetValues(GetType(clCombustibile.E_CATEGORIA))
            CoeffK.Add(comb, New List(Of KeyValuePair(Of Integer, Double)))
            pConsumi.Add(comb, New List(Of KeyValuePair(Of Integer, Double)))
            pBollette.Add(comb, New List(Of KeyValuePair(Of Integer, Double)))
            CreaTabellaCombustibile(comb)
        Next


    End Sub

    ''' <summary>
    ''' Grid column indices. In non-fuel tables, columns 6 and 7 are merged and the legend text is
    ''' written into column 6; fuel tables use column 6 for k and leave 7 out.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1
        VARIABILE = 2
        UM = 3
        SDF = 4
        SDF_TAILORED = 5
        K = 6
        LEGENDA = 7

    End Enum

    ''' <summary>
    ''' Plant table selector; CreaTabelleImpianto maps each value to a service letter, and
    ''' impianto_GL to the global totals.
    ''' </summary>
    Private Enum E_TABELLA
        impianto_H = 0
        impianto_C = 1
        impianto_W = 2
        impianto_V = 3
        impianto_L = 4
        impianto_T = 5
        impianto_GL = 6

    End Enum

    ''' <summary>
    ''' Row kinds read by GetValore: primary energy (ren, nren, tot), performance indices (ren,
    ''' nren, tot), seasonal efficiency and renewable share.
    ''' </summary>
    Private Enum E_RIGA
        Qp_ren = 0
        Qp_nren = 1
        Qp_tot = 2
        EP_ren = 3
        EP_nren = 4
        EP_tot = 5
        eta = 6
        QR = 7

    End Enum

    ''' <summary>
    ''' Builds one fuel's table and its entries in the three dictionaries. For each service the
    ''' building has, the model value is delivered energy divided by consumo0, and the bill value
    ''' comes from pBolletta; k = (model − bills) / bills × 100. A total row with a coloured k cell
    ''' and a cost row close the table.
    ''' </summary>
    Private Sub CreaTabellaCombustibile(ByVal comb As Archivi.clCombustibile.E_CATEGORIA)
        On Error Resume Next
        Dim NOME As String = String.Empty
        Dim pBolletta As Archivi.DIAGNOSI.clBollette = Nothing

        ' In diagnosis mode the bill object is picked from the diagnosis by category; a category
        ' not listed here leaves pBolletta as Nothing.
        If IsDiagnosi Then

            Select Case comb
                Case Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE
                    NOME = My.Resources.Resources.Gas_naturale
                    pBolletta = IstanzaDiagnosi.BolletteGAS
                Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                    NOME = My.Resources.Resources.Gasolio
                    pBolletta = IstanzaDiagnosi.BolletteGASOLIO
                Case Archivi.clCombustibile.E_CATEGORIA.GPL
                    NOME = My.Resources.Resources.GPL
                    pBolletta = IstanzaDiagnosi.BolletteGPL
                Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                    NOME = My.Resources.Resources.Olio_Combustibile0
                    pBolletta = IstanzaDiagnosi.BolletteOLIO
                Case Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                    NOME = My.Resources.Resources.Biomassa_solida
                    pBolletta = IstanzaDiagnosi.BolletteBIOMASSA_solida
                Case Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA
                    NOME = My.Resources.Resources.Energia_elettrica_da_rete
                    pBolletta = IstanzaDiagnosi.BolletteELETTRICITA
                Case Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                    NOME = My.Resources.Resources.Teleriscaldamento
                    pBolletta = IstanzaDiagnosi.BolletteTELERISCALDAMENTO
                Case Archivi.clCombustibile.E_CATEGORIA.CARBONE
                    NOME = My.Resources.Resources.Carbone
                    pBolletta = IstanzaDiagnosi.BolletteCARBONE
                Case Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_LIQUIDA_O_GASSOSA
                    NOME = My.Resources.Resources.Biomassa_liquida_o_gassosa
                    pBolletta = IstanzaDiagnosi.BolletteBIOMASSA_liquida_o_gassosa
                Case Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                    NOME = My.Resources.Resources.Rifiuti_solidi_urbani
                    pBolletta = IstanzaDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI
                Case Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                    NOME = My.Resources.Resources.Teleraffrescamento
                    pBolletta = IstanzaDiagnosi.BolletteTELERAFFRESCAMENTO
            End Select

        Else
            ' In certification mode the bills for any category come from the global building.
            pBolletta = Archivi.ClGlobal.edificio.GetBolletta(comb)
        End If

        ' The table title is the bill object's fuel name, whichever branch supplied that object.
        NOME = pBolletta.NomeCombustibile

        ' Total over the services the building has. A fuel with no positive delivered energy gets
        ' no table and no dictionary entries.
        Dim Qdel_COMBUSTIBILE As Double = GetQdel_Combustibile(comb)

        If Qdel_COMBUSTIBILE <= 0 Then Exit Sub
        ' The category check comes after the delivered-energy call, so that total is computed for
        ' every category even though only QualeComb goes on.
        If comb <> QualeComb Then Exit Sub

        Dim VALORE_Medio_COMFort As Double
        Dim VALORE_Medio_tailored As Double
        Dim K As Double
        Dim mediaService As Double

        Dim consumo0 As Double = 0

        Dim UM_Consumo As String = String.Empty

        Dim potere As String = String.Empty

        Dim potereKwhPerUMConsumo As Double = 0

        ' consumo0 and mediaService are handed to informazioniCategoria. Below, consumo0 serves as
        ' the divisor from delivered energy to consumption, and mediaService as the factor that
        ' turns consumption into the € cost row.
        Archivi.clCombustibile.informazioniCategoria(comb, consumo0, potere, mediaService, UM_Consumo, potereKwhPerUMConsumo, True)

        ' The unit label is then taken from UM_Consumo_PerCategoria, replacing what
        ' informazioniCategoria returned; "m3" is shown as m³.
        UM_Consumo = clCombustibile.UM_Consumo_PerCategoria(comb)

        If UM_Consumo = "m3" Then
            UM_Consumo = "m³"
        End If

        ' Electricity and district heating use a divisor of 1, so their model consumption equals
        ' the delivered-energy figure itself.
        If comb = clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then
            consumo0 = 1
        End If
        If comb = clCombustibile.E_CATEGORIA.TELERISCALDAMENTO Then
            consumo0 = 1
        End If


        ' A category whose divisor is not positive is skipped before any division, so no table is
        ' drawn for it.
        If consumo0 <= 0 Then Exit Sub

        'ridimensionamento Colonne
        nColonne -= 1
        ' nColonne was lowered by one just above, so the title, headers and row borders stop at
        ' column 6 (k) and the legend column is left out. Every early exit comes before that
        ' change, and Tabella_Chiusura is followed by the matching increment.
        TitoloTabella(NOME)
        Tabella_Intestazione(True)
        Tabella_SottoIntestazione(True)

        ' Heating row; the flags come from the diagnosis or from the global project, depending on
        ' mode. The same block repeats for W, C, V, L and T in that order, which is the order the
        ' rows appear in.
        If (IsDiagnosi AndAlso Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013) OrElse (Not IsDiagnosi AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013) Then
            VALORE_Medio_COMFort = GetQdel_Combustibile(comb, Archivi.clDati.E_SINGOLO_SERVIZIO.H) / consumo0
            VALORE_Medio_tailored = pBolletta.ConsumoMedioAnnuoServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            ' A row is drawn when either side is positive. Example: model 1,200 and bills 1,000
            ' give k = (1200 − 1000) / 1000 × 100 = 20 %. With bills at 0 and a positive model
            ' value, k is +Infinity, which aggiungiRigaCombustibile shows as "-".
            If VALORE_Medio_COMFort > 0 OrElse VALORE_Medio_tailored > 0 Then
                K = (VALORE_Medio_COMFort - VALORE_Medio_tailored) / VALORE_Medio_tailored * 100

                aggiungiRigaCombustibile(My.Resources.Resources.Consumo0 + " H", UM_Consumo, VALORE_Medio_COMFort, VALORE_Medio_tailored, K)
                ' Pairs are keyed by the service's integer code so that callers of K, Consumi and
                ' Bollette can match entries across the three lists.
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.H), K))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.H), VALORE_Medio_COMFort))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.H), VALORE_Medio_tailored))
                RiempiK_Combustibile(Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            Else
                ' When both sides are zero or less, no row is drawn, but NegativeInfinity is still
                ' stored in all three lists so the service keeps an entry.
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.H), Double.NegativeInfinity))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.H), Double.NegativeInfinity))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.H), Double.NegativeInfinity))
            End If

        End If

        ' Hot water follows the same rules as heating and comes before cooling here, unlike the
        ' order used by CreaTabelleImpianti.
        If (IsDiagnosi AndAlso Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013) OrElse (Not IsDiagnosi AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013) Then

            VALORE_Medio_COMFort = GetQdel_Combustibile(comb, Archivi.clDati.E_SINGOLO_SERVIZIO.W) / consumo0
            VALORE_Medio_tailored = pBolletta.ConsumoMedioAnnuoServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.W)
            If VALORE_Medio_COMFort > 0 OrElse VALORE_Medio_tailored > 0 Then
                K = (VALORE_Medio_COMFort - VALORE_Medio_tailored) / VALORE_Medio_tailored * 100

                aggiungiRigaCombustibile(My.Resources.Resources.Consumo0 + " W", UM_Consumo, VALORE_Medio_COMFort, VALORE_Medio_tailored, K)
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.W), K))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.W), VALORE_Medio_COMFort))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.W), VALORE_Medio_tailored))
                RiempiK_Combustibile(Archivi.clDati.E_SINGOLO_SERVIZIO.W)
            Else
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.W), Double.NegativeInfinity))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.W), Double.NegativeInfinity))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.W), Double.NegativeInfinity))
            End If
        End If

        If (IsDiagnosi AndAlso Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013) OrElse (Not IsDiagnosi AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
            VALORE_Medio_COMFort = GetQdel_Combustibile(comb, Archivi.clDati.E_SINGOLO_SERVIZIO.C) / consumo0
            VALORE_Medio_tailored = pBolletta.ConsumoMedioAnnuoServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.C)
            If VALORE_Medio_COMFort > 0 OrElse VALORE_Medio_tailored > 0 Then
                K = (VALORE_Medio_COMFort - VALORE_Medio_tailored) / VALORE_Medio_tailored * 100


                aggiungiRigaCombustibile(My.Resources.Resources.Consumo0 + " C", UM_Consumo, VALORE_Medio_COMFort, VALORE_Medio_tailored, K)
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.C), K))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.C), VALORE_Medio_COMFort))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.C), VALORE_Medio_tailored))
                RiempiK_Combustibile(Archivi.clDati.E_SINGOLO_SERVIZIO.C)
            Else
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.C), Double.NegativeInfinity))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.C), Double.NegativeInfinity))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.C), Double.NegativeInfinity))
            End If
        End If
        'V
        If (IsDiagnosi AndAlso Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013) OrElse (Not IsDiagnosi AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013) Then
            VALORE_Medio_COMFort = GetQdel_Combustibile(comb, Archivi.clDati.E_SINGOLO_SERVIZIO.V) / consumo0
            VALORE_Medio_tailored = pBolletta.ConsumoMedioAnnuoServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.V)
            If VALORE_Medio_COMFort > 0 OrElse VALORE_Medio_tailored > 0 Then
                K = (VALORE_Medio_COMFort - VALORE_Medio_tailored) / VALORE_Medio_tailored * 100

                aggiungiRigaCombustibile(My.Resources.Resources.Consumo0 + " V", UM_Consumo, VALORE_Medio_COMFort, VALORE_Medio_tailored, K)
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.V), K))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.V), VALORE_Medio_COMFort))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.V), VALORE_Medio_tailored))
                RiempiK_Combustibile(Archivi.clDati.E_SINGOLO_SERVIZIO.V)
            Else
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.V), Double.NegativeInfinity))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.V), Double.NegativeInfinity))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.V), Double.NegativeInfinity))
            End If
        End If
        'L
        If (IsDiagnosi AndAlso Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013) OrElse (Not IsDiagnosi AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) Then
            VALORE_Medio_COMFort = GetQdel_Combustibile(comb, Archivi.clDati.E_SINGOLO_SERVIZIO.L) / consumo0
            VALORE_Medio_tailored = pBolletta.ConsumoMedioAnnuoServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.L)
            If VALORE_Medio_COMFort > 0 OrElse VALORE_Medio_tailored > 0 Then
                K = (VALORE_Medio_COMFort - VALORE_Medio_tailored) / VALORE_Medio_tailored * 100

                aggiungiRigaCombustibile(My.Resources.Resources.Consumo0 + " L", UM_Consumo, VALORE_Medio_COMFort, VALORE_Medio_tailored, K)
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.L), K))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.L), VALORE_Medio_COMFort))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.L), VALORE_Medio_tailored))
                RiempiK_Combustibile(Archivi.clDati.E_SINGOLO_SERVIZIO.L)
            Else
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.L), Double.NegativeInfinity))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.L), Double.NegativeInfinity))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.L), Double.NegativeInfinity))
            End If
        End If
        'T
        If (IsDiagnosi AndAlso Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013) OrElse (Not IsDiagnosi AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
            VALORE_Medio_COMFort = GetQdel_Combustibile(comb, Archivi.clDati.E_SINGOLO_SERVIZIO.T) / consumo0
            VALORE_Medio_tailored = pBolletta.ConsumoMedioAnnuoServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.T)
            If VALORE_Medio_COMFort > 0 OrElse VALORE_Medio_tailored > 0 Then
                K = (VALORE_Medio_COMFort - VALORE_Medio_tailored) / VALORE_Medio_tailored * 100

                aggiungiRigaCombustibile(My.Resources.Resources.Consumo0 + " T", UM_Consumo, VALORE_Medio_COMFort, VALORE_Medio_tailored, K)
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.T), K))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.T), VALORE_Medio_COMFort))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.T), VALORE_Medio_tailored))
                RiempiK_Combustibile(Archivi.clDati.E_SINGOLO_SERVIZIO.T)
            Else
                CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.T), Double.NegativeInfinity))
                pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.T), Double.NegativeInfinity))
                pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(CInt(Archivi.clDati.E_SINGOLO_SERVIZIO.T), Double.NegativeInfinity))
            End If
        End If

        ' The total row divides the full delivered energy. It uses the same flags as the service
        ' blocks, so the model total equals the sum of the model values computed for them.
        ' Example: 10,000 delivered with consumo0 10 gives 1,000 units; with mediaService 0.9 the
        ' model cost is 900.
        VALORE_Medio_COMFort = Qdel_COMBUSTIBILE / consumo0
        mediaService = VALORE_Medio_COMFort * mediaService

        '*************************************
        If IsDiagnosi Then
            ' The bill total comes from consumoMedioAnnuo with the diagnosis or the project, not
            ' from adding the per-service bill values, so the bill column need not add up across
            ' rows.
            VALORE_Medio_tailored = pBolletta.consumoMedioAnnuo(IstanzaDiagnosi)
        Else
            VALORE_Medio_tailored = pBolletta.consumoMedioAnnuo(Archivi.ClGlobal.prog)
        End If

        ' A positive k means the model uses more than the bills show; this value is stored under
        ' key -1 to mark the total.
        K = (VALORE_Medio_COMFort - VALORE_Medio_tailored) / VALORE_Medio_tailored * 100
        '*************************************

        CoeffK(comb).Add(New KeyValuePair(Of Integer, Double)(-1, K))
        ' Model and bill totals are stored under the same -1 key as the total k, keeping the three
        ' lists aligned.
        pConsumi(comb).Add(New KeyValuePair(Of Integer, Double)(-1, VALORE_Medio_COMFort))
        pBollette(comb).Add(New KeyValuePair(Of Integer, Double)(-1, VALORE_Medio_tailored))

        ' After this call nRiga points at the total row, which the k highlighting below relies on.
        aggiungiRigaCombustibile(My.Resources.Resources.Consumo0, UM_Consumo, VALORE_Medio_COMFort, VALORE_Medio_tailored, K)

        'colora sfondo delle k
        Grid(nRiga, 6).Font.Bold = True   'K riga totale

        ' Only the total row's k is bolded and coloured, in bands on |k|: 10 or more is red with
        ' white text, 5 up to 10 is yellow, below 5 is green with white text. Example: k = −7.5 is
        ' yellow, k = 12 is red, +Infinity is red.
        Select Case True
            Case Math.Abs(K) >= 10
                TERMOLOG.Strumenti.Griglia.Riempimento(Grid, nRiga, 6, System.Drawing.Color.Red)
                Grid(nRiga, 6).TextColor = System.Drawing.Color.White
            Case Math.Abs(K) < 10 AndAlso Math.Abs(K) >= 5
                TERMOLOG.Strumenti.Griglia.Riempimento(Grid, nRiga, 6, System.Drawing.Color.Yellow)
            Case Else
                TERMOLOG.Strumenti.Griglia.Riempimento(Grid, nRiga, 6, System.Drawing.Color.Green)
                Grid(nRiga, 6).TextColor = System.Drawing.Color.White
        End Select

        ' Cost row: the model cost is model consumption times mediaService, and the bill cost
        ' comes from CostoMedioAnnuo. k is passed as PositiveInfinity so its cell shows "-".
        If IsDiagnosi Then
            aggiungiRigaCombustibile(My.Resources.Resources.Costo0, "€", mediaService,
                                     pBolletta.CostoMedioAnnuo(IstanzaDiagnosi), Double.PositiveInfinity)
        Else
            aggiungiRigaCombustibile(My.Resources.Resources.Costo0, "€", mediaService,
                                     pBolletta.CostoMedioAnnuo(Archivi.ClGlobal.prog), Double.PositiveInfinity)
        End If

        Tabella_Chiusura()
        ' Restores the column count lowered before the title, so later tables use all seven
        ' columns.
        nColonne += 1

    End Sub
    ''' <summary>
    ''' Envelope tables for heating, cooling and domestic hot water, each listing the standard-run
    ''' and tailored-run values with a legend text. Energy figures are divided by 3.6 to give the
    ''' kWh named in the unit column; a stored 36,000 shows as 10,000.
    ''' </summary>
    Private Sub CreaTabelleInvolucro()
        On Error Resume Next

        ' Both outputs are read on every row, so the method stops when either one is missing.
        If outCertificazione Is Nothing OrElse outTAILORED Is Nothing Then Exit Sub
        TitoloTabella(My.Resources.Resources.Fabbisogni_di_energia_termica_)

        Tabella_Intestazione(False)
        aggiungiRiga(My.Resources.Resources.Durata, My.Resources.Resources.giorni, outCertificazione.ggTotaliRiscaldamento, outTAILORED.ggTotaliRiscaldamento, "Durata della stagione di riscaldamento")
        aggiungiRiga("QH,tr", UM_KWH, outCertificazione.Qh_tr / 3.6, outTAILORED.Qh_tr / 3.6, "Energia termica scambiata per trasmissione")
        aggiungiRiga("QH,ve", UM_KWH, outCertificazione.Qh_ve / 3.6, outTAILORED.Qh_ve / 3.6, "Energia termica scambiata per ventilazione")
        aggiungiRiga("Qsol,e", UM_KWH, outCertificazione.Qsol_e_H / 3.6, outTAILORED.Qsol_e_H / 3.6, "Apporti solari sulle strutture opache")
        aggiungiRiga("Qsol,i", UM_KWH, outCertificazione.Qsol_i_H / 3.6, outTAILORED.Qsol_i_H / 3.6, "Apporti solari sulle strutture trasparenti")
        aggiungiRiga("Qi", UM_KWH, outCertificazione.Qi_H / 3.6, outTAILORED.Qi_H / 3.6, "Energia dovuta agli apporti interni")
        aggiungiRiga("QH,nd", UM_KWH, outCertificazione.qhnd / 3.6, outTAILORED.qhnd / 3.6, "Fabbisogno ideale di energia termica utile")
        Tabella_Chiusura()

        TitoloTabella(My.Resources.Resources.Fabbisogni_di_energia_termica_0)
        Tabella_Intestazione(False)
        ' Cooling days are clamped so that heating plus cooling never exceeds 365; for example,
        ' 200 heating and 180 cooling days become 200 and 165. The clamp writes back into the
        ' loaded outputs, so later reads of ggTotaliRaffrescamento see the clamped value.
        If outCertificazione.ggTotaliRaffrescamento + outCertificazione.ggTotaliRiscaldamento > 365 Then
            outCertificazione.ggTotaliRaffrescamento = 365 - outCertificazione.ggTotaliRiscaldamento
        End If


        If outTAILORED.ggTotaliRaffrescamento + outTAILORED.ggTotaliRiscaldamento > 365 Then
            outTAILORED.ggTotaliRaffrescamento = 365 - outTAILORED.ggTotaliRiscaldamento
        End If

        aggiungiRiga(My.Resources.Resources.Durata, My.Resources.Resources.giorni, outCertificazione.ggTotaliRaffrescamento, outTAILORED.ggTotaliRaffrescamento, "Durata della stagione di raffrescamento")

        aggiungiRiga("QC,tr", UM_KWH, outCertificazione.Qc_tr / 3.6, outTAILORED.Qc_tr / 3.6, "Energia termica scambiata per trasmissione")
        aggiungiRiga("QC,ve", UM_KWH, outCertificazione.Qc_ve / 3.6, outTAILORED.Qc_ve / 3.6, "Energia termica scambiata per ventilazione")
        aggiungiRiga("Qsol,e", UM_KWH, outCertificazione.Qsol_e_C / 3.6, outTAILORED.Qsol_e_C / 3.6, "Apporti solari sulle strutture opache")
        aggiungiRiga("Qsol,i", UM_KWH, outCertificazione.Qsol_i_C / 3.6, outTAILORED.Qsol_i_C / 3.6, "Apporti solari sulle strutture trasparenti")
        aggiungiRiga("Qi", UM_KWH, outCertificazione.Qi_C / 3.6, outTAILORED.Qi_C / 3.6, "Energia dovuta agli apporti interni")
        aggiungiRiga("QC,nd", UM_KWH, outCertificazione.qcnd / 3.6, outTAILORED.qcnd / 3.6, "Fabbisogno ideale di energia termica utile")

        Tabella_Chiusura()

        TitoloTabella(My.Resources.Resources.Fabbisogni_di_energia_termica_1)
        Tabella_Intestazione(False)
        aggiungiRiga("Qh,W", UM_KWH, outCertificazione.Qhw / 3.6, outTAILORED.Qhw / 3.6, "Fabbisogno ideale di energia termica utile")
        Tabella_Chiusura()


    End Sub

    ''' <summary>
    ''' Adds one table per service the diagnosis says the building has, in the order H, C, W, V, L,
    ''' T, then the global table, which is always added. IstanzaDiagnosi is used without a check
    ''' because CreazioneTabelle calls this method only in diagnosis mode.
    ''' </summary>
    Private Sub CreaTabelleImpianti()
        On Error Resume Next
        If outCertificazione Is Nothing OrElse outTAILORED Is Nothing Then Exit Sub
        If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then
            TitoloTabella(My.Resources.Resources.RISCALDAMENTO_fabbisogni_di_en)
            CreaTabelleImpianto(E_TABELLA.impianto_H)
        End If
        If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            TitoloTabella(My.Resources.Resources.RAFFRESCAMENTO_fabbisogni_di_e)
            CreaTabelleImpianto(E_TABELLA.impianto_C)
        End If
        If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then
            TitoloTabella(My.Resources.Resources.ACS_fabbisogni_di_energia_prim)
            CreaTabelleImpianto(E_TABELLA.impianto_W)
        End If
        If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then
            TitoloTabella(My.Resources.Resources.VENTILAZIONE_fabbisogni_di_ene)
            CreaTabelleImpianto(E_TABELLA.impianto_V)
        End If
        If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then
            TitoloTabella(My.Resources.Resources.ILLUMINAZIONE_fabbisogni_di_en)
            CreaTabelleImpianto(E_TABELLA.impianto_L)
        End If
        If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then
            TitoloTabella(My.Resources.Resources.TRASPORTO_fabbisogni_di_energi)
            CreaTabelleImpianto(E_TABELLA.impianto_T)
        End If

        TitoloTabella(My.Resources.Resources.Energia_primaria_globale_ed_ef)
        CreaTabelleImpianto(E_TABELLA.impianto_GL)

    End Sub


    ''' <summary>
    ''' Maps the table to a service letter for the row labels and to the service that GetValore
    ''' reads. For impianto_GL the service stays 0 and globale makes GetValore ignore it. Each row
    ''' shows the standard output in column 4 and the tailored output in column 5.
    ''' </summary>
    Private Sub CreaTabelleImpianto(ByVal qualeTabella As E_TABELLA)
        On Error Resume Next
        Dim testoTAbella As String = String.Empty
        Dim singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO = 0
        Dim globale As Boolean = False

        Select Case qualeTabella
            Case E_TABELLA.impianto_H
                testoTAbella = "H"
                singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H
            Case E_TABELLA.impianto_C
                testoTAbella = "C"
                singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.C
            Case E_TABELLA.impianto_W
                testoTAbella = "W"
                singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.W
            Case E_TABELLA.impianto_L
                testoTAbella = "L"
                singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.L
            Case E_TABELLA.impianto_V
                testoTAbella = "V"
                singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.V
            Case E_TABELLA.impianto_T
                testoTAbella = "T"
                singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.T
            Case E_TABELLA.impianto_GL
                testoTAbella = "gl"
                globale = True
        End Select

        Dim SDF As Double
        Dim sdf_tailored As Double

        Tabella_Intestazione(False)

        '*******************ENERGIA PRIMARIA RINNOVABILE**********************
        SDF = GetValore(E_RIGA.Qp_ren,
                        singoloServizio, globale, outCertificazione)
        sdf_tailored = GetValore(E_RIGA.Qp_ren,
                        singoloServizio, globale, outTAILORED)
        aggiungiRiga(String.Format("Qp{0},ren", testoTAbella), UM_KWH, SDF, sdf_tailored, "Energia primaria rinnovabile")

        '*******************ENERGIA PRIMARIA NON RINNOVABILE**********************
        SDF = GetValore(E_RIGA.Qp_nren,
                        singoloServizio, globale, outCertificazione)
        sdf_tailored = GetValore(E_RIGA.Qp_nren,
                        singoloServizio, globale, outTAILORED)
        aggiungiRiga(String.Format("Qp{0},nren", testoTAbella), UM_KWH, SDF, sdf_tailored, "Energia primaria non rinnovabile")

        '*******************ENERGIA PRIMARIA TOTALE**********************
        SDF = GetValore(E_RIGA.Qp_tot,
                        singoloServizio, globale, outCertificazione)
        sdf_tailored = GetValore(E_RIGA.Qp_tot,
                        singoloServizio, globale, outTAILORED)
        aggiungiRiga(String.Format("Qp{0},tot", testoTAbella), UM_KWH, SDF, sdf_tailored, "Energia primaria totale")

        '*******************INDICE PRESTAZIONE RINNOVABILE**********************
        SDF = GetValore(E_RIGA.EP_ren,
                        singoloServizio, globale, outCertificazione)
        sdf_tailored = GetValore(E_RIGA.EP_ren,
                        singoloServizio, globale, outTAILORED)
        aggiungiRiga(String.Format("EP{0},ren", testoTAbella), UM_KWHm2, SDF, sdf_tailored, "Indice di prestazione rinnovabile")


        '*******************INDICE PRESTAZIONE NON RINNOVABILE**********************
        SDF = GetValore(E_RIGA.EP_nren,
                        singoloServizio, globale, outCertificazione)
        sdf_tailored = GetValore(E_RIGA.EP_nren,
                        singoloServizio, globale, outTAILORED)
        aggiungiRiga(String.Format("EP{0},nren", testoTAbella), UM_KWHm2, SDF, sdf_tailored, "Indice di prestazione non rinnovabile")

        '*******************INDICE PRESTAZIONE TOTALE**********************
        SDF = GetValore(E_RIGA.EP_tot,
                        singoloServizio, globale, outCertificazione)
        sdf_tailored = GetValore(E_RIGA.EP_tot,
                        singoloServizio, globale, outTAILORED)
        aggiungiRiga(String.Format("EP{0},tot", testoTAbella), UM_KWHm2, SDF, sdf_tailored, "Indice di prestazione totale")


        ' The efficiency row appears only for heating, cooling and hot water; GetValore returns 0
        ' for the other services in any case.
        Select Case qualeTabella
            Case E_TABELLA.impianto_H, E_TABELLA.impianto_C, E_TABELLA.impianto_W
                '*******************RENDIMENTO GLOBALE MEDIO STAGIONALE ACS,C,H**********************
                SDF = GetValore(E_RIGA.eta,
                                singoloServizio, globale, outCertificazione)
                sdf_tailored = GetValore(E_RIGA.eta,
                                singoloServizio, globale, outTAILORED)
                aggiungiRiga(String.Format("η{0}", testoTAbella), "-", SDF, sdf_tailored, "Rendimento medio globale stagionale")
        End Select

        '*******************QUOTA DI ENERGIA RINNOVABILE**********************
        SDF = GetValore(E_RIGA.QR,
                        singoloServizio, globale, outCertificazione)
        sdf_tailored = GetValore(E_RIGA.QR,
                        singoloServizio, globale, outTAILORED)
        aggiungiRiga(String.Format("QR,{0}", testoTAbella), "%", SDF,
                     sdf_tailored, "Quota di energia rinnovabile")

        ' The CO2 emissions row appears only in the global table and is read directly from the two
        ' outputs.
        If qualeTabella = E_TABELLA.impianto_GL Then
            SDF = outCertificazione.CO2_gl
            sdf_tailored = outTAILORED.CO2_gl
            aggiungiRiga("Emissioni CO2", "kg/m²", SDF,
                     sdf_tailored, "")
        End If

        Tabella_Chiusura()

    End Sub

    ''' <summary>
    ''' Titles span from column 2 to the current nColonne, so a fuel table's title stops at column
    ''' 6.
    ''' </summary>
    Protected Overloads Sub TitoloTabella(ByVal SoggettoTabella As String)
        MyBase.TitoloTabella(SoggettoTabella, 2, nColonne)
    End Sub

    Private pBordo As GridBorder
    ''' <summary>
    ''' Builds one shared border on first use and returns the same instance on later calls.
    ''' </summary>
    Private Function getBordo() As GridBorder
        If pBordo Is Nothing Then
            pBordo = New GridBorder(CType(6, GridBorderStyle), Color.Silver)
        End If
        Return pBordo
    End Function


    ''' <summary>
    ''' Writes the header row. Non-fuel tables merge columns 6 and 7 and put the legend heading
    ''' there; fuel tables keep column 6 for k. The loop runs to nColonne, which is 6 during a fuel
    ''' table, so column 7 is never written.
    ''' </summary>
    Public Overloads Sub Tabella_Intestazione(ByVal combustibile As Boolean)
        On Error Resume Next
        Tabella_Intestazione()
        If Not combustibile Then
            CoveredRanges(nRiga, 6, nRiga, 7)
        End If

        For i As Integer = 2 To nColonne
            Select Case i
                Case 2
                    Grid(nRiga, i).Text = ""
                Case 3
                    Grid(nRiga, i).Text = My.Resources.Resources.Um
                Case 4
                    Grid(nRiga, i).Text = CStr(IIf(combustibile, "Condizioni operative", "Condizioni standard"))
                Case 5
                    Grid(nRiga, i).Text = CStr(IIf(combustibile, "Condizioni effettive", "Condizioni tailored"))
                Case 6
                    Grid(nRiga, i).Text = CStr(IIf(combustibile, "Indice k", My.Resources.Resources.Legenda0))
            End Select
        Next


    End Sub

    ''' <summary>
    ''' Second header line naming each column's source: model, bills and, in column 6, the rest of
    ''' the k heading. It applies the same 6–7 merge rule as Tabella_Intestazione.
    ''' </summary>
    Public Overloads Sub Tabella_SottoIntestazione(ByVal combustibile As Boolean)
        On Error Resume Next
        Tabella_SottoIntestazione()
        If Not combustibile Then
            CoveredRanges(nRiga, 6, nRiga, 7)
        End If

        For i As Integer = 2 To nColonne
            Select Case i
                Case 2
                    Grid(nRiga, i).Text = ""
                Case 3
                    Grid(nRiga, i).Text = ""
                Case 4
                    Grid(nRiga, i).Text = "(modello)"
                Case 5
                    Grid(nRiga, i).Text = "(bollette)"
                Case 6
                    Grid(nRiga, i).Text = "di calibrazione"
            End Select


        Next

    End Sub


    Private Sub RiempiK_Combustibile(ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        Dim c As Color = Color.FromArgb(50, Archivi.clDati.getColoreServizio(singoloServizio))


    End Sub

    ''' <summary>
    ''' Adds a fuel row with two-decimal figures; an infinite k (a bill value of 0, or the cost row)
    ''' prints "-" instead of a percentage. Borders run over columns 2 to 6 only, matching the
    ''' narrowed fuel table.
    ''' </summary>
    Private Sub aggiungiRigaCombustibile(ByVal testo As String, ByVal um As String,
                              ByVal sdf As Double, ByVal tailored As Double, ByVal k As Double)
        aggiungiRiga()
        Grid(nRiga, 2).Text = "  " + testo
        Grid(nRiga, 3).Text = um

        ' "N2" uses the current culture's group and decimal separators; for example, 1234.5
        ' becomes "1,234.50" under an English culture.
        Grid(nRiga, 4).Text = sdf.ToString("N2") + "  "
        Grid(nRiga, 5).Text = tailored.ToString("N2") + "  "
        Grid(nRiga, 6).Text = CStr(IIf(Double.IsInfinity(k), "-", k.ToString("N2") + " % "))


        For i As Short = E_COLONNA.VARIABILE To E_COLONNA.K
            If i = E_COLONNA.VARIABILE Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If
            Grid_Cella_RigaDestraNera(nRiga, i)
            Grid_Cella_RigaSottoGrigia(nRiga, i)
        Next i

    End Sub

    ''' <summary>
    ''' Adds a comparison row for the envelope and plant tables: columns 6 and 7 are merged for the
    ''' left-aligned legend, and borders run to nColonne.
    ''' </summary>
    Public Overloads Sub aggiungiRiga(ByVal testo As String, ByVal um As String,
                               ByVal sdf As Double, ByVal tailored As Double, ByVal legenda As String)
        aggiungiRiga()
        CoveredRanges(nRiga, 6, nRiga, 7)
        Grid(nRiga, 2).Text = "  " + testo
        Grid(nRiga, 3).Text = um
        Grid(nRiga, 4).Text = sdf.ToString("N2") + "  "
        Grid(nRiga, 5).Text = tailored.ToString("N2") + "  "
        Grid(nRiga, 6).Text = "  " + legenda
        Grid(nRiga, 6).HorizontalAlignment = 0

        For i As Short = E_COLONNA.VARIABILE To nColonne
            If i = E_COLONNA.VARIABILE Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If
            Grid_Cella_RigaDestraNera(nRiga, i)
            Grid_Cella_RigaSottoGrigia(nRiga, i)
        Next i

    End Sub

    ''' <summary>
    ''' Total delivered energy of a fuel across the services the building has; each service is added
    ''' only when the diagnosis, or the global project, does not mark it as absent. The flags match
    ''' those in CreaTabellaCombustibile, so this total equals the sum of the per-service values
    ''' used there.
    ''' </summary>
    Public Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA) As Double
        On Error Resume Next
        Dim ris As Double = 0


        If IsDiagnosi Then
            If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            End If
            If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
            End If
            If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.C)
            End If

            If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.L)
            End If
            If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.V)
            End If
            If Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.T)
            End If

        Else
            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            End If
            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
            End If
            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.C)
            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.L)
            End If
            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.V)
            End If
            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
                ris += GetQdel_Combustibile(cosa, Archivi.clDati.E_SINGOLO_SERVIZIO.T)
            End If
        End If
        Return ris

    End Function


    ''' <summary>
    ''' Certification mode reads the dynamic plant calculation; diagnosis mode reads the tailored
    ''' output loaded from XML.
    ''' </summary>
    Private Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO) As Double

        If Not IsDiagnosi Then
            Return GetQdel_CombustibileDyn(cosa, singoloServizio)
        Else
            Return GetQdel_CombustibileMensile(cosa, singoloServizio)
        End If

    End Function

    ''' <summary>
    ''' Sums delivered energy from the plant calculation. Electricity is taken as each unit's
    ''' monthly Qel_ScopertoDaCG values. Other fuels read the building-level calculation when the
    ''' service is centralised, and otherwise add up every unit's per-fuel value. The sum is divided
    ''' by 3.6, like the other energy figures.
    ''' </summary>
    Private Function GetQdel_CombustibileDyn(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO) As Double
        On Error Resume Next

        Dim somma As Double = 0

        If cosa = clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then


            For Each UNITà As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                For j As Short = 0 To 11
                    ' Twelve monthly entries, indices 0 to 11, are added per unit for the chosen
                    ' service.
                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            somma += UNITà.outCG_H_2013.Qel_ScopertoDaCG(j)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            somma += UNITà.outCG_W_2013.Qel_ScopertoDaCG(j)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            somma += UNITà.outCG_C_2013.Qel_ScopertoDaCG(j)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            somma += UNITà.outCG_L_2013.Qel_ScopertoDaCG(j)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            somma += UNITà.outCG_V_2013.Qel_ScopertoDaCG(j)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            somma += UNITà.outCG_T_2013.Qel_ScopertoDaCG(j)
                    End Select
                Next
            Next
        Else
            ' Lighting, ventilation and transport follow the heating centralisation flag; only hot
            ' water and cooling have flags of their own here.
            Dim centralizzato As Boolean = False
            Select Case singoloServizio
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                    centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                    centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                    centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            End Select

            ' A centralised service takes a single building-level value with "=", whereas the
            ' per-unit branch accumulates with "+=".
            If centralizzato Then
                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                        somma = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                        somma = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                        somma = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                End Select

            Else
                For Each UNITà As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            somma += UNITà.out_UnitaCalcoloH_2013.Qdel_i_PerVettore(cosa)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            somma += UNITà.out_UnitaCalcoloW_2013.Qdel_i_PerVettore(cosa)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            somma += UNITà.out_UnitaCalcoloC_2013.Qdel_i_PerVettore(cosa)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            somma += UNITà.out_UnitaCalcoloL_2013.Qdel_i_PerVettore(cosa)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            somma += UNITà.out_UnitaCalcoloV_2013.Qdel_i_PerVettore(cosa)
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            somma += UNITà.out_UnitaCalcoloT_2013.Qdel_i_PerVettore(cosa)
                    End Select
                Next
            End If
        End If
        Return somma / 3.6

    End Function



    ''' <summary>
    ''' Reads the tailored output's delivered energy for a fuel and service. Only electricity has
    ''' values for L, V and T; for other fuels those services, and any unlisted category, leave the
    ''' sum at 0. The result is divided by 3.6, as in the dynamic branch.
    ''' </summary>
    Private Function GetQdel_CombustibileMensile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO) As Double
        On Error Resume Next

        Dim somma As Double = 0

        Select Case cosa
            Case Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_GAS_NATURALE_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_GAS_NATURALE_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_GAS_NATURALE_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_GASOLIO_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_GASOLIO_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_GASOLIO_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.GPL

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_GPL_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_GPL_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_GPL_C
                End Select


            Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_C
                End Select


            Case Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_C
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                        somma = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_L
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                        somma = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_V
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                        somma = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_T
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_TELERISCALDAMENTO_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_TELERISCALDAMENTO_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_TELERISCALDAMENTO_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.CARBONE

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_CARBONE_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_CARBONE_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_CARBONE_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_LIQUIDA_O_GASSOSA

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C
                End Select


            Case Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_C
                End Select


            Case Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        somma = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_H
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        somma = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_W
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        somma = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_C
                End Select
        End Select
        Return somma / 3.6

    End Function


    ''' <summary>
    ''' Returns one row value from the given output. Primary energy figures are divided by 3.6,
    ''' while indices, efficiency and renewable share are returned as stored. With globale set, the
    ''' service is ignored and the global field is returned. An unmatched service leaves the result
    ''' at 0.
    ''' </summary>
    Private Function GetValore(ByVal cosa As E_RIGA, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, ByVal globale As Boolean, ByVal outCert As Archivi.clCertificazione_OUTPUT) As Double
        On Error Resume Next
        Dim ris As Double = 0

        Select Case cosa
            Case E_RIGA.Qp_ren
                If globale Then
                    ' Global values return straight away; the per-service branches set ris and
                    ' fall through to the final Return.
                    Return outCert.Qp_gl_ren / 3.6
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.Qp_H_ren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.Qp_W_ren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.Qp_C_ren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = outCert.Qp_L_ren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = outCert.Qp_V_ren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = outCert.Qp_T_ren / 3.6
                    End Select

                End If

            Case E_RIGA.Qp_nren
                If globale Then
                    Return outCert.Qp_gl_nren / 3.6
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.Qp_H_nren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.Qp_W_nren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.Qp_C_nren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = outCert.Qp_L_nren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = outCert.Qp_V_nren / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = outCert.Qp_T_nren / 3.6
                    End Select

                End If

            Case E_RIGA.Qp_tot
                If globale Then
                    Return outCert.Qp_gl_tot / 3.6
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.Qp_H_tot / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.Qp_W_tot / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.Qp_C_tot / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = outCert.Qp_L_tot / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = outCert.Qp_V_tot / 3.6
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = outCert.Qp_T_tot / 3.6
                    End Select

                End If
            Case E_RIGA.EP_ren
                If globale Then
                    Return outCert.Ep_gl_ren
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.Ep_H_ren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.Ep_W_ren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.Ep_C_ren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = outCert.Ep_L_ren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = outCert.Ep_V_ren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = outCert.Ep_T_ren
                    End Select

                End If

            Case E_RIGA.EP_nren
                If globale Then
                    Return outCert.Ep_gl_nren
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.Ep_H_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.Ep_W_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.Ep_C_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = outCert.Ep_L_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = outCert.Ep_V_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = outCert.Ep_T_nren
                    End Select

                End If

            Case E_RIGA.EP_tot
                If globale Then
                    Return outCert.Ep_gl_tot
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.Ep_H_tot
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.Ep_W_tot
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.Ep_C_tot
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = outCert.Ep_L_tot
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = outCert.Ep_V_tot
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = outCert.Ep_T_tot
                    End Select

                End If
            Case E_RIGA.eta
                If globale Then
                    ' Efficiency has no global value and returns 0, as do lighting, ventilation
                    ' and transport below.
                    Return 0
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.Eta_g_H_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.Eta_g_W_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.Eta_g_C_nren
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = 0
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = 0
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = 0
                    End Select

                End If

            Case E_RIGA.QR
                If globale Then
                    Return outCert.Qrgl
                Else

                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            ris = outCert.QrH
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            ris = outCert.QrW
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            ris = outCert.QrC
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            ris = outCert.QrL
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            ris = outCert.QrV
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            ris = outCert.QrT
                    End Select

                End If
        End Select
        Return ris
    End Function

End Class
