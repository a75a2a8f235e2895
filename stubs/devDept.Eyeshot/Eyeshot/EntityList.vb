' Stand-in for devDept.Eyeshot.EntityList: the entities of a model, with their selection and common bounding box.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Public Class EntityList
        Inherits List(Of Entity)

        Public Property BoxMin As Point3D
        Public Property BoxMax As Point3D

        Public ReadOnly Property BoxSize As Vector3D
            Get
                If BoxMin Is Nothing Then Return New Vector3D()
                Return BoxMax - BoxMin
            End Get
        End Property

        Public Sub ClearSelection()
            For Each e As Entity In Me
                e.Selected = False
            Next
        End Sub

        Public Sub Regen()
            For Each e As Entity In Me
                e.Regen(0.01)
            Next
        End Sub

        Public Sub UpdateBoundingBox()
            Regen()
            Dim con = Me.Where(Function(e) e.BoxMin IsNot Nothing).ToList()
            If con.Count = 0 Then
                BoxMin = Nothing
                BoxMax = Nothing
                Return
            End If
            BoxMin = New Point3D(con.Min(Function(e) e.BoxMin.X), con.Min(Function(e) e.BoxMin.Y), con.Min(Function(e) e.BoxMin.Z))
            BoxMax = New Point3D(con.Max(Function(e) e.BoxMax.X), con.Max(Function(e) e.BoxMax.Y), con.Max(Function(e) e.BoxMax.Z))
        End Sub

        ''' <summary>Adds an entity on a layer with its own colour.</summary>
        Public Overloads Sub Add(item As Entity, layerName As String, color As Color)
            item.LayerName = layerName
            item.Color = color
            item.ColorMethod = colorMethodType.byEntity
            Add(item)
        End Sub

        ' Adds the entity on the layer of that position in the model's layers (the list keeps the entity; its layer
        ' is the model's business).
        Public Overloads Sub Add(item As Entity, layerIndex As Integer)
            Add(item)
        End Sub

        Public Sub SelectAll()
            For Each e As Entity In Me
                e.Selected = True
            Next
        End Sub

        ' Adds the entities on the layer of that position in the model's layers, as Add(item, layerIndex) does.
        Public Overloads Sub AddRange(collection As IEnumerable(Of Entity), layerIndex As Integer)
            AddRange(collection)
        End Sub
    End Class
End Namespace
