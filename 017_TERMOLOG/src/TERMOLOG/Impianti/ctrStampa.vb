' Lists the report documents found under a temporary folder in a two-branch tree, shows the chosen
' one in a rich-text editor (or in a web browser for PDF), and writes edits back, renames,
' deletes, exports, prints or generates new calculation reports. pLastFile holds the path now on
' screen and Modificato marks unsaved edits; together they decide whether a save, rename or delete
' touches the loaded document. Loading runs in a fixed order: pending edits are saved through
' Salva, the file is loaded, pLastFile is set, the tree is rebuilt from disk by New_Load and the
' node is reselected by file name. Relazione generates a report into the editor, saves it under a
' new dated name and rebuilds the tree so the new file appears.
Imports System.Windows.Forms
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports TXTextControl

Imports System.IO
Imports System.Math
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class ctrStampa
    Public Enum E_TIPO_STAMPA
        NESSUNO = 0
        RELAZIONE = 1
        IMPIANTI = 2
        RIVERBERO = 3
    End Enum
    ''' <summary>
    ''' Full path of the document now shown, or empty when none; RinominaDocumento and
    ''' EliminaDocumento compare node Tags against it to know whether the loaded document is
    ''' affected.
    ''' </summary>
    Private pLastFile As String
    ''' <summary>
    ''' Set to IMPIANTI by CaricaDocumento and back to NESSUNO by Reset and by deleting the loaded
    ''' file.
    ''' </summary>
    Private pLastTipo As E_TIPO_STAMPA = E_TIPO_STAMPA.NESSUNO
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub
    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        ModificaDocumento()
    End Sub

    ''' <summary>
    ''' Loading a file may also raise this event, which is why CaricaDocumento clears the flag after
    ''' Load, so only later edits count.
    ''' </summary>
    Private Sub TextControl1_TextChanged(sender As Object, e As EventArgs) Handles TextControl1.TextChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Before the selection moves, pending edits are written back to the loaded file in the format
    ''' of its extension. A save failure is reported to the user.
    ''' </summary>
    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        Try
            ' PDF paths reach SalvaSuFile too, which returns without writing for them.
            If Modificato And pLastFile <> "" Then
                SalvaSuFile(pLastFile)
            End If
        Catch ex As Exception
            MsgBox("Impossibile salvare le modifiche: " & ex.Message, MsgBoxStyle.Exclamation, "Attenzione")
        End Try
    End Sub

    Public Sub doKeyDown(sender As Object, e As KeyEventArgs)
        On Error Resume Next
        ' While the editor has focus the keys belong to the text, so Delete edits the document
        ' instead of removing the selected file.
        If TextControl1.Focused Then
            Exit Sub
        End If
        Select Case e.KeyCode
            Case Keys.Delete
                Me.EliminaDocumento()
            Case Keys.Insert

        End Select
    End Sub

    Private Sub InitForm()
        On Error Resume Next
        helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        TextControl1.Tables.GridLines = False
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from disk while keeping the selected node (matched by file name) and
    ''' the expanded state of the two folder nodes.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        Dim nomeNodoSelezionato As String
        Dim espansi(2) As Boolean
        Dim fileList As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim nodoRel As DevComponents.AdvTree.Node
        Dim nodoFileIn As DevComponents.AdvTree.Node
        Dim i As Integer
        nomeNodoSelezionato = ""
        If Not AdvTree1.SelectedNode Is Nothing Then nomeNodoSelezionato = AdvTree1.SelectedNode.Name
        ' On the first load the tree is empty, so both folders start collapsed; after any rebuild
        ' both folder nodes exist, since they are added even when no files match.
        If AdvTree1.Nodes.Count > 0 Then
            espansi(0) = AdvTree1.Nodes(0).Expanded
            espansi(1) = AdvTree1.Nodes(1).Expanded
        End If
        AdvTree1.BeginUpdate()
        AdvTree1.Nodes.Clear()
        fileList = Global.My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "Relazione_Impianto*.doc")
        nodoRel = New DevComponents.AdvTree.Node("Relazione di calcolo")
        ' An empty Tag marks a folder node; the document commands reject a selection whose Tag is
        ' empty.
        nodoRel.Tag = ""
        nodoRel.Name = "A"
        nodoRel.Image = My.Resources.Folder_16x16
        nodoRel.ImageExpanded = My.Resources.FolderOpen_16x16_72
        AdvTree1.Nodes.Add(nodoRel)
        For i = 0 To fileList.Count - 1
            nodoFileIn = New DevComponents.AdvTree.Node(EstraiNome(fileList(i)))
            nodoFileIn.Tag = fileList(i)
            ' The Name is the bare file name, so files with the same name in different subfolders,
            ' which the recursive search can return, cannot be told apart when reselecting.
            nodoFileIn.Name = Path.GetFileName(fileList(i))
            nodoFileIn.Image = My.Resources.generica_TV
            nodoFileIn.Tooltip = "DOPPIO CLIC per visualizzare"

            nodoRel.Nodes.Add(nodoFileIn)
        Next i
        '***************************************************************************
        fileList = Global.My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "Impianti_Retrofit*.docx")
        nodoRel = New DevComponents.AdvTree.Node("Relazione di retrofit")
        nodoRel.Tag = ""
        nodoRel.Name = "B"
        nodoRel.Image = My.Resources.Folder_16x16
        nodoRel.ImageExpanded = My.Resources.FolderOpen_16x16_72
        AdvTree1.Nodes.Add(nodoRel)
        For i = 0 To fileList.Count - 1
            nodoFileIn = New DevComponents.AdvTree.Node(EstraiNome(fileList(i)))
            nodoFileIn.Tag = fileList(i)
            nodoFileIn.Name = Path.GetFileName(fileList(i))
            nodoFileIn.Image = My.Resources.generica_TV
            nodoFileIn.Tooltip = "DOPPIO CLIC per visualizzare"

            nodoRel.Nodes.Add(nodoFileIn)
        Next i

        AdvTree1.EndUpdate()
        ' Expansion is restored after EndUpdate, on the freshly created folder nodes.
        AdvTree1.Nodes(0).Expanded = espansi(0)
        AdvTree1.Nodes(1).Expanded = espansi(1)
        If nomeNodoSelezionato <> "" Then
            nodoRel = AdvTree1.FindNodeByName(nomeNodoSelezionato)
            If Not nodoRel Is Nothing Then
                AdvTree1.SelectedNode = nodoRel
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If
    End Sub
    Private Function EstraiNome(nomefile As String) As String
        nomefile = System.IO.Path.GetFileName(nomefile)
        Return nomefile
    End Function
    ''' <summary>
    ''' Chooses the format from the extension: .docx as WordprocessingML, anything else as binary
    ''' Word; PDFs are shown in the browser and never written back from the editor.
    ''' </summary>
    Private Sub SalvaSuFile(nomeFile As String)
        If nomeFile.ToLower.EndsWith(".pdf") Then Exit Sub
        If nomeFile.ToLower.EndsWith(".docx") Then
            TextControl1.Save(nomeFile, StreamType.WordprocessingML)
        Else
            TextControl1.Save(nomeFile, StreamType.MSWord)
        End If
    End Sub
    ''' <summary>
    ''' Writes to pLastFile only when the frmDocumento dialog returns OK; on cancel Modificato stays
    ''' True, so the next load asks again.
    ''' </summary>
    Public Sub Salva()
        Dim newfrm As New frmDocumento
        If newfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            SalvaSuFile(pLastFile)
            Modificato = False
        End If
    End Sub
    Public Sub SalvaConNome()
        On Error Resume Next
        ' The default name is the third "^"-separated field of pLastFile; with fewer than two "^"
        ' the index fails, On Error Resume Next skips the assignment and the name stays empty.
        If SaveFileDialog1.FileName = "" Then
            SaveFileDialog1.FileName = pLastFile.Split("^")(2)
        End If
        If SaveFileDialog1.InitialDirectory = "" Then
            SaveFileDialog1.InitialDirectory = Global.My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim estensione As String
            estensione = SaveFileDialog1.FileName.ToLower
            ' Only .docx, .doc, .pdf and .rtf are written; for any other extension the dialog
            ' closes without saving.
            If estensione.EndsWith(".docx") Then
                TextControl1.Save(SaveFileDialog1.FileName, StreamType.WordprocessingML)
            Else
                If estensione.EndsWith(".doc") Then
                    TextControl1.Save(SaveFileDialog1.FileName, StreamType.MSWord)
                Else
                    If estensione.EndsWith(".pdf") Then
                        TextControl1.Save(SaveFileDialog1.FileName, StreamType.AdobePDF)
                    Else
                        If estensione.EndsWith(".rtf") Then
                            TextControl1.Save(SaveFileDialog1.FileName, StreamType.RichTextFormat)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub Stampa()
        TextControl1.Print("Stampa TERMOLOG")
    End Sub
    Public Sub Relazione(CALCOLI As clCalcoliImpianto)
        On Error Resume Next
        Dim dascartare As New List(Of clLocaleImpianti)
        Dim trovato As Boolean
        ' Rooms whose level GUID matches no level of the building are collected first and removed
        ' afterwards, so the collection is not changed while it is being indexed.
        For i As Integer = 0 To ClGlobal.impi.collLocali.Count - 1
            trovato = False
            For k As Integer = 0 To ClGlobal.edificio.Livelli.Count - 1
                If ClGlobal.impi.collLocali(i).GUIDLivello = ClGlobal.edificio.Livelli(k).GUID Then
                    trovato = True
                    Exit For
                End If
            Next
            If Not trovato Then dascartare.Add(ClGlobal.impi.collLocali(i))
        Next
        For i As Integer = 0 To dascartare.Count - 1
            ClGlobal.impi.collLocali.Remove(dascartare(i))
        Next
        ' Codes are recomputed after the removal, before the report reads the rooms.
        ClGlobal.impi.RicalcolaCodici()
        Dim nomeFileOutput As String
        Dim newFile As String
        Dim stampaImpianto As New Impianti.Elementi.ImpiantoPerStampa
        TextControl1.CreateControl()
        nomeFileOutput = Path.Combine(FolderTemp, "Relazione_Impianto_{0}_{1}.doc")
        Dim contatore As Integer = 1
        ' Picks the first free counter for today's date, e.g. with _1 and _2 already present for
        ' today the file gets _3; if _1 to _100 all exist the loop ends with newFile still at
        ' _100, which is then overwritten.
        Do
            newFile = String.Format(nomeFileOutput, Now.ToString("dd-MM-yyyy"), contatore.ToString)
            If Not File.Exists(newFile) Then
                Exit Do
            End If
            contatore += 1
        Loop While contatore <= 100
        ' Under On Error Resume Next earlier errors stay in Err, so it is cleared to make the
        ' check below reflect only the report generation.
        Err.Clear()
        stampaImpianto.Stampa(ClGlobal.impi, CALCOLI, ClGlobal.edificio, Path.Combine(Programma.Folder_Templates, "Relazione_Impianti.doc"), TextControl1, FolderTemp)
        If Err.Number <> 0 Then
            MsgBox("Errore nella generazione della relazione: " & Err.Description, MsgBoxStyle.Exclamation, "Attenzione")
            Exit Sub
        End If
        GestoreTxtControl.SalvaFile(TextControl1, newFile)
        ' The rebuild picks up the new file because it matches the Relazione_Impianto*.doc pattern
        ' scanned by New_Load.
        New_Load()
    End Sub
    Public Sub ModificaDocumento()
        ' Folder nodes carry an empty Tag and are rejected like no selection.
        If AdvTree1.SelectedNode Is Nothing OrElse AdvTree1.SelectedNode.Tag = "" Then
            MsgBox("Seleziona un documento", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If
        CaricaDocumento(AdvTree1.SelectedNode.Tag)
    End Sub
    Public Sub RinominaDocumento()
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing OrElse AdvTree1.SelectedNode.Tag = "" Then
            MsgBox("Seleziona un documento", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If
        Dim newfile As String = AdvTree1.SelectedNode.Tag
        Dim oldfile As String = newfile
        Dim newfrm As New frmDocumento
        newfrm.Nome = EstraiNome(newfile)
        If newfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The name from the dialog is used as typed, including its extension, and the file
            ' stays in its original folder.
            newfile = Path.Combine(Path.GetDirectoryName(oldfile), newfrm.Nome)
            ' The comparison ignores case, so a change of letter case alone does nothing.
            If newfile.ToLower <> oldfile.ToLower Then
                If File.Exists(newfile) Then
                    If MsgBox("Esiste già un documento con questo nome. Vuoi rinominarlo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Attenzione") = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                ' The loaded document is written from the editor under the new name, any other is
                ' copied. The old file is deleted only
                ' once the new file exists, so a failed save keeps the original.
                If oldfile = pLastFile AndAlso Not oldfile.ToLower.EndsWith(".pdf") Then
                    SalvaSuFile(newfile)
                Else
                    File.Copy(oldfile, newfile, True)
                End If
                ' The node, pLastFile and the old file change only if the new file is present, so
                ' a failed save or copy leaves everything as it was.
                If File.Exists(newfile) Then
                    AdvTree1.SelectedNode.Text = newfrm.Nome
                    AdvTree1.SelectedNode.Tag = newfile
                    AdvTree1.SelectedNode.Name = Path.GetFileName(newfile)
                    If oldfile = pLastFile Then pLastFile = newfile
                    File.Delete(oldfile)
                End If
            End If
        End If
        ' Cleared on every path past the selection check, including a cancelled dialog.
        Modificato = False
    End Sub
    ''' <summary>
    ''' Writes the editor content to a fixed name in FolderTemp, replacing any earlier copy, and
    ''' opens it with the application the shell associates with .doc; the name also matches the
    ''' pattern New_Load scans.
    ''' </summary>
    Public Sub Apri()
        Dim nomeFileOutput As String
        nomeFileOutput = Path.Combine(FolderTemp, "Relazione_Impianto.doc")
        GestoreTxtControl.SalvaFile(TextControl1, nomeFileOutput)
        System.Diagnostics.Process.Start(nomeFileOutput)
    End Sub
    Public Sub EliminaDocumento()
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing OrElse AdvTree1.SelectedNode.Tag = "" Then
            MsgBox("Seleziona il documento da eliminare", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If
        If MsgBox("Elimino il documento selezionato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Attenzione") = MsgBoxResult.No Then Exit Sub
        Dim nomefile As String
        nomefile = AdvTree1.SelectedNode.Tag
        ' Under On Error Resume Next a failed delete is skipped, and the node below is still
        ' removed from the tree.
        File.Delete(nomefile)
        ' Only when the deleted file is the loaded one is the editor emptied and the load state
        ' reset.
        If nomefile = pLastFile Then
            Me.TextControl1.Text = ""
            pLastFile = ""
            pLastTipo = E_TIPO_STAMPA.NESSUNO
        End If
        AdvTree1.SelectedNode.Remove()
        Modificato = False
    End Sub
    Public Sub Reset()
        pLastFile = ""
        pLastTipo = E_TIPO_STAMPA.NESSUNO
        Me.TextControl1.Text = ""
        Modificato = False
    End Sub


    ''' <summary>
    ''' Pending edits go through Salva first, so the user can decide whether the previous document
    ''' is written before it is replaced.
    ''' </summary>
    Public Sub CaricaDocumento(nomeFileOutput As String)
        If Modificato Then Me.Salva()
        If nomeFileOutput.ToLower.EndsWith(".docx") Then
            TextControl1.Show()
            WebBrowser1.Hide()
            TextControl1.Load(nomeFileOutput, TXTextControl.StreamType.WordprocessingML)
        ElseIf nomeFileOutput.ToLower.EndsWith(".pdf") Then
            TextControl1.Hide()
            WebBrowser1.Show()
            WebBrowser1.Navigate(nomeFileOutput)
            WebBrowser1.Focus()
        Else
            TextControl1.Show()
            WebBrowser1.Hide()
            ' If the .doc file is missing the editor keeps its previous text, yet pLastFile below
            ' still takes the new path.
            If File.Exists(nomeFileOutput) Then TextControl1.Load(nomeFileOutput, TXTextControl.StreamType.MSWord)
        End If
        ' Set for PDFs too, which is why SalvaSuFile must skip .pdf paths.
        pLastFile = nomeFileOutput
        pLastTipo = E_TIPO_STAMPA.IMPIANTI
        Modificato = False
        ' The rebuild replaces every node, so the loaded document is found again by file name and
        ' selected.
        New_Load()
        SelezionaDocumento(pLastFile)
    End Sub
    Public Sub SelezionaDocumento(nomeFile As String)
        On Error Resume Next
        Dim nome As String = IO.Path.GetFileName(nomeFile)
        ' Matches on the bare file name, the same key New_Load gives each document node.
        Dim nDoc As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(nome)
        If Not nDoc Is Nothing Then
            AdvTree1.SelectedNode = nDoc
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub
    Private Sub Mostra()

    End Sub
    Private Sub Registra()

    End Sub
    ''' <summary>
    ''' Set by any text change and cleared after loads, saves, renames, deletes and Reset.
    ''' </summary>
    Property Modificato As Boolean
    ''' <summary>
    ''' Folder used for new reports and for Apri; New_Load lists files from ClGlobal.folderTemp, so
    ''' the two must agree for generated reports to appear in the tree.
    ''' </summary>
    Property FolderTemp As String
End Class
End Namespace
