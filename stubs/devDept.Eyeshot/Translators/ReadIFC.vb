' Stand-in for devDept.Eyeshot.Translators.ReadIFC: reads the faceted geometry of an IFC (STEP) file, its polygon loops
' (IFCPOLYLOOP) over the cartesian points (IFCCARTESIANPOINT), fanned into triangles of one mesh. Other shapes
' (extrusions, swept solids) are not read.
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities

Namespace devDept.Eyeshot.Translators
    Public Class ReadIFC
        Inherits ReadFileAsyncWithBlocks

        Private ReadOnly percorso As String

        Public Sub New(fileName As String, Optional opzioni As Integer = 0)
            percorso = fileName
        End Sub

        Public Overrides Sub DoWork()
            If Not IO.File.Exists(percorso) Then Return
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim punti As New Dictionary(Of String, Integer), v As New List(Of Point3D), t As New List(Of IndexTriangle)
            Dim cicli As New List(Of String())
            For Each riga In IO.File.ReadAllLines(percorso)
                Dim r = riga.Replace(" ", "")
                Dim uguale = r.IndexOf("="c)
                If Not r.StartsWith("#") OrElse uguale < 0 Then Continue For
                Dim id = r.Substring(0, uguale), corpo = r.Substring(uguale + 1).ToUpperInvariant()
                Dim a = corpo.IndexOf("(("), b = corpo.IndexOf("))")
                If a < 0 OrElse b < a Then Continue For
                Dim dentro = corpo.Substring(a + 2, b - a - 2).Split(","c)
                If corpo.StartsWith("IFCCARTESIANPOINT(") AndAlso dentro.Length >= 2 Then
                    punti(id) = v.Count
                    v.Add(New Point3D(Double.Parse(dentro(0), inv), Double.Parse(dentro(1), inv), If(dentro.Length > 2, Double.Parse(dentro(2), inv), 0)))
                ElseIf corpo.StartsWith("IFCPOLYLOOP(") Then
                    cicli.Add(dentro)
                End If
            Next
            For Each ciclo In cicli
                If ciclo.Length < 3 OrElse Not ciclo.All(Function(c) punti.ContainsKey(c)) Then Continue For
                For k = 1 To ciclo.Length - 2
                    t.Add(New IndexTriangle(punti(ciclo(0)), punti(ciclo(k)), punti(ciclo(k + 1))))
                Next
            Next
            If t.Count > 0 Then Entities = {New Mesh(v, t, Mesh.natureType.Plain)}
        End Sub
    End Class
End Namespace
