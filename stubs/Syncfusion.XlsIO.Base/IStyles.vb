' Stand-in for Syncfusion.XlsIO.IStyles: the workbook's named styles by name.
Namespace Syncfusion.XlsIO
    Public Interface IStyles
        Default ReadOnly Property Item(name As String) As IStyle
    End Interface
End Namespace
