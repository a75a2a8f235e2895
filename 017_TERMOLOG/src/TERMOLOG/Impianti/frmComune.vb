' A dialog for choosing a municipality by name from an autocomplete combo box, then filling two
' text boxes with values looked up for that name in the SqlCE database named by
' Strumenti.Programma.Nome_db. Pressing Enter in the combo runs the lookup, and clicking OK runs
' it again before closing. Focus handlers swap the form's AcceptButton so that Enter reaches the
' combo instead of closing the dialog.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class frmComune
    Inherits RensaTra.LogicalForm
    Private pEsci As Boolean

#Region "DELEGATE"

    Private Sub cmbComune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbComune.KeyDown
        ' Errors are skipped, so a failed lookup leaves that text box unchanged and the following
        ' line still runs.
        On Error Resume Next

        If e.KeyCode = System.Windows.Forms.Keys.Enter And cmbComune.Text <> "" Then
            Me.txtTProg.Text = Archivi.Elementi.Comune.dammi_TRif_Comune_SqlCE(Me.cmbComune.Text, Strumenti.Programma.Nome_db).ToString("0.0")
            Me.txtTh.Text = Archivi.Elementi.Comune.dammi_H_Comune_SqlCE(Me.cmbComune.Text, Strumenti.Programma.Nome_db).ToString("0")
        End If
    End Sub

    Private Sub cmbComune_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbComune.GotFocus
        ' AcceptButton is cleared while the combo has focus so that Enter triggers the KeyDown
        ' lookup rather than OK. LostFocus restores it.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub cmbComune_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbComune.LostFocus
        Me.AcceptButton = OK_Button
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If Me.cmbComune.Text <> "" Then
            ' Only the first character is uppercased, so "roma" becomes "Roma". The lookup is
            ' repeated so the boxes match the final name even if Enter was never pressed.
            Me.cmbComune.Text = Me.cmbComune.Text.Substring(0, 1).ToUpper + Me.cmbComune.Text.Substring(1)
            Me.txtTProg.Text = Archivi.Elementi.Comune.dammi_TRif_Comune_SqlCE(Me.cmbComune.Text, Strumenti.Programma.Nome_db).ToString("0.0")
            Me.txtTh.Text = Archivi.Elementi.Comune.dammi_H_Comune_SqlCE(Me.cmbComune.Text, Strumenti.Programma.Nome_db).ToString("0")
        End If
        ' The dialog returns OK even when the name is empty or the lookup failed.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmComune_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.cmbComune.Focus()
    End Sub

    Private Sub frmComune_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next

        ' The suggestion list is filled only when it is empty, so a form instance that is shown
        ' again does not reload it.
        If Me.cmbComune.AutoCompleteCustomSource.Count = 0 Then
            Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(Me.cmbComune)
            Me.cmbComune.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
            Me.cmbComune.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        End If
    End Sub

#End Region

    Private Sub cmbComune_TextChanged(sender As Object, e As EventArgs) Handles cmbComune.TextChanged

    End Sub
End Class
End Namespace
