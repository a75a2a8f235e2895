' Stand-in for Syncfusion.DocIO.DLS.WCharacterStyle: a named character style (its character format).
Namespace Syncfusion.DocIO.DLS
    Public Class WCharacterStyle
        Inherits Style
        Implements IWCharacterStyle

        Public Sub New(doc As WordDocument)
        End Sub

        Public Overloads Property Name As String Implements IWCharacterStyle.Name
            Get
                Return MyBase.Name
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property

        Public Overloads ReadOnly Property CharacterFormat As WCharacterFormat Implements IWCharacterStyle.CharacterFormat
            Get
                Return MyBase.CharacterFormat
            End Get
        End Property
    End Class
End Namespace
