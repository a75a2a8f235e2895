''' <summary>
''' Dialog hosting an import control: the caller sets FolderTemp and condominio before showing it,
''' Load hands both to the control and starts it, and the control's Annullato or Finito event closes
''' the form with DialogResult No or Yes.
''' </summary>
Public Class frmImportaCondominio
    Public Property FolderTemp As String
    Public condominio As Contabilizzazione.Condominio
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Private Sub frmImportaCondominio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Read only once at load, so values set later do not reach the control.
        CtrCondominioImporta1.condominio = condominio
        CtrCondominioImporta1.FolderTemp = FolderTemp
        ' Called after both assignments so the control already holds them.
        CtrCondominioImporta1.New_Load()
    End Sub

    Private Sub CtrCondominioImporta1_Annullato(sender As Object, e As EventArgs) Handles CtrCondominioImporta1.Annullato
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub CtrCondominioImporta1_Finito(sender As Object, e As EventArgs) Handles CtrCondominioImporta1.Finito
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub CtrCondominioImporta1_Load(sender As Object, e As EventArgs) Handles CtrCondominioImporta1.Load

    End Sub
End Class
