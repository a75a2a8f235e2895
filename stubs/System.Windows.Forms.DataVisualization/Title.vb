' Stands in for Charting.Title: a text written at an edge of the chart.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        Public Property Docking As Docking = Docking.Top
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Visible As Boolean = True
        Public Property DockedToChartArea As String = "NotSet"
        Public Property Position As New ElementPosition()

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Sub New(text As String, docking As Docking)
            Me.Text = text
            Me.Docking = docking
        End Sub

        Public Sub New(text As String, docking As Docking, font As Font, color As Color)
            Me.Text = text
            Me.Docking = docking
            Me.Font = font
            Me.ForeColor = color
        End Sub
    End Class
End Namespace
