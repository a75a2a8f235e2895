''' <summary>
''' Text box with an archive button that opens the phrase archive, filtered by the text type given
''' at construction. Picking a phrase replaces the box's text.
''' </summary>
Public Class ctrtext
    Dim tipologiaTesto As String = ""
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(tipologiaTesto As String)
        Me.New()
        ' Curly apostrophes become plain ones before the type is passed to the archive form.
        Me.tipologiaTesto = tipologiaTesto.Replace("’", "'")
    End Sub
    Private Sub btnarchivio_Click(sender As Object, e As EventArgs) Handles btnarchivio.Click
        Dim frmArchivio As Archivi.frmArchivioTestiNew

        If IsNothing(tipologiaTesto) Then
            frmArchivio = New Archivi.frmArchivioTestiNew(False, "")
        Else
            frmArchivio = New Archivi.frmArchivioTestiNew(False, tipologiaTesto)
        End If
        ' On cancel the existing text is left as it was.
        If frmArchivio.ShowDialog = Windows.Forms.DialogResult.OK Then
            Txtbox.Text = frmArchivio.FraseSelezionata
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        frmArchivio.Dispose()
        frmArchivio = Nothing
    End Sub
End Class
