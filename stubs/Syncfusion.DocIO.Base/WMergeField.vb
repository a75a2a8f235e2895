' Stand-in for Syncfusion.DocIO.DLS.WMergeField: a MERGEFIELD, filled by mail merge from the column of the same name.
Namespace Syncfusion.DocIO.DLS
    Public Class WMergeField
        Inherits WField

        Public Sub New()
            FieldType = Syncfusion.DocIO.FieldType.FieldMergeField
        End Sub

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.MergeField
            End Get
        End Property
    End Class
End Namespace
