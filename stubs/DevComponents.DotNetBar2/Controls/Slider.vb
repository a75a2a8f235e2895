' Stand-in for DevComponents.DotNetBar.Controls.Slider: a Windows Forms TrackBar (value between Minimum and Maximum).
Namespace DevComponents.DotNetBar.Controls
    Public Class Slider
        Inherits System.Windows.Forms.TrackBar

        Public Property Style As eDotNetBarStyle
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property LabelPosition As eSliderLabelPosition
        Public Property LabelVisible As Boolean = True

        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property

        ' named by part 028 (solar): the tooltips of the two end buttons, the label's width, the direction, the step of a click
        Public Property DecreaseTooltip As String = ""
        Public Property IncreaseTooltip As String = ""
        Public Property LabelWidth As Integer
        Public Property TrackMarker As Boolean = True
        Public Property SliderOrientation As eOrientation
            Get
                Return If(Orientation = System.Windows.Forms.Orientation.Vertical, eOrientation.Vertical, eOrientation.Horizontal)
            End Get
            Set(value As eOrientation)
                Orientation = If(value = eOrientation.Vertical, System.Windows.Forms.Orientation.Vertical, System.Windows.Forms.Orientation.Horizontal)
            End Set
        End Property
        Public Property [Step] As Integer
            Get
                Return SmallChange
            End Get
            Set(value As Integer)
                SmallChange = value
            End Set
        End Property
    End Class
End Namespace
