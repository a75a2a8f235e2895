' Stand-in for devDept.Eyeshot.Model: the 3D viewport control. A plain UserControl that keeps the entities, layers and
' viewports the program gives it and draws nothing of them (no 3D rendering).
Imports System.ComponentModel
Imports devDept.Eyeshot.Entities

Namespace devDept.Eyeshot
    Partial Public Class Model
        Inherits Environment
        Implements ISupportInitialize

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Entities As New EntityList()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Layers As New LayerKeyedCollection()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Viewports As New List(Of Viewport) From {New Viewport()}

        Public Sub New()
            Layers.Add(New Layer("Default"))
        End Sub

        Public ReadOnly Property ActiveViewport As Viewport
            Get
                Return Viewports(0)
            End Get
        End Property

        ' Fits the view to the entities: only the bounding box is brought up to date here.
        Public Sub ZoomFit()
            Entities.UpdateBoundingBox()
            Invalidate()
        End Sub

        Public Sub SetView(view As viewType)
            ActiveViewport.ViewType = view
            Invalidate()
        End Sub

        ' Index of the entity under the cursor: none is ever hit here, as nothing is drawn.
        Public Function GetEntityUnderMouseCursor(location As System.Drawing.Point) As Integer
            Return -1
        End Function

        ' Copies what the control shows (its plain surface) to the clipboard as an image.
        Public Sub CopyToClipboardRaster()
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                Clipboard.SetImage(bmp)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
