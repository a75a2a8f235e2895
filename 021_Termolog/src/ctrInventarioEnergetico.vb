' Shows an energy inventory for up to three fuels. Each fuel's bills feed a pie chart split by
' service, plus an indicator control with consumption per unit of floor area. A last pie chart
' compares the total cost of each fuel. The charts are created in the constructor, docked into
' their panels and given files in the temp folder. Callers must set DizionarioBollette,
' DizionarioBollettePerCategoria and SupUtile before calling New_Load, which fills the fuel charts
' in dictionary order and then the cost chart; every routine runs under On Error Resume Next, so a
' failing statement is skipped and the next one runs.
Imports System.Collections.Generic
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Strumenti.Chart


Public Class ctrInventarioEnergetico

#Region "DECLARE"

    Private WithEvents ChartComb1 As ctrChartJS
    Private WithEvents ChartComb2 As ctrChartJS
    Private WithEvents ChartComb3 As ctrChartJS
    Private WithEvents ChartCombCosti As ctrChartJS

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Keys are fuel names used as chart labels and titles; enumeration order decides which panel
    ''' each fuel lands in, and only the first three are drawn.
    ''' </summary>
    Public Property DizionarioBollette As Dictionary(Of String, clBollette)
    ''' <summary>
    ''' MostraFinale pairs this dictionary with DizionarioBollette by position only, so the colour
    ''' of the i-th cost slice comes from the i-th category here; both must list fuels in the same
    ''' order.
    ''' </summary>
    Public Property DizionarioBollettePerCategoria As Dictionary(Of clCombustibile.E_CATEGORIA, clBollette)

    ''' <summary>
    ''' Divisor for every per-area indicator value; since the division is on Double, zero gives
    ''' Infinity (or NaN for zero consumption) rather than an error.
    ''' </summary>
    Public Property SupUtile As Double


#End Region

#Region "SUB NEW E INIT"

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub InitForm()
        On Error Resume Next

        ChartComb3 = New ctrChartJS
        ChartComb2 = New ctrChartJS
        ChartComb1 = New ctrChartJS
        ChartCombCosti = New ctrChartJS

        ChartComb3.BackColor = Color.White
        ChartComb3.Bordo = False
        ChartComb3.Name = "ChartComb3"
        ChartComb3.Dock = DockStyle.Fill
        PanelComb3.Controls.Add(ChartComb3)

        ChartComb2.BackColor = Color.White
        ChartComb2.Bordo = False
        ChartComb2.Name = "ChartComb2"
        ChartComb2.Dock = DockStyle.Fill
        PanelComb2.Controls.Add(ChartComb2)

        ChartComb1.BackColor = Color.White
        ChartComb1.Bordo = False
        ChartComb1.Name = "ChartComb1"
        ChartComb1.Dock = DockStyle.Fill
        PanelComb1.Controls.Add(ChartComb1)

        ChartCombCosti.BackColor = Color.White
        ChartCombCosti.Bordo = False
        ChartCombCosti.Name = "ChartCombCosti"
        ChartCombCosti.Dock = DockStyle.Fill
        PanelCosti.Controls.Add(ChartCombCosti)

        ' Each chart is given its own file name in the temp folder, so the four charts do not
        ' share one file.
        ChartComb1.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_COMB1.html")
        ChartComb2.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_COMB2.html")
        ChartComb3.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_COMB3.html")
        ChartCombCosti.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_INVENTARIO_COSTI.html")


    End Sub

#End Region

#Region "PUBLIC - NEW LOAD"

    Public Sub New_Load()

        On Error Resume Next

        PanelComb1.Visible = True
        ' Panels 2 and 3 appear only when there are at least two or three fuels; panel 1 is always
        ' shown.
        PanelComb2.Visible = DizionarioBollette.Count > 1
        PanelComb3.Visible = DizionarioBollette.Count > 2

        Dim i As Integer
        ' i starts at 0 and counts every entry, so fuels past the third are counted but get no
        ' chart.
        For Each combustibile As KeyValuePair(Of String, clBollette) In DizionarioBollette
            Select Case i
                Case 0
                    MostraCombustibile(ChartComb1, CtrIndicatoreConsumoEffettivo1, combustibile.Value, combustibile.Key)
                Case 1
                    MostraCombustibile(ChartComb2, CtrIndicatoreConsumoEffettivo2, combustibile.Value, combustibile.Key)
                Case 2
                    MostraCombustibile(ChartComb3, CtrIndicatoreConsumoEffettivo3, combustibile.Value, combustibile.Key)
            End Select

            i += 1
        Next

        ' Example: with charts 300 wide and two fuels, the cost chart becomes 600 wide; with one
        ' fuel it stays 300.
        Dim MAXWIDTH As Single = ChartComb1.Width
        ' The cost chart spans the charts of the visible fuels. The count i includes every entry,
        ' so four or more fuels span the three visible charts.
        Select Case i
            Case 2
                MAXWIDTH += ChartComb2.Width
            Case Is >= 3
                MAXWIDTH += ChartComb2.Width + ChartComb3.Width
        End Select

        ' The width is set before MostraFinale so the cost chart is built at its final size.
        ChartCombCosti.Width = MAXWIDTH
        MostraFinale()

    End Sub

    Private Sub MostraFinale()

        On Error Resume Next

        Dim GrafListToChart As New List(Of KeyValuePair(Of String, Double))
        Dim colors As New Dictionary(Of String, String)
        Dim consumo As Double

        ' The arrays have slots 0 to 5; only slots 0 to 2 become slices below.
        Dim costi(5) As Double
        Dim combustibileS(5) As String
        Dim combustibileC(5) As clCombustibile.E_CATEGORIA

        Dim i As Integer
        ' Only used to decide whether the cost panel is shown.
        Dim COSTOTOT As Single
        For Each combustibile As KeyValuePair(Of String, clBollette) In DizionarioBollette
            costi(i) = combustibile.Value.CostoTotale
            COSTOTOT += costi(i)
            combustibileS(i) = combustibile.Key
            i += 1
        Next

        i = 0

        For Each servizioBolletta As KeyValuePair(Of clCombustibile.E_CATEGORIA, clBollette) In DizionarioBollettePerCategoria
            combustibileC(i) = servizioBolletta.Key
            i += 1
        Next

        ChartCombCosti.SvuotaGrafico()

        ' A slice is added only for a fuel with a positive cost. Example: costs 1200, 0 and 300
        ' give two slices, for the first and third fuel.
        consumo = costi(0)
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)(combustibileS(0), consumo))
            ' The hex colour is wrapped in single quotes, the form every colours entry in this
            ' file takes.
            colors.Add(combustibileS(0), $"'{getColoreCombustibile_HEX(combustibileC(0))}'")
        End If
        consumo = costi(1)
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)(combustibileS(1), consumo))
            colors.Add(combustibileS(1), $"'{getColoreCombustibile_HEX(combustibileC(1))}'")
        End If
        consumo = costi(2)
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)(combustibileS(2), consumo))
            colors.Add(combustibileS(2), $"'{getColoreCombustibile_HEX(combustibileC(2))}'")
        End If

        ' The cost panel is hidden when the summed costs are not positive.
        PanelCosti.Visible = COSTOTOT > 0

        ChartCombCosti.SetGrafico_Pie("Costi per vettore [€]", "", "€", GrafListToChart, colors)
        ChartCombCosti.CaricaGrafico(False, "", 0.0F)

    End Sub

    ''' <summary>
    ''' Fills one fuel chart and its indicator. For each of six services it reads the consumption,
    ''' adds it to tot, sets the indicator's presence flag and per-area value, and adds a slice only
    ''' if positive; "Altro" and any unassigned remainder follow as extra slices.
    ''' </summary>
    Private Sub MostraCombustibile(graficojs As ctrChartJS, indi As ctrIndicatoreConsumoEffettivo, bollette As clBollette, combustibile As String)

        On Error Resume Next

        Dim GrafListToChart As New List(Of KeyValuePair(Of String, Double))
        Dim colors As New Dictionary(Of String, String)
        Dim consumo As Double
        Dim tot As Double
        Dim supUtileLocale As Double
        Dim unitaMisura As String
        supUtileLocale = SupUtile

        graficojs.SvuotaGrafico()

        consumo = bollette.ConsumoServizio(E_SINGOLO_SERVIZIO.H)
        unitaMisura = bollette.UMConsumo

        tot += consumo
        indi.Um = bollette.UMConsumo
        indi.H = consumo > 0
        ' Example: heating 12000 with SupUtile 400 gives Hind = 30.
        indi.Hind = consumo / supUtileLocale

        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("Risc", consumo))
            colors.Add("Risc", $"'{getColoreServizio_HEX(E_SINGOLO_SERVIZIO.H)}'")
        End If

        consumo = bollette.ConsumoServizio(E_SINGOLO_SERVIZIO.W)
        tot += consumo
        indi.W = consumo > 0
        indi.Wind = consumo / supUtileLocale
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("ACS", consumo))
            colors.Add("ACS", $"'{getColoreServizio_HEX(E_SINGOLO_SERVIZIO.W)}'")
        End If

        consumo = bollette.ConsumoServizio(E_SINGOLO_SERVIZIO.C)
        tot += consumo
        indi.C = consumo > 0
        indi.Cind = consumo / supUtileLocale
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("Raff", consumo))
            colors.Add("Raff", $"'{getColoreServizio_HEX(E_SINGOLO_SERVIZIO.C)}'")
        End If

        consumo = bollette.ConsumoServizio(E_SINGOLO_SERVIZIO.V)
        tot += consumo
        indi.V = consumo > 0
        indi.Vind = consumo / supUtileLocale
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("Vent", consumo))
            colors.Add("Vent", $"'{getColoreServizio_HEX(E_SINGOLO_SERVIZIO.V)}'")
        End If

        consumo = bollette.ConsumoServizio(E_SINGOLO_SERVIZIO.L)
        tot += consumo
        indi.I = consumo > 0
        indi.Iind = consumo / supUtileLocale
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("Ill", consumo))
            colors.Add("Ill", $"'{getColoreServizio_HEX(E_SINGOLO_SERVIZIO.L)}'")
        End If

        consumo = bollette.ConsumoServizio(E_SINGOLO_SERVIZIO.T)
        tot += consumo
        indi.T = consumo > 0
        indi.Tind = consumo / supUtileLocale
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("Trasp", consumo))
            colors.Add("Trasp", $"'{getColoreServizio_HEX(E_SINGOLO_SERVIZIO.T)}'")
        End If


        ' Other consumption counts toward tot and the chart but has no indicator field.
        consumo = bollette.ConsumoAltro
        tot += consumo
        If consumo > 0 Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("Altro", consumo))
            colors.Add("Altro", $"'#C8C8C8'")
        End If

        ' Example: ConsumoTotale 10000 with services and other summing to 8500 adds a "Non
        ' assegnato" slice of 1500; when tot reaches or exceeds the total no slice is added.
        If tot < bollette.ConsumoTotale Then
            GrafListToChart.Add(New KeyValuePair(Of String, Double)("Non assegnato", bollette.ConsumoTotale - tot))
            colors.Add("Non assegnato", $"'#EEEEEE'")
        End If

        ' The indicator is refreshed only after all its flags and values have been set above.
        indi.New_Load()
        ' Lets pending window messages be processed before the chart is built.
        Application.DoEvents()
        graficojs.SetGrafico_Pie("Inventario energetico", $"{combustibile} [{unitaMisura}]", bollette.UMConsumo, GrafListToChart, colors)
        graficojs.CaricaGrafico(False, "", 0.0F)

    End Sub

#End Region

#Region "PUBLIC - REGISTRA"

    Public Sub Registra()

    End Sub

#End Region

#Region "LOCAL - PAINT"

    ''' <summary>
    ''' One handler draws a one-pixel silver border on the outer panels; subtracting 1 keeps the
    ''' right and bottom edges inside the drawable area.
    ''' </summary>
    Private Sub PanelComb1_Paint(sender As Object, e As PaintEventArgs) Handles PanelComb1.Paint, PanelCosti.Paint, PanelComb2.Paint, PanelComb3.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.Width - 1, sender.Height - 1)
    End Sub

    Private Sub PanelComb2_Paint(sender As Object, e As PaintEventArgs) Handles PanelComb1Interno.Paint, PanelComb2Interno.Paint, PanelComb3Interno.Paint
        On Error Resume Next
        ' The inner panels get only a silver line along their top edge, as a separator.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.Width - 1, 0)
    End Sub

#End Region

End Class
