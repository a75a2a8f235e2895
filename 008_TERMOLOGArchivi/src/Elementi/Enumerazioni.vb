Namespace Elementi
    ''' <summary>Kinds of layer as the acoustic panel (021) tells them apart.</summary>
    Public Class Enumerazioni
        ''' <summary>Unitarizio: a layer given by its unit conductance (the surface films, Tipo 0).</summary>
        Public Enum ETipoStrato
            Unitarizio = 0
        End Enum
    End Class
End Namespace
