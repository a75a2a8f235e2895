' Builds a grid report of per-unit thousandths for one service (H, W or C), with one table per
' building, a building total row, an overall row when there is more than one building, and a
' legend. While it fills rows, CreazioneTabelle collects unit names and two series of thousandths,
' property and service-specific, and MostraGrafico later hands them to the chart. CreazioneTabelle
' must therefore run before MostraGrafico. NascondiColonne sets which columns are visible from the
' condominium's general data, and both the width total and the legend read that hidden state.
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Contabilizzazione
Public Class clGriglia_Millesimi
    Inherits clGriglia_Base

    ''' <summary>
    ''' Chart given at construction; only MostraGrafico fills it.
    ''' </summary>
    Private Grafico As Strumenti.Chart.ctrChartJS

    ''' <summary>
    ''' Unit names collected for the chart; index i here matches index i in each list of Millesimi.
    ''' </summary>
    Private Appartamenti As List(Of String)
    ''' <summary>
    ''' Two parallel series keyed "mProprietà" and "mX,i"; the keys must match those in
    ''' MostraGrafico's colour dictionary.
    ''' </summary>
    Private Millesimi As Dictionary(Of String, List(Of Double))
    Private Occupante As Boolean
    Private SingoloServizio As E_SERVIZIO

#Region "Grid Enum"
    ''' <summary>
    ''' Values are used directly as grid column indices, so the order here is the left-to-right
    ''' order on screen.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        UI = 2
        Occupante = 3
        PSI = 4
        Data = 5
        CodicePotenza = 6
        Potenza = 7
        Fabbisogno = 8
        Ripartizione = 9
        Millesimi = 10
    End Enum
#End Region

    Public Sub New(_Condominio As Archivi.Contabilizzazione.Condominio, _Grid As Syncfusion.Windows.Forms.Grid.GridControl, _Servizio As E_SERVIZIO, _occupante As Boolean, _Chart As Strumenti.Chart.ctrChartJS)
        MyBase.New(_Condominio, _Grid)

        SingoloServizio = _Servizio
        Occupante = _occupante
        Grafico = _Chart
        ' Set to the highest E_COLONNA index; RigaTotale loops its borders up to this value.
        nColonne = 10
    End Sub

    Protected Overrides Sub LarghezzaColonne()
        ' With Resume Next, a statement that fails is skipped and the method goes on, so a failed
        ' SetSize keeps that column's previous width.
        On Error Resume Next
        ' Visibility is set first so that the width total below counts only visible columns.
        NascondiColonne()

        Grid.Model.ColWidths.SetSize(E_COLONNA.Spazio_inizio, 8)
        Grid.Model.ColWidths.SetSize(E_COLONNA.UI, 200)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Occupante, 110)
        Grid.Model.ColWidths.SetSize(E_COLONNA.PSI, 70)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Data, 70)
        Grid.Model.ColWidths.SetSize(E_COLONNA.CodicePotenza, 110)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Potenza, 80)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Fabbisogno, 80)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Ripartizione, 80)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Millesimi, 60)

        ' Starts at 22 and adds each visible column's width; with columns 1 to 10 all visible this
        ' gives 22 + 868 = 890, and hiding Occupante gives 780.
        Dim nTot As Single = 22
        For i As Integer = 1 To Grid.ColCount
            If Not Grid.HideCols(i) Then nTot += Grid.ColWidths(i)
        Next
        Grid.Width = CInt(nTot)
    End Sub

    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next
        ' The collections are reused and cleared, so a repeated build does not append a second
        ' copy of the chart data.
        If Appartamenti Is Nothing Then
            Appartamenti = New List(Of String)
        Else
            Appartamenti.Clear()
        End If
        If Millesimi Is Nothing Then
            Millesimi = New Dictionary(Of String, List(Of Double))
        Else
            Millesimi.Clear()
        End If
        ' Add would throw on an existing key, which is why the dictionary is cleared first.
        Millesimi.Add("mProprietà", New List(Of Double))
        Millesimi.Add("mX,i", New List(Of Double))

        InitGrid()

        Grid.BeginUpdate()
        ' The title depends on the service; any other value writes no title.
        Select Case SingoloServizio
            Case E_SERVIZIO.H
                TitoloneVerde_Commento("MILLESIMI DI CLIMATIZZAZIONE INVERNALE", "")
            Case E_SERVIZIO.W
                TitoloneVerde_Commento("MILLESIMI DI ACQUA CALDA SANITARIA", "")
            Case E_SERVIZIO.C
                TitoloneVerde_Commento("MILLESIMI DI CLIMATIZZAZIONE ESTIVA", "")
        End Select
        ' Accumulates each building's total for the selected service, for the overall row below.
        Dim nSommaMilleProp As Double = 0
        For Each edi As Archivi.Contabilizzazione.Edificio In Condominio.Edifici
            TitoloEdificio(edi.Nome)
            IntestazioneTabella()
            For Each appa As Archivi.Contabilizzazione.Appartamento In edi.Appartamenti
                RigaAppartamento(appa)
            Next
            ChiusuraTabella()
            ' The building total row follows the closed unit table and uses the per-building total
            ' for the selected service.
            Select Case SingoloServizio
                Case E_SERVIZIO.H
                    RigaTotaleEdificio(edi.Nome, edi.MillTotH)
                    nSommaMilleProp += edi.MillTotH

                Case E_SERVIZIO.W
                    RigaTotaleEdificio(edi.Nome, edi.MillTotW)
                    nSommaMilleProp += edi.MillTotW

                Case E_SERVIZIO.C
                    RigaTotaleEdificio(edi.Nome, edi.MillTotC)
                    nSommaMilleProp += edi.MillTotC

            End Select
            aggiungiRiga()
        Next
        ' With a single building the overall figure would equal that building's total, so the row
        ' is added only for two or more buildings.
        If Condominio.Edifici.Count > 1 Then
            RigaTotale(nSommaMilleProp)
            aggiungiRiga()
        End If
        Legenda()

        Grid.EndUpdate()
        Grid.Refresh()
    End Sub

    ''' <summary>
    ''' The Occupant column follows Occupante. Under an involuntary-quota criterion without
    ''' UNI10200, the power and need columns hide, and Ripartizione shows unless the criterion is
    ''' VOLONTARIO. Otherwise Ripartizione hides, power shows only under MILLESIMI_POTENZA (never
    ''' for W), and need shows only under MILLESIMI_FABBISOGNO.
    ''' </summary>
    Private Sub NascondiColonne()
        On Error Resume Next
        Grid.HideCols(E_COLONNA.Occupante) = Not Occupante

        With Condominio.Contabilizzazione.DatiGenerali
            If Not .RipartizioneUNI10200 AndAlso .RipartizioneQuotaInvolontaria > 0 Then
                Grid.HideCols(E_COLONNA.CodicePotenza) = True
                Grid.HideCols(E_COLONNA.Potenza) = True
                Grid.HideCols(E_COLONNA.Fabbisogno) = True

                Grid.HideCols(E_COLONNA.Ripartizione) = .RipartizioneQuotaInvolontaria = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.VOLONTARIO

            Else
                Grid.HideCols(E_COLONNA.Ripartizione) = True
                Select Case SingoloServizio
                    Case E_SERVIZIO.H
                        Grid.HideCols(E_COLONNA.CodicePotenza) = Not (.Criterio_ServizioH = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA)
                        Grid.HideCols(E_COLONNA.Potenza) = Not (.Criterio_ServizioH = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA)
                        Grid.HideCols(E_COLONNA.Fabbisogno) = Not (.Criterio_ServizioH = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO)

                    Case E_SERVIZIO.W
                        Grid.HideCols(E_COLONNA.CodicePotenza) = True
                        Grid.HideCols(E_COLONNA.Potenza) = True
                        Grid.HideCols(E_COLONNA.Fabbisogno) = Not (.Criterio_ServizioW = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO)

                    Case E_SERVIZIO.C
                        Grid.HideCols(E_COLONNA.CodicePotenza) = Not (.Criterio_ServizioC = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA)
                        Grid.HideCols(E_COLONNA.Potenza) = Not (.Criterio_ServizioC = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA)
                        Grid.HideCols(E_COLONNA.Fabbisogno) = Not (.Criterio_ServizioC = Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO)

                End Select
            End If
        End With
    End Sub

    Protected Overrides Sub IntestazioneTabella()
        On Error Resume Next
        MyBase.IntestazioneTabella()
        ' Headings go on the row that the base header call has just positioned nRiga on.
        Grid(nRiga, E_COLONNA.UI).Text = "Unità immobiliare"
        Grid(nRiga, E_COLONNA.Occupante).Text = "Occupante"
        Grid(nRiga, E_COLONNA.PSI).Text = "P/S/I"
        Grid(nRiga, E_COLONNA.Data).Text = "Sopralluogo"
        Grid(nRiga, E_COLONNA.CodicePotenza).Text = "N.certificato potenza installata"
        Grid(nRiga, E_COLONNA.Potenza).Text = "Фui [W]"
        Select Case SingoloServizio
            Case E_SERVIZIO.H
                ' The need heading switches between the sys,out and nd symbols on NuovaNorma; the
                ' legend builds the same symbol.
                Grid(nRiga, E_COLONNA.Fabbisogno).Text = IIf(Condominio.NuovaNorma, "QH,sys,out [kWh]", "QH,nd [kWh]")
                Grid(nRiga, E_COLONNA.Millesimi).Text = "mH,i"
            Case E_SERVIZIO.W
                Grid(nRiga, E_COLONNA.Fabbisogno).Text = IIf(Condominio.NuovaNorma, "QW,sys,out [kWh]", "QW,nd [kWh]")
                Grid(nRiga, E_COLONNA.Millesimi).Text = "mW,i"
            Case E_SERVIZIO.C
                Grid(nRiga, E_COLONNA.Fabbisogno).Text = IIf(Condominio.NuovaNorma, "QC,sys,out [kWh]", "QC,nd [kWh]")
                Grid(nRiga, E_COLONNA.Millesimi).Text = "mC,i"
        End Select
        ' Only these three criteria get a heading; any other criterion leaves the cell blank.
        Select Case Condominio.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria
            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.SUPERFICIE
                Grid(nRiga, E_COLONNA.Ripartizione).Text = "Sup [m²]"
            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.VOLUME
                Grid(nRiga, E_COLONNA.Ripartizione).Text = "Volume [m³]"
            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.PERCENTUALE
                Grid(nRiga, E_COLONNA.Ripartizione).Text = "Perc [%]"
        End Select
    End Sub

    Private Sub RigaAppartamento(appa As Archivi.Contabilizzazione.Appartamento)
        On Error Resume Next
        MyBase.RigaTabella()
        With appa
            Grid(nRiga, E_COLONNA.UI).Text = .Nome
            Grid(nRiga, E_COLONNA.UI).Trimming = StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.Occupante).Text = .Occupante.ToString
            Grid(nRiga, E_COLONNA.Occupante).Trimming = StringTrimming.EllipsisCharacter
            ' An empty Scala or Interno becomes "-"; for example Piano 2, Scala "" and Interno "5"
            ' gives "2 / - / 5".
            Grid(nRiga, E_COLONNA.PSI).Text = String.Format("{0} / {1} / {2}",
                                                            .Piano,
                                                            IIf(.Scala = "", "-", .Scala),
                                                            IIf(.Interno = "", "-", .Interno))
            Grid(nRiga, E_COLONNA.PSI).HorizontalAlignment = GridHorizontalAlignment.Center
            Grid(nRiga, E_COLONNA.Data).Text = .DataRilievo.ToShortDateString()
            Grid(nRiga, E_COLONNA.Data).HorizontalAlignment = GridHorizontalAlignment.Center
            Grid(nRiga, E_COLONNA.CodicePotenza).Text = .CodicePotenzaInstallata

            Select Case SingoloServizio
                Case E_SERVIZIO.H
                    Grid(nRiga, E_COLONNA.Potenza).Text = .PotenzaInstallataH.ToString("N2")
                    Grid(nRiga, E_COLONNA.Fabbisogno).Text = .Qh_ui_cli.ToString("N2")
                    ' "N3" keeps three decimals for thousandths, while power and need use two.
                    Grid(nRiga, E_COLONNA.Millesimi).Text = .Mill_cli.ToString("N3")
                Case E_SERVIZIO.W
                    ' W has no power value, so the cell is blanked.
                    Grid(nRiga, E_COLONNA.Potenza).Text = ""
                    Grid(nRiga, E_COLONNA.Fabbisogno).Text = .Q_ui_acs.ToString("N2")
                    Grid(nRiga, E_COLONNA.Millesimi).Text = .Mill_acs.ToString("N3")
                Case E_SERVIZIO.C
                    Grid(nRiga, E_COLONNA.Potenza).Text = .PotenzaInstallataC.ToString("N2")
                    Grid(nRiga, E_COLONNA.Fabbisogno).Text = .Qh_ui_cle.ToString("N2")
                    Grid(nRiga, E_COLONNA.Millesimi).Text = .Mill_cle.ToString("N3")

            End Select
            ' Written for every service; NascondiColonne decides whether it is seen.
            Grid(nRiga, E_COLONNA.Ripartizione).Text = .QuotaRipartizioneInvolontaria.ToString("N2")

            Grid(nRiga, E_COLONNA.Potenza).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid(nRiga, E_COLONNA.Fabbisogno).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid(nRiga, E_COLONNA.Millesimi).HorizontalAlignment = GridHorizontalAlignment.Right
            Grid(nRiga, E_COLONNA.Ripartizione).HorizontalAlignment = GridHorizontalAlignment.Right

            ' A unit whose name is already collected still gets its grid row but adds no chart
            ' point, which keeps the name list and both series the same length.
            If Appartamenti.Contains(.Nome) = False Then
                Appartamenti.Add(.Nome)
                Millesimi("mProprietà").Add(.Millesimi)
                Select Case SingoloServizio
                    Case E_SERVIZIO.H
                        Millesimi("mX,i").Add(.Mill_cli)
                    Case E_SERVIZIO.W
                        Millesimi("mX,i").Add(.Mill_acs)
                    Case E_SERVIZIO.C
                        Millesimi("mX,i").Add(.Mill_cle)
                End Select
            End If

        End With
    End Sub
    Private Sub RigaTotaleEdificio(nome As String, totale As Double)
        On Error Resume Next
        MyBase.RigaTabella()
        Grid(nRiga, E_COLONNA.UI).Text = "Totale millesimi " & nome
        Grid(nRiga, E_COLONNA.UI).Trimming = StringTrimming.EllipsisCharacter
        ' "N0" rounds to a whole number with the current culture's group separator; for example
        ' 999.6 shows as 1,000.
        Grid(nRiga, E_COLONNA.Millesimi).Text = totale.ToString("N0")
        Grid(nRiga, E_COLONNA.Millesimi).HorizontalAlignment = GridHorizontalAlignment.Right
        ChiusuraTabella()
    End Sub
    Private Sub RigaTotale(totale As Double)
        On Error Resume Next
        ' Unlike the other rows, this one is added with aggiungiRiga and bolded and boxed here
        ' instead of through RigaTabella.
        aggiungiRiga()
        Grid.RowStyles(nRiga).Font.Bold = True
        Grid(nRiga, E_COLONNA.UI).Text = "Totale millesimi edifici"
        Grid(nRiga, E_COLONNA.Millesimi).Text = totale.ToString("N0")
        Grid(nRiga, E_COLONNA.Millesimi).HorizontalAlignment = GridHorizontalAlignment.Right

        ' Borders are drawn only on visible cells from column 2 on, with the left edge only on
        ' column 2, the unit column, which NascondiColonne never hides.
        For i As Integer = 2 To nColonne
            If Not Grid.HideCols(i) Then
                If i = 2 Then Grid_Cella_RigaSinistraNera(nRiga, i)
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next
    End Sub

    Private Sub Legenda()
        On Error Resume Next
        IntestazioneLegenda()
        ' The service letter builds legend symbols that match the headings; for example H with
        ' NuovaNorma gives "QH,sys,out" and "mH,i".
        Dim strServizio As String = ""
        Select Case SingoloServizio
            Case E_SERVIZIO.H
                strServizio = "H"
            Case E_SERVIZIO.W
                strServizio = "W"
            Case E_SERVIZIO.C
                strServizio = "C"
        End Select
        RigaLegenda("P/S/I", "Piano / Scala / Interno")
        ' Power and need entries appear only when their columns are visible.
        If Not Grid.HideCols(E_COLONNA.Potenza) Then RigaLegenda("Фui", "Potenza termica totale installata della singola unità immobiliare")
        If Not Grid.HideCols(E_COLONNA.Fabbisogno) Then RigaLegenda(IIf(Condominio.NuovaNorma, String.Format("Q{0},sys,out", strServizio), String.Format("Q{0},nd", strServizio)), "Fabbisogno annuo di energia termica ideale per l'unità immobiliare")
        RigaLegenda(String.Format("m{0},i", strServizio), "Millesimi di fabbisogno di energia termica utile dell'unità immobiliare")
        ChiusuraTabella()
    End Sub

    ''' <summary>
    ''' Draws the data collected by CreazioneTabelle.
    ''' </summary>
    Public Sub MostraGrafico()
        On Error Resume Next
        Grafico.SvuotaGrafico()

        Dim DizioColori As New Dictionary(Of String, String)
        ' Keys match the Millesimi series; the colour strings include their single quotes and are
        ' passed on unchanged.
        DizioColori.Add("mProprietà", "'#5C5C61'")
        DizioColori.Add("mX,i", "'#95CEFF'")

        ' Names are rewritten in place, so Appartamenti keeps the shortened labels until the next
        ' CreazioneTabelle clears it.
        For ii As Integer = 0 To Appartamenti.Count - 1
            Appartamenti(ii) = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Appartamenti(ii), False)
            ' Names longer than 20 characters become their first 17 plus "...", so a 25-character
            ' name becomes 20 characters.
            If Appartamenti(ii).Length > 20 Then Appartamenti(ii) = Appartamenti(ii).Substring(0, 17) & "..."
        Next

        Grafico.SetGrafico_Millesimi("Confronto tra millesimi", Appartamenti.ToArray, Millesimi, DizioColori)
        Grafico.CaricaGrafico(False, "", 0.0F)
        DizioColori.Clear()
        DizioColori = Nothing
    End Sub
End Class

End Namespace
