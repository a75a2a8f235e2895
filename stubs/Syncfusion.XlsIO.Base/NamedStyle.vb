' Stand-in for the XlsIO style behind Syncfusion.XlsIO.IStyle: a name and the NPOI cell format cells take when it is set.
Namespace Syncfusion.XlsIO
    Public Class NamedStyle
        Implements IStyle

        Friend ReadOnly Format As NPOI.SS.UserModel.ICellStyle

        Public Sub New(styleName As String, cellFormat As NPOI.SS.UserModel.ICellStyle)
            Name = styleName
            Format = cellFormat
        End Sub

        Public ReadOnly Property Name As String Implements IStyle.Name
    End Class
End Namespace
