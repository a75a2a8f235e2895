' Stand-in for WW.Cad.Model.Tables.DxfLineType: a named line type with its dash pattern (dashes positive, gaps negative).
Namespace WW.Cad.Model.Tables
    Public Class DxfLineType
        Public Property Name As String
        Public Property Pattern As Double()

        Public Sub New(name As String, pattern As Double())
            Me.Name = name
            Me.Pattern = pattern
        End Sub
    End Class
End Namespace
