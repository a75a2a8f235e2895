' Keeps a list of file references for one record, identified by IdElemento, NomeDB and Elemento.
' Mostra loads the list through Documenti.readFromDB, the user adds, removes or opens entries, and
' Registra writes the list back through writeFromDB. Each list row keeps the full path in Tag, the
' display name in Text and the folder in the second column. Modificato records unsaved changes:
' adding, removing or opening an entry sets it, and loading, resetting or a save without errors
' clears it.
Imports System.Windows.Forms
Imports System.IO
Public Class ctrDocs
    Inherits UserControl

    Public Property IdElemento As Integer
    Public Property NomeDB As String
    Public Property Elemento As Elementi.Documenti.E_ELEMENTO
    Public Modificato As Boolean

    Public Sub Registra()
        On Error Resume Next
        ' With no record loaded (id 0), saving does nothing, so Mostra must run first.
        If IdElemento = 0 Then Return
        On Error Resume Next
        Dim docs As New Elementi.Documenti
        For Each it As ListViewItem In lstDocs.Items
            Dim doc As New Elementi.Documento(CStr(it.Tag), it.Text)
            docs.Add(doc)
        Next
        docs.writeFromDB(NomeDB, IdElemento, Elemento)
        ' Under Resume Next, a failing write leaves Err.Number nonzero, so Modificato stays True
        ' and the changes still count as unsaved.
        If Err.Number = 0 Then Modificato = False
    End Sub

    Public Sub Reset()
        On Error Resume Next
        lstDocs.BeginUpdate()
        lstDocs.Items.Clear()
        lstDocs.EndUpdate()
        ' NomeDB is left as it is; the next Mostra sets it again.
        IdElemento = 0
        Elemento = Elementi.Documenti.E_ELEMENTO.E_DATIGENERALI
        Modificato = False
    End Sub

    Public Sub Mostra(_idElemento As Integer, _nomeDB As String, _Elemento As Elementi.Documenti.E_ELEMENTO)
        On Error Resume Next
        IdElemento = _idElemento
        NomeDB = _nomeDB
        Elemento = _Elemento
        ' The three values are stored even when the id is 0, but the list is then left as it was.
        If IdElemento = 0 Then Return
        On Error Resume Next
        lstDocs.BeginUpdate()
        lstDocs.Items.Clear()
        Dim docs As New Elementi.Documenti
        docs.readFromDB(NomeDB, IdElemento, Elemento)
        For Each doc As Elementi.Documento In docs
            Dim lvi As New ListViewItem
            lvi.Text = doc.Nome
            lvi.SubItems.Add(Path.GetDirectoryName(doc.NomeFile))
            lvi.Tag = doc.NomeFile
            lstDocs.Items.Add(lvi)
        Next
        lstDocs.EndUpdate()
        ' The list was just refilled with no selection, so the selection buttons are hidden to
        ' match.
        btnsDelete.Visible = False
        btnsEdit.Visible = False
        Modificato = False
    End Sub

    Private Sub Modifica()
        On Error Resume Next
        If lstDocs.SelectedItems.Count = 0 Then Exit Sub
        Dim NomeFile As String = CStr(lstDocs.SelectedItems(0).Tag)
        If File.Exists(NomeFile) Then
            ' Opens the file with the program the system associates with it, and only if the file
            ' still exists.
            Process.Start(NomeFile)
            Modificato = True
        End If
    End Sub

    Private Sub Cancella()
        On Error Resume Next
        If lstDocs.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox(My.Resources.Resources.Elimino_il_riferimento_al_file & lstDocs.SelectedItems(0).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        ' Only the reference is removed from the list; the file on disk is untouched.
        lstDocs.SelectedItems(0).Remove()
        Modificato = True
    End Sub

    Private Sub Nuovo()
        On Error Resume Next
        Dim File As String = Strumenti.Programma.ChiediFile("", "File (*.*)|*.*", "")
        ' An empty string means no file was chosen, and the list stays unchanged.
        If File <> "" Then
            Dim lvi As New ListViewItem
            lvi.Text = Path.GetFileName(File)
            lvi.SubItems.Add(Path.GetDirectoryName(File))
            lvi.Tag = File
            lstDocs.Items.Add(lvi)
            ' Selecting the new row raises SelectedIndexChanged, which shows the edit and delete
            ' buttons.
            lvi.Selected = True
            lvi.EnsureVisible()
            Modificato = True
        End If
    End Sub

    Private Sub btnDocModifica_Click(sender As Object, e As EventArgs) Handles btnDocModifica.Click
        Modifica()
    End Sub

    Private Sub btnDocElimina_Click(sender As Object, e As EventArgs) Handles btnDocElimina.Click
        Cancella()
    End Sub

    Private Sub btnDocNuovo_Click(sender As Object, e As EventArgs) Handles btnDocNuovo.Click
        Nuovo()
    End Sub

    Private Sub lstDocs_DoubleClick(sender As Object, e As EventArgs) Handles lstDocs.DoubleClick
        ' A double-click does what the edit button does.
        btnDocModifica.PerformClick()
    End Sub

    Private Sub SistemaColonne()
        On Error Resume Next
        ' The scrollbar width is subtracted first, e.g. width 330 and scrollbar 17 give L = 313,
        ' so the columns become 104 and 209.
        Dim L As Single = lstDocs.Width - SystemInformation.VerticalScrollBarWidth
        lstDocs.Columns(0).Width = CInt(L * 1 / 3)
        lstDocs.Columns(1).Width = CInt(L * 2 / 3)
    End Sub

    Private Sub ctrDocs_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SistemaColonne()
    End Sub

    Private Sub btnsAdd_Click(sender As Object, e As EventArgs) Handles btnsAdd.Click
        Nuovo()
    End Sub

    Private Sub btnsEdit_Click(sender As Object, e As EventArgs) Handles btnsEdit.Click
        Modifica()
    End Sub

    Private Sub btnsDelete_Click(sender As Object, e As EventArgs) Handles btnsDelete.Click
        Cancella()
    End Sub

    Private Sub lstDocs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDocs.SelectedIndexChanged
        On Error Resume Next
        btnsDelete.Visible = lstDocs.SelectedItems.Count > 0
        btnsEdit.Visible = lstDocs.SelectedItems.Count > 0
    End Sub

    Public Sub New()
        InitializeComponent()
        ToolStripDocumenti.Renderer = New Strumenti.MyRendererToolbarPiatta
    End Sub
End Class
