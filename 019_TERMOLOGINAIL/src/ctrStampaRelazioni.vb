' A user control that lists the "Denuncia di impianto" PDFs and "Relazione tecnica" documents
' found under a working folder, previews the selected one and can delete it. New_Load must run
' first: it stores the folder and calls Carica_Stampe_Esistenti, which rebuilds the tree with one
' group node per document kind. Selecting a file node passes its path to CaricaDocumento, which
' shows a PDF in the web browser panel and any other file in the text editor panel. Deletion
' clears the preview and deletes the file; if the file is still there, the pending-delete fields
' make the browser's DocumentCompleted handler try again.
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.helper
Imports TERMOLOG.Strumenti.RibbonControl
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Public Class ctrStampaRelazioni

    ''' <summary>
    ''' Set only by CaricaDocumento and exposed through isPDF: True when the last loaded path ended
    ''' in ".pdf".
    ''' </summary>
    Dim pISpdf As Boolean
    Dim FolderTemp As String = ""
#Region "gestione documenti salvati"

    Private Const NAME_DENIMP As String = "A"


    ''' <summary>
    ''' Shared by both group builders and left holding the last group node added.
    ''' </summary>
    Private n As New Node
    Dim rel As String = ""

#End Region

#Region "Inizializzazione"

    Sub New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        Me.BackColor = Color.White

        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanel1, True, True, True)
        ExpandablePanel1.TitleStyle.Font = New Font("Segoe UI", 10, FontStyle.Bold)

        advTree_SistemaColori14(Me.AdvTree2, False, False, 5)

        AdvTree2.GridRowLines = False

    End Sub

    Sub New_Load(ByVal _FolderTemp As String)

        ' Any failure while wiring the bars or filling the tree is skipped silently, so the
        ' control can show an empty tree instead of raising.
        On Error Resume Next

        FolderTemp = _FolderTemp

        TextControl1.StatusBar = StatusBar1
        TextControl1.RulerBar = RulerBar1
        TextControl1.ButtonBar = ButtonBar1
        SplitContainer1.Dock = DockStyle.Fill
        Call Carica_Stampe_Esistenti()
    End Sub

#End Region

#Region "Stampa documento nel controllo StampaRelazioni.dll"

    Public Sub CaricaDocumento(ByVal nomeFileOutput As String)
        On Error Resume Next

        rel = nomeFileOutput
        pISpdf = False

        ' ToLower makes the extension check case-insensitive. Example: "Relazione tecnica_1.DOCX"
        ' takes the WordprocessingML branch.
        If nomeFileOutput.ToLower.EndsWith(".docx") Then
            Panel1.Show()
            Buttonstyle.Show()
            Panel2.Hide()
            TextControl1.Load(nomeFileOutput, TXTextControl.StreamType.WordprocessingML)
            TextControl1.Tables.GridLines = False
        ElseIf nomeFileOutput.ToLower.EndsWith(".pdf") Then
            pISpdf = True
            Panel1.Hide()
            Buttonstyle.Hide()
            Panel2.Show()
            ' The fragment after "#" asks the hosted PDF viewer to open at 70% zoom and fit the
            ' view.
            WebBrowser1.Navigate(nomeFileOutput & "#zoom=70%&view=fit")
            WebBrowser1.Focus()
        Else
            Buttonstyle.Show()
            Panel1.Show()
            Panel2.Hide()
            If System.IO.File.Exists(nomeFileOutput) Then
                TextControl1.Load(nomeFileOutput, TXTextControl.StreamType.RichTextFormat)
            End If
            TextControl1.Tables.GridLines = False
        End If

    End Sub
    Public ReadOnly Property isPDF() As Boolean
        Get
            Return pISpdf
        End Get
    End Property
#End Region

#Region "Stampe eseguite"

    Public Sub Carica_Stampe_Esistenti()
        On Error Resume Next

        AdvTree2.FullRowSelect = True

        ' Redraw is suspended while the tree is rebuilt. Under Resume Next, EndUpdate still runs
        ' after a failure in either builder.
        AdvTree2.BeginUpdate()
        AdvTree2.Nodes.Clear()

        DENUNCIA_DI_IMPIANTO()
        RELAZIONE_TECNICA()

        AdvTree2.ExpandAll()
        AdvTree2.EndUpdate()


    End Sub

    Private Sub DENUNCIA_DI_IMPIANTO()
        On Error Resume Next


        ' If FolderTemp is empty or missing, GetFiles fails, but the group node below is still
        ' created and added.
        Dim nomi_files() As String = System.IO.Directory.GetFiles(FolderTemp, "Denuncia di impianto_*.pdf", System.IO.SearchOption.AllDirectories)
        n = New Node("Denuncia di impianto")

        ' Group nodes carry 0 in Tag rather than a path, so selecting one normally fails the
        ' File.Exists check and loads nothing.
        n.Tag = 0
        n.Image = My.Resources.Folder_16x16
        n.ImageExpanded = My.Resources.FolderOpen_16x16_72
        n.Name = NAME_DENIMP
        AdvTree2.Nodes.Add(n)

        With n
            For i As Integer = 0 To nomi_files.Length - 1
                Dim newNode As New Node(System.IO.Path.GetFileName(nomi_files(i)))
                newNode.Tag = nomi_files(i)
                newNode.Image = My.Resources.generica_TV_2
                newNode.ImageIndex = 0
                .Nodes.Add(newNode)
            Next
        End With
    End Sub

    Private Sub RELAZIONE_TECNICA()
        On Error Resume Next

        ' The "*.doc" pattern follows GetFiles' rule for three-letter extensions, so .docx files
        ' can match as well, which is why CaricaDocumento handles both.
        Dim nomi_files() As String = System.IO.Directory.GetFiles(FolderTemp, "Relazione tecnica_*.doc", System.IO.SearchOption.AllDirectories)
        n = New Node("Relazione tecnica")
        n.Tag = 0
        n.ImageIndex = 1
        n.Name = NAME_DENIMP
        n.Image = My.Resources.Folder_16x16
        n.ImageExpanded = My.Resources.FolderOpen_16x16_72
        AdvTree2.Nodes.Add(n)

        With n
            For i As Integer = 0 To nomi_files.Length - 1
                Dim newNode As New Node(System.IO.Path.GetFileName(nomi_files(i)))
                newNode.Tag = nomi_files(i)
                newNode.Image = My.Resources.generica_TV_2
                newNode.ImageIndex = 0
                .Nodes.Add(newNode)
            Next
        End With

    End Sub


#End Region

#Region "Eliminazione"

    Private needToDeleteFile As Boolean = False
    Private fileNameToDelete As String = ""
    ''' <summary>
    ''' Returns True only when a selected node's file existed and the user confirmed. It returns
    ''' False on no selection, a missing file or a "No" answer.
    ''' </summary>
    Public Function EliminaFileSelezionato()
        On Error Resume Next
        If AdvTree2.SelectedNode Is Nothing Then
            MsgBox("Seleziona un documento da eliminare", MsgBoxStyle.Information, "Attenzione")
            Return False
        End If
        Dim nomefilePDF As String
        nomefilePDF = CStr(AdvTree2.SelectedNode.Tag)
        If System.IO.File.Exists(nomefilePDF) Then

            If MsgBox("Elimino il documento selezionato?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.No Then Return False

            needToDeleteFile = True
            fileNameToDelete = nomefilePDF
            ' Navigating away releases a PDF the browser may still hold open, and the blank page's
            ' DocumentCompleted can then finish a delete that failed here.
            WebBrowser1.Navigate("about:blank")

            System.IO.File.Delete(nomefilePDF)
            ' The flags stay set only when the file survived the delete, and that is the state in
            ' which the DocumentCompleted handler retries.
            If Not System.IO.File.Exists(nomefilePDF) Then
                needToDeleteFile = False
                fileNameToDelete = ""
            End If
            ' The node is removed even when the file still exists at this point.
            AdvTree2.SelectedNode.Remove()
            TextControl1.Text = ""
            Return True
        End If
        Return False
    End Function
#End Region

#Region "eventi gestione documenti salvati"
    Private Sub Buttonstyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonstyle.Click
        On Error Resume Next

        TextControl1.FormattingStylesDialog()

    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If Me.needToDeleteFile Then
            If Me.fileNameToDelete <> "" Then
                If System.IO.File.Exists(fileNameToDelete) Then
                    ' The browser is disposed so that it releases the file before the retry. Both
                    ' caught exceptions are ignored, and the flags are cleared anyway, so this is
                    ' the last attempt.
                    Me.WebBrowser1.Dispose()
                    Try
                        System.IO.File.Delete(fileNameToDelete)
                    Catch ex As System.IO.IOException
                    Catch ex As UnauthorizedAccessException
                    End Try
                    Me.needToDeleteFile = False
                    Me.fileNameToDelete = ""
                    ' Assigning a new instance to the WithEvents field re-attaches this handler,
                    ' and the new browser is docked into the split container.
                    Me.WebBrowser1 = New WebBrowser
                    WebBrowser1.Dock = DockStyle.Fill
                    SplitContainer1.Panel2.Controls.Add(WebBrowser1)
                End If

            End If
        End If
    End Sub

    Private Sub AdvTree2_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree2.AfterNodeSelect
        On Error Resume Next

        Dim nomefilePDF As String
        nomefilePDF = CStr(e.Node.Tag)
        If System.IO.File.Exists(nomefilePDF) Then
            TextControl1.Text = ""
            CaricaDocumento(nomefilePDF)

            ' Once set, ReadOnly is never reset by CaricaDocumento, so it carries over to every
            ' document opened later.
            If Programma.IsProva() And Programma.NGP <= 10 Then

                TextControl1.EditMode = TXTextControl.EditMode.ReadOnly

            End If

        End If

    End Sub
#End Region


End Class
