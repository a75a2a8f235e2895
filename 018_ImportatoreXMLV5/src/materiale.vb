<Serializable>
Public Class materiale
    Property nome As String 'Nome del materiale'
    Property spessore As Double 'in m
    Property conduttivitaTermica As Double  'in W/mK
    Property caloreSpecifico As Double
    Property densita As Double
    Property tipoStrato As Integer 'ID
    ''' <summary>
    ''' Stored as given, never derived here from spessore and conduttivitaTermica.
    ''' </summary>
    Property resistenzaTermica As Double
End Class
