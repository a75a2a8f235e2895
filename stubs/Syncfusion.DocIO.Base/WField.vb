' Stand-in for Syncfusion.DocIO.DLS.WField: a field (PAGE, NUMPAGES, MERGEFIELD ...) with its code and last result.
Namespace Syncfusion.DocIO.DLS
    Public Class WField
        Inherits ParagraphItem

        Public Property FieldType As Syncfusion.DocIO.FieldType
        Public Property FieldName As String = ""
        ''' <summary>The field instruction as written in the document, e.g. " PAGE ".</summary>
        Public Property FieldCode As String = ""
        ''' <summary>The field's shown result.</summary>
        Public Property Text As String = ""

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.Field
            End Get
        End Property
    End Class
End Namespace
