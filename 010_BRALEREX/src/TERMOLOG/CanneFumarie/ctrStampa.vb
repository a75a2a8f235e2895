' Lists the calculation-report Word documents found under FolderTemp in a tree and previews the
' selected one in a text editor control. New_Load calls Mostra, which rebuilds the tree with one
' root folder node whose children are the matching files, each holding its full path in Tag.
' Selecting a node loads that path into the editor, and EliminaFileSelezionato deletes the file
' behind the selected node after confirmation. FolderTemp must be assigned before New_Load, since
' the search starts there.
Imports Syncfusion.Windows.Forms.Grid
Imports System.IO
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.GridHelperClasses
Imports DevComponents.AdvTree
Imports TERMOLOG.Strumenti.Strumenti
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.CanneFumarie
Public Class ctrStampa
    Inherits System.Windows.Forms.UserControl
    Public Event Registrato(ByVal guid As String)
    Dim pEsci As Boolean = True
    Dim pModificato As [Boolean]
    Public FolderTemp As String

    Public Property Modificato() As [Boolean]
        Get
            Return pModificato
        End Get
        Set(ByVal value As [Boolean])
            pModificato = value
        End Set
    End Property

    Sub New()
        ' Chiamata necessaria per la finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        initForm()
    End Sub

    Public Function EliminaFileSelezionato()
        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then
            MsgBox("Seleziona un documento da eliminare", vbInformation + vbOKOnly, "Attenzione")
            Return False
        End If

        Dim nomeFile As String
        ' Document nodes hold a full path here, while the root's Tag is 0, so selecting the root
        ' fails File.Exists and the function returns False.
        nomeFile = AdvTree1.SelectedNode.Tag

        If File.Exists(nomeFile) Then
            If MsgBox("Elimino il documento selezionato?", vbYesNo + vbQuestion, "Attenzione") = vbNo Then Return False
            File.Delete(nomeFile)
            ' With On Error Resume Next a failed delete raises nothing, so the file's continued
            ' presence is the only sign of failure and the tree is left untouched.
            If File.Exists(nomeFile) Then Return False
            AdvTree1.SelectedNode.Remove()
            textControl1.Text = ""
            EliminaFileSelezionato = True
        Else
            EliminaFileSelezionato = False
        End If

    End Function
    Public Sub CaricaDocumento(ByVal nomeFileOutput As String)
        On Error Resume Next
        If File.Exists(nomeFileOutput) Then
            Me.textControl1.Load(nomeFileOutput, TXTextControl.StreamType.MSWord)
        End If
        ' Applied even when the file is missing, so the current content also loses its table grid
        ' lines.
        Me.textControl1.Tables.GridLines = False
    End Sub

    Private Sub initForm()
        On Error Resume Next
        BackColor = Color.White
        TERMOLOG.Archivi.helper.advTree_SistemaColori14(AdvTree1, False, False, 5)
    End Sub

    Public Sub New_Load()
        pEsci = True
        Mostra()
    End Sub

    Public Sub Nuovo()
        AdvTree1.Nodes.Clear()
        textControl1.Text = ""
    End Sub


    Private Sub Mostra()
        On Error Resume Next

        On Error Resume Next
        Me.AdvTree1.FullRowSelect = True
        ' Clearing and refilling between BeginUpdate and EndUpdate avoids a repaint per added
        ' node; ExpandAll runs first so the documents appear already open.
        AdvTree1.BeginUpdate()
        AdvTree1.Nodes.Clear()

        Mostra_Relazioni_Compilate()

        AdvTree1.ExpandAll()
        AdvTree1.EndUpdate()
        pEsci = False
        Me.Modificato = False

    End Sub


    Private Sub Mostra_Relazioni_Compilate()
        On Error Resume Next
        Dim i As Integer
        Dim file() As String
        Dim nodeR As Node

        ' Searches all subfolders, so a match such as "Relazione di calcolo 1.doc" in any nested
        ' folder is listed; the root node is added even when nothing matches.
        file = System.IO.Directory.GetFiles(FolderTemp, "Relazione di calcolo*.doc", System.IO.SearchOption.AllDirectories)

        nodeR = New Node("Relazioni di calcolo")
        nodeR.Tag = 0
        nodeR.Image = My.Resources.Resources.Folder_16x16
        nodeR.ImageExpanded = My.Resources.Resources.FolderOpen_16x16_72
        nodeR.Name = "R"
        AdvTree1.Nodes.Add(nodeR)

        For i = 0 To file.Length - 1
            Dim nodeD = New Node(IO.Path.GetFileName(file(i)))
            nodeD.Tag = file(i)
            nodeD.Image = My.Resources.Resources.generica_TV_2
            nodeD.ImageIndex = 0
            nodeR.Nodes.Add(nodeD)
        Next

    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        ' Controlla always returns True, so Registra always clears Modificato and raises
        ' Registrato with an empty string.
        If Not Controlla() Then Return False
        Modificato = False
        RaiseEvent Registrato("")
        Return True
    End Function


    Private Function Controlla()
        On Error Resume Next

        Controlla = True

    End Function

    Public Sub SetFocus()
        Me.textControl1.Focus()
    End Sub

    Public Sub Calcola()

    End Sub

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        Dim nomeFile As String = e.Node.Tag
        If File.Exists(nomeFile) Then
            Me.textControl1.Text = ""
            CaricaDocumento(nomeFile)
            ' Both conditions are evaluated, and the edit mode changes only when both hold, after
            ' each successful load.
            If Programma.IsProva And Programma.NGP <= 10 Then
                textControl1.EditMode = CType(3, TXTextControl.EditMode)
            End If
        End If

    End Sub
End Class
End Namespace
