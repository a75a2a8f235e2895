''' <summary>
''' Outdoor temperature bins of one month for the heat pump calculation (UNI/TS 11300-4, bin
''' method as in UNI EN 14825). The hourly outdoor temperature of the month is taken as normally
''' distributed around the monthly mean ThetaMese(Mese) with standard deviation sigma; each bin is
''' one whole degree (bin j covers j - 0.5 ... j + 0.5 °C) and gets the hours of the month that
''' fall in it. The tails are added to the first and last bin, so the hours sum to the month.
''' </summary>
Public Class C_Bin

    Public Enum E_Mese
        Gennaio = 0
        Febbraio = 1
        Marzo = 2
        Aprile = 3
        Maggio = 4
        Giugno = 5
        Luglio = 6
        Agosto = 7
        Settembre = 8
        Ottobre = 9
        Novembre = 10
        Dicembre = 11
    End Enum

    Public Enum E_ZonaClimatica
        A = 0
        B = 1
        C = 2
        D = 3
        E = 4
        F = 5
    End Enum

    ''' <summary>Bins reach this many standard deviations on each side of the mean.</summary>
    Private Const N_SIGMA As Double = 3.5
    ''' <summary>Standard normal quantile of 1%: the design temperature is the hourly value not
    ''' reached in 99% of the hours of the coldest month.</summary>
    Private Const Z_PROGETTO As Double = 2.326

    Public ThetaHCutOffMax As Double
    Public DeltaThetaMese() As Double
    Public GiorniMese() As Double
    Public ThetaProgetto As Double
    Public Mese As E_Mese
    Public ThetaMese() As Double
    Public ZonaClimatica As E_ZonaClimatica
    Public Hmese() As Double

    Private swrScrivi As IO.StreamWriter
    Private iterazione As Boolean

    ''' <summary>
    ''' swr receives the bins for the calculation report; nothing is written while iterazione is
    ''' True (intermediate iterations).
    ''' </summary>
    Public Sub New(ByVal swr As IO.StreamWriter, ByVal iterazione As Boolean)
        swrScrivi = swr
        Me.iterazione = iterazione
    End Sub

    ''' <summary>
    ''' Standard deviation of the hourly outdoor temperature in the month: the daily swing
    ''' DeltaThetaMese (a sine of that peak-to-peak range has deviation range / 2√2) combined with
    ''' the day-to-day spread. The day-to-day spread is the one that puts the design temperature
    ''' ThetaProgetto at the 1% quantile of the hourly temperatures of the coldest month.
    ''' </summary>
    Public Function CalcolaSigmaMese() As Double
        Dim m As Integer = CInt(Mese)
        Dim sIntra As Double = DeltaThetaMese(m) / (2 * Math.Sqrt(2))

        Dim mFreddo As Integer = 0
        For i As Integer = 1 To 11
            If ThetaMese(i) < ThetaMese(mFreddo) Then mFreddo = i
        Next
        Dim sFreddo As Double = (ThetaMese(mFreddo) - ThetaProgetto) / Z_PROGETTO
        Dim sIntraFreddo As Double = DeltaThetaMese(mFreddo) / (2 * Math.Sqrt(2))
        Dim sGiorni2 As Double = Math.Max(0, sFreddo * sFreddo - sIntraFreddo * sIntraFreddo)

        Dim sigma As Double = Math.Sqrt(sIntra * sIntra + sGiorni2)
        If sigma <= 0 Then sigma = 1
        Scrivi("sigma bin " & MonthName(m + 1) & ": " & sigma)
        Return sigma
    End Function

    ''' <summary>
    ''' Hours per bin temperature in the month (GiorniMese(Mese) days). With SoloSottoCutOff only
    ''' the bins at or below ThetaHCutOffMax are returned: the hours above it are the hours the
    ''' generator is off.
    ''' </summary>
    Public Function Calcola_t_bin(ByVal SoloSottoCutOff As Boolean, ByVal sigma As Double) As Dictionary(Of Integer, Double)
        Dim m As Integer = CInt(Mese)
        Dim media As Double = ThetaMese(m)
        Dim oreMese As Double = GiorniMese(m) * 24
        Dim risultato As New Dictionary(Of Integer, Double)
        If sigma <= 0 Then sigma = 1

        Dim primo As Integer = CInt(Math.Floor(media - N_SIGMA * sigma))
        Dim ultimo As Integer = CInt(Math.Ceiling(media + N_SIGMA * sigma))
        For j As Integer = primo To ultimo
            If SoloSottoCutOff AndAlso j > ThetaHCutOffMax Then Exit For
            Dim fSotto As Double = If(j = primo, 0, Normale((j - 0.5 - media) / sigma))
            Dim fSopra As Double = If(j = ultimo, 1, Normale((j + 0.5 - media) / sigma))
            Dim ore As Double = oreMese * (fSopra - fSotto)
            If ore > 0 Then risultato.Add(j, ore)
        Next

        For Each b As KeyValuePair(Of Integer, Double) In risultato
            Scrivi("bin " & b.Key & " °C: " & b.Value & " h")
        Next
        Return risultato
    End Function

    ''' <summary>
    ''' Bins for domestic hot water: the hours per bin as in Calcola_t_bin, and in QwBin the hot
    ''' water demand of each bin, the daily demand Qwdingiorno spread evenly over the hours.
    ''' </summary>
    Public Function Calcola_t_bin_ACS(ByVal Qwdingiorno As Double, ByRef QwBin As Dictionary(Of Integer, Double)) As Dictionary(Of Integer, Double)
        Dim ore As Dictionary(Of Integer, Double) = Calcola_t_bin(True, CalcolaSigmaMese())
        If QwBin Is Nothing Then QwBin = New Dictionary(Of Integer, Double)
        For Each b As KeyValuePair(Of Integer, Double) In ore
            QwBin(b.Key) = Qwdingiorno / 24 * b.Value
        Next
        Return ore
    End Function

    ''' <summary>Standard normal cumulative distribution (Abramowitz-Stegun 26.2.17).</summary>
    Private Shared Function Normale(ByVal z As Double) As Double
        Dim t As Double = 1 / (1 + 0.2316419 * Math.Abs(z))
        Dim d As Double = 0.3989422804014327 * Math.Exp(-z * z / 2)
        Dim p As Double = d * t * (0.31938153 + t * (-0.356563782 + t * (1.781477937 + t * (-1.821255978 + t * 1.330274429))))
        If z > 0 Then Return 1 - p
        Return p
    End Function

    Private Sub Scrivi(ByVal testo As String)
        If Not iterazione AndAlso swrScrivi IsNot Nothing Then swrScrivi.WriteLine(testo)
    End Sub

End Class
