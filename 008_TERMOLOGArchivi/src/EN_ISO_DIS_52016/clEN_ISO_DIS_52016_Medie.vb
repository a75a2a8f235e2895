' Groups several daily series of clEN_ISO_DIS_52016_Media, one list per quantity, with tetae_air
' as the reference series: Count, the date indexer and tetae_air_max all read only that list. The
' other lists are filled separately, and nothing here keeps their lengths or dates aligned with
' tetae_air.
Namespace EN_ISO_DIS_52016
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_Medie
        Public ReadOnly Property Count As Integer
            Get
                Count = tetae_air.Count
            End Get
        End Property
        ''' <summary>
        ''' Gives the date of entry index in tetae_air. An index past the end yields Nothing, which
        ''' for Date is its default value rather than an error, while a negative index still throws.
        ''' </summary>
        Default Public ReadOnly Property Data(index As Integer) As Date
            Get
                If index > Count - 1 Then
                    Data = Nothing
                Else
                    Data = tetae_air(index).Data
                End If

            End Get
        End Property

        Public ReadOnly Property tetae_air_max As clEN_ISO_DIS_52016_Media
            Get
                ' Sorts by Avg descending and takes the first, so on a tie the entry earliest in
                ' the list wins. An empty tetae_air makes First throw InvalidOperationException.
                tetae_air_max = (From x In tetae_air Order By x.Avg Descending).First()
            End Get
        End Property


        ''' <summary>
        ''' Each list starts empty at construction, so callers can Add without a null check.
        ''' </summary>
        Public Property tetae_air As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)

        Public Property tetaint_op As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property tetaint_rm As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property tetaint_a As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property FiHC_nd As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property FiHUM_nd As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property FiDHU_nd As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property I_sol_H As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property vw As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property H As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        Public Property xint As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
    End Class
End Namespace
