' Stand-in for Syncfusion.Windows.Forms.MetroForm: a Windows Forms Form; the caption-bar look settings are kept, the caption itself is the window's own.
Namespace Syncfusion.Windows.Forms
    Public Class MetroForm
        Inherits System.Windows.Forms.Form

        Public Property MetroColor As System.Drawing.Color
        Public Property CaptionBarColor As System.Drawing.Color
        Public Property CaptionBarHeight As Integer
        Public Property BorderColor As System.Drawing.Color
        Public Property BorderThickness As Integer
        Public Property InnerBorderVisibility As Boolean = True
        Public Property CaptionFont As System.Drawing.Font
        Public Property CaptionForeColor As System.Drawing.Color
        Public Property CaptionAlign As System.Windows.Forms.HorizontalAlignment
        Public Property CaptionVerticalAlignment As VerticalAlignment
        Public Property CaptionButtonColor As System.Drawing.Color
        Public Property CaptionButtonHoverColor As System.Drawing.Color
        Public Property IconAlign As System.Windows.Forms.HorizontalAlignment

        ' A form with DropShadow gets the system's drop-shadow class style.
        Public Property DropShadow As Boolean

        Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
            Get
                Dim cp = MyBase.CreateParams
                If DropShadow Then cp.ClassStyle = cp.ClassStyle Or &H20000
                Return cp
            End Get
        End Property

        Public Property ShowMaximizeBox As Boolean
            Get
                Return MaximizeBox
            End Get
            Set(value As Boolean)
                MaximizeBox = value
            End Set
        End Property

        Public Property ShowMinimizeBox As Boolean
            Get
                Return MinimizeBox
            End Get
            Set(value As Boolean)
                MinimizeBox = value
            End Set
        End Property

        ' The caption images (the caption is the window's own: they are kept, not drawn).
        Public ReadOnly Property CaptionImages As New CaptionImageCollection
    End Class
End Namespace
