' Stand-in for Syncfusion.DocIO.DLS.WPicture: a picture in a paragraph, with its scale (in percent) and alignment. Kept in the model;
' the .docx writer does not write pictures.
Namespace Syncfusion.DocIO.DLS
    Public Class WPicture
        Inherits ParagraphItem

        Public Sub New(image As System.Drawing.Image)
            Me.Image = image
        End Sub

        Public Property Image As System.Drawing.Image
        Public Property WidthScale As Single = 100
        Public Property HeightScale As Single = 100
        Public Property HorizontalAlignment As Syncfusion.DocIO.ShapeHorizontalAlignment

        ''' <summary>The shown width in points: the image's width at its resolution, times WidthScale.</summary>
        Public ReadOnly Property Width As Single
            Get
                If Image Is Nothing Then Return 0
                Return CSng(Image.Width * 72.0 / Math.Max(1.0F, Image.HorizontalResolution) * WidthScale / 100)
            End Get
        End Property

        ''' <summary>The shown height in points: the image's height at its resolution, times HeightScale.</summary>
        Public ReadOnly Property Height As Single
            Get
                If Image Is Nothing Then Return 0
                Return CSng(Image.Height * 72.0 / Math.Max(1.0F, Image.VerticalResolution) * HeightScale / 100)
            End Get
        End Property

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.Picture
            End Get
        End Property
    End Class
End Namespace
