' Stand-in for Syncfusion.Windows.Forms.Tools.GradientLabel: a Windows Forms Label filled with its background brush's colour, with a border when BorderAppearance asks for one.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GradientLabel
        Inherits System.Windows.Forms.Label

        Private _backgroundColor As Syncfusion.Drawing.BrushInfo

        Public Property BackgroundColor As Syncfusion.Drawing.BrushInfo
            Get
                Return _backgroundColor
            End Get
            Set(value As Syncfusion.Drawing.BrushInfo)
                _backgroundColor = value
                If value IsNot Nothing Then BackColor = value.BackColor
            End Set
        End Property

        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property BorderSides As System.Windows.Forms.Border3DSide = System.Windows.Forms.Border3DSide.All

        Public Property BorderAppearance As System.Windows.Forms.BorderStyle
            Get
                Return BorderStyle
            End Get
            Set(value As System.Windows.Forms.BorderStyle)
                BorderStyle = value
            End Set
        End Property
    End Class
End Namespace
