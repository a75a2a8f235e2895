' Draws a line chart of twelve monthly envelope demands for heating and cooling, and exports or
' prints the results grid. The constructor sets up the chart's HTML file in the temp folder, and
' GraficoEnergie rebuilds the chart from the public QH_nd and QC_nd arrays each time it is called.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Chart
Imports RensaTra.Controlli

Public Class ctrMotoreOrario_BilancioEnergetico

    ''' <summary>
    ''' Index 0 is the first month; fill both arrays before calling GraficoEnergie.
    ''' </summary>
    Public QH_nd(11) As Double 'Sarà passato dall'esterno - Fabbisogno di involucro per il riscaldamento
    Public QC_nd(11) As Double 'Sarà passato dall'esterno - Fabbisogno di involucro per il raffrescamento

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because it sets properties on the designer-created chart.
        Init_Form()
    End Sub


    Public Sub MostraGrafico()
        PanelEnergie.ScrollControlIntoView(ChartJS_Energie)
    End Sub

    Public Sub Init_Form()
        On Error Resume Next

        ChartJS_Energie.NomeFile = Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_ENERGIE_ORARIO.html")
        ChartJS_Energie.Height = 400
    End Sub

    Public Sub GraficoEnergie()
        On Error Resume Next

        ChartJS_Energie.SvuotaGrafico()

        Dim Qh As String = "Qhnd"
        Dim Qc As String = "Qcnd"

        ' The same key names a series in Valori and its colour here.
        Dim ColoreLinea As New Dictionary(Of String, String)
        ColoreLinea.Add(Qh, "'rgb(251, 0, 0)'")
        ColoreLinea.Add(Qc, "'rgb(0, 0, 251)'")

        Dim Valori As New Dictionary(Of String, List(Of Double))
        Valori.Add(Qh, New List(Of Double))
        Valori.Add(Qc, New List(Of Double))

        Dim mesi As New List(Of String)

        ' mese indexes the arrays from 0 to 11, while MonthName expects 1 to 12, so mese 0 gives
        ' the first month's short name.
        For mese As Int16 = 0 To 11
            mesi.Add(MonthName(mese + 1, True))
            Valori(Qh).Add(QH_nd(mese))
            Valori(Qc).Add(QC_nd(mese))
        Next

        ChartJS_Energie.SetGrafico_Line(My.Resources.Fabbisogno_di_involucro_KWh, "", "KWh", mesi.ToArray, Valori, ColoreLinea, Nothing)
        ChartJS_Energie.CaricaGrafico(False, "", 0.0F)

        mesi.Clear()
        mesi = Nothing
        ColoreLinea.Clear()
        ColoreLinea = Nothing
        Valori.Clear()
        Valori = Nothing
    End Sub

    Public Sub btnEsporta_Energie()
        Dim NomefileXLS As String = Path.Combine(Programma.Folder_Progetti(), "Bilancio eneregia oraria.xls")
        ' The row argument is the grid's row count plus five, so it changes with the number of
        ' rows.
        Strumenti.Griglia.EsportaXLS_conGrafico(gridEnergie, NomefileXLS, ChartJS_Energie, gridEnergie.RowCount + 5, 1, True)
    End Sub

    Public Sub btnStampa_Energie()
        Strumenti.Griglia.Stampa(gridEnergie)
    End Sub
End Class
