' Stand-in for WW.Cad.Model.Tables.DxfVPort: a viewport table entry (the active one is named *ACTIVE).
Namespace WW.Cad.Model.Tables
    Public Class DxfVPort
        Public Property Name As String
        Public Property Center As WW.Math.Point2D
        Public Property Height As Double = 1

        Public Shared Function CreateActiveVPort() As DxfVPort
            Return New DxfVPort With {.Name = "*ACTIVE"}
        End Function
    End Class
End Namespace
