' Turns a numeric energy-carrier code from 1 to 15 into its fixed Italian text label inside the
' partial Attestato class, with no shared state or required call order.
Namespace Elementi

    Partial Public Class Attestato

        ''' <summary>
        ''' Each code maps to exactly one label, so renumbering a case changes the text returned for
        ''' existing values; for example, 8 yields "Energia elettrica" and 12 yields "Solare
        ''' termico".
        ''' </summary>
        Private Function vettoreCenedDaIntAStringa(indiceVettore As Integer) As String
            Select Case indiceVettore
                Case 1
                    Return "Gas naturale"
                Case 2
                    Return "GPL"
                Case 3
                    Return "Gasolio e olio combustibile"
                Case 4
                    Return "Olio combustibile"
                Case 5
                    Return "Carbone"
                Case 6
                    Return "Biomasse solide"
                Case 7
                    Return "Biomasse liquide e gassose"
                Case 8
                    Return "Energia elettrica"
                Case 9
                    Return "Teleriscaldamento"
                Case 10
                    Return "Teleraffrescamento"
                Case 11
                    Return "RSU per teleriscaldamento"
                Case 12
                    Return "Solare termico"
                Case 13
                    Return "Fotovoltaico, mini-eolico e mini-idraulico"
                Case 14
                    Return "Calore da ambiente esterno per free cooling"
                Case 15
                    Return "Calore da ambiente esterno per pompa di calore"
                ' Zero, negative numbers and anything above 15 land here and return an empty
                ' string instead of raising an error.
                Case Else
                    Return ""
            End Select
        End Function

    End Class

End Namespace
