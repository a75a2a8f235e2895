' Stand-in for Syncfusion.DocIO.DLS.HeaderFooter: the header or footer body of a section.
Namespace Syncfusion.DocIO.DLS
    Public Class HeaderFooter
        Inherits WTextBody

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.HeaderFooter
            End Get
        End Property
    End Class
End Namespace
