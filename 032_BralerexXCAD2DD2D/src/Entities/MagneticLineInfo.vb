' Pairs a coordinate value with a magnetic line type, both set by the constructor and freely
' writable afterward.
Namespace Entities
    Public Class MagneticLineInfo

        Public Property Value As Single
        Public Property LineType As Common.nmMagneticLineType

        Public Sub New(piValue As Single, piLineType As Common.nmMagneticLineType)
            Value = piValue
            LineType = piLineType
        End Sub

    End Class
End Namespace
