' Stand-in for WW.Cad.Model.DxfBlock: a named group of entities drawn by INSERT references.
Namespace WW.Cad.Model
    Public Class DxfBlock
        Public Property Name As String
        Public Property BasePoint As WW.Math.Point3D
        Public ReadOnly Property Entities As New WW.Cad.Model.Entities.DxfEntityCollection()

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
