' Stand-in for Syncfusion.DocIO.DLS.WTextRange: a run of text.
Namespace Syncfusion.DocIO.DLS
    Public Class WTextRange
        Inherits ParagraphItem
        Implements IWTextRange

        Public Property Text As String = "" Implements IWTextRange.Text

        Public Overloads Property CharacterFormat As WCharacterFormat Implements IWTextRange.CharacterFormat
            Get
                Return MyBase.CharacterFormat
            End Get
            Set(value As WCharacterFormat)
                MyBase.CharacterFormat = value
            End Set
        End Property

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.TextRange
            End Get
        End Property
    End Class
End Namespace
