' Stand-in for WW.Cad.Model.DxfModel: a drawing: header, layers (layer "0" first), blocks and entities.
Namespace WW.Cad.Model
    Partial Public Class DxfModel
        Public ReadOnly Property Layers As WW.Cad.Model.Tables.DxfLayerCollection
        Public ReadOnly Property Entities As New WW.Cad.Model.Entities.DxfEntityCollection()
        Public ReadOnly Property Blocks As New List(Of DxfBlock)
        Public Property Header As New DxfHeader()
        Public Property Version As DxfVersion
        Public ReadOnly Property LineTypes As New List(Of WW.Cad.Model.Tables.DxfLineType)
        Public ReadOnly Property TextStyles As New WW.Cad.Model.Tables.DxfTextStyleCollection()
        Public ReadOnly Property VPorts As New List(Of WW.Cad.Model.Tables.DxfVPort)
        Public ReadOnly Property DimensionStyles As New List(Of WW.Cad.Model.Tables.DxfDimensionStyle)

        ''' <summary>Hands every visible line, outline and text of the model to the context's graphics factory.</summary>
        Public Sub Draw(context As WW.Cad.Drawing.DrawContext.Wireframe)
            context.DrawModel(Me)
        End Sub

        Public Sub New()
            Me.New(DxfVersion.Dxf15)
        End Sub

        Public Sub New(version As DxfVersion)
            Me.Version = version
            Layers = New WW.Cad.Model.Tables.DxfLayerCollection(Me)
            Layers.Add(New WW.Cad.Model.Tables.DxfLayer("0"))
        End Sub

        ''' <summary>True when every entity's layer belongs to this model; each fault found is added to messages when it can grow.</summary>
        Public Function Validate(messages As IList(Of WW.Cad.Base.DxfMessage)) As Boolean
            Dim ok = True
            For Each e In Entities
                If e.Layer IsNot Nothing AndAlso Not Layers.Contains(e.Layer) Then
                    ok = False
                    If messages IsNot Nothing AndAlso Not messages.IsReadOnly AndAlso Not TypeOf messages Is Array Then messages.Add(New WW.Cad.Base.DxfMessage("Layer not in model: " & e.Layer.Name))
                End If
            Next
            Return ok
        End Function
    End Class
End Namespace
