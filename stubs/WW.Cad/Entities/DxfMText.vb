' Stand-in for WW.Cad.Model.Entities.DxfMText: a paragraph text; its lines are drawn from the insertion point down, formatting codes dropped.
Namespace WW.Cad.Model.Entities
    Public Class DxfMText
        Inherits DxfEntity

        Public Property Text As String = ""
        Public Property InsertionPoint As WW.Math.Point3D
        Public Property Height As Double = 1
        Public Property Rotation As Double
        Public Property AttachmentPoint As AttachmentPoint = AttachmentPoint.TopLeft
        Public Property Style As WW.Cad.Model.Tables.DxfTextStyle = New WW.Cad.Model.Tables.DxfTextStyle()

        ''' <summary>The text without formatting codes, its lines joined by line feeds.</summary>
        Public ReadOnly Property SimplifiedText As String
            Get
                Return String.Join(vbLf, GetPlainLines())
            End Get
        End Property

        ''' <summary>The text without MTEXT codes such as \P (new line) or {\fArial;...}.</summary>
        Public Function GetPlainLines() As String()
            Dim s = Text.Replace("\P", vbLf).Replace("\~", " ")
            s = System.Text.RegularExpressions.Regex.Replace(s, "\\[A-Za-z][^;\\{}]*;", "")
            s = s.Replace("{", "").Replace("}", "").Replace("\\", "\")
            Return s.Split(ChrW(10))
        End Function

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            Dim lines = GetPlainLines()
            Dim r = Rotation * System.Math.PI / 180
            Dim row = (CInt(AttachmentPoint) - 1) \ 3, col = (CInt(AttachmentPoint) - 1) Mod 3
            Dim total = lines.Length * Height * 1.6
            Dim top = If(row = 0, 0.0, If(row = 1, total / 2, total))
            For i = 0 To lines.Length - 1
                Dim dy = top - Height - i * Height * 1.6
                Dim p As New WW.Math.Point3D(InsertionPoint.X - System.Math.Sin(r) * dy, InsertionPoint.Y + System.Math.Cos(r) * dy, InsertionPoint.Z)
                c.AddText(Me, lines(i), p, Height, Rotation, col, 0)
            Next
        End Sub
    End Class
End Namespace
