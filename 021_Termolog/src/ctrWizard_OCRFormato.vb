''' <summary>
''' First page of frmWizard_OCR ("Seleziona un file"): the user picks the PDF or the image holding
''' the layer table, or takes the image from the clipboard. Each choice raises
''' FileSelezionatoChanged with the file and the kind of source, which the wizard keeps as its mode.
''' </summary>
Public Class ctrWizard_OCRFormato
    Inherits UserControl

    Public Event FileSelezionatoChanged(ByVal nomeFile As String, ByVal tipoFile As frmWizard_OCR.OCR_TIPO_IMPORT)

    Private WithEvents btnSfoglia As New Button
    Private WithEvents btnAppunti As New Button
    Private txtFile As New TextBox
    Private pFileSelezionato As String = ""

    Public Sub New()
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2}
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Dim lbl As New Label With {.Text = "File PDF o immagine (bmp, jpg, png, tif) con la tabella degli strati", .AutoSize = True}
        txtFile.ReadOnly = True
        txtFile.Dock = DockStyle.Fill
        btnSfoglia.Text = "Sfoglia..."
        btnSfoglia.AutoSize = True
        btnAppunti.Text = "Usa l'immagine negli appunti"
        btnAppunti.AutoSize = True
        tbl.Controls.Add(lbl, 0, 0)
        tbl.SetColumnSpan(lbl, 2)
        tbl.Controls.Add(txtFile, 0, 1)
        tbl.Controls.Add(btnSfoglia, 1, 1)
        tbl.Controls.Add(btnAppunti, 0, 2)
        Me.Controls.Add(tbl)
    End Sub

    ''' <summary>
    ''' The chosen file. Setting it (the wizard does so when it starts with a file) raises
    ''' FileSelezionatoChanged with the kind read from the extension: PDF for .pdf, else IMMAGINE.
    ''' </summary>
    Public Property FileSelezionato As String
        Get
            Return pFileSelezionato
        End Get
        Set(value As String)
            pFileSelezionato = If(value, "")
            txtFile.Text = pFileSelezionato
            If pFileSelezionato = "" Then Exit Property
            RaiseEvent FileSelezionatoChanged(pFileSelezionato, TipoDaFile(pFileSelezionato))
        End Set
    End Property

    Private Shared Function TipoDaFile(ByVal nomeFile As String) As frmWizard_OCR.OCR_TIPO_IMPORT
        If IO.Path.GetExtension(nomeFile).ToLower() = ".pdf" Then Return frmWizard_OCR.OCR_TIPO_IMPORT.PDF
        Return frmWizard_OCR.OCR_TIPO_IMPORT.IMMAGINE
    End Function

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "PDF e immagini|*.pdf;*.bmp;*.jpg;*.jpeg;*.png;*.tif;*.tiff;*.gif|PDF|*.pdf|Immagini|*.bmp;*.jpg;*.jpeg;*.png;*.tif;*.tiff;*.gif"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            FileSelezionato = dlg.FileName
        End Using
    End Sub

    Private Sub btnAppunti_Click(sender As Object, e As EventArgs) Handles btnAppunti.Click
        If Not Clipboard.ContainsImage() Then
            MsgBox("Gli appunti non contengono un'immagine", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        pFileSelezionato = ""
        txtFile.Text = btnAppunti.Text
        RaiseEvent FileSelezionatoChanged("", frmWizard_OCR.OCR_TIPO_IMPORT.CLIPBOARD)
    End Sub
End Class
