''' <summary>
''' Names shared with the cloud: the module an element belongs to, sent by its name.
''' </summary>
Public Class clUtility
    Public Enum E_Modulo
        PROGETTISTA
    End Enum
End Class
