' A dialog for choosing a project from the history list shown by CtrProgettiNew1. Picking an
' entry, or pressing btnApri, stores the choice in nomefile and closes the form with DialogResult
' OK, so the caller reads nomefile afterwards. The list is loaded when the form loads and reloaded
' after the history is deleted.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports TXTextControl

Public Class frmApriFile
    Sub New()

        ' Chiamata obbligatoria per il designer.
        InitializeComponent()

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnEliminaCrono, "ELIMINA", "Elimina la cronologia (non elimina i progetti)", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnRefresh, "AGGIORNA", "Aggiorna la cronologia", Nothing)

        ' The refresh button is hidden and the delete button takes its place, so only one of the
        ' two shows.
        btnRefresh.Visible = False
        btnEliminaCrono.Location = btnRefresh.Location

        btnApri.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Public nomefile As String

    Private Sub frmApriFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CtrProgettiNew1.New_Load()

    End Sub

    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApri.Click
        ' Stores the marker "*" rather than a project path, which lets the caller tell this button
        ' apart from a chosen entry.
        nomefile = "*"
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmApriFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub CtrProgettiNew1_Apri(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrProgettiNew1.Apri
        ' If sender is Nothing, ToString fails and the error is skipped, so nomefile keeps its old
        ' value but the form still closes with OK.
        On Error Resume Next
        nomefile = sender.ToString()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmApriFile_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Scrolls the list back to the top once the form is visible.
        CtrProgettiNew1.FlowLayoutPanel1.AutoScrollPosition = New Point(0, 0)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        CtrProgettiNew1.New_Load()
    End Sub

    Sub EliminaCrono()
        On Error Resume Next
        ' The list is reloaded only when the deletion reports True; any error is skipped and
        ' leaves the list as it was.
        If (UltimiFilesVarie.UltimiFiles_Elimina()) = True Then
            CtrProgettiNew1.New_Load()
        End If
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles btnEliminaCrono.Click
        EliminaCrono()
    End Sub
End Class
