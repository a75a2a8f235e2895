' Serializable data holder for one photovoltaic entry: a collector ID plus panel count, area, tilt
' and azimuth, all starting at zero. It has no behaviour beyond storing values.
Namespace Superbonus
<Serializable()> Public Class clFotovoltaico
    ' ---------------------------------------------------
    ' classe contenente la gestione del sistema 
    ' fotovoltaico 
    ' ---------------------------------------------------

    ' ----------------------------------------------------
    ' PROPRIETA'
    ' ----------------------------------------------------
    Public Property IDCollettore As Integer

    Public Property NumPannelli As Integer = 0
    Public Property Area As Single = 0
    Public Property Inclinazione As Single = 0
    Public Property Azimut As Single = 0

End Class
End Namespace
