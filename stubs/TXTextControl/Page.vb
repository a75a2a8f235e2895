' Stand-in for TXTextControl.Page: a page: the text between page breaks (the break ending it included).
Namespace TXTextControl
    Public Class Page
        ''' <summary>1-based page number.</summary>
        Public ReadOnly Property Number As Integer
        ''' <summary>1-based position of the first character.</summary>
        Public ReadOnly Property Start As Integer
        Public ReadOnly Property Length As Integer
        ''' <summary>Number of the section the page starts in.</summary>
        Public ReadOnly Property Section As Integer

        Friend Sub New(number As Integer, start As Integer, length As Integer, section As Integer)
            Me.Number = number
            Me.Start = start
            Me.Length = length
            Me.Section = section
        End Sub
    End Class
End Namespace
