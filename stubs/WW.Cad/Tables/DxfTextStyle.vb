' Stand-in for WW.Cad.Model.Tables.DxfTextStyle: a named text style and its font file.
Namespace WW.Cad.Model.Tables
    Public Class DxfTextStyle
        Public Property Name As String
        Public Property FontFilename As String

        Public Sub New(name As String, fontFilename As String)
            Me.Name = name
            Me.FontFilename = fontFilename
        End Sub
    End Class
End Namespace
