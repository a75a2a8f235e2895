Imports TXTextControl

''' <summary>
''' Opens and saves the document of a TextControl, asking for the file through the standard dialogs
''' when no name is set, and keeps the document's name, format and unsaved state.
''' </summary>
Public Class FileHandler
    Private Const Filtro As String = "Documenti (*.docx;*.rtf;*.htm;*.txt)|*.docx;*.rtf;*.htm;*.html;*.txt|Documento Word (*.docx)|*.docx|Rich Text Format (*.rtf)|*.rtf|Pagina HTML (*.htm)|*.htm;*.html|Testo (*.txt)|*.txt|Tutti i file|*.*"
    Private ReadOnly tx As TextControl

    Public DocumentFileName As String = ""
    ''' <summary>All picks the format from the file's extension.</summary>
    Public DocumentStreamType As StreamType = StreamType.All
    Public DocumentDirty As Boolean

    Public Sub New(ByVal textControl As TextControl)
        tx = textControl
    End Sub

    ''' <summary>
    ''' Loads DocumentFileName, asking for a file first when it is empty. False when the dialog is
    ''' cancelled.
    ''' </summary>
    Public Function FileOpen() As Boolean
        If DocumentFileName = "" Then
            Using dlg As New OpenFileDialog With {.Filter = Filtro}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                DocumentFileName = dlg.FileName
            End Using
        End If
        tx.Load(DocumentFileName, StreamType.All)
        DocumentStreamType = StreamType.All
        DocumentDirty = False
        Return True
    End Function

    ''' <summary>
    ''' Saves under DocumentFileName; with no name it works as FileSaveAs, and a cancelled dialog
    ''' leaves DocumentFileName empty.
    ''' </summary>
    Public Function FileSave() As Boolean
        If DocumentFileName = "" Then Return FileSaveAs()
        tx.Save(DocumentFileName, DocumentStreamType)
        DocumentDirty = False
        Return True
    End Function

    ''' <summary>Asks for a new name and saves there; the format follows the extension chosen.</summary>
    Public Function FileSaveAs() As Boolean
        Dim nome = ChiediNome("docx")
        If nome = "" Then Return False
        DocumentFileName = nome
        DocumentStreamType = StreamType.All
        Return FileSave()
    End Function

    ''' <summary>Writes a copy (HTML by default) without changing the document's name or state.</summary>
    Public Function FileExport() As Boolean
        Dim nome = ChiediNome("htm")
        If nome = "" Then Return False
        tx.Save(nome, StreamType.All)
        Return True
    End Function

    Private Function ChiediNome(ByVal estensione As String) As String
        Using dlg As New SaveFileDialog With {.Filter = Filtro, .DefaultExt = estensione, .FilterIndex = If(estensione = "htm", 4, 2)}
            If DocumentFileName <> "" Then dlg.FileName = IO.Path.GetFileNameWithoutExtension(DocumentFileName)
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Return dlg.FileName
        End Using
    End Function
End Class
