' Stand-in for devDept.Eyeshot.Translators.ReadOBJ: reads the vertices (v) and faces (f, fanned into triangles) of a
' Wavefront OBJ file into one mesh.
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities

Namespace devDept.Eyeshot.Translators
    Public Class ReadOBJ
        Private ReadOnly percorso As String
        Public Property Entities As Entity() = {}

        Public Sub New(fileName As String)
            percorso = fileName
        End Sub

        Public Sub DoWork()
            If Not IO.File.Exists(percorso) Then Return
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim v As New List(Of Point3D), t As New List(Of IndexTriangle)
            For Each riga In IO.File.ReadAllLines(percorso)
                Dim p = riga.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If p.Length = 0 Then Continue For
                If p(0) = "v" AndAlso p.Length >= 4 Then
                    v.Add(New Point3D(Double.Parse(p(1), inv), Double.Parse(p(2), inv), Double.Parse(p(3), inv)))
                ElseIf p(0) = "f" AndAlso p.Length >= 4 Then
                    Dim idx = p.Skip(1).Select(Function(s)
                                                   Dim n = Integer.Parse(s.Split("/"c)(0), inv)
                                                   Return If(n < 0, v.Count + n, n - 1)
                                               End Function).ToArray()
                    For k = 1 To idx.Length - 2
                        t.Add(New IndexTriangle(idx(0), idx(k), idx(k + 1)))
                    Next
                End If
            Next
            If t.Count > 0 Then Entities = {New Mesh(v, t, Mesh.natureType.Plain)}
        End Sub
    End Class
End Namespace
