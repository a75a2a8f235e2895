''' <summary>
''' Results of the heat pump calculation (UNI/TS 11300-4). The scalars are the values of one
''' operating point (interpolated COP/GUE, useful power, ...); the arrays hold one value per month,
''' indexes 0 to 11. A pump keeps one instance per service (rcH, rcW, rcC) and fills month by month.
''' </summary>
<Serializable()>
Public Class RisCalcoloPompa
    ' Operating point
    Public CopGuex As Double
    Public Putile As Double
    Public Pres As Double
    Public PercAux As Double
    Public CopDC As Double
    ''' <summary>Seasonal mean COP/GUE, set by the caller after the monthly calculation.</summary>
    Public CopGueMedioStagionale As Double

    ' Hot water, per month
    Public FCw(11) As Double
    Public NhWmese(11) As Double
    Public QWphpmese(11) As Double
    Public QWbumese(11) As Double
    Public QWinmese(11) As Double
    Public QWoutmese(11) As Double
    Public QWelmese(11) As Double

    ' Heating, per month
    Public Ghbinmese(11) As Double
    Public COPGUEmese(11) As Double
    Public Sigmamese(11) As Double
    Public QHhpout_mese(11) As Double
    Public QHhpaux_mese(11) As Double
    Public QHint_mese(11) As Double
    Public QHhpin_mese(11) As Double
    Public QHhpoutMax_mese(11) As Double
    Public OreTotali(11) As Double
    Public OreAttivazione(11) As Double
End Class
