''' <summary>
''' Keeps Deroga1 and Deroga2 mutually exclusive: one shared handler, using Select Case True on the
''' sender, clears the other whenever either becomes checked, while unchecking changes nothing.
''' </summary>
Public Class ctrPIN4_A

    Private Sub Deroga1_CheckedChanged(sender As Object, e As EventArgs) Handles Deroga1.CheckedChanged, Deroga2.CheckedChanged
        Dim si As Boolean = True
        Select Case si
            Case sender Is Deroga1
                If Deroga1.Checked Then
                    Deroga2.Checked = False
                End If
            Case sender Is Deroga2
                If Deroga2.Checked Then
                    Deroga1.Checked = False
                End If
        End Select
    End Sub
End Class
