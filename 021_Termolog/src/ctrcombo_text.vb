' Pairs a combo box with a text box: the text box is enabled only while "Altro" is selected, and
' the archive button opens a phrase archive filtered by the text type given at construction. When
' that dialog returns OK, the chosen phrase is copied into the text box.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.Windows.Forms
Public Class ctrcombo_text
    Dim tipologiaTesto As String = ""
    Public Sub New(tipologiaTesto As String)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtbox.Enabled = False
        ' Typographic apostrophes become straight ones before the type is used as the archive
        ' filter.
        Me.tipologiaTesto = tipologiaTesto.Replace("’", "'")
    End Sub

    Private Sub combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles combo.SelectedIndexChanged
        On Error Resume Next
        If combo.SelectedItem = "Altro" Then
            txtbox.Enabled = True
        Else
            txtbox.Enabled = False
        End If
    End Sub

    Private Sub btnarchivio_Click(sender As Object, e As EventArgs) Handles btnarchivio.Click
        Dim fAT As frmArchivioTestiNew
        If IsNothing(tipologiaTesto) Then
            fAT = New frmArchivioTestiNew(False, "")
        Else
            fAT = New frmArchivioTestiNew(False, tipologiaTesto)
        End If
        ' The text changes only when the dialog returns OK, and it is written even while the text
        ' box is disabled.
        If fAT.ShowDialog() = DialogResult.OK Then txtbox.Text = fAT.FraseSelezionata
        fAT.Dispose()
        fAT = Nothing
    End Sub
End Class
