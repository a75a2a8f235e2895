' Builds a read-only Syncfusion grid report of each dwelling unit's involuntary consumption and
' its cost for three services: winter heating (H), domestic hot water (W) and summer cooling (C).
' CreazioneTabelle drives the whole report: a title, an optional table of unit energy costs, then
' for each building an optional factor table, a header, one row per unit and a building total, and
' finally a grand total and a legend. The row helpers all write at the shared cursor Me.nRiga and
' take their figures from the Condominio handed to the base class. Each service owns three columns
' (thousandths, kWh, €), and the columns of any disabled service are hidden once all rows exist.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports System.Math
Imports System.Drawing


Namespace TERMOLOG.Contabilizzazione
    Public Class clGriglia_ConsumoInvolontario
        Inherits clGriglia_Base

        Sub New(ByVal _Condominio As Archivi.Contabilizzazione.Condominio, ByVal _Grid As GridControl)
            MyBase.New(_Condominio, _Grid)

            ' Eleven columns, matching the highest E_COLONNA value; RigaTotale also uses this
            ' count as the upper bound of its border loop.
            Me.nColonne = 11
        End Sub


        ''' <summary>
        ''' With On Error Resume Next, a failing statement is skipped and the next one runs, so an
        ''' error in one size call does not stop the remaining columns from being sized.
        ''' </summary>
        Protected Overrides Sub LarghezzaColonne()
            On Error Resume Next

            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.Spazio_inizio, 8)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.UI, 200)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.H_Millesimi, 60)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.H_Fabbisogno, 80)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.H_Costo, 60)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.W_Millesimi, 60)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.W_Fabbisogno, 80)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.W_Costo, 60)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.C_Millesimi, 60)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.C_Fabbisogno, 80)
            Me.Grid.Model.ColWidths.SetSize(E_COLONNA.C_Costo, 60)

            ' Grid width is 22 plus the width of every visible column, so it follows the HideCols
            ' state at the time of the call. With all columns visible: 8 + 200 + 3 × (60 + 80 +
            ' 60) + 22 = 830; with only heating visible: 8 + 200 + 200 + 22 = 430.
            Dim larghezza As Single = 22

            Dim i As Integer = 0
            For i = 1 To Me.Grid.ColCount
                If Me.Grid.HideCols(i) = False Then
                    larghezza += Me.Grid.ColWidths(i)
                End If
            Next
            Me.Grid.Width = CInt(larghezza)
        End Sub


        ''' <summary>
        ''' Builds the whole report from top to bottom and sums building totals into the grand total
        ''' along the way. The local Double accumulators start at zero.
        ''' </summary>
        Public Overrides Sub CreazioneTabelle()
            On Error Resume Next

            Me.InitGrid()

            Dim occhiello As String
            Dim TotMillH As Double
            Dim TotMillW As Double
            Dim TotMillC As Double
            Dim TotCostoH As Double
            Dim TotCostoW As Double
            Dim TotCostoC As Double


            Griglia.GrigliaDefaultAlignRight(Me.Grid)
            ' BeginUpdate suspends repainting while hundreds of cells are written; EndUpdate and
            ' Refresh at the end repaint once.
            Me.Grid.BeginUpdate()

            occhiello = ""
            ' The note under the title appears only when the UNI 10200 split is off, and says that
            ' in that case the total involuntary cost also covers the management share.
            If Me.Condominio.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 = False Then occhiello = "La spesa totale per il prelievo involontario SX,inv comprende anche la quota di spesa gestionale."
            Me.TitoloneVerde_Commento("SPESA PER PRELIEVO INVOLONTARIO SINGOLA UNITà".ToUpper, occhiello)

            ' Unit energy costs are shown only under the UNI 10200 split, in one table placed
            ' before any building.
            If Me.Condominio.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 Then
                Me.TabellaCostiUnitari()
            End If


            For Each edi As Archivi.Contabilizzazione.Edificio In Me.Condominio.Edifici
                Me.TitoloEdificio(edi.Nome)

                ' The factor table appears only when both flags hold: the condominium uses the new
                ' standard and the building is marked as split.
                If Me.Condominio.NuovaNorma Then
                    'stampo la tabella con i fattori di correzione
                    If edi.Ripartito Then Me.TabellaFx(edi)
                End If

                Me.IntestazioneTabella()

                ' One row per unit, in collection order. A building with no units still gets a
                ' header, a closing line and a total row.
                For Each appa As Archivi.Contabilizzazione.Appartamento In edi.Appartamenti
                    Me.RigaAppartamento(appa)
                Next

                Me.ChiusuraTabella()
                Me.RigaTotaleEdificio(edi)
                Me.aggiungiRiga()

                ' Each building's thousandths and involuntary costs are added to the condominium
                ' totals, which feed RigaTotale only when there is more than one building.
                TotMillH += edi.MillTotH
                TotMillW += edi.MillTotW
                TotMillC += edi.MillTotC

                TotCostoH += edi.TotCostoInvH
                TotCostoW += edi.TotCostoInvW
                TotCostoC += edi.TotCostoInvC
            Next

            ' Columns of a disabled service are hidden only after all building tables are written,
            ' since those tables fill every column, with "-" for a disabled service. Hiding has to
            ' happen before RigaTotale, because its border loop skips columns that are already
            ' hidden.
            Me.Grid.HideCols(E_COLONNA.H_Millesimi) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH = False)
            Me.Grid.HideCols(E_COLONNA.H_Fabbisogno) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH = False)
            Me.Grid.HideCols(E_COLONNA.H_Costo) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH = False)

            Me.Grid.HideCols(E_COLONNA.W_Millesimi) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW = False)
            Me.Grid.HideCols(E_COLONNA.W_Fabbisogno) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW = False)
            Me.Grid.HideCols(E_COLONNA.W_Costo) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW = False)

            Me.Grid.HideCols(E_COLONNA.C_Millesimi) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC = False)
            Me.Grid.HideCols(E_COLONNA.C_Fabbisogno) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC = False)
            Me.Grid.HideCols(E_COLONNA.C_Costo) = (Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC = False)

            ' With a single building, the building total row already is the grand total, so the
            ' extra row is omitted.
            If Me.Condominio.Edifici.Count > 1 Then
                Me.RigaTotale(TotMillH, TotMillW, TotMillC, TotCostoH, TotCostoW, TotCostoC)
                Me.aggiungiRiga()
            End If

            Me.Legenda()
            Me.Grid.EndUpdate()

            Me.Grid.Refresh()
        End Sub

        ''' <summary>
        ''' Writes a two-row table: a header naming the three services, each spanning its three
        ''' columns, and a row with the unit cost of useful thermal energy per service, shown to
        ''' four decimals, or "-" when the service is off.
        ''' </summary>
        Private Sub TabellaCostiUnitari()
            On Error Resume Next

            ' The base header call starts the row that the following cells write into. The UI cell
            ' is cleared because the header text belongs to the service spans.
            MyBase.IntestazioneTabella()
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = ""

            ' CoveredRanges merges the thousandths, kWh and cost cells of one service into a
            ' single cell, so the text goes into the first column of the span.
            Me.CoveredRanges(Me.nRiga, E_COLONNA.H_Millesimi, Me.nRiga, E_COLONNA.H_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = "Climatizzazione invernale: cH"

            Me.CoveredRanges(Me.nRiga, E_COLONNA.W_Millesimi, Me.nRiga, E_COLONNA.W_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = "Acqua calda sanitaria: cW"

            Me.CoveredRanges(Me.nRiga, E_COLONNA.C_Millesimi, Me.nRiga, E_COLONNA.C_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = "Climatizzazione estiva: cC"

            MyBase.RigaTabella()
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = "Costi unitari dell'energia termica utile"
            Me.Grid(Me.nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left

            Me.CoveredRanges(Me.nRiga, E_COLONNA.H_Millesimi, Me.nRiga, E_COLONNA.H_Costo)
            ' IIf evaluates both of its arguments, so the cost is formatted even when the service
            ' is off; only the text it selects is shown.
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, Me.Condominio.Contabilizzazione.VettoriEnergetici.c_cli.ToString("N4") & " €/kWh", "-")

            Me.CoveredRanges(Me.nRiga, E_COLONNA.W_Millesimi, Me.nRiga, E_COLONNA.W_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, Me.Condominio.Contabilizzazione.VettoriEnergetici.c_acs.ToString("N4") & " €/kWh", "-")

            Me.CoveredRanges(Me.nRiga, E_COLONNA.C_Millesimi, Me.nRiga, E_COLONNA.C_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, Me.Condominio.Contabilizzazione.VettoriEnergetici.c_cle.ToString("N4") & " €/kWh", "-")


            Me.ChiusuraTabella()
            Me.aggiungiRiga()
        End Sub


        ''' <summary>
        ''' Writes a per-building table with one header row of service names and three data rows:
        ''' the use factor (fixed text), the building's involuntary energy fraction and its total
        ''' involuntary consumption in kWh. Each value spans the three columns of its service.
        ''' </summary>
        Private Sub TabellaFx(ByVal edi As Archivi.Contabilizzazione.Edificio)
            On Error Resume Next
            'inserisco i dati di riepilogo relativi all'edificio

            MyBase.IntestazioneTabella()
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = ""

            Me.CoveredRanges(Me.nRiga, E_COLONNA.H_Millesimi, Me.nRiga, E_COLONNA.H_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = "Climatizzazione invernale"

            Me.CoveredRanges(Me.nRiga, E_COLONNA.W_Millesimi, Me.nRiga, E_COLONNA.W_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = "Acqua calda sanitaria"

            Me.CoveredRanges(Me.nRiga, E_COLONNA.C_Millesimi, Me.nRiga, E_COLONNA.C_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = "Climatizzazione estiva"

            MyBase.RigaTabella()
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = "Fattore d'uso fx,uso"
            Me.Grid(Me.nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left

            Me.CoveredRanges(Me.nRiga, E_COLONNA.H_Millesimi, Me.nRiga, E_COLONNA.H_Costo)
            ' The use factor is always shown as the text "normale utilizzazione" in all three
            ' services; no figure is read from the building here.
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = "normale utilizzazione"

            Me.CoveredRanges(Me.nRiga, E_COLONNA.W_Millesimi, Me.nRiga, E_COLONNA.W_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = "normale utilizzazione"

            Me.CoveredRanges(Me.nRiga, E_COLONNA.C_Millesimi, Me.nRiga, E_COLONNA.C_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = "normale utilizzazione"

            MyBase.RigaTabella()
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = "Frazione energia involontaria fx,inv"
            Me.Grid(Me.nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left

            Me.CoveredRanges(Me.nRiga, E_COLONNA.H_Millesimi, Me.nRiga, E_COLONNA.H_Costo)
            ' Fractions are shown to two decimals and are not blanked when a service is off,
            ' unlike the unit rows.
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = edi.fHinv.ToString("N2")

            Me.CoveredRanges(Me.nRiga, E_COLONNA.W_Millesimi, Me.nRiga, E_COLONNA.W_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = edi.fWinv.ToString("N2")

            Me.CoveredRanges(Me.nRiga, E_COLONNA.C_Millesimi, Me.nRiga, E_COLONNA.C_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = edi.fCinv.ToString("N2")

            MyBase.RigaTabella()
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = "Consumo involontario totale [kWh]"
            Me.Grid(Me.nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left

            Me.CoveredRanges(Me.nRiga, E_COLONNA.H_Millesimi, Me.nRiga, E_COLONNA.H_Costo)
            ' These are the same building totals that RigaTotaleEdificio shows in the kWh columns
            ' under the new standard.
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = edi.QcliINV.ToString("N2")

            Me.CoveredRanges(Me.nRiga, E_COLONNA.W_Millesimi, Me.nRiga, E_COLONNA.W_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = edi.QacsINV.ToString("N2")

            Me.CoveredRanges(Me.nRiga, E_COLONNA.C_Millesimi, Me.nRiga, E_COLONNA.C_Costo)
            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = edi.QcleINV.ToString("N2")

            Me.ChiusuraTabella()
            Me.aggiungiRiga()
        End Sub

        ''' <summary>
        ''' Overrides the base header. It calls the base first so that the row exists at nRiga, then
        ''' labels every column with the symbols that Legenda explains.
        ''' </summary>
        Protected Overrides Sub IntestazioneTabella()
            'inserisco la riga di intestazione per le tabelle
            On Error Resume Next

            MyBase.IntestazioneTabella()
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = "Unità immobiliare"
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = "mH,i"
            Me.Grid(Me.nRiga, E_COLONNA.H_Fabbisogno).Text = "QH,inv [kWh]"
            Me.Grid(Me.nRiga, E_COLONNA.H_Costo).Text = "SH,inv [€]"
            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = "mW,i"
            Me.Grid(Me.nRiga, E_COLONNA.W_Fabbisogno).Text = "QW,inv [kWh]"
            Me.Grid(Me.nRiga, E_COLONNA.W_Costo).Text = "SW,inv [€]"
            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = "mC,i"
            Me.Grid(Me.nRiga, E_COLONNA.C_Fabbisogno).Text = "QC,inv [kWh]"
            Me.Grid(Me.nRiga, E_COLONNA.C_Costo).Text = "SC,inv [€]"
        End Sub

        ''' <summary>
        ''' Writes one unit row. Each service shows thousandths to three decimals, involuntary kWh
        ''' to two and cost to two, or "-" in all three columns when the service is off.
        ''' </summary>
        Private Sub RigaAppartamento(ByVal appa As Archivi.Contabilizzazione.Appartamento)
            On Error Resume Next

            MyBase.RigaTabella()
            With appa
                Me.Grid(Me.nRiga, E_COLONNA.UI).Text = .Nome
                ' Long unit names are cut with an ellipsis so they fit the 200-pixel UI column.
                Me.Grid(Me.nRiga, E_COLONNA.UI).Trimming = StringTrimming.EllipsisCharacter
                Me.Grid(Me.nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left

                Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .Mill_cli.ToString("N3"), "-")

                ' Under the new standard, the unit's own stored involuntary kWh is shown.
                ' Otherwise the kWh is derived as the unit's share, in thousandths, of the
                ' condominium's total involuntary consumption.
                If Me.Condominio.NuovaNorma Then
                    Me.Grid(Me.nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .Q_inv_cli.ToString("N2"), "-")
                Else
                    ' Example: 25 thousandths of a 12000 kWh total gives 25 × 12000 / 1000 =
                    ' 300.00 kWh.
                    Me.Grid(Me.nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, (.Mill_cli * Me.Condominio.Contabilizzazione.Qinv_cli_t / 1000).ToString("N2"), "-")
                End If

                Me.Grid(Me.nRiga, E_COLONNA.H_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .CostoInvH.ToString("N2"), "-")

                ' Hot water follows the same pattern as heating, with the unit's hot-water
                ' thousandths and the condominium's hot-water total.
                Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Mill_acs.ToString("N3"), "-")
                If Me.Condominio.NuovaNorma Then
                    Me.Grid(Me.nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Q_inv_acs.ToString("N2"), "-")
                Else
                    Me.Grid(Me.nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, (.Mill_acs * Me.Condominio.Contabilizzazione.Qinv_acs_t / 1000).ToString("N2"), "-")
                End If

                Me.Grid(Me.nRiga, E_COLONNA.W_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .CostoInvW.ToString("N2"), "-")

                ' Cooling follows the same pattern, with the cooling thousandths and the cooling
                ' total.
                Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Mill_cle.ToString("N3"), "-")
                If Me.Condominio.NuovaNorma Then
                    Me.Grid(Me.nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Q_inv_cle.ToString("N2"), "-")
                Else
                    Me.Grid(Me.nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, (.Mill_cle * Me.Condominio.Contabilizzazione.Qinv_cle_t / 1000).ToString("N2"), "-")
                End If

                Me.Grid(Me.nRiga, E_COLONNA.C_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .CostoInvC.ToString("N2"), "-")
            End With
        End Sub

        ''' <summary>
        ''' Writes the building total row and closes the table. Thousandths are rounded to whole
        ''' numbers (N0). Costs are the building's stored totals and are not summed from the unit
        ''' rows.
        ''' </summary>
        Private Sub RigaTotaleEdificio(ByVal edi As Archivi.Contabilizzazione.Edificio)
            On Error Resume Next

            MyBase.RigaTabella()
            With edi
                Me.Grid(Me.nRiga, E_COLONNA.UI).Text = "Totale involontario " & .Nome
                Me.Grid(Me.nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left

                Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .MillTotH.ToString("N0"), "-")
                ' New standard: the building's stored involuntary kWh. Old standard: the
                ' building's total thousandths applied to the condominium total. For example, 400
                ' thousandths of 12000 kWh gives 4800.00 kWh.
                If Me.Condominio.NuovaNorma Then
                    Me.Grid(Me.nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .QcliINV.ToString("N2"), "-")
                Else
                    Me.Grid(Me.nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, (.MillTotH * Me.Condominio.Contabilizzazione.Qinv_cli_t / 1000).ToString("N2"), "-")
                End If

                Me.Grid(Me.nRiga, E_COLONNA.H_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .TotCostoInvH.ToString("N2"), "-")

                Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .MillTotW.ToString("N0"), "-")
                If Me.Condominio.NuovaNorma Then
                    Me.Grid(Me.nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .QacsINV.ToString("N2"), "-")
                Else
                    Me.Grid(Me.nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, (.MillTotW * Me.Condominio.Contabilizzazione.Qinv_acs_t / 1000).ToString("N2"), "-")
                End If

                Me.Grid(Me.nRiga, E_COLONNA.W_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .TotCostoInvW.ToString("N2"), "-")

                ' Cooling follows the same new-standard and old-standard choice as the heating and
                ' hot-water columns above.
                Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .MillTotC.ToString("N0"), "-")
                If Me.Condominio.NuovaNorma Then
                    Me.Grid(Me.nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .QcleINV.ToString("N2"), "-")
                Else
                    Me.Grid(Me.nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, (.MillTotC * Me.Condominio.Contabilizzazione.Qinv_cle_t / 1000).ToString("N2"), "-")
                End If
                Me.Grid(Me.nRiga, E_COLONNA.C_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .TotCostoInvC.ToString("N2"), "-")
            End With
            Me.ChiusuraTabella()
        End Sub

        ''' <summary>
        ''' Writes the bold grand-total row for all buildings. Thousandths and costs come from the
        ''' sums built in CreazioneTabelle. The kWh columns show the condominium totals directly
        ''' instead of a sum of building values.
        ''' </summary>
        Private Sub RigaTotale(ByVal totMillH As Double, ByVal totMillW As Double, ByVal totMillC As Double, ByVal totCostoH As Double, ByVal totCostoW As Double, ByVal totCostoC As Double)
            On Error Resume Next

            ' The row is added here and not through RigaTabella, so it is styled by hand: bold
            ' font here and black borders in the loop below.
            Me.aggiungiRiga()
            Me.Grid.RowStyles(Me.nRiga).Font.Bold = True
            Me.Grid(Me.nRiga, E_COLONNA.UI).Text = "Totale involontari edifici"
            Me.Grid(Me.nRiga, E_COLONNA.UI).HorizontalAlignment = GridHorizontalAlignment.Left

            ' Summed thousandths are rounded to whole numbers. With two buildings of 400 and 600,
            ' the row shows 1,000.
            Me.Grid(Me.nRiga, E_COLONNA.H_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, totMillH.ToString("N0"), "-")
            ' In the kWh column, the condominium total appears under either standard, even though
            ' the building rows use stored values under the new standard.
            Me.Grid(Me.nRiga, E_COLONNA.H_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, Me.Condominio.Contabilizzazione.Qinv_cli_t.ToString("N2"), "-")
            Me.Grid(Me.nRiga, E_COLONNA.H_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, totCostoH.ToString("N2"), "-")

            Me.Grid(Me.nRiga, E_COLONNA.W_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, totMillW.ToString("N0"), "-")
            Me.Grid(Me.nRiga, E_COLONNA.W_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, Me.Condominio.Contabilizzazione.Qinv_acs_t.ToString("N2"), "-")
            Me.Grid(Me.nRiga, E_COLONNA.W_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, totCostoW.ToString("N2"), "-")

            Me.Grid(Me.nRiga, E_COLONNA.C_Millesimi).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, totMillC.ToString("N0"), "-")
            Me.Grid(Me.nRiga, E_COLONNA.C_Fabbisogno).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, Me.Condominio.Contabilizzazione.Qinv_cle_t.ToString("N2"), "-")
            Me.Grid(Me.nRiga, E_COLONNA.C_Costo).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, totCostoC.ToString("N2"), "-")

            ' Draws a black box around each visible cell from the UI column onward. Only the UI
            ' column gets a left border, and hidden columns are skipped entirely, so the box
            ' follows the columns hidden earlier.
            For i As Integer = 2 To Me.nColonne
                If Me.Grid.HideCols(i) = True Then
                    Continue For
                ElseIf i = 2 Then
                    Me.Grid_Cella_RigaSinistraNera(Me.nRiga, i)
                End If

                Me.Grid_Cella_RigaSopraNera(Me.nRiga, i)
                Me.Grid_Cella_RigaSottoNera(Me.nRiga, i)
                Me.Grid_Cella_RigaDestraNera(Me.nRiga, i)
            Next
        End Sub

        ''' <summary>
        ''' Adds a legend that explains each of the nine column symbols used in the unit table
        ''' header, grouped by service, and then closes the table.
        ''' </summary>
        Private Sub Legenda()
            On Error Resume Next

            Me.IntestazioneLegenda()
            ' The legend lists all nine symbols, including those of services whose columns are
            ' hidden.
            Me.RigaLegenda("mH,i", "Millesimi di climatizzazione invernale dell'unità immobiliare")
            Me.RigaLegenda("QH,inv", "Consumo involontario per il servizio di climatizzazione invernale")
            Me.RigaLegenda("SH,inv", "Spesa totale per il prelievo involontario dell'unità immobiliare sul servizio di climatizzazione invernale")
            Me.RigaLegenda("mW,i", "Millesimi di acqua calda sanitaria dell'unità immobiliare")
            Me.RigaLegenda("QW,inv", "Consumo involontario per il servizio di acqua calda sanitaria")
            Me.RigaLegenda("SW,inv", "Spesa totale per il prelievo involontario dell'unità immobiliare sul servizio di acqua calda sanitaria")
            Me.RigaLegenda("mC,i", "Millesimi di climatizzazione estiva dell'unità immobiliare")
            Me.RigaLegenda("QC,inv", "Consumo involontario per il servizio di climatizzazione estiva")
            Me.RigaLegenda("SC,inv", "Spesa totale per il prelievo involontario dell'unità immobiliare sul servizio di climatizzazione estiva")
            Me.ChiusuraTabella()
        End Sub

#Region "Definizioni di tipo"
        ''' <summary>
        ''' Grid column indexes used throughout this class. Column 1 is an 8-pixel spacer, column 2
        ''' holds the unit name, and each service then owns three consecutive columns in the order
        ''' thousandths, kWh, cost.
        ''' </summary>
        Private Enum E_COLONNA As Integer
            Spazio_inizio = 1
            UI = 2

            ''' <summary>
            ''' Heating columns 3 to 5. Every CoveredRanges call spans a group from its thousandths
            ''' column to its cost column, so these columns must stay consecutive.
            ''' </summary>
            H_Millesimi = 3
            H_Fabbisogno = 4
            H_Costo = 5

            ''' <summary>
            ''' Hot water uses columns 6 to 8.
            ''' </summary>
            W_Millesimi = 6
            W_Fabbisogno = 7
            W_Costo = 8

            ''' <summary>
            ''' Cooling uses columns 9 to 11; column 11 is the last value and matches nColonne.
            ''' </summary>
            C_Millesimi = 9
            C_Fabbisogno = 10
            C_Costo = 11
        End Enum
#End Region

    End Class
End Namespace
