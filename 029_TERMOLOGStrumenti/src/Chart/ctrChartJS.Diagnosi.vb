Imports System.IO

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>Whether a chart page has been written for the control (NomeFile exists).</summary>
    Public ReadOnly Property IsCreated As Boolean
        Get
            Return Not String.IsNullOrEmpty(NomeFile) AndAlso File.Exists(NomeFile)
        End Get
    End Property

    ''' <summary>Shows the page NomeFile again (after a resize or a new load); stampa as in CaricaGrafico.</summary>
    Public Sub ReloadGrafico(stampa As Boolean)
        CaricaGrafico(stampa)
    End Sub

    ''' <summary>
    ''' Writes the net-present-value chart page of the energy diagnosis (named by 021's ctrVAN): the fuel cost of the
    ''' actual state and the heating expense with the improvement, one value a year ("Anno 1", "Anno 2" ...), the axis
    ''' from the lowest to the highest value; NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_VAN(spesaCombustibile As List(Of Double), spesaRiscaldamento As List(Of Double))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim n As Integer = Math.Max(spesaCombustibile.Count, spesaRiscaldamento.Count)
        Dim categorie As String = String.Join(", ", Enumerable.Range(1, n).Select(Function(i) "'Anno " & i & "'"))
        Dim serie As String = "{ name: 'Costo combustibile', data: [" & String.Join(", ", spesaCombustibile.Select(Function(v) Str(v).Trim())) & "] }, " &
                              "{ name: 'Spesa riscaldamento', data: [" & String.Join(", ", spesaRiscaldamento.Select(Function(v) Str(v).Trim())) & "] }"
        Dim tutti = spesaCombustibile.Concat(spesaRiscaldamento).ToList()
        Dim minimo As String = If(tutti.Count = 0, "null", Str(tutti.Min()).Trim())
        Dim massimo As String = If(tutti.Count = 0, "null", Str(tutti.Max()).Trim())
        ChartHelper.GeneraChart_VAN(NomeFile, Width, Height, "", categorie, serie, minimo, massimo)
    End Sub

End Class
End Namespace
