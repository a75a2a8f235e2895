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
    End Class
End Namespace
