' Stand-in for Syncfusion.DocIO.DLS.WParagraphStyle: a paragraph style.
Namespace Syncfusion.DocIO.DLS
    Public Class WParagraphStyle
        Inherits Style
        Implements IWParagraphStyle

        Public Overloads Property Name As String Implements IWParagraphStyle.Name
            Get
                Return MyBase.Name
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property

        Public Overloads Property CharacterFormat As WCharacterFormat Implements IWParagraphStyle.CharacterFormat
            Get
                Return MyBase.CharacterFormat
            End Get
            Set(value As WCharacterFormat)
                MyBase.CharacterFormat = value
            End Set
        End Property
    End Class
End Namespace
