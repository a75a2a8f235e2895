' Serializable data holder for one solar thermal entry. It has a collector ID, panel count, area,
' tilt and azimuth, plus a storage volume and a SoloACS flag, all starting at zero or False.
Namespace Superbonus
<Serializable()> Public Class clTermico
    ' ---------------------------------------------------
    ' classe contenente la gestione del sistema 
    ' solare termico
    ' ---------------------------------------------------

    ' ----------------------------------------------
    ' Proprietà fondamentali
    ' ----------------------------------------------

    Public Property IDCollettore As Integer

    Public Property NumPannelli As Integer = 0
    Public Property Area As Single = 0
    Public Property Inclinazione As Single = 0
    Public Property Azimut As Single = 0
    Public Property VolAccumulo As Single = 0
    Public Property SoloACS As Boolean = False


End Class
End Namespace
