' Stand-in for WW.Cad.Drawing.DrawContext: what a drawing pass needs: the model, colours, a transform, and (Wireframe) the
' graphics factory that receives the pieces. DrawContext.Wireframe.ModelSpace draws the model space.
Imports WW.Math
Imports WW.Math.Geometry

Namespace WW.Cad.Drawing
    Public MustInherit Class DrawContext
        Public ReadOnly Property Model As WW.Cad.Model.DxfModel
        Public ReadOnly Property Config As GraphicsConfig
        Public ReadOnly Property Transform As Matrix4D

        Protected Sub New(model As WW.Cad.Model.DxfModel, config As GraphicsConfig, transform As Matrix4D)
            Me.Model = model
            Me.Config = If(config, GraphicsConfig.WhiteBackground)
            Me.Transform = transform
        End Sub

        Public MustInherit Class Wireframe
            Inherits DrawContext

            Public ReadOnly Property GraphicsFactory As BaseWireframeGraphicsFactory

            Protected Sub New(model As WW.Cad.Model.DxfModel, config As GraphicsConfig, transform As Matrix4D, factory As BaseWireframeGraphicsFactory)
                MyBase.New(model, config, transform)
                GraphicsFactory = factory
            End Sub

            ''' <summary>Single points become dots, two-point open paths lines, the rest paths; texts go to CreateText/CreateMText.</summary>
            Friend Sub DrawModel(m As WW.Cad.Model.DxfModel)
                Dim f = GraphicsFactory
                If f Is Nothing Then Return
                Dim drawing = DrawingCollector.Collect(m)
                For Each p In drawing.Paths
                    Dim col = Config.GetDrawColor(p.Color)
                    Dim pts = p.Points.Select(Function(q) CType(Transform.Transform(q), Vector4D)).ToList()
                    If pts.Count = 1 Then
                        f.CreateDot(p.Owner, Me, col, False, pts(0))
                    ElseIf pts.Count = 2 AndAlso Not p.Closed Then
                        f.CreateLine(p.Owner, Me, col, False, pts(0), pts(1))
                    Else
                        Dim pl As New Polyline4D(p.Closed)
                        pl.AddRange(pts)
                        f.CreatePath(p.Owner, Me, col, False, New List(Of Polyline4D) From {pl}, False)
                    End If
                Next
                Dim done As New HashSet(Of WW.Cad.Model.Entities.DxfEntity)
                For Each t In drawing.Texts
                    If TypeOf t.Owner Is WW.Cad.Model.Entities.DxfMText Then
                        If done.Add(t.Owner) Then f.CreateMText(CType(t.Owner, WW.Cad.Model.Entities.DxfMText), Me)
                    ElseIf TypeOf t.Owner Is WW.Cad.Model.Entities.DxfText Then
                        f.CreateText(CType(t.Owner, WW.Cad.Model.Entities.DxfText), Me, Config.GetDrawColor(t.Color))
                    Else
                        ' A text inside a block or a dimension: handed on as a text of its own at its drawn place.
                        Dim a = Transform.Transform(t.Anchor)
                        Dim h = Transform.Transform(t.Up).GetLength()
                        Dim tx As New WW.Cad.Model.Entities.DxfText(t.Text, CType(a, Point2D), h) With {
                            .Layer = t.Owner.Layer, .Color = t.Color,
                            .Rotation = System.Math.Atan2(t.Baseline.Y, t.Baseline.X) * 180 / System.Math.PI,
                            .Style = New WW.Cad.Model.Tables.DxfTextStyle()}
                        f.CreateText(tx, Me, Config.GetDrawColor(t.Color))
                    End If
                Next
            End Sub

            Public Class ModelSpace
                Inherits Wireframe

                Public Sub New(model As WW.Cad.Model.DxfModel, config As GraphicsConfig, transform As Matrix4D, factory As BaseWireframeGraphicsFactory)
                    MyBase.New(model, config, transform, factory)
                End Sub
            End Class
        End Class
    End Class
End Namespace
