' Drops structure substitutions whose element references are zero and joins the substitutions'
' texts into one block. Both methods work on the scenario's Sostituzioni list, and errors inside
' them are swallowed by On Error Resume Next.
Namespace Certificazione
Partial Public Class Scenario
    Implements Xml.Serialization.IXmlSerializable

    Function EliminaSostituzioniNulle() As Boolean
        On Error Resume Next
        ' Matches are collected first and removed afterwards, because removing inside the index
        ' loop would shift later items and skip them. Thermal bridges are kept when only IdDopo is
        ' zero.
        Dim listadelete As New List(Of Sostituzione)
        For i As Integer = 0 To Me.Sostituzioni.Count - 1
            With Me.Sostituzioni(i)
                If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse
                    .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
                    If .IdPrima = 0 Then
                        listadelete.Add(Me.Sostituzioni(i))
                    ElseIf .TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_PONTE AndAlso .IdDopo = 0 Then
                        listadelete.Add(Me.Sostituzioni(i))
                    End If
                End If
            End With
        Next
        If listadelete.Count > 0 Then
            For i As Integer = 0 To listadelete.Count - 1
                Me.Sostituzioni.Remove(listadelete(i))
            Next
        End If
    End Function

    Function TestoInterventi() As String
        On Error Resume Next
        Dim S As New System.Text.StringBuilder
        For Each sost As Sostituzione In Me.Sostituzioni
            S.AppendLine(sost.TestoSostituzione)
        Next

        ' Strips the newline added after the last text. With no substitutions there is nothing to
        ' strip, and the resulting error is swallowed.
        Return S.Remove(S.Length - Environment.NewLine.Length, Environment.NewLine.Length).ToString
    End Function

End Class
End Namespace
