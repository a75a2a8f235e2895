' Stands in for Charting.LabelStyle: how an axis writes its labels.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Format As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
    End Class
End Namespace
