''' <summary>
''' Asks for the number of rows and columns and inserts an empty table of that size at the caret
''' of tx.
''' </summary>
Public Class frmInsertTable
    Inherits System.Windows.Forms.Form

    Public tx As TXTextControl.TextControl
    Friend WithEvents nudRighe As New NumericUpDown With {.Minimum = 1, .Maximum = 100, .Value = 2, .Location = New Point(90, 12)}
    Friend WithEvents nudColonne As New NumericUpDown With {.Minimum = 1, .Maximum = 20, .Value = 2, .Location = New Point(90, 40)}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(12, 75)}
    Friend WithEvents btnAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Location = New Point(100, 75)}

    Public Sub New()
        Text = "Inserisci tabella"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(220, 110)
        Controls.AddRange(New Control() {New Label With {.Text = "Righe", .Location = New Point(12, 14)}, nudRighe,
                                         New Label With {.Text = "Colonne", .Location = New Point(12, 42)}, nudColonne, btnOK, btnAnnulla})
        AcceptButton = btnOK
        CancelButton = btnAnnulla
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        tx.Tables.Add(CInt(nudRighe.Value), CInt(nudColonne.Value))
    End Sub
End Class
