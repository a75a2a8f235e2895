' Holds four daily series of clEN_ISO_DIS_52016_Media. Teta_nodoEst alone drives Count and the
' date indexer.
Namespace EN_ISO_DIS_52016
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_MedieSonde


        Public ReadOnly Property Count As Integer
            Get
                Count = Teta_nodoEst.Count
            End Get
        End Property
        Default Public ReadOnly Property Data(index As Integer) As Date
            Get
                If index > Count - 1 Then
                    Data = Nothing
                Else
                    ' Builds the date straight from Anno, Mese and Giorno, so invalid fields
                    ' throw. Indexes past the end return Nothing, the default Date.
                    Data = New Date(Teta_nodoEst(index).Anno, Teta_nodoEst(index).Mese, Teta_nodoEst(index).Giorno)
                End If

            End Get
        End Property


        Public Property Teta_nodoEst As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)
        ''' <summary>
        ''' T_int_r_mn, IsoleliTot and Fi_sol_zi are not checked against the length of Teta_nodoEst,
        ''' so using the same index on them may go out of range.
        ''' </summary>
        Public Property T_int_r_mn As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)

        Public Property IsoleliTot As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)

        Public Property Fi_sol_zi As System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Media) = New List(Of clEN_ISO_DIS_52016_Media)


    End Class
End Namespace
