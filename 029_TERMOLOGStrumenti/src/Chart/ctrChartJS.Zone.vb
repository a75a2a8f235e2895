Imports System.IO

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>
    ''' Writes the page of the monthly mean outdoor temperatures of the diagnosis (named by 021's ctrZone): the standard
    ''' series and, when misurate is given, the measured one, January to December, on the Clima page. NomeFile gets a
    ''' temporary page when empty. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_Letture(standard As List(Of Double), misurate As List(Of Double))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim mesi As String() = {"Gen", "Feb", "Mar", "Apr", "Mag", "Giu", "Lug", "Ago", "Set", "Ott", "Nov", "Dic"}
        Dim categorie As String = String.Join(", ", mesi.Select(Function(m) "'" & m & "'"))
        Dim serie As String = "{ name: 'Dati standard', data: [" & String.Join(", ", standard.Select(Function(v) Str(v).Trim())) & "] }, "
        If misurate IsNot Nothing Then serie &= "{ name: 'Dati misurati', data: [" & String.Join(", ", misurate.Select(Function(v) Str(v).Trim())) & "] }, "
        Dim tutti = standard.Concat(If(misurate, New List(Of Double))).ToList()
        Dim minimo As String = If(tutti.Count = 0, "null", Str(Math.Floor(tutti.Min())).Trim())
        ChartHelper.GeneraChart_Clima(NomeFile, Width, Height, "", "", "°C", categorie, serie, minimo, False)
    End Sub

    ''' <summary>
    ''' Writes the page of a zone's hourly indoor temperature profile (named by 021's ctrZone), hours 1 to 24: the first
    ''' profile, the second when profilo2 is given, and two lines for the weighted mean of the day (tPesata) and the
    ''' outdoor temperature (tEsterna). NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_TZona(profilo1 As List(Of Double), profilo2 As List(Of Double), tPesata As Double, tEsterna As Double, animazione As Boolean)
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim serie As String = "{ name: 'Profilo 1', data: [" & String.Join(", ", profilo1.Select(Function(v) Str(v).Trim())) & "] }, "
        If profilo2 IsNot Nothing Then serie &= "{ name: 'Profilo 2', data: [" & String.Join(", ", profilo2.Select(Function(v) Str(v).Trim())) & "] }, "
        Dim tutti = profilo1.Concat(If(profilo2, New List(Of Double))).Concat({tPesata, tEsterna}).ToList()
        Dim lines As String = "{ value: " & Str(tPesata).Trim() & ", color: 'red', width: 2, label: { text: 'T media pesata' } }, " &
                              "{ value: " & Str(tEsterna).Trim() & ", color: 'blue', width: 2, label: { text: 'T esterna' } }"
        ChartHelper.GeneraChart_TZona(NomeFile, Width, Height, serie, Str(Math.Floor(tutti.Min())).Trim(), Str(Math.Ceiling(tutti.Max())).Trim(), "", lines, animazione)
    End Sub

    ''' <summary>
    ''' Writes the page of a zone's hourly thermostat set points (named by 021's ctrZone): one column per hour for each
    ''' profile, each column in the colour the list beside it gives (hex RGB without '#'; an empty list leaves the
    ''' chart's colour). The columns stack when only the first profile has colours. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_TTermostato(profilo1 As List(Of Double), profilo2 As List(Of Double), colori1 As List(Of String), colori2 As List(Of String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim punti = Function(valori As List(Of Double), colori As List(Of String)) String.Join(", ", valori.Select(Function(v, i) If(colori IsNot Nothing AndAlso i < colori.Count, "{ y: " & Str(v).Trim() & ", color: '#" & colori(i) & "' }", Str(v).Trim())))
        Dim serie As String = "{ name: 'Profilo 1', data: [" & punti(profilo1, colori1) & "] }, "
        Dim singolo As Boolean = colori2 Is Nothing OrElse colori2.Count = 0
        If Not singolo Then serie &= "{ name: 'Profilo 2', data: [" & punti(profilo2, colori2) & "] }, "
        Dim tutti = profilo1.Concat(If(profilo2, New List(Of Double))).ToList()
        Dim minimo As String = If(tutti.Count = 0, "null", Str(Math.Floor(tutti.Min())).Trim())
        Dim massimo As String = If(tutti.Count = 0, "null", Str(Math.Ceiling(tutti.Max())).Trim())
        ChartHelper.GeneraChart_TTermostato(NomeFile, Width, Height, serie, minimo, massimo, "", "", singolo)
    End Sub

    ''' <summary>Saves the picture the control shows now as a PNG file (named by 021's ctrZone for the diagnosis report).</summary>
    Public Sub EsportaGrafico(nomeFile As String)
        If String.IsNullOrEmpty(nomeFile) OrElse Width <= 0 OrElse Height <= 0 Then Exit Sub
        Using bmp As New Bitmap(Width, Height)
            DrawToBitmap(bmp, New Rectangle(0, 0, Width, Height))
            bmp.Save(nomeFile, Imaging.ImageFormat.Png)
        End Using
    End Sub

End Class
End Namespace
