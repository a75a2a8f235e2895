' Constructor that records the database name, the record id (0 when none is passed) and the
' temporary folder, then fills the generation-system list and sets the initial case and auxiliary
' panels.
Partial Public Class frmSingoloGeneratore
    Inherits RensaTra.LogicalForm

#Region "PROPERTY"
#End Region

#Region "EVENT"

#End Region

#Region "METHOD"

    Dim pFolderTemp As String = ""
    Public Sub New(ByVal FolderTemp As String, Optional ByVal id As Integer = 0)
        ' Any error in the following steps is ignored and execution continues with the next line.
        On Error Resume Next
        InitializeComponent()
        pNomeDB = TERMOLOG.Strumenti.Programma.Nome_db
        pID = id
        pFolderTemp = FolderTemp


        ' Clearing first leaves exactly these four entries, at indexes 0 to 3.
        cmbSistemaGenerazione.Items.Clear()
        cmbSistemaGenerazione.Items.Add("Combustione standard")
        cmbSistemaGenerazione.Items.Add("Combustione a condensazione")
        cmbSistemaGenerazione.Items.Add("Biomassa standard")
        cmbSistemaGenerazione.Items.Add("Biomassa a condensazione")
        cmbCaso.SelectedIndex = 0
        SistemaPannelliAusiliari()

    End Sub

#End Region
End Class
