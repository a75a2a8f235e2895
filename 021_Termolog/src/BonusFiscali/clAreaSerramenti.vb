Namespace BonusFiscali

    ''' <summary>
    ''' The windows of the building with their area before (ante) and after (post) the intervention,
    ''' for the tax-bonus check that the window area does not grow; the totals are the sums over the
    ''' windows.
    ''' </summary>
    <Serializable>
    Public Class clAreaSerramenti

        Public Property Serramenti As New List(Of AreaSerramento)

        Public ReadOnly Property AreaAnte As Double
            Get
                If Serramenti Is Nothing Then Return 0
                Return Serramenti.Sum(Function(s) s.AwAnte)
            End Get
        End Property

        Public ReadOnly Property AreaPost As Double
            Get
                If Serramenti Is Nothing Then Return 0
                Return Serramenti.Sum(Function(s) s.AwPost)
            End Get
        End Property

    End Class

End Namespace
