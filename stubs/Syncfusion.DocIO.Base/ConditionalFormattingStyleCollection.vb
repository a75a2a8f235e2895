' Stand-in for Syncfusion.DocIO.DLS.ConditionalFormattingStyleCollection: a table style's conditional styles, one per type.
Namespace Syncfusion.DocIO.DLS
    Public Class ConditionalFormattingStyleCollection
        Private ReadOnly _styles As New List(Of ConditionalFormattingStyle)

        ''' <summary>The style of that type, Nothing when there is none.</summary>
        Default Public ReadOnly Property Item(type As ConditionalFormattingType) As ConditionalFormattingStyle
            Get
                Return _styles.FirstOrDefault(Function(s) s.ConditionalFormattingType = type)
            End Get
        End Property

        Public Function Add(type As ConditionalFormattingType) As ConditionalFormattingStyle
            Dim s = Item(type)
            If s Is Nothing Then
                s = New ConditionalFormattingStyle(type)
                _styles.Add(s)
            End If
            Return s
        End Function
    End Class
End Namespace
