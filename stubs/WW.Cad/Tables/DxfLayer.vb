' Stand-in for WW.Cad.Model.Tables.DxfLayer: a layer with its colour and frozen state.
Namespace WW.Cad.Model.Tables
    Public Class DxfLayer
        Public Property Name As String
        Public Property Frozen As Boolean
        Public Property Enabled As Boolean = True
        Public Property Color As WW.Cad.Model.Entities.EntityColor = WW.Cad.Model.Colors.White
        Public Property LineType As DxfLineType
        ''' <summary>The model whose layer table holds this layer.</summary>
        Public Property Model As WW.Cad.Model.DxfModel

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
