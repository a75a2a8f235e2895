''' <summary>
''' Flags that steer certificate handling; the constructor clears ignoraAnagrafiche and
''' ignoraBloccanti, which already default to False.
''' </summary>
Public Class APE_Opzioni
    Public segnapostoAbilitati As Boolean

    Public gaiaAbilitata As Boolean

    Public Sub New()
        ignoraAnagrafiche = False
        ignoraBloccanti = False
    End Sub
    Public ignoraAnagrafiche As Boolean
    Public ignoraBloccanti As Boolean
    Public ignoraBloccante As Boolean
    Public esportaDesiderata As Boolean
End Class
