' A member of the structure dialog that the envelope table calls and no piece holds, written from its callers.
Partial Public Class frmInserisciStruttura

    ''' <summary>
    ''' A dimension box of the dialog filled from the table's value (the envelope table shows a row for modification);
    ''' a text, when given, is shown in place of the number.
    ''' </summary>
    Friend Sub adattaTxt(ByVal campo As RensaTra.Controlli.LogicalHighlighted, ByVal valore As Double, ByVal testo As String)
        On Error Resume Next
        If String.IsNullOrEmpty(testo) Then
            campo.TextBox.Value = valore
        Else
            campo.Text = testo
        End If
    End Sub

End Class
