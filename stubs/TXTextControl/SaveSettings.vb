' Stand-in for TXTextControl.SaveSettings: options of a save (none is needed by the callers).
Namespace TXTextControl
    Public Class SaveSettings
        ' named by part 028 (solar): the page of the saved document
        Public Property PageMargins As PageMargins
        Public Property PageSize As System.Drawing.SizeF
        ' named by 021 (hourly results): how pictures are written and the index of the picture format (kept as set)
        Public Property ImageSaveMode As ImageSaveMode
        Public Property ImageExportFilterIndex As Integer
    End Class
End Namespace
