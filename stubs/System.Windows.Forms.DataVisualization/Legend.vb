' Stands in for Charting.Legend: the list of series (or pie points) with their colours.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking = Docking.Right
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        Public Property IsTextAutoFit As Boolean = True
        Public Property Title As String = ""
        Public Property LegendStyle As LegendStyle = LegendStyle.Table
        Public Property Position As New ElementPosition()
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property DockedToChartArea As String = "NotSet"

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
