' Builds a grid report of a building's energy spending and management spending per installed
' service, and collects the same amounts for a pie chart. CreazioneTabelle drives the layout. It
' empties the chart data and loads each energy vector's figures into dictVettori. It then writes
' one energy table per enabled service (H, W, C, V), the management-spending table and a legend.
' The energy-table and spending-row writers append label/amount pairs to SpeseGrafico, which
' MostraGrafico hands to the chart, so the chart reflects the last CreazioneTabelle run. Every
' writer fills cells at the base-class row nRiga right after a base header, row or blank-row call.
Imports System.Drawing
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Chart

Namespace TERMOLOG.Contabilizzazione
  ''' <summary>
  ''' Grid, Condominio, nRiga, nColonne and the table primitives (IntestazioneTabella, RigaTabella,
  ''' ChiusuraTabella, aggiungiRiga, CoveredRanges) come from clGriglia_Base.
  ''' </summary>
  Public Class clGriglia_SpeseGestionali : Inherits clGriglia_Base
    ''' <summary>
    ''' Keyed by the vector label, each list holds twelve values in a fixed order: consumption,
    ''' delivered energy and cost for H, then the same three for W, C and V. TabellaVettori reads
    ''' them by position.
    ''' </summary>
    Private dictVettori As New Generic.Dictionary(Of String, Generic.List(Of Double))
    ''' <summary>
    ''' Chart control supplied by the caller; only MostraGrafico draws on it.
    ''' </summary>
    Private Grafico As ctrChartJS
    ''' <summary>
    ''' Label/amount pairs for the pie chart. The labels must match the keys of the colour
    ''' dictionary built in MostraGrafico.
    ''' </summary>
    Private SpeseGrafico As New Generic.List(Of Generic.KeyValuePair(Of String, Double))

    'colonne della tabella fabbisogno
    Private Enum E_COLONNA_ENERGETICA
      Spazio_inizio = 1
      Vettore = 2
      ''' <summary>
      ''' Column 3 is skipped because the vector label is merged across columns 2 and 3.
      ''' </summary>
      Consumo = 4
      Fabbisogno = 5
      Costo = 6
    End Enum

    'colonne della tabella spesa
    Private Enum E_COLONNA_GESTIONALE
      Spazio_inizio = 1
      ''' <summary>
      ''' Also used by RigaEnergiaTermica to place its label, value and unit, so changing these
      ''' positions moves those rows too.
      ''' </summary>
      Manut = 2
      Contab = 3
      Altre = 4
      Tot = 5
      CostoH = 6
      CostoW = 7
      CostoC = 8
      CostoV = 9
    End Enum

    Public Sub New(ByVal _Condominio As Condominio, ByVal _Grid As GridControl, ByVal _Chart As ctrChartJS)
      MyBase.New(_Condominio, _Grid)
      Grafico = _Chart
      ' Nine is the widest layout, matching the nine widths set in LarghezzaColonne.
      nColonne = 9
    End Sub

    Protected Overrides Sub LarghezzaColonne()
      ' With On Error Resume Next, any failing statement is skipped and the rest of the method
      ' still runs. Every method here uses it, so bad data leaves blank cells instead of raising.
      On Error Resume Next

      ' Column 1 is the narrow leading spacer (Spazio_inizio).
      Grid.Model.ColWidths.SetSize(1, 8)
      Grid.Model.ColWidths.SetSize(2, 80)
      Grid.Model.ColWidths.SetSize(3, 80)
      Grid.Model.ColWidths.SetSize(4, 80)
      Grid.Model.ColWidths.SetSize(5, 80)
      Grid.Model.ColWidths.SetSize(6, 80)
      Grid.Model.ColWidths.SetSize(7, 80)
      Grid.Model.ColWidths.SetSize(8, 80)
      Grid.Model.ColWidths.SetSize(9, 80)

      ' The grid is sized to its visible columns plus 22 extra. With all nine visible: 22 + 8 + 8
      ' × 80 = 670.
      Dim Width As Single = 22
      For c = 1 To Grid.ColCount
        If Grid.HideCols.Item(c) = False Then
          Width += Grid.ColWidths(c)
        End If
      Next

      Grid.Width = Width

    End Sub

    Public Overrides Sub CreazioneTabelle()
      On Error Resume Next

      'svuo i dati stampati nel grafico 
      SpeseGrafico.Clear()

      InitGrid()
      Strumenti.Griglia.GrigliaDefaultAlignRight(Grid)

      Grid.BeginUpdate()

      ' Must run before TabellaVettori, which reads the per-vector lists by index.
      InitDizionarioVettori()

      Me.TitoloneVerde_Commento("SPESA ENERGETICA", "")

      ' The energy tables use columns only up to Costo (6), so nColonne is narrowed while they are
      ' written and restored to 9 before the spending table.
      nColonne = 6

      '---------------------LOOP SUI SERVIZI INSTALLATI---------------------
      If Condominio.Contabilizzazione.DatiGenerali.ServizioH Then TabellaVettori(E_SERVIZIO.H)
      ' The order of these checks fixes the order of the energy entries in SpeseGrafico and hence
      ' in the chart.
      If Condominio.Contabilizzazione.DatiGenerali.ServizioW Then TabellaVettori(E_SERVIZIO.W)
      If Condominio.Contabilizzazione.DatiGenerali.ServizioC Then TabellaVettori(E_SERVIZIO.C)
      If Condominio.Contabilizzazione.DatiGenerali.ServizioV Then TabellaVettori(E_SERVIZIO.V)

      nColonne = 9

      '---------------------TABELLA SPESE----------------------
      Me.TitoloneVerde_Commento("SPESA GESTIONALE", "")
      IntestazioneTabellaSpese()
      RigaSpese()
      ChiusuraTabella()
      aggiungiRiga()

      '---------------------TABELLA LEGENDA----------------------
      Legenda()

      Grid.EndUpdate()
      Grid.Refresh()

    End Sub

    ''' <summary>
    ''' Writes one service's table: a row per energy vector, a total row, then the useful-energy
    ''' requirement and its unit cost. It also records the service's energy spending for the chart.
    ''' </summary>
    Private Sub TabellaVettori(ByVal servizio As E_SERVIZIO)
      On Error Resume Next

      Dim costoEnergia As Double
      Dim SpeseEnergetiche As Double
      Dim FabbEnergia As Double

      ' A value outside the four cases leaves the three amounts at zero, adds no chart entry and
      ' writes no paragraph title.
      Select Case servizio
        Case E_SERVIZIO.H
          Me.TitoloParagrafo_Commento("Climatizzazione invernale", "")
          costoEnergia = Condominio.Contabilizzazione.VettoriEnergetici.c_cli
          SpeseEnergetiche = Condominio.Contabilizzazione.VettoriEnergetici.Se_cli
          FabbEnergia = Condominio.Contabilizzazione.Generatori.EnergiaServizioH

          SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa energetica H", SpeseEnergetiche))

        Case E_SERVIZIO.W
          Me.TitoloParagrafo_Commento("Acqua calda sanitaria", "")
          costoEnergia = Condominio.Contabilizzazione.VettoriEnergetici.c_acs
          SpeseEnergetiche = Condominio.Contabilizzazione.VettoriEnergetici.Se_acs
          FabbEnergia = Condominio.Contabilizzazione.Generatori.EnergiaServizioW

          SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa energetica W", SpeseEnergetiche))

        Case E_SERVIZIO.C
          Me.TitoloParagrafo_Commento("Climatizzazione estiva", "")
          costoEnergia = Condominio.Contabilizzazione.VettoriEnergetici.c_cle
          SpeseEnergetiche = Condominio.Contabilizzazione.VettoriEnergetici.Se_cle
          FabbEnergia = Condominio.Contabilizzazione.Generatori.EnergiaServizioC

          SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa energetica C", SpeseEnergetiche))

        Case E_SERVIZIO.V
          Me.TitoloParagrafo_Commento("Ventilazione", "")
          costoEnergia = Condominio.Contabilizzazione.VettoriEnergetici.c_ve
          SpeseEnergetiche = Condominio.Contabilizzazione.VettoriEnergetici.Se_ve
          FabbEnergia = Condominio.Contabilizzazione.Generatori.EnergiaServizioV

          SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa energetica V", SpeseEnergetiche))

      End Select

      IntestazioneTabellaEnergia()

      ' The service value minus one, times three, selects that service's triplet in each list. A
      ' service value of 2 gives indices 3, 4 and 5, which InitDizionarioVettori fills with
      ' ConsumoW, Qve_acs and Se_acs.
      Dim colConsumo As Integer = (3 * (CInt(servizio) - 1))
      Dim colKw As Integer = (3 * (CInt(servizio) - 1)) + 1
      Dim colSx As Integer = (3 * (CInt(servizio) - 1)) + 2

      Dim TotFabbisogno As Double
      ' Every vector gets a row in every service table, even when its values for that service are
      ' zero.
      For Each chiave In dictVettori
        RigaVettore(chiave.Key, chiave.Value.Item(colConsumo), chiave.Value.Item(colKw), chiave.Value.Item(colSx))
        ' Only delivered energy is summed here. The total cost shown comes from the service-level
        ' Se_* value, not from adding the row costs.
        TotFabbisogno += chiave.Value.Item(colKw)
      Next

      ChiusuraTabella()
      ' RigaTotale closes the table itself after writing, so the total row sits between two
      ' closures.
      RigaTotale(TotFabbisogno, SpeseEnergetiche)
      aggiungiRiga()

      RigaEnergiaTermica(FabbEnergia, costoEnergia)
      aggiungiRiga()
    End Sub

    Private Sub IntestazioneTabellaEnergia()
      On Error Resume Next
      MyBase.IntestazioneTabella()

      ' Merges columns 2 and 3 on this row so the label spans both.
      CoveredRanges(nRiga, E_COLONNA_ENERGETICA.Vettore, nRiga, 3) : Grid.Item(nRiga, E_COLONNA_ENERGETICA.Vettore).Text = "Vettore energetico"
      Grid(nRiga, E_COLONNA_ENERGETICA.Consumo).Text = "EX,k"
      Grid(nRiga, E_COLONNA_ENERGETICA.Fabbisogno).Text = "QX,ve,k [kWh]"
      Grid(nRiga, E_COLONNA_ENERGETICA.Costo).Text = "SX,k [€]"

    End Sub

    Private Sub RigaVettore(ByVal vet As String, ByVal consumo As Double, ByVal fabb As Double, ByVal costo As Double)
      On Error Resume Next
      MyBase.RigaTabella()

      ' The merged label cell is 160 wide (80 + 80), so long vector names are cut with an ellipsis
      ' instead of wrapping.
      CoveredRanges(nRiga, E_COLONNA_ENERGETICA.Vettore, nRiga, 3) : Grid.Item(nRiga, E_COLONNA_ENERGETICA.Vettore).Text = vet : Grid.Item(nRiga, E_COLONNA_ENERGETICA.Vettore).Trimming = StringTrimming.EllipsisCharacter : Grid(nRiga, E_COLONNA_ENERGETICA.Vettore).HorizontalAlignment = GridHorizontalAlignment.Left
      ' N2 gives two decimals with the current culture's group separators.
      Grid(nRiga, E_COLONNA_ENERGETICA.Consumo).Text = consumo.ToString("N2")
      Grid(nRiga, E_COLONNA_ENERGETICA.Fabbisogno).Text = fabb.ToString("N2")
      Grid(nRiga, E_COLONNA_ENERGETICA.Costo).Text = costo.ToString("N2")

    End Sub

    Private Sub RigaTotale(ByVal totFabb As Double, ByVal totCosto As Double)
      On Error Resume Next

      MyBase.RigaTabella()
      CoveredRanges(nRiga, E_COLONNA_ENERGETICA.Vettore, nRiga, 3) : Grid.Item(nRiga, E_COLONNA_ENERGETICA.Vettore).Text = "Totale" : Grid(nRiga, E_COLONNA_ENERGETICA.Vettore).HorizontalAlignment = GridHorizontalAlignment.Left
      Grid(nRiga, E_COLONNA_ENERGETICA.Fabbisogno).Text = totFabb.ToString("N2")
      Grid(nRiga, E_COLONNA_ENERGETICA.Costo).Text = totCosto.ToString("N2")
      ChiusuraTabella()

    End Sub

    ''' <summary>
    ''' Writes two free rows below a service table, each preceded by a blank row. The label is
    ''' merged over columns 2–4, the value sits in column 5 and the unit in column 6.
    ''' </summary>
    Private Sub RigaEnergiaTermica(ByVal fabbEnergia As Double, ByVal costoEnergia As Double)
      On Error Resume Next

      aggiungiRiga()
      CoveredRanges(nRiga, E_COLONNA_GESTIONALE.Manut, nRiga, 4) : Grid.Item(nRiga, E_COLONNA_GESTIONALE.Manut).Text = "Fabbisogno di energia termica utile" : Grid(nRiga, E_COLONNA_GESTIONALE.Manut).HorizontalAlignment = GridHorizontalAlignment.Left
      Grid(nRiga, E_COLONNA_GESTIONALE.Tot).Text = fabbEnergia.ToString("N2")
      Grid(nRiga, E_COLONNA_GESTIONALE.CostoH).Text = "kWh" : Grid(nRiga, E_COLONNA_GESTIONALE.CostoH).HorizontalAlignment = GridHorizontalAlignment.Left

      aggiungiRiga()
      ' Only the unit-cost row is bold.
      Grid.RowStyles(nRiga).Font.Bold = True
      CoveredRanges(nRiga, E_COLONNA_GESTIONALE.Manut, nRiga, 4) : Grid.Item(nRiga, E_COLONNA_GESTIONALE.Manut).Text = "Costo unitario dell'energia termica utile" : Grid(nRiga, E_COLONNA_GESTIONALE.Manut).HorizontalAlignment = GridHorizontalAlignment.Left
      ' Shown with four decimals, unlike the other amounts in the report.
      Grid(nRiga, E_COLONNA_GESTIONALE.Tot).Text = costoEnergia.ToString("N4")
      Grid(nRiga, E_COLONNA_GESTIONALE.CostoH).Text = "€/kWh" : Grid(nRiga, E_COLONNA_GESTIONALE.CostoH).HorizontalAlignment = GridHorizontalAlignment.Left

    End Sub

    Private Sub IntestazioneTabellaSpese()
      On Error Resume Next

      MyBase.IntestazioneTabella()
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.Manut).Text = "Scm [€]"
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.Contab).Text = "Scr [€]"
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.Altre).Text = "Sa [€]"
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.Tot).Text = "Sg,tot [€]"
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.CostoH).Text = "SH,g [€]"
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.CostoW).Text = "SW,g [€]"
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.CostoC).Text = "SC,g [€]"
      Grid.Item(nRiga, E_COLONNA_GESTIONALE.CostoV).Text = "SV,g [€]"

    End Sub

    ''' <summary>
    ''' Splits the total management spending S_tot among services by their k factors. For example,
    ''' S_tot 1000 and k_cli 0.6 give 600.00 under SH,g. Disabled services show "-" and get no chart
    ''' entry.
    ''' </summary>
    Private Sub RigaSpese()
      On Error Resume Next

      MyBase.RigaTabella()
      With Condominio.Contabilizzazione.DatiGenerali
        Grid.Item(nRiga, E_COLONNA_GESTIONALE.Manut).Text = .S_Cm.ToString("N2")
        Grid.Item(nRiga, E_COLONNA_GESTIONALE.Contab).Text = .S_cr.ToString("N2")
        Grid.Item(nRiga, E_COLONNA_GESTIONALE.Altre).Text = .S_altre.ToString("N2")
        Grid.Item(nRiga, E_COLONNA_GESTIONALE.Tot).Text = .S_tot.ToString("N2")
        ' IIf evaluates both branches, so the product is computed even when the service is off;
        ' only the displayed text depends on the flag.
        Grid(nRiga, E_COLONNA_GESTIONALE.CostoH).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioH, (.S_tot * .k_cli).ToString("N2"), "-")
        Grid(nRiga, E_COLONNA_GESTIONALE.CostoW).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioW, (.S_tot * .k_acs).ToString("N2"), "-")
        Grid(nRiga, E_COLONNA_GESTIONALE.CostoC).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioC, (.S_tot * .k_cle).ToString("N2"), "-")
        Grid(nRiga, E_COLONNA_GESTIONALE.CostoV).Text = IIf(Condominio.Contabilizzazione.DatiGenerali.ServizioV, (.S_tot * .k_v).ToString("N2"), "-")

        ' These labels pair with the energy labels from TabellaVettori and must match the keys in
        ' MostraGrafico's colour dictionary.
        If Condominio.Contabilizzazione.DatiGenerali.ServizioH Then SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa gestionale H", .S_tot * .k_cli))
        If Condominio.Contabilizzazione.DatiGenerali.ServizioW Then SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa gestionale W", .S_tot * .k_acs))
        If Condominio.Contabilizzazione.DatiGenerali.ServizioC Then SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa gestionale C", .S_tot * .k_cle))
        If Condominio.Contabilizzazione.DatiGenerali.ServizioV Then SpeseGrafico.Add(New Generic.KeyValuePair(Of String, Double)("Spesa gestionale V", .S_tot * .k_v))
      End With
    End Sub

    ''' <summary>
    ''' Rebuilds dictVettori from the current vectors. Clear comes first because CreazioneTabelle
    ''' may run many times and Add fails on an existing key.
    ''' </summary>
    Private Sub InitDizionarioVettori()
      On Error Resume Next

      dictVettori.Clear()
      For Each vet In Condominio.Contabilizzazione.VettoriEnergetici
        Dim chiave As String = String.Format("{0} [{1}]", vet.Nome, vet.GetUM())
        ' The key is name plus unit. A vector sharing both with an earlier one gets a sequence
        ' number appended, so each vector keeps its own row and its own values.
        Dim nDup As Integer = 1
        Do While dictVettori.ContainsKey(chiave)
          nDup += 1
          chiave = String.Format("{0} [{1}] ({2})", vet.Nome, vet.GetUM(), nDup)
        Loop
        dictVettori.Add(chiave, New Generic.List(Of Double))
        ' The order of these twelve Adds is the index layout that TabellaVettori's triplet
        ' arithmetic depends on.
        dictVettori.Item(chiave).Add(vet.ConsumoH)
        dictVettori.Item(chiave).Add(vet.Qve_cli)
        dictVettori.Item(chiave).Add(vet.Se_cli)
        dictVettori.Item(chiave).Add(vet.ConsumoW)
        dictVettori.Item(chiave).Add(vet.Qve_acs)
        dictVettori.Item(chiave).Add(vet.Se_acs)
        dictVettori.Item(chiave).Add(vet.ConsumoC)
        dictVettori.Item(chiave).Add(vet.Qve_cle)
        dictVettori.Item(chiave).Add(vet.Se_cle)
        dictVettori.Item(chiave).Add(vet.ConsumoV)
        dictVettori.Item(chiave).Add(vet.Qve_v)
        dictVettori.Item(chiave).Add(vet.Se_ve)
      Next
    End Sub

    ''' <summary>
    ''' Explains every symbol used in the column headers of both tables.
    ''' </summary>
    Private Sub Legenda()
      On Error Resume Next
      IntestazioneLegenda()
      RigaLegenda("EX,k", "Consumo dello specifico combustibile")
      RigaLegenda("QX,ve,k", "Energia consegnata all'edificio dallo specifico combustibile")
      RigaLegenda("SX,k", "Spesa competente al singolo servizio")
      RigaLegenda("Scm", "Spesa totale per conduzione, manutenzione e esercizio ordinario dell'impianto")
      RigaLegenda("Scr", "Spesa totale per la gestione del servizio di contabilizzazione dell'energia utile")
      RigaLegenda("Sa", "Altre spese")
      RigaLegenda("Sg,tot", "Spesa gestionale complessiva")
      RigaLegenda("SH,g", "Spesa gestionale per il servizio di climatizzazione invernale")
      RigaLegenda("SW,g", "Spesa gestionale per il servizio di acqua calda sanitaria")
      RigaLegenda("SC,g", "Spesa gestionale per il servizio di raffrescamento")
      RigaLegenda("SV,g", "Spesa gestionale per il servizio di ventilazione")
      ChiusuraTabella()
    End Sub

    ''' <summary>
    ''' Draws the pie from SpeseGrafico as left by the last CreazioneTabelle. If that has not run,
    ''' the list is empty.
    ''' </summary>
    Public Sub MostraGrafico()
      On Error Resume Next

      Grafico.SvuotaGrafico()

      '---------------------eseguo prima di tutto l'interrogazione per vedere quali serivizi sono installati---------------------
      Dim listaServizi As New List(Of String)
      If Condominio.Contabilizzazione.DatiGenerali.ServizioH Then listaServizi.Add("H - climatizzazione invernale")
      If Condominio.Contabilizzazione.DatiGenerali.ServizioW Then listaServizi.Add("W - acqua calda sanitaria")
      If Condominio.Contabilizzazione.DatiGenerali.ServizioC Then listaServizi.Add("C - climatizzazione estiva")
      If Condominio.Contabilizzazione.DatiGenerali.ServizioV Then listaServizi.Add("V - ventilazione")

      ' The colours are quoted strings for the chart script. Each service's management slice
      ' reuses its energy colour at 0.2 opacity, so the two slices of a service share a hue.
      Dim colori As New Dictionary(Of String, String)
      colori.Add("Spesa energetica H", "'rgb(170, 78, 78)'")
      colori.Add("Spesa gestionale H", "'rgba(170, 78, 78, 0.2)'")
      colori.Add("Spesa energetica W", "'rgb(92, 92, 97)'")
      colori.Add("Spesa gestionale W", "'rgba(92, 92, 97, 0.2)'")
      colori.Add("Spesa energetica C", "'rgb(223, 153, 201)'")
      colori.Add("Spesa gestionale C", "'rgba(223, 153, 201, 0.2)'")
      colori.Add("Spesa energetica V", "'rgb(105, 166, 105)'")
      colori.Add("Spesa gestionale V", "'rgba(105, 166, 105, 0.2)'")

      ' The subtitle lists the enabled services, joined with commas.
      Grafico.SetGrafico_Pie("Ripartizione delle spese energetiche e gestionali", String.Join(", ", listaServizi.ToArray), "€", SpeseGrafico, colori)
      Grafico.CaricaGrafico(False, "", 0)

    End Sub

  End Class

End Namespace
