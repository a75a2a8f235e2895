' Stand-in for WW.Cad.Drawing.BaseWireframeGraphicsFactory: receives a model's drawing as dots, lines, polylines, shapes
' and texts (points already through the context's transform); subclasses override what they collect. A shape is handed on
' as its polylines.
Imports WW.Math
Imports WW.Math.Geometry

Namespace WW.Cad.Drawing
    Public MustInherit Class BaseWireframeGraphicsFactory
        Public Overridable Sub CreateDot(entity As WW.Cad.Model.Entities.DxfEntity, drawContext As DrawContext.Wireframe, color As System.Drawing.Color, forText As Boolean, position As Vector4D)
        End Sub

        Public Overridable Sub CreateLine(entity As WW.Cad.Model.Entities.DxfEntity, drawContext As DrawContext.Wireframe, color As System.Drawing.Color, forText As Boolean, start As Vector4D, [end] As Vector4D)
        End Sub

        Public Overridable Sub CreatePath(entity As WW.Cad.Model.Entities.DxfEntity, drawContext As DrawContext.Wireframe, color As System.Drawing.Color, forText As Boolean, polylines As IList(Of Polyline4D), fill As Boolean)
        End Sub

        Public Overridable Sub CreatePathAsOne(entity As WW.Cad.Model.Entities.DxfEntity, drawContext As DrawContext.Wireframe, color As System.Drawing.Color, forText As Boolean, polylines As IList(Of Polyline4D), fill As Boolean)
            CreatePath(entity, drawContext, color, forText, polylines, fill)
        End Sub

        Public Overridable Sub CreateShape(entity As WW.Cad.Model.Entities.DxfEntity, drawContext As DrawContext.Wireframe, color As System.Drawing.Color, forText As Boolean, shape As IShape4D)
            If shape IsNot Nothing Then CreatePath(entity, drawContext, color, forText, shape.GetPolylines(), shape.IsFilled)
        End Sub

        Public Overridable Sub CreateText(text As WW.Cad.Model.Entities.DxfText, drawContext As DrawContext.Wireframe, color As System.Drawing.Color)
        End Sub

        Public Overridable Sub CreateMText(text As WW.Cad.Model.Entities.DxfMText, drawContext As DrawContext.Wireframe)
        End Sub
    End Class
End Namespace
