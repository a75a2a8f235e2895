' Stand-in for TXTextControl.Section: a section of the document: where it starts, its page layout and its headers/footers.
Namespace TXTextControl
    Public Class Section
        Implements ITracked

        Private _start As Integer
        Friend Owner As TextControl

        Friend Sub New(tc As TextControl, start As Integer)
            Owner = tc
            _start = start
            HeadersAndFooters = New HeaderFooterCollection(tc)
        End Sub

        Public ReadOnly Property Format As New SectionFormat()
        Public ReadOnly Property HeadersAndFooters As HeaderFooterCollection

        ''' <summary>1-based number of the section.</summary>
        Public ReadOnly Property Number As Integer
            Get
                Return Owner.SectionList.IndexOf(Me) + 1
            End Get
        End Property

        ''' <summary>0-based position of the section's first character.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _start
            End Get
        End Property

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
                Return 0
            End Get
            Set(value As Integer)
            End Set
        End Property
    End Class
End Namespace
