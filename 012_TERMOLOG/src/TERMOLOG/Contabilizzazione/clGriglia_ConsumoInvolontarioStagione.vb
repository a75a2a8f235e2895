' Builds a Syncfusion grid report of each housing unit's involuntary consumption and cost for one
' season, grouped by building. CreazioneTabelle drives the whole layout. It writes an optional
' note and unit-cost table, then for each building of the season an optional fx table, a header,
' one row per unit and a building total. It also accumulates grand totals, hides the columns of
' inactive services, adds a grand total and writes the legend. Every row method writes at the base
' class's shared row cursor nRiga, which RigaTabella and aggiungiRiga advance, so call order fixes
' the layout. Condominio.NuovaNorma picks between values stored on units and buildings and values
' derived from thousandths times the condominium's total involuntary consumption. Each method uses
' On Error Resume Next, so a failing statement is skipped and execution continues with the next
' one.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports TERMOLOG.Contabilizzazione.clGriglia_Base

Namespace TERMOLOG.Contabilizzazione
Public Class clGriglia_ConsumoInvolontarioStagione : Inherits clGriglia_Base

    ''' <summary>
    ''' Season whose buildings are iterated and whose unit costs and totals fill the tables; it is
    ''' assigned once in the constructor.
    ''' </summary>
    Private Stagione As Stagione

    ''' <summary>
    ''' One-based grid column indices, with column 1 as a spacer and a thousandths/consumption/cost
    ''' triple per service (H, W, C). Each triple must stay consecutive because CoveredRanges merges
    ''' from a Millesimi column to its Costo column, and the last value must match nColonne.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        UI = 2
        H_Millesimi = 3
        H_Fabbisogno = 4
        H_Costo = 5
        W_Millesimi = 6
        W_Fabbisogno = 7
        W_Costo = 8
        C_Millesimi = 9
        C_Fabbisogno = 10
        C_Costo = 11
    End Enum

    ''' <summary>
    ''' Passes the condominium and grid to the base class, keeps the season, and sets nColonne to
    ''' 11, the highest E_COLONNA value, which bounds the border loop in RigaTotale.
    ''' </summary>
    Public Sub New(ByVal _Condominio As Archivi.Contabilizzazione.Condominio, ByVal _Grid As Syncfusion.Windows.Forms.Grid.GridControl, ByVal _Stagione As Stagione)
        MyBase.New(_Condominio, _Grid)
        Stagione = _Stagione
        nColonne = 11
    End Sub

    ''' <summary>
    ''' Sets fixed column widths, then sizes the control to 22 plus the widths of the columns not
    ''' hidden at the moment of the call. With all columns visible that is 22 + 8 + 200 + 3 × (60 +
    ''' 80 + 60) = 830. With only the H triple visible it is 22 + 8 + 200 + 200 = 430.
    ''' </summary>
    Protected Overrides Sub LarghezzaColonne()
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        Dim largh As Single
        With Grid
            .Model.ColWidths.SetSize(1, 8) 'spazio iniziale
            .Model.ColWidths.SetSize(E_COLONNA.UI, 200)
            .Model.ColWidths.SetSize(E_COLONNA.H_Millesimi, 60)
            .Model.ColWidths.SetSize(E_COLONNA.H_Fabbisogno, 80)
            .Model.ColWidths.SetSize(E_COLONNA.H_Costo, 60)
            .Model.ColWidths.SetSize(E_COLONNA.W_Millesimi, 60)
            .Model.ColWidths.SetSize(E_COLONNA.W_Fabbisogno, 80)
            .Model.ColWidths.SetSize(E_COLONNA.W_Costo, 60)
            .Model.ColWidths.SetSize(E_COLONNA.C_Millesimi, 60)
            .Model.ColWidths.SetSize(E_COLONNA.C_Fabbisogno, 80)
            .Model.ColWidths.SetSize(E_COLONNA.C_Costo, 60)

            largh = 22
            ' Hidden columns are skipped, so the width reflects the HideCols flags set by
            ' CreazioneTabelle only if that method has already run.
            For nC As Integer = 1 To .ColCount
                If Not Grid.HideCols(nC) Then
                    largh += .ColWidths(nC)
                End If
            Next
            Grid.Width = CInt(largh) 'trovo la dimensione esatta
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the whole report from scratch. Per-building cost totals are written back onto each
    ''' Edificio, and the grand totals are summed locally and passed to RigaTotale.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        Dim nota As String
        ' Grand-total accumulators start at zero, the Visual Basic default for Double, and add one
        ' building per iteration.
        Dim TotMillH, TotMillW, TotMillC As Double
        Dim TotCostoH, TotCostoW, TotCostoC As Double

        ' Base initialisation runs first so the styles and rows written below start from a reset
        ' grid.
        InitGrid()
        '------------------------
        ' STILE GENERALE GRIGLIA
        '------------------------
        Strumenti.Griglia.GrigliaDefaultAlignRight(Grid)
        ' Suspends repainting while many cells are written; it is paired with EndUpdate near the
        ' end of this method.
        Grid.BeginUpdate()
        '------------ 

        '------------ 
        nota = ""
        ' The note about management cost being included in the total is shown only when the UNI
        ' 10200 allocation is off.
        If Not Condominio.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 Then
            nota = "La spesa totale per il prelievo involontario SX,inv comprende anche la quota di spesa gestionale."
        End If
        '------------  
        TitoloneVerde_Commento("SPESA PER PRELIEVO INVOLONTARIO SINGOLA UNITà".ToUpper, nota)
        '------------ 
        If Condominio.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 Then
            ' The unit energy cost table appears only with the UNI 10200 allocation, once before
            ' the building loop.
            TabellaCostiUnitari()
        End If

        '-------------------------------------------------------------------------------------------------------------------
        ' IterATT SUGLI EDIFICI
        '-------------------------------------------------------------------------------------------------------------------
        For Each edi As Edificio In Stagione.Edifici
            TitoloEdificio(edi.Nome)    'scrivo il nome dell'immobile
            '------------ 
            If Condominio.NuovaNorma Then
                If edi.Ripartito Then
                    TabellaFx(edi)
                End If
            End If
            '------------ 
            edi.TotCostoInvH = 0
            edi.TotCostoInvW = 0
            edi.TotCostoInvC = 0
            IntestazioneTabella()

            '-------------------------------------------------------------------------------------------------------------------
            ' IterATT SUI SINGOLI APPARTAMENTI
            '------------------------------------------------------------------------------------------------------------------
            For Each app As Appartamento In edi.Appartamenti
                RigaAppartamento(app)
                '--------------------------------------------------------------------------
                If Condominio.NuovaNorma Then
                    edi.TotCostoInvH += app.Spese.Sp_CLI 'totale costo involontario dell'edificio
                    edi.TotCostoInvW += app.Spese.Sp_ACS
                    edi.TotCostoInvC += app.Spese.Sp_CLE
                Else
                    edi.TotCostoInvH += app.CostoInvH 'totale costo involontario dell'edificio
                    edi.TotCostoInvW += app.CostoInvW
                    edi.TotCostoInvC += app.CostoInvC
                End If
            Next
            ChiusuraTabella()
            '------------ 
            RigaTotaleEdificio(edi)
            aggiungiRiga()

            '----------------------
            ' TOTALE GENERALE
            '----------------------
            TotMillH += edi.MillTotH
            TotMillW += edi.MillTotW
            TotMillC += edi.MillTotC
            '------------ 
            TotCostoH += edi.TotCostoInvH
            TotCostoW += edi.TotCostoInvW
            TotCostoC += edi.TotCostoInvC
            '------------ 
        Next

        ' nascondo le colonne non necessarie
        Grid.HideCols(E_COLONNA.H_Millesimi) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioH
        Grid.HideCols(E_COLONNA.H_Fabbisogno) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioH
        Grid.HideCols(E_COLONNA.H_Costo) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioH
        Grid.HideCols(E_COLONNA.W_Millesimi) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioW
        Grid.HideCols(E_COLONNA.W_Fabbisogno) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioW
        Grid.HideCols(E_COLONNA.W_Costo) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioW
        Grid.HideCols(E_COLONNA.C_Millesimi) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioC
        Grid.HideCols(E_COLONNA.C_Fabbisogno) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioC
        Grid.HideCols(E_COLONNA.C_Costo) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioC
        '------------ 
        If Condominio.Edifici.Count > 1 Then
            RigaTotale(TotMillH, TotMillW, TotMillC, TotCostoH, TotCostoW, TotCostoC)
            aggiungiRiga()
        End If
        '------------ 
        Legenda()
        ' Ends the batched update begun above; Refresh then repaints the control with the final
        ' content.
        Grid.EndUpdate()
        Grid.Refresh()

    End Sub
    ''' <summary>
    ''' Writes a two-row table. The first row is a header with one label per service, each merged
    ''' across that service's three columns. The second row holds the unit cost per kWh for each
    ''' service, or "-" when the service is off. With N4 formatting, a cost of 0.123456 shows as
    ''' 0.1235, with the current culture's decimal separator.
    ''' </summary>
    Private Sub TabellaCostiUnitari()
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        MyBase.IntestazioneTabella()
        Grid(nRiga, E_COLONNA.UI).Text = ""
        ' Merges the three H cells of this row so the label written in H_Millesimi spans the whole
        ' service group.
        CoveredRanges(nRiga, E_COLONNA.H_Millesimi, nRiga, E_COLONNA.H_Costo)
        Grid(nRiga, E_COLONNA.H_Millesimi).Text = "Climatizzazione invernale: cH"
        CoveredRanges(nRiga, E_COLONNA.W_Millesimi, nRiga, E_COLONNA.W_Costo)
        Grid(nRiga, E_COLONNA.W_Millesimi).Text = "Acqua calda sanitaria: cW"
        CoveredRanges(nRiga, E_COLONNA.C_Millesimi, nRiga, E_COLONNA.C_Costo)
        Grid(nRiga, E_COLONNA.C_Millesimi).Text = "Climatizzazione estiva: cC"
        '------------
        RigaTabella()
        Grid(nRiga, E_COLONNA.UI).Text = "Costi unitari dell'energia termica utile"
        Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left
        CoveredRanges(nRiga, E_COLONNA.H_Millesimi, nRiga, E_COLONNA.H_Costo)
        ' IIf is a function that evaluates both arguments, so the cost is formatted even when the
        ' service is off; the flag only decides which text is shown.
        Grid(nRiga, E_COLONNA.H_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, Stagione.c_cli.ToString("N4") & " €/kWh", "-")
        CoveredRanges(nRiga, E_COLONNA.W_Millesimi, nRiga, E_COLONNA.W_Costo)
        Grid(nRiga, E_COLONNA.W_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, Stagione.c_acs.ToString("N4") & " €/kWh", "-")
        CoveredRanges(nRiga, E_COLONNA.C_Millesimi, nRiga, E_COLONNA.C_Costo)
        Grid(nRiga, E_COLONNA.C_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, Stagione.c_cle.ToString("N4") & " €/kWh", "-")
        '------------
        ChiusuraTabella()
        aggiungiRiga()
    End Sub

    ''' <summary>
    ''' Writes the heating-only fx table for one building: usage factor with its classification,
    ''' full-use fraction, and total involuntary heating consumption. The W and C groups are merged
    ''' on every row but left empty.
    ''' </summary>
    Private Sub TabellaFx(ByVal edi As Edificio)
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        MyBase.IntestazioneTabella()
        Grid(nRiga, E_COLONNA.UI).Text = ""
        CoveredRanges(nRiga, E_COLONNA.H_Millesimi, nRiga, E_COLONNA.H_Costo)
        Grid(nRiga, E_COLONNA.H_Millesimi).Text = "Climatizzazione invernale"
        CoveredRanges(nRiga, E_COLONNA.W_Millesimi, nRiga, E_COLONNA.W_Costo)
        CoveredRanges(nRiga, E_COLONNA.C_Millesimi, nRiga, E_COLONNA.C_Costo)
        '------------
        RigaTabella()
        Grid(nRiga, E_COLONNA.UI).Text = "Fattore d'uso fx,uso"
        Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left
        CoveredRanges(nRiga, E_COLONNA.H_Millesimi, nRiga, E_COLONNA.H_Costo)
        Grid(nRiga, E_COLONNA.H_Millesimi).Text = edi.fHUso.ToString("N3")
        ' The threshold is strict. An fHUso of 0.75 shows "0.750 - non piena occupazione", while
        ' exactly 0.8 falls into the else branch and shows "0.800 - normale utilizzazione".
        If edi.fHUso < 0.8 Then
            Grid(nRiga, E_COLONNA.H_Millesimi).Text &= " - non piena occupazione"
        Else
            Grid(nRiga, E_COLONNA.H_Millesimi).Text &= " - normale utilizzazione"
        End If
        CoveredRanges(nRiga, E_COLONNA.W_Millesimi, nRiga, E_COLONNA.W_Costo)
        CoveredRanges(nRiga, E_COLONNA.C_Millesimi, nRiga, E_COLONNA.C_Costo)
        '------------
        RigaTabella()
        Grid(nRiga, E_COLONNA.UI).Text = "Frazione a piena utilizzazione fx,inv"
        Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left
        CoveredRanges(nRiga, E_COLONNA.H_Millesimi, nRiga, E_COLONNA.H_Costo)
        ' The full-use fraction is shown with three decimals, the same format as the usage factor
        ' above.
        Grid(nRiga, E_COLONNA.H_Millesimi).Text = edi.fHinv.ToString("N3")
        CoveredRanges(nRiga, E_COLONNA.W_Millesimi, nRiga, E_COLONNA.W_Costo)
        CoveredRanges(nRiga, E_COLONNA.C_Millesimi, nRiga, E_COLONNA.C_Costo)
        '------------
        RigaTabella()
        Grid(nRiga, E_COLONNA.UI).Text = "Consumo involontario totale [kWh]"
        Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left
        CoveredRanges(nRiga, E_COLONNA.H_Millesimi, nRiga, E_COLONNA.H_Costo)
        ' The building's involuntary heating consumption is shown in kWh with two decimals; it is
        ' the same value RigaTotaleEdificio shows in new-rule mode.
        Grid(nRiga, E_COLONNA.H_Millesimi).Text = edi.QcliINV.ToString("N2")
        CoveredRanges(nRiga, E_COLONNA.W_Millesimi, nRiga, E_COLONNA.W_Costo)
        CoveredRanges(nRiga, E_COLONNA.C_Millesimi, nRiga, E_COLONNA.C_Costo)
        '------------
        ChiusuraTabella()
        aggiungiRiga()
    End Sub
    ''' <summary>
    ''' Extends the base header row with the unit-table column titles; CreazioneTabelle calls it
    ''' once per building before the unit rows.
    ''' </summary>
    Protected Overrides Sub IntestazioneTabella()
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        MyBase.IntestazioneTabella()
        Grid(nRiga, E_COLONNA.UI).Text = "Unità immobiliare"
        Grid(nRiga, E_COLONNA.H_Millesimi).Text = "mH,i"
        Grid(nRiga, E_COLONNA.H_Fabbisogno).Text = "QH,inv [kWh]"
        Grid(nRiga, E_COLONNA.H_Costo).Text = "SH,inv [€]"
        Grid(nRiga, E_COLONNA.W_Millesimi).Text = "mW,i"
        Grid(nRiga, E_COLONNA.W_Fabbisogno).Text = "QW,inv [kWh]"
        Grid(nRiga, E_COLONNA.W_Costo).Text = "SW,inv [€]"
        Grid(nRiga, E_COLONNA.C_Millesimi).Text = "mC,i"
        Grid(nRiga, E_COLONNA.C_Fabbisogno).Text = "QC,inv [kWh]"
        Grid(nRiga, E_COLONNA.C_Costo).Text = "SC,inv [€]"
    End Sub
    ''' <summary>
    ''' Writes one unit row. For each service it shows thousandths (N3), involuntary consumption and
    ''' cost, or "-" when the service is off. In new-rule mode consumption and cost are read from
    ''' the unit. Otherwise consumption is derived, for example Mill_cli 25.5 with Qinv_cli_t 40000
    ''' gives 25.5 × 40000 / 1000 = 1020.00 kWh, and cost comes from CostoInvH/W/C.
    ''' </summary>
    Private Sub RigaAppartamento(ByVal appa As Appartamento)
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        RigaTabella()
        With appa
            Grid(nRiga, E_COLONNA.UI).Text = .Nome
            ' Long unit names are cut with an ellipsis to fit the 200-pixel UI column instead of
            ' wrapping.
            Grid(nRiga, E_COLONNA.UI).Trimming = StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            'canale 1: Riscaldamento
            Grid(nRiga, E_COLONNA.H_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, .Mill_cli.ToString("N3"), "-")
            If Condominio.NuovaNorma Then
                'TUTTI
                Grid(nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, .Q_inv_cli.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.H_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, .Spese.Sp_CLI.ToString("N2"), "-")
            Else
                'DM 142
                Grid(nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, (.Mill_cli * Condominio.Contabilizzazione.Qinv_cli_t / 1000).ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.H_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, .CostoInvH.ToString("N2"), "-")
            End If
            'canale 2: acqua calda sanitaria
            Grid(nRiga, E_COLONNA.W_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Mill_acs.ToString("N3"), "-")
            If Condominio.NuovaNorma Then
                'TUTTI
                Grid(nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Q_inv_acs.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.W_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Spese.Sp_ACS.ToString("N2"), "-")
            Else
                'DM 142
                Grid(nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, (.Mill_acs * Condominio.Contabilizzazione.Qinv_acs_t / 1000).ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.W_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, .CostoInvW.ToString("N2"), "-")
            End If
            'canale 3: raffrescamento
            Grid(nRiga, E_COLONNA.C_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Mill_cle.ToString("N3"), "-")
            If Condominio.NuovaNorma Then
                ' Same mode split as heating and hot water: summer cooling values come from the
                ' unit in new-rule mode, or are derived from Mill_cle otherwise.
                Grid(nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Q_inv_cle.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.C_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Spese.Sp_CLE.ToString("N2"), "-")
            Else
                Grid(nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, (.Mill_cle * Condominio.Contabilizzazione.Qinv_cle_t / 1000).ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.C_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, .CostoInvC.ToString("N2"), "-")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes a building's total row and closes its table. Thousandths use N0. Consumption comes
    ''' from the building's INV fields in new-rule mode, or otherwise from MillTot × total / 1000;
    ''' with MillTotH 1000 and Qinv_cli_t 40000 that gives the full 40000.00. Costs come from the
    ''' TotCostoInv fields summed in CreazioneTabelle.
    ''' </summary>
    Private Sub RigaTotaleEdificio(ByVal edi As Edificio)
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        RigaTabella()
        With edi
            Grid(nRiga, E_COLONNA.UI).Text = "Totale involontario " & .Nome
            Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            Grid(nRiga, E_COLONNA.H_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, .MillTotH.ToString("N0"), "-")
            If Condominio.NuovaNorma Then
                Grid(nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, .QcliINV.ToString("N2"), "-")
            Else
                Grid(nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, (.MillTotH * Condominio.Contabilizzazione.Qinv_cli_t / 1000).ToString("N2"), "-")
            End If
            ' The cost total relies on CreazioneTabelle having zeroed and summed TotCostoInvH just
            ' before this call.
            Grid(nRiga, E_COLONNA.H_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, .TotCostoInvH.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.W_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, .MillTotW.ToString("N0"), "-")
            If Condominio.NuovaNorma Then
                Grid(nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, .QacsINV.ToString("N2"), "-")
            Else
                Grid(nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, (.MillTotW * Condominio.Contabilizzazione.Qinv_acs_t / 1000).ToString("N2"), "-")
            End If
            Grid(nRiga, E_COLONNA.W_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, .TotCostoInvW.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.C_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, .MillTotC.ToString("N0"), "-")
            If Condominio.NuovaNorma Then
                Grid(nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, .QcleINV.ToString("N2"), "-")
            Else
                Grid(nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, (.MillTotC * Condominio.Contabilizzazione.Qinv_cle_t / 1000).ToString("N2"), "-")
            End If
            Grid(nRiga, E_COLONNA.C_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, .TotCostoInvC.ToString("N2"), "-")
        End With
        ChiusuraTabella()
    End Sub

    ''' <summary>
    ''' Writes the bold grand total row across all buildings. Thousandths and costs are the sums
    ''' passed in from CreazioneTabelle. Consumption comes from the season (QcliINV, Qinv_acs_t,
    ''' Qinv_cle_t) in new-rule mode, or otherwise from the condominium-level totals.
    ''' </summary>
    Private Sub RigaTotale(ByVal totMillH As Double, ByVal totMillW As Double, ByVal totMillC As Double, ByVal totCostoH As Double, ByVal totCostoW As Double, ByVal totCostoC As Double)
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        aggiungiRiga()
        ' Bold is applied to the whole row style, so every cell of the row is bold, not only the
        ' label.
        Grid.RowStyles(nRiga).Font.Bold = True
        Grid(nRiga, E_COLONNA.UI).Text = "Totale involontari edifici"
        Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        'totali
        If Condominio.NuovaNorma Then
            Grid(nRiga, E_COLONNA.H_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, totMillH.ToString("N0"), "-")
            ' In new-rule mode the heating column uses Stagione.QcliINV, while the hot water and
            ' cooling columns use the season's Qinv_*_t fields.
            Grid(nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, Stagione.QcliINV.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.H_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, totCostoH.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.W_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, totMillW.ToString("N0"), "-")
            Grid(nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, Stagione.Qinv_acs_t.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.W_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, totCostoW.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.C_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, totMillC.ToString("N0"), "-")
            Grid(nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, Stagione.Qinv_cle_t.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.C_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, totCostoC.ToString("N2"), "-")
        Else
            Grid(nRiga, E_COLONNA.H_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, totMillH.ToString("N0"), "-")
            Grid(nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, Condominio.Contabilizzazione.Qinv_cli_t.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.H_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, totCostoH.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.W_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, totMillW.ToString("N0"), "-")
            Grid(nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, Condominio.Contabilizzazione.Qinv_acs_t.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.W_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, totCostoW.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.C_Millesimi).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, totMillC.ToString("N0"), "-")
            Grid(nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, Condominio.Contabilizzazione.Qinv_cle_t.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.C_Costo).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, totCostoC.ToString("N2"), "-")
        End If
        '------------ 
        For i As Integer = 2 To nColonne
            If Not Grid.HideCols(i) Then
                If i = 2 Then Grid_Cella_RigaSinistraNera(nRiga, i)
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the legend explaining the nine header symbols. It lists all three services regardless
    ''' of which columns are hidden, then closes the legend table.
    ''' </summary>
    Private Sub Legenda()
        '--------------------------------------------------------------
        On Error Resume Next
        '--------------------------------------------------------------
        '------------
        IntestazioneLegenda()
        '------------
        RigaLegenda("mH,i", "Millesimi di climatizzazione invernale dell'unità immobiliare")
        ' The legend symbols match the header text written by IntestazioneTabella without the unit
        ' suffixes.
        RigaLegenda("QH,inv", "Consumo involontario per il servizio di climatizzazione invernale")
        RigaLegenda("SH,inv", "Spesa totale per il prelievo involontario dell'unità immobiliare sul servizio di climatizzazione invernale")
        '------------
        RigaLegenda("mW,i", "Millesimi di acqua calda sanitaria dell'unità immobiliare")
        RigaLegenda("QW,inv", "Consumo involontario per il servizio di acqua calda sanitaria")
        RigaLegenda("SW,inv", "Spesa totale per il prelievo involontario dell'unità immobiliare sul servizio di acqua calda sanitaria")
        '------------
        RigaLegenda("mC,i", "Millesimi di climatizzazione estiva dell'unità immobiliare")
        RigaLegenda("QC,inv", "Consumo involontario per il servizio di climatizzazione estiva")
        RigaLegenda("SC,inv", "Spesa totale per il prelievo involontario dell'unità immobiliare sul servizio di climatizzazione estiva")

        ChiusuraTabella()


    End Sub

End Class
End Namespace
