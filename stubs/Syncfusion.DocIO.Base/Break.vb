' Stand-in for Syncfusion.DocIO.DLS.Break: a page, column or line break inside a paragraph.
Namespace Syncfusion.DocIO.DLS
    Public Class Break
        Inherits ParagraphItem

        Public Property BreakType As BreakType

        Public Sub New(kind As BreakType)
            BreakType = kind
        End Sub

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.Break
            End Get
        End Property
    End Class
End Namespace
