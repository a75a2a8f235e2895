' Builds a read-only Syncfusion grid that compares the calculated energy model with actual
' consumption and shows the calculated energy needs and performance indices for each building
' service. The constructor loads a clCertificazione_OUTPUT from XML in the temp folder, and every
' service figure in GetValore is read from that object. CreazioneTabelle draws the whole grid
' inside BeginUpdate/EndUpdate. It first writes one table per fuel category whose delivered energy
' from GetQdel_Combustibile is non-zero, then one table per service the project has, then a global
' total table. Rows are appended through the base class's aggiungiRiga, and each writer fills the
' current row nRiga, so the order of the calls is the layout. Each table is one or two
' three-column blocks (label, unit, value), bordered by the Apri/Popola/Chiusura helpers.
Imports TERMOLOG.Archivi

''' <summary>
''' The grid, nRiga, nColonne, the progress bar, the project, Edificio, DettagliImpianto and the
''' cell-formatting helpers all come from clGriglia_Base. This class only decides what goes in each
''' row.
''' </summary>
Public Class clGriglia_CalibrazioneModello
    Inherits clGriglia_Base

#Region "Numero di colonne e righe della griglia"

    ''' <summary>
    ''' Grid column indices start at 1. There are two three-column blocks (label, unit, value)
    ''' separated by a spacer, and spacers at both edges. LarghezzaColonne relies on these values
    ''' being consecutive.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1

        VARIABILE_1 = 2
        UM_1 = 3
        VALORE_1 = 4

        SPAZIO_1 = 5

        VARIABILE_2 = 6
        UM_2 = 7
        VALORE_2 = 8

        SPAZIO_FINE = 9
    End Enum

    ''' <summary>
    ''' These values are not grid row numbers. GetValore uses them only as keys to pick which
    ''' quantity to read from outCertificazione.
    ''' </summary>
    Private Enum E_RIGA
        Q_nd = 0
        Qp_ren = 1
        Qp_nren = 2
        Qp_tot = 3

        EP_nd = 4
        EP_ren = 5
        EP_nren = 6
        EP_tot = 7

        eta = 8
        QR = 9
    End Enum

    ''' <summary>
    ''' This value selects which service CreaTabellaServizio draws. impianto_GL sets the global
    ''' flag, so every figure comes from the building-wide totals.
    ''' </summary>
    Private Enum E_TABELLA
        impianto_H = 0
        impianto_C
        impianto_W
        impianto_V
        impianto_L
        impianto_T
        impianto_GL
        combustibili
    End Enum
#End Region

    ''' <summary>
    ''' Absolute energies in the left block use kWh. Per-area indices in the right block use kWh/m².
    ''' </summary>
    Const UM_KWH As String = "kWh"
    Const UM_KWHm2 As String = "kWh/m²"

    ''' <summary>
    ''' This object is loaded once in the constructor and then read by GetValore for every service
    ''' table. It must already be loaded before CreazioneTabelle runs.
    ''' </summary>
    Dim outCertificazione As clCertificazione_OUTPUT

    Public Sub New(ByVal _Edificio As Edificio.Edificio,
                   ByVal _progettoCorrente As clProgetto,
                   ByVal _folderTemp As String,
                   ByVal _Grid As Syncfusion.Windows.Forms.Grid.GridControl,
                   Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)

        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, True, "", True, False, True, False, "", False)

        ' This must match the last E_COLONNA value (SPAZIO_FINE = 9), so that the base grid has
        ' one column for each enum entry.
        nColonne = 9

        ' The output is keyed by the building GUID and the temp folder. CaricaDaXML fills its
        ' fields, which are the values shown later in the Q, Qp, EP, eta and QR rows.
        outCertificazione = New clCertificazione_OUTPUT("", _folderTemp, _Edificio.GUID, False, False, False, False, "", 0, False)
        outCertificazione.CaricaDaXML()
    End Sub

#Region "LARGHEZZA COLONNE"
    ''' <summary>
    ''' All widths are fixed except the closing spacer. That spacer takes what is left of a total
    ''' width of 972, so the grid spans that width whatever the other columns are.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        ' With Resume Next, a width assignment that fails is skipped and the remaining columns are
        ' still set.
        On Error Resume Next

        _Grid.ColWidths(E_COLONNA.SPAZIO_INIZIO) = 8

        _Grid.ColWidths(E_COLONNA.VARIABILE_1) = 100
        _Grid.ColWidths(E_COLONNA.UM_1) = 60
        _Grid.ColWidths(E_COLONNA.VALORE_1) = 100

        _Grid.ColWidths(E_COLONNA.SPAZIO_1) = 40

        _Grid.ColWidths(E_COLONNA.VARIABILE_2) = 100
        _Grid.ColWidths(E_COLONNA.UM_2) = 60
        _Grid.ColWidths(E_COLONNA.VALORE_2) = 100

        ' Worked example: the eight fixed widths add up to 8+100+60+100+40+100+60+100 = 568, so
        ' SPAZIO_FINE gets 972 − 568 = 404.
        Dim ultima As Integer = 972
        ' The loop covers columns 1 to 8 (SPAZIO_INIZIO to VALORE_2) because the enum values are
        ' consecutive. This reads back the widths just set.
        For i As Integer = E_COLONNA.SPAZIO_INIZIO To E_COLONNA.VALORE_2
            ultima = ultima - _Grid.ColWidths(i)
        Next
        ' If the fixed columns ever add up to more than 972, the spacer is clamped to zero instead
        ' of taking a negative width.
        If ultima < 0 Then ultima = 0
        _Grid.ColWidths(E_COLONNA.SPAZIO_FINE) = ultima
    End Sub
#End Region

#Region "CreazioneTabelle"
    ''' <summary>
    ''' This is the single entry point that draws the report. The order of the calls below is the
    ''' top-to-bottom order of the grid, because each helper appends rows after the current nRiga.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next
        ' The progress bar is optional. Its steps are advanced once per section whether or not
        ' that section is actually drawn.
        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 8
        End If

        ' Repainting is suspended while rows are added. Because of Resume Next, execution still
        ' reaches EndUpdate after an error in a section.
        _Grid.BeginUpdate()

        InitGrid()

        AvanzaProgress()

        ' Section titles span columns 2 to 9, from the first label column to the closing spacer.
        TitoloVerde_Commento("CALIBRAZIONE DEL MODELLO", "", 2, 9, True)

        ' Fuel comparison tables come first, before any per-service table.
        CreaTabelleCombustibili()

        AvanzaProgress()

        TitoloVerde_Commento("Climatizzazione invernale", "", 2, 9, True)
        ' Heating is always drawn. Every other service depends on the project flag that says the
        ' building has no such system.
        CreaTabellaServizio(E_TABELLA.impianto_H)

        AvanzaProgress()

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            TitoloVerde_Commento("Climatizzazione estiva", "", 2, 9, True)
            CreaTabellaServizio(E_TABELLA.impianto_C)
        End If

        AvanzaProgress()

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
            TitoloVerde_Commento("Acqua calda sanitaria", "", 2, 9, True)
            CreaTabellaServizio(E_TABELLA.impianto_W)
        End If

        AvanzaProgress()

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            TitoloVerde_Commento("Illuminazione", "", 2, 9, True)
            ' Lighting is drawn before ventilation here. GetQdel_Combustibile checks the services
            ' in a different order, which does not matter there because it only sums them.
            CreaTabellaServizio(E_TABELLA.impianto_L)
        End If

        AvanzaProgress()

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            TitoloVerde_Commento("Ventilazione", "", 2, 9, True)
            CreaTabellaServizio(E_TABELLA.impianto_V)
        End If

        AvanzaProgress()

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            TitoloVerde_Commento("Trasporto", "", 2, 9, True)
            CreaTabellaServizio(E_TABELLA.impianto_T)
        End If

        AvanzaProgress()
        TitoloVerde_Commento("TOTALE", "", 2, 9, True)
        ' The total table is always drawn. Its servizio value is ignored because globale is True.
        CreaTabellaServizio(E_TABELLA.impianto_GL)

        AvanzaProgress()

        _Grid.EndUpdate()
    End Sub

    ''' <summary>
    ''' This loops over every value of clCombustibile.E_CATEGORIA. A category gets a table only when
    ''' its delivered energy summed over the present services is non-zero. An exactly zero sum,
    ''' including one left at zero by a swallowed error, produces no table.
    ''' </summary>
    Private Sub CreaTabelleCombustibili()
        On Error Resume Next
        Dim qdel As Double = 0
        For Each comb As clCombustibile.E_CATEGORIA In [Enum].GetValues(GetType(clCombustibile.E_CATEGORIA))

            qdel = GetQdel_Combustibile(comb)
            If qdel = 0 Then Continue For

            CreaTabellaCombustibile(comb, qdel)
        Next

    End Sub

    ''' <summary>
    ''' Draws one comparison table for a fuel. The rows are theoretical consumption (qdel converted
    ''' with qel), actual consumption from the bill object, theoretical cost (theoretical
    ''' consumption times the average unit cost), actual cost, and the percentage deviation k
    ''' coloured by its size.
    ''' </summary>
    Private Sub CreaTabellaCombustibile(ByVal comb As clCombustibile.E_CATEGORIA, ByVal qdel As Double)
        On Error Resume Next

        Dim titolo As String = String.Empty

        ' A category with no case here keeps an empty title, so its table header shows only the
        ' leading spaces.
        Select Case comb
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                titolo = My.Resources.Gas_naturale
            Case clCombustibile.E_CATEGORIA.Gasolio
                titolo = My.Resources.Gasolio
            Case clCombustibile.E_CATEGORIA.GPL
                titolo = My.Resources.GPL
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                titolo = My.Resources.Olio_Combustibile0
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                titolo = My.Resources.Biomassa_solida
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                titolo = My.Resources.Energia_elettrica_da_rete
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                titolo = My.Resources.Teleriscaldamento
            Case clCombustibile.E_CATEGORIA.Carbone
                titolo = My.Resources.Carbone
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                titolo = My.Resources.Biomassa_liquida_o_gassosa
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                titolo = My.Resources.Rifiuti_solidi_urbani
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                titolo = My.Resources.Teleraffrescamento
        End Select

        aggiungiRiga()
        ' The title row merges the three left-block columns so the fuel name can run across them.
        CoveredRanges(nRiga, E_COLONNA.VARIABILE_1, nRiga, E_COLONNA.VALORE_1)
        ScriviTitoloInCella("   " & titolo, nRiga, E_COLONNA.VARIABILE_1)

        aggiungiRigaPiccola()

        'sovrascritto da informazioniCategoria()
        Dim qel As Double = 0
        Dim costoMedioUnitario As Double = 0
        Dim UMCosto As String = String.Empty

        Dim UMConsumoTeorico As String = String.Empty
        Dim potenzerNEL As Double = 0

        ' Only qel, costoMedioUnitario and UMConsumoTeorico are used below. UMCosto and
        ' potenzerNEL are not read again in this method.
        clCombustibile.informazioniCategoria(comb, qel, UMCosto, costoMedioUnitario, UMConsumoTeorico, potenzerNEL, False, 0)

        ' For grid electricity, the conversion factor is forced to 1. Theoretical consumption then
        ' equals qdel in kWh, whatever informazioniCategoria returned.
        If comb = clCombustibile.E_CATEGORIA.Energia_elettrica Then qel = 1

        ' The bill is looked up by fuel category with an empty second key. Its average annual
        ' consumption and cost are shown as the actual figures.
        Dim i_Bolletta As DIAGNOSI.clBollette = Edificio.GetBolletta(comb, "")

        ' qdel is non-zero here because the caller skips zero categories. A qel of 0 would give
        ' Infinity in Double arithmetic rather than an exception.
        Dim consumoTeorico As Double = qdel / qel
        Dim consumoEffettivo As Double = i_Bolletta.consumoMedioAnnuo

        ' k is positive when actual consumption is below the theoretical one. Example: theoretical
        ' 1000 and actual 900 gives 100 − 90 = 10; actual 1100 gives −10.
        Dim scostamentoPercentuale As Double = 100 - 100 * (consumoEffettivo / consumoTeorico)

        ApriTabella_1()

        aggiungiRiga()
        PopolaRigaTabella_1(My.Resources.Consumo_teorico, UMConsumoTeorico, consumoTeorico)

        aggiungiRiga()
        PopolaRigaTabella_1(My.Resources.Consumo_effettivo, i_Bolletta.UMConsumo, consumoEffettivo)

        aggiungiRiga()
        PopolaRigaTabella_1(My.Resources.Costo_teorico, "€", consumoTeorico * costoMedioUnitario)

        aggiungiRiga()
        PopolaRigaTabella_1(My.Resources.Costo_effettivo, "€", i_Bolletta.CostoMedioAnnuo)

        aggiungiRiga()
        PopolaRigaTabella_1("k", "%", scostamentoPercentuale)
        ' Select Case True takes the first branch that holds. |k| ≥ 10 is red, 5 ≤ |k| < 10 is
        ' yellow, below 5 is green. So k = −10 is red, k = 5 is yellow and k = 3 is green.
        Select Case True
            Case Math.Abs(scostamentoPercentuale) >= 10
                ' Column 4 is VALORE_1, so only the value cell of the k row is coloured.
                TERMOLOG.Strumenti.Griglia.Riempimento(Grid, nRiga, 4, Color.Red)
            Case Math.Abs(scostamentoPercentuale) < 10 AndAlso Math.Abs(scostamentoPercentuale) >= 5
                TERMOLOG.Strumenti.Griglia.Riempimento(Grid, nRiga, 4, Color.Yellow)
            Case Else
                TERMOLOG.Strumenti.Griglia.Riempimento(Grid, nRiga, 4, Color.Green)
        End Select

        ' Draws the black bottom border under the k row, closing the left block.
        ChiusuraTabella_1()

        ' This empty row separates this table from whatever is drawn next.
        aggiungiRiga()

        i_Bolletta = Nothing
    End Sub


    ''' <summary>
    ''' Draws a two-block service table. The left block holds four absolute energies in kWh. The
    ''' right block holds the matching four per-area indices on the same rows, plus two more rows
    ''' for efficiency and QR. The left block is therefore closed after four data rows and the right
    ''' block after six.
    ''' </summary>
    Private Sub CreaTabellaServizio(ByVal qualeTabella As E_TABELLA)
        On Error Resume Next

        aggiungiRiga()
        ' The header row carries two merged titles, one spanning each three-column block.
        CoveredRanges(nRiga, E_COLONNA.VARIABILE_1, nRiga, E_COLONNA.VALORE_1)
        ScriviTitoloInCella("   Fabbisogni energetici", nRiga, E_COLONNA.VARIABILE_1)
        CoveredRanges(nRiga, E_COLONNA.VARIABILE_2, nRiga, E_COLONNA.VALORE_2)
        ScriviTitoloInCella("   Indici di prestazione e rendimenti", nRiga, E_COLONNA.VARIABILE_2)

        aggiungiRigaPiccola()

        '---------------------------------------------------------
        Dim lettera As String = String.Empty
        ' These defaults mean that for impianto_GL, servizio stays H. That value is harmless
        ' because GetValore returns the global figure before looking at servizio.
        Dim servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.H
        Dim globale As Boolean = False
        '---------------------------------------------------------
        Select Case qualeTabella
            Case E_TABELLA.impianto_H
                ' The letter is inserted into the row labels, for example "QpH,ren" or "EPH,nd".
                ' For the total table it becomes "Qpgl,tot".
                lettera = "H"
                servizio = clDati.E_SINGOLO_SERVIZIO.H
            Case E_TABELLA.impianto_C
                lettera = "C"
                servizio = clDati.E_SINGOLO_SERVIZIO.C
            Case E_TABELLA.impianto_W
                lettera = "W"
                servizio = clDati.E_SINGOLO_SERVIZIO.W
            Case E_TABELLA.impianto_L
                lettera = "L"
                servizio = clDati.E_SINGOLO_SERVIZIO.L
            Case E_TABELLA.impianto_V
                lettera = "V"
                servizio = clDati.E_SINGOLO_SERVIZIO.V
            Case E_TABELLA.impianto_T
                lettera = "T"
                servizio = clDati.E_SINGOLO_SERVIZIO.T
            Case E_TABELLA.impianto_GL
                lettera = "gl"
                globale = True
        End Select

        '---------------------------------------------------------
        Dim valore As Double = 0.0
        '---------------------------------------------------------
        ApriTabella_1()
        ' Both openers run before the first aggiungiRiga. They draw a black bottom border on the
        ' current row, which becomes the top edge of both blocks.
        ApriTabella_2()

        aggiungiRiga()

        ' Each row fills the left block with a Q value and the right block with the matching EP
        ' value. For the total table, the nd rows are 0 because GetValore returns 0 for global
        ' Q_nd and EP_nd.
        valore = GetValore(E_RIGA.Q_nd, servizio, globale)
        PopolaRigaTabella_1(String.Format("Q{0},nd", lettera), UM_KWH, valore)
        valore = GetValore(E_RIGA.EP_nd, servizio, globale)
        PopolaRigaTabella_2(String.Format("EP{0},nd", lettera), UM_KWHm2, valore)

        aggiungiRiga()
        valore = GetValore(E_RIGA.Qp_ren, servizio, globale)
        PopolaRigaTabella_1(String.Format("Qp{0},ren", lettera), UM_KWH, valore)
        valore = GetValore(E_RIGA.EP_ren, servizio, globale)
        PopolaRigaTabella_2(String.Format("EP{0},ren", lettera), UM_KWHm2, valore)

        aggiungiRiga()
        valore = GetValore(E_RIGA.Qp_nren, servizio, globale)
        PopolaRigaTabella_1(String.Format("Qp{0},nren", lettera), UM_KWH, valore)
        valore = GetValore(E_RIGA.EP_nren, servizio, globale)
        PopolaRigaTabella_2(String.Format("EP{0},nren", lettera), UM_KWHm2, valore)

        aggiungiRiga()
        valore = GetValore(E_RIGA.Qp_tot, servizio, globale)
        PopolaRigaTabella_1(String.Format("Qp{0},tot", lettera), UM_KWH, valore)
        valore = GetValore(E_RIGA.EP_tot, servizio, globale)
        PopolaRigaTabella_2(String.Format("EP{0},tot", lettera), UM_KWHm2, valore)

        ' The left block ends after the Qp tot row. The rows below fill only the right block, so
        ' the left cells on those rows stay empty.
        ChiusuraTabella_1()

        '---------------------------------------------------------------------------------------

        aggiungiRiga()
        valore = GetValore(E_RIGA.eta, servizio, globale)
        ' The efficiency row has no unit, shown as "-". GetValore gives 0 for lighting,
        ' ventilation, transport and the total.
        PopolaRigaTabella_2(String.Format("η{0}", lettera), "-", valore)

        aggiungiRiga()
        valore = GetValore(E_RIGA.QR, servizio, globale)
        ' QR is labelled as a percentage. The value from outCertificazione is shown as read,
        ' without scaling.
        PopolaRigaTabella_2(String.Format("QR,{0}", lettera), "%", valore)

        ChiusuraTabella_2()

        ' This trailing empty row separates the table from the next section title.
        aggiungiRiga()
    End Sub

    ''' <summary>
    ''' Fills the left block of the current row. The value is formatted with N2 (group separators
    ''' and two decimals in the current culture). A black border is drawn on the left of the first
    ''' cell only and on the right of every cell, so the three cells read as one bordered block.
    ''' Each cell gets a grey bottom line as the row divider.
    ''' </summary>
    Private Sub PopolaRigaTabella_1(ByVal testo As String, ByVal um As String, ByVal valore As Double)
        On Error Resume Next

        Grid(nRiga, E_COLONNA.VARIABILE_1).Text = testo
        Grid(nRiga, E_COLONNA.VARIABILE_1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA.UM_1).Text = um
        Grid(nRiga, E_COLONNA.UM_1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Grid(nRiga, E_COLONNA.VALORE_1).Text = valore.ToString("N2")

        ' The Int16 counter walks enum values 2 to 4, which are the three left-block columns.
        For colonna As Int16 = E_COLONNA.VARIABILE_1 To E_COLONNA.VALORE_1

            If colonna = E_COLONNA.VARIABILE_1 Then Grid_Cella_RigaSinistraNera(nRiga, colonna)

            Grid_Cella_RigaDestraNera(nRiga, colonna)
            Grid_Cella_RigaSottoGrigia(nRiga, colonna)

        Next
    End Sub

    ''' <summary>
    ''' Opening a block is the same as closing one: it draws a black bottom border on the current
    ''' row. It must be called before the first data row is added, so that the line lands above the
    ''' table.
    ''' </summary>
    Private Sub ApriTabella_1()
        ChiusuraTabella_1()
    End Sub

    ''' <summary>
    ''' Draws a black bottom line under all three left-block cells of the current row. Called after
    ''' the last data row, this is the table's lower edge.
    ''' </summary>
    Private Sub ChiusuraTabella_1()
        On Error Resume Next
        For Colonna As Int16 = E_COLONNA.VARIABILE_1 To E_COLONNA.VALORE_1
            Grid_Cella_RigaSottoNera(nRiga, Colonna)
        Next
    End Sub


    ''' <summary>
    ''' Same layout as PopolaRigaTabella_1, applied to the right block (columns 6 to 8).
    ''' </summary>
    Private Sub PopolaRigaTabella_2(ByVal testo As String, ByVal um As String, ByVal valore As Double)
        On Error Resume Next

        Grid(nRiga, E_COLONNA.VARIABILE_2).Text = testo
        Grid(nRiga, E_COLONNA.VARIABILE_2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA.UM_2).Text = um
        Grid(nRiga, E_COLONNA.UM_2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Grid(nRiga, E_COLONNA.VALORE_2).Text = valore.ToString("N2")

        For colonna As Int16 = E_COLONNA.VARIABILE_2 To E_COLONNA.VALORE_2

            If colonna = E_COLONNA.VARIABILE_2 Then Grid_Cella_RigaSinistraNera(nRiga, colonna)

            Grid_Cella_RigaDestraNera(nRiga, colonna)
            Grid_Cella_RigaSottoGrigia(nRiga, colonna)

        Next
    End Sub

    ''' <summary>
    ''' This only works as an opener when called before aggiungiRiga, just like ApriTabella_1.
    ''' </summary>
    Private Sub ApriTabella_2()
        ChiusuraTabella_2()
    End Sub

    ''' <summary>
    ''' Draws the black lower edge under the right block of the current row.
    ''' </summary>
    Private Sub ChiusuraTabella_2()
        On Error Resume Next
        For Colonna As Int16 = E_COLONNA.VARIABILE_2 To E_COLONNA.VALORE_2
            Grid_Cella_RigaSottoNera(nRiga, Colonna)
        Next
    End Sub
#End Region

#Region "calcolo QDEL per ogni combustibile"
    ''' <summary>
    ''' Totals the delivered energy of one fuel across services. Heating is always counted. The
    ''' other services are counted only when the project says the building has that system, using
    ''' the same flags that decide which service tables CreazioneTabelle draws.
    ''' </summary>
    Private Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA) As Double
        On Error Resume Next
        Dim qdel As Double = 0

        qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.H)

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
            qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.W)
        End If
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.C)
        End If
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.L)
        End If
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.V)
        End If
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.T)
        End If

        Return qdel
    End Function

    ''' <summary>
    ''' Delivered energy of one fuel for one service. For grid electricity, it sums the twelve
    ''' monthly Qel_ScopertoDaCG values (k = 0 to 11) of every unit. For other fuels, it takes
    ''' either the centralised calculation unit's value or the sum over all units, depending on
    ''' whether that service is centralised.
    ''' </summary>
    Private Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double
        On Error Resume Next
        Dim qdel As Double = 0

        If cosa = clCombustibile.E_CATEGORIA.Energia_elettrica Then

            For Each unImmobiliare As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari

                For k As Int16 = 0 To 11

                    Select Case singoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            qdel += unImmobiliare.outCG_H_2013.Qel_ScopertoDaCG(k)
                        Case clDati.E_SINGOLO_SERVIZIO.W
                            qdel += unImmobiliare.outCG_W_2013.Qel_ScopertoDaCG(k)
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            qdel += unImmobiliare.outCG_C_2013.Qel_ScopertoDaCG(k)
                        Case clDati.E_SINGOLO_SERVIZIO.L
                            qdel += unImmobiliare.outCG_L_2013.Qel_ScopertoDaCG(k)
                        Case clDati.E_SINGOLO_SERVIZIO.V
                            qdel += unImmobiliare.outCG_V_2013.Qel_ScopertoDaCG(k)
                        Case clDati.E_SINGOLO_SERVIZIO.T
                            qdel += unImmobiliare.outCG_T_2013.Qel_ScopertoDaCG(k)
                    End Select

                Next

            Next

        Else
            'dipende se c'è il centralizzato oppure no
            Dim bCentralizzato As Boolean = False
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    ' Centralisation is read from ClGlobal.edificio, not from the Edificio passed
                    ' to the constructor. Lighting, ventilation and transport all reuse the
                    ' heating flag.
                    bCentralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case clDati.E_SINGOLO_SERVIZIO.W
                    bCentralizzato = ClGlobal.edificio.CENTRALIZZATO_ACS
                Case clDati.E_SINGOLO_SERVIZIO.C
                    bCentralizzato = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
                Case clDati.E_SINGOLO_SERVIZIO.L
                    bCentralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case clDati.E_SINGOLO_SERVIZIO.V
                    bCentralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case clDati.E_SINGOLO_SERVIZIO.T
                    bCentralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            End Select

            ' When centralised, qdel is assigned rather than accumulated, because there is a
            ' single building-wide calculation unit for the service.
            If bCentralizzato Then
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        qdel = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        qdel = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        qdel = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        qdel = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        qdel = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        qdel = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                End Select

            Else
                ' In the non-centralised case, every unit of DettagliImpianto contributes its own
                ' per-fuel delivered energy.
                For Each unImmobiliare As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari

                    Select Case singoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            qdel += unImmobiliare.out_UnitaCalcoloH_2013.Qdel_i_PerVettore(cosa)
                        Case clDati.E_SINGOLO_SERVIZIO.W
                            qdel += unImmobiliare.out_UnitaCalcoloW_2013.Qdel_i_PerVettore(cosa)
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            qdel += unImmobiliare.out_UnitaCalcoloC_2013.Qdel_i_PerVettore(cosa)
                        Case clDati.E_SINGOLO_SERVIZIO.L
                            qdel += unImmobiliare.out_UnitaCalcoloL_2013.Qdel_i_PerVettore(cosa)
                        Case clDati.E_SINGOLO_SERVIZIO.V
                            qdel += unImmobiliare.out_UnitaCalcoloV_2013.Qdel_i_PerVettore(cosa)
                        Case clDati.E_SINGOLO_SERVIZIO.T
                            qdel += unImmobiliare.out_UnitaCalcoloT_2013.Qdel_i_PerVettore(cosa)
                    End Select

                Next
            End If

        End If

        ' The division by 3.6 applies to both branches. The result is the kWh-scale figure that
        ' CreaTabellaCombustibile divides by qel.
        Return qdel / 3.6
    End Function
#End Region

#Region "Getvalore"
    ''' <summary>
    ''' Returns the figure for one row of a service table. The outer Select picks the quantity and
    ''' the inner Select picks the service. When globale is True, each case returns the
    ''' building-wide value at once: 0 for Q_nd, EP_nd and eta. Q and Qp values are divided by 3.6
    ''' to match the kWh label. The Ep, eta and QR fields are returned as stored.
    ''' </summary>
    Private Function GetValore(ByVal cosa As E_RIGA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal globale As Boolean) As Double
        On Error Resume Next
        Dim rValore As Double = 0

        Select Case cosa
            Case E_RIGA.Q_nd
                ' The total table has no building-wide need value, so this row shows 0.00.
                If globale Then Return 0
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Qhnd / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Qhw / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Qcnd / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Qlnd / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Qvnd / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Qtnd / 3.6
                End Select

            Case E_RIGA.Qp_ren
                ' The global primary energies get the same 3.6 division as the per-service ones.
                If globale Then Return outCertificazione.Qp_gl_ren / 3.6
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Qp_H_ren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Qp_W_ren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Qp_C_ren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Qp_L_ren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Qp_V_ren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Qp_T_ren / 3.6
                End Select

            Case E_RIGA.Qp_nren
                If globale Then Return outCertificazione.Qp_gl_nren / 3.6
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Qp_H_nren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Qp_W_nren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Qp_C_nren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Qp_L_nren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Qp_V_nren / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Qp_T_nren / 3.6
                End Select

            Case E_RIGA.Qp_tot
                If globale Then Return outCertificazione.Qp_gl_tot / 3.6
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Qp_H_tot / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Qp_W_tot / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Qp_C_tot / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Qp_L_tot / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Qp_V_tot / 3.6
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Qp_T_tot / 3.6
                End Select

            ' The need index is computed here rather than read. It divides the kWh need by the
            ' heating net area SNetta_H for every service. Example: Qhnd = 36000 gives 10000 kWh,
            ' and with SNetta_H = 100 that is 100 kWh/m². A zero area would give Infinity or NaN,
            ' not an exception.
            Case E_RIGA.EP_nd
                If globale Then Return 0
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Qhnd / 3.6 / outCertificazione.SNetta_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Qhw / 3.6 / outCertificazione.SNetta_H
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Qcnd / 3.6 / outCertificazione.SNetta_H
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Qlnd / 3.6 / outCertificazione.SNetta_H
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Qvnd / 3.6 / outCertificazione.SNetta_H
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Qtnd / 3.6 / outCertificazione.SNetta_H
                End Select

            ' The renewable, non-renewable and total indices are taken directly from
            ' outCertificazione, with no 3.6 or area division.
            Case E_RIGA.EP_ren
                If globale Then Return outCertificazione.Ep_gl_ren
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Ep_H_ren
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Ep_W_ren
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Ep_C_ren
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Ep_L_ren
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Ep_V_ren
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Ep_T_ren
                End Select

            Case E_RIGA.EP_nren
                If globale Then Return outCertificazione.Ep_gl_nren
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Ep_H_nren
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Ep_W_nren
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Ep_C_nren
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Ep_L_nren
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Ep_V_nren
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Ep_T_nren
                End Select

            Case E_RIGA.EP_tot
                If globale Then Return outCertificazione.Ep_gl_tot
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Ep_H_tot
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Ep_W_tot
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Ep_C_tot
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.Ep_L_tot
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.Ep_V_tot
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.Ep_T_tot
                End Select

            ' Efficiency uses the non-renewable global efficiency fields. Only heating, hot water
            ' and cooling have one; the other services show 0.
            Case E_RIGA.eta
                If globale Then Return 0
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.Eta_g_H_nren
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.Eta_g_W_nren
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.Eta_g_C_nren
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = 0
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = 0
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = 0
                End Select
            Case E_RIGA.QR
                ' For the total table, the global QR field is returned unchanged.
                If globale Then Return outCertificazione.Qrgl
                '****************************************
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        rValore = outCertificazione.QrH
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        rValore = outCertificazione.QrW
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        rValore = outCertificazione.QrC
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        rValore = outCertificazione.QrL
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        rValore = outCertificazione.QrV
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        rValore = outCertificazione.QrT
                End Select
        End Select

        ' A row key with no case, or a service with no case, leaves rValore at 0, which the grid
        ' shows as 0.00.
        Return rValore
    End Function
#End Region
End Class
