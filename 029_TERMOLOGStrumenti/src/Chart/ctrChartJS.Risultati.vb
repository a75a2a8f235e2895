Imports System.IO

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>
    ''' True while no chart page has been written for this control (NomeFile empty or not on disk): named by 021's
    ''' results panels, which redraw on resize only a chart that has content.
    ''' </summary>
    Public ReadOnly Property IsVuoto As Boolean
        Get
            Return String.IsNullOrEmpty(NomeFile) OrElse Not File.Exists(NomeFile)
        End Get
    End Property

    Private Function SerieJS(nome As String, valori As IEnumerable(Of Double)) As String
        Return "{ name: '" & nome & "', data: [" & String.Join(", ", valori.Select(Function(v) Str(v).Trim())) & "] }"
    End Function

    Private Sub NomeFileTemporaneo()
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
    End Sub

    ''' <summary>
    ''' Writes the page of the energy results of 021's ctrRisultati_GraficiEnergie: one column group per service (H, C, W,
    ''' V, L, T, global) for the need (Q0, -1 where a service has none), the non-renewable, renewable and total
    ''' non-renewable primary energy [kWh], and two lines for the minimum renewable shares of hot water and of the total.
    ''' Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_RisultatiEnergie(Q0 As List(Of Double), F_nren As List(Of Double), F_ren As List(Of Double), F_nrenT As List(Of Double), limiteW As Double, limiteGL As Double)
        NomeFileTemporaneo()
        Dim serie As String = SerieJS("Fabbisogno", Q0.Select(Function(v) If(v < 0, 0.0, v))) & ", " &
                              SerieJS("Energia primaria non rinnovabile", F_nren) & ", " &
                              SerieJS("Energia primaria rinnovabile", F_ren) & ", " &
                              SerieJS("Energia primaria non rinnovabile totale", F_nrenT) & ", " &
                              "{ name: 'Quota rinnovabile minima ACS', type: 'line', data: [" & Str(limiteW).Trim() & "] }, " &
                              "{ name: 'Quota rinnovabile minima globale', type: 'line', data: [" & Str(limiteGL).Trim() & "] }"
        ChartHelper.GeneraChart_RisultatiEnergie(NomeFile, Width, Height, serie)
    End Sub

    ''' <summary>
    ''' Writes the page of the monthly results of the heating and cooling seasons of 021's ctrRisultati_StagioniHC: the
    ''' monthly mean temperature, the heating and cooling utilisation factors (Nothing outside a season, left as a gap),
    ''' a band for each season from its first to its last day and the highest value as the axis top.
    ''' Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_RisultatiStagione(medie As List(Of Double), riscaldamento As List(Of Double?), raffrescamento As List(Of Double?), inizioH As Date, fineH As Date, inizioC As Date, fineC As Date)
        NomeFileTemporaneo()
        Dim valore = Function(v As Double?) If(v.HasValue, Str(v.Value).Trim(), "null")
        Dim serie As String = SerieJS("Temperatura media", medie) & ", " &
                              "{ name: 'Riscaldamento', data: [" & String.Join(", ", riscaldamento.Select(valore)) & "] }, " &
                              "{ name: 'Raffrescamento', data: [" & String.Join(", ", raffrescamento.Select(valore)) & "] }"
        ' the bands run on the months' axis (0 = January): a day's position is its month plus the fraction of it gone
        Dim posizione = Function(d As Date) Str(d.Month - 1 + (d.Day - 1) / Date.DaysInMonth(d.Year, d.Month)).Trim()
        Dim bands As String = ""
        If inizioH.Year > 1900 Then bands &= "{ from: " & posizione(inizioH) & ", to: " & posizione(fineH) & ", color: 'rgba(255, 0, 0, 0.1)', label: { text: 'Riscaldamento' } }, "
        If inizioC.Year > 1900 Then bands &= "{ from: " & posizione(inizioC) & ", to: " & posizione(fineC) & ", color: 'rgba(0, 0, 255, 0.1)', label: { text: 'Raffrescamento' } }"
        Dim tutti = medie.Concat(riscaldamento.Where(Function(v) v.HasValue).Select(Function(v) v.Value)).Concat(raffrescamento.Where(Function(v) v.HasValue).Select(Function(v) v.Value)).ToList()
        Dim massimo As String = If(tutti.Count = 0, "null", Str(Math.Ceiling(tutti.Max())).Trim())
        ChartHelper.GeneraChart_RisultatiStagioni(NomeFile, Width, Height, "", "", bands, "", massimo, serie)
    End Sub

    ''' <summary>
    ''' Writes the page of the certificates' global non-renewable primary energy of 021's ctrRisultati_APE_Convenevlarix:
    ''' one column per certificate (nomi), its limit beside it and the building's limit as one more line.
    ''' Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_APE_convenevlarix(nomi As String(), valori As List(Of Double), limiti As List(Of Double), limiteEdificio As Double)
        NomeFileTemporaneo()
        Dim categorie As String = String.Join(", ", nomi.Select(Function(n) "'" & n.Replace("'", "\'") & "'"))
        Dim serie As String = SerieJS("EP gl,nren", valori) & ", " &
                              SerieJS("EP gl,nren limite", limiti) & ", " &
                              SerieJS("EP gl,nren limite edificio", nomi.Select(Function(n) limiteEdificio))
        ChartHelper.GeneraChart_Column(NomeFile, Width, Height, "", "", "kWh/m²", categorie, serie)
    End Sub

    ''' <summary>
    ''' Writes the page of a plant room's monthly output of 021's ctrRisultati_Generazione: one series per source (the solar
    ''' contribution, then each generator by name), January to December [kWh]. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_RisultatiGenerazione(titolo As String, sottotitolo As String, valori As Dictionary(Of String, List(Of Double)))
        NomeFileTemporaneo()
        Dim serie As String = String.Join(", ", valori.Select(Function(kv) SerieJS(kv.Key.Replace("'", "\'"), kv.Value)))
        ChartHelper.GeneraChart_RisultatiGenerazione(NomeFile, Width, Height, titolo, sottotitolo, serie)
    End Sub

    ''' <summary>
    ''' Writes the page of the envelope's heat balance of 021's ctrRisultati_Involucro: for heating (index 0) and cooling
    ''' (index 1) the transmission, ventilation, outside and inside solar and internal gains [kWh], and the gains' phase
    ''' shift of each season (value and percent of the gains) as a line of text under the title. Lombardia keeps the
    ''' region's own labels for the gains (Qsol,e / Qsol,i / Qint). Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_RisultatiInvolucro(titolo As String, sottotitolo As String, QHtr As List(Of Double), QHve As List(Of Double), QsolEsterni As List(Of Double), QsolInterni As List(Of Double), Qint As List(Of Double),
                                             sfasamentoH As Double, sfasamentoPercH As Double, sfasamentoC As Double, sfasamentoPercC As Double, lombardia As Boolean)
        NomeFileTemporaneo()
        Dim serie As String = SerieJS("Trasmissione", QHtr) & ", " & SerieJS("Ventilazione", QHve) & ", " &
                              SerieJS(If(lombardia, "Qsol,e", "Apporti solari esterni"), QsolEsterni) & ", " &
                              SerieJS(If(lombardia, "Qsol,i", "Apporti solari interni"), QsolInterni) & ", " &
                              SerieJS(If(lombardia, "Qint", "Apporti interni"), Qint)
        Dim riga As String = "Sfasamento riscaldamento " & Str(sfasamentoH).Trim() & " (" & Str(sfasamentoPercH).Trim() & "%) - raffrescamento " & Str(sfasamentoC).Trim() & " (" & Str(sfasamentoPercC).Trim() & "%)"
        ChartHelper.GeneraChart_RisultatiInvolucro(NomeFile, Width, Height, titolo, If(String.IsNullOrEmpty(sottotitolo), riga, sottotitolo & " - " & riga), serie)
    End Sub

End Class
End Namespace
