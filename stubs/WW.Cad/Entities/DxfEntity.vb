' Stand-in for WW.Cad.Model.Entities.DxfEntity: the base of every drawing entity: its layer and colour.
Namespace WW.Cad.Model.Entities
    Public MustInherit Class DxfEntity
        Public Property Layer As WW.Cad.Model.Tables.DxfLayer
        Public Property Color As WW.Cad.Model.Entities.EntityColor = WW.Cad.Model.Colors.ByLayer
        ''' <summary>Nothing draws with the layer's line type.</summary>
        Public Property LineType As WW.Cad.Model.Tables.DxfLineType
        Public Property LineTypeScale As Double = 1
        Public Property LineWeight As Short
        Public Property Thickness As Double

        ''' <summary>The DXF name of the kind of entity: LINE, LWPOLYLINE, POLYLINE, TEXT, MTEXT, CIRCLE, ...</summary>
        Public Overridable ReadOnly Property EntityType As String
            Get
                Dim n = Me.GetType().Name.ToUpperInvariant()
                If n.StartsWith("DXF") Then n = n.Substring(3)
                If n.StartsWith("POLYLINE") Then Return "POLYLINE"
                Return n
            End Get
        End Property

        ''' <summary>Adds the entity's lines and texts to a drawing being built.</summary>
        Friend MustOverride Sub Collect(c As WW.Cad.Drawing.DrawingCollector)

        ' The entity's handle: a number no other entity of the session has.
        Private Shared _ultimoHandle As Long = &H100
        Public Property Handle As ULong = CULng(System.Threading.Interlocked.Increment(_ultimoHandle))
    End Class
End Namespace
