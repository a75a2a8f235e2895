' Stand-in for TXTextControl.TextField: a named stretch of text in the document; its Text can be read and replaced.
Namespace TXTextControl
    Public Class TextField
        Implements ITracked

        Friend Owner As TextControl
        Private _text As String = ""
        Private _start As Integer, _length As Integer

        Public Property Name As String = ""
        Public Property ID As Integer
        Public Property DoubledInputPosition As Boolean
        Public Property Deleteable As Boolean = True
        Public Property Editable As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            _text = text
        End Sub

        ''' <summary>0-based position of the first character.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _start
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return If(Owner Is Nothing, _text.Length, _length)
            End Get
        End Property

        Public Property Text As String
            Get
                If Owner Is Nothing Then Return _text
                Return Owner.TextRange(_start, _length)
            End Get
            Set(value As String)
                value = If(value, "")
                If Owner Is Nothing Then
                    _text = value
                Else
                    Owner.ReplaceRange(_start, _length, value, Me)
                End If
            End Set
        End Property

        ''' <summary>Puts the caret on the field and scrolls it into view.</summary>
        Public Sub ScrollTo()
            If Owner Is Nothing Then Return
            Owner.Select(_start, 0)
            Owner.ScrollToCaret()
        End Sub

        Private Property RangeStart As Integer Implements ITracked.RangeStart
            Get
                Return _start
            End Get
            Set(value As Integer)
                _start = value
            End Set
        End Property

        Private Property RangeLength As Integer Implements ITracked.RangeLength
            Get
                Return _length
            End Get
            Set(value As Integer)
                _length = value
            End Set
        End Property
    End Class
End Namespace
