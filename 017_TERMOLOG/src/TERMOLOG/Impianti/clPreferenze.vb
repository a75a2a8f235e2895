Namespace TERMOLOG.Impianti
    ''' <summary>The plant window's preferences for its quick buttons, read each time the window refreshes.</summary>
    Public Class clPreferenze
        Public Shared Function getPreferenze() As clPreferenze
            Return New clPreferenze
        End Function
    End Class
End Namespace
