' Stand-in for WW.Cad.Model.Tables.DxfLayerCollection: the layer table of a model; each layer added knows its model.
Namespace WW.Cad.Model.Tables
    Public Class DxfLayerCollection
        Inherits System.Collections.ObjectModel.Collection(Of DxfLayer)

        Private ReadOnly owner As WW.Cad.Model.DxfModel

        Public Sub New(model As WW.Cad.Model.DxfModel)
            owner = model
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DxfLayer)
            item.Model = owner
            MyBase.InsertItem(index, item)
        End Sub

        ''' <summary>The layer with that name (case-insensitive), or Nothing.</summary>
        Public Function GetByName(name As String) As DxfLayer
            Return Me.FirstOrDefault(Function(l) String.Equals(l.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class
End Namespace
