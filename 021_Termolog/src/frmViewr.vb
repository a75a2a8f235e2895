' Shows the .relx and .cerx files of one folder in a list, previews the selected file, and returns
' the path of a double-clicked file. The constructor chooses the starting folder. It reads a saved
' text file under the INI folder and falls back to the projects folder if that file is missing or
' its folder no longer exists. Mostra fills the list on Shown and again after a new folder is
' picked, and that new folder is saved back to the same text file. Selecting an item passes its
' full path to CtrViewer1.
Imports System.IO

Public Class frmViewr
    Inherits RensaTra.LogicalForm

    Private pFolder, pFileSelezionato As String
    Public Property Folder As String
        Get
            Return pFolder
        End Get
        Set(value As String)
            pFolder = value
        End Set
    End Property
    Public Property FileSelezionato As String
        Get
            Return pFileSelezionato
        End Get
        Set(value As String)
            pFileSelezionato = value
        End Set
    End Property
    Private Sub Mostra()
        ' When the folder has no matching files, Items(0) fails; execution then continues to
        ' EndUpdate and the list is left empty.
        On Error Resume Next
        Label1.Text = pFolder
        ToolTip1.SetToolTip(Label1, pFolder)
        ButtonX1.Tooltip = String.Concat(My.Resources.Seleziona_una_cartella_cartell, pFolder, ")")
        Dim files As ObjectModel.ReadOnlyCollection(Of String)
        Dim LstTipi As New List(Of String)
        LstTipi.Add("*.relx")
        LstTipi.Add("*.cerx")
        ' Only the top level is searched, with both patterns in one call, so a.relx and b.cerx
        ' give two items.
        files = My.Computer.FileSystem.GetFiles(Me.Folder, FileIO.SearchOption.SearchTopLevelOnly, LstTipi.ToArray())
        ListView1.HideSelection = False
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For Each file As String In files

            Dim itm = New ListViewItem(System.IO.Path.GetFileName(file))

            ' The list shows only the file name, so the full path kept here is what selection and
            ' double-click read.
            itm.Tag = file

            itm.StateImageIndex = 0
            itm.ImageIndex = 0

            ListView1.Items.Add(itm)
        Next
        ' Selecting the first item raises ItemSelectionChanged, which loads that file into the
        ' viewer.
        ListView1.Items(0).Selected = True
        ListView1.EndUpdate()

    End Sub


    Private Sub frmViewr_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmViewr_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    Private Sub listview1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' The path is set before closing so the caller can read FileSelezionato once the form is
        ' gone.
        FileSelezionato = CStr(ListView1.SelectedItems(0).Tag)
        Me.Close()

    End Sub

    Private Sub listview1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        On Error Resume Next
        Dim oFolder As New Termolog.Strumenti.FolderBrowser
        oFolder.Description = My.Resources.Seleziona_la_cartella_dei_tuoi
        oFolder.StartLocation = Termolog.Strumenti.FolderBrowser.enuFolderBrowserFolder.eMyComputer

        If oFolder.ShowBrowser() = Windows.Forms.DialogResult.OK Then
            pFolder = oFolder.Path
            Mostra()
            ' Saving the folder here means the next new instance of the form opens in it.
            Dim percorsoFileINI As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI(), "esplora.txt")
            File.WriteAllText(percorsoFileINI, pFolder)
        End If

        oFolder = Nothing
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Draws the top, left and right edges only; subtracting 1 keeps the right and lower ends
        ' inside the panel.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, Panel1.Width, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Panel1.Height - 1)

        e.Graphics.DrawLine(Pens.Silver, Panel1.Width - 1, 0, Panel1.Width - 1, Panel1.Height - 1)
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        On Error Resume Next
        ' Deselect events are skipped, so when the selection moves only the newly selected item
        ' reaches the viewer.
        If Not e.IsSelected Then Exit Sub
        Dim sFile As String = CStr(e.Item.Tag)
        ' Comparing first avoids reloading a file that is already shown.
        If CtrViewer1.NomeFile <> sFile Then
            CtrViewer1.NomeFile = sFile
        End If

    End Sub

    Public Sub New()
        On Error Resume Next
        InitializeComponent()


        Dim percorsoFileINI As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI(), "esplora.txt")
        If File.Exists(percorsoFileINI) Then
            pFolder = File.ReadAllText(percorsoFileINI)
            ' A saved folder that has since been deleted or moved falls back to the projects
            ' folder.
            If Directory.Exists(pFolder) = False Then
                pFolder = Strumenti.Programma.Folder_Progetti()
            End If


        Else
            pFolder = Strumenti.Programma.Folder_Progetti()
        End If


    End Sub
End Class
