' Stands in for Charting.ChartImageFormat: the image formats Chart.SaveImage writes.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
        Tiff
        Gif
        Emf
        EmfDual
        EmfPlus
    End Enum
End Namespace
