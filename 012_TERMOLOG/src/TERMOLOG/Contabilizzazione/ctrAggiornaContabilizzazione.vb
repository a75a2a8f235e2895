' Keeps the path of a contabilization file in a text box with two custom buttons: one empties the
' text, the other opens a file dialog that starts in the projects folder and is filtered to .CntX
' files. The NomeFile property reads and writes that text box directly. Ticking or clearing one
' check box copies its state onto two others.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrAggiornaContabilizzazione

    Public Property Modificato As Boolean
    ''' <summary>
    ''' NomeFile has no backing field, so it always returns whatever the text box holds after a
    ''' pick, a clear or a manual edit.
    ''' </summary>
    Public Property NomeFile As String
        Get
            Return txtNomeFileContab.Text
        End Get
        Set(value As String)
            txtNomeFileContab.Text = value
        End Set
    End Property

    ''' <summary>
    ''' InitForm must come after InitializeComponent, because the button images it sets belong to a
    ''' text box that the designer code creates.
    ''' </summary>
    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        InitForm()

    End Sub


    Private Sub chkAggiornaFabb_CheckedChanged(sender As Object, e As EventArgs) Handles chkAggiornaFabb.CheckedChanged

        On Error Resume Next

        ' The copy runs in one direction only: changing chkAggiornaComb or chkAggiornaGen on their
        ' own does not change chkAggiornaFabb.
        chkAggiornaComb.Checked = chkAggiornaFabb.Checked
        chkAggiornaGen.Checked = chkAggiornaFabb.Checked

    End Sub

    Private Sub txtNomeFileContab_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtNomeFileContab.ButtonCustom2Click
        ChiediFile()
    End Sub

    Private Sub txtNomeFileContab_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtNomeFileContab.ButtonCustomClick
        On Error Resume Next

        txtNomeFileContab.Text = ""

    End Sub

    Private Sub InitForm()

        'Inizializza bottoni
        txtNomeFileContab.ButtonCustom.Image = My.Resources.Resources.chiudi_ricerca
        txtNomeFileContab.ButtonCustom2.Image = My.Resources.Resources.apri_16

    End Sub

    Public Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms with OK, and then the text box holds the chosen
    ''' path; on cancel the text is left as it was. The dialog is disposed on both branches.
    ''' </summary>
    Public Function ChiediFile() As Boolean

        On Error Resume Next

        'chiedo il file da aggiornare
        Dim openFile = New OpenFileDialog
        openFile.Title = "Seleziona il file da aggiornare"
        openFile.InitialDirectory = Programma.Folder_Progetti

        openFile.Filter = "File di CONTABILIZZAZIONE (*.CntX;*.CntX)|*.CntX;*.CntX"

        If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFileContab.Text = openFile.FileName
            openFile.Dispose()
            Return True
        Else
            openFile.Dispose()
            Return False
        End If

    End Function


End Class
End Namespace
