' Keeps a list of file paths in a ListView. Files come from the open-file dialog or from a list
' passed to setListaFiles, and the Remove button or the Delete key takes them out. getListaFiles
' returns the result. Each item's Name holds the full path, which is used both to skip duplicates
' and as the returned value.
Imports System.IO
Public Class frmHelpAddFiles


    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With On Error Resume Next, a statement that fails is skipped and execution goes on with
        ' the next one.
        On Error Resume Next
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.ListView1.BeginUpdate()
            Me.ListView1.SelectedItems.Clear()
            For i As Integer = 0 To OpenFileDialog1.FileNames.Length - 1

                'controllo esistenza
                Dim elementiNome() As ListViewItem = ListView1.Items.Find(OpenFileDialog1.FileNames(i), True)
                If elementiNome.Length > 0 Then Continue For


                Dim elm As New ListViewItem(Path.GetFileName(OpenFileDialog1.FileNames(i)))
                elm.SubItems.Add(Path.GetDirectoryName(OpenFileDialog1.FileNames(i)))
                Dim dim_ As Long
                dim_ = My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileNames(i)).Length
                ' Dividing a Long by 1024 yields a Double; adding 0.5 and storing it back as a
                ' Long rounds it, e.g. 1536 bytes gives 2.0, stored as 2 and shown as "2 KB".
                dim_ = dim_ / 1024 + 0.5
                elm.SubItems.Add(dim_.ToString("N0") + " KB")
                ListView1.Items.Add(elm)
                elm.Name = OpenFileDialog1.FileNames(i)
                ' Only the first picked file is selected, and only if it was not a duplicate.
                If i = 0 Then elm.Selected = True
            Next
            ' The directory column takes whatever width the name and size columns and a vertical
            ' scrollbar leave free.
            Me.ListView1.Columns.Item(1).Width = Me.ListView1.Width - Me.ListView1.Columns.Item(0).Width - Me.ListView1.Columns.Item(2).Width - SystemInformation.VerticalScrollBarWidth - 2
            Me.ListView1.EndUpdate()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Seleziona_uno_o_più_files, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If MsgBox(My.Resources.Elimino_i_file_selezionati, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        Me.ListView1.BeginUpdate()
        ' The loop count is fixed at the start, and each pass removes the current first selected
        ' item, because the selection shrinks as items go.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            ListView1.Items.Remove(ListView1.SelectedItems.Item(0))
        Next
        Me.ListView1.EndUpdate()
    End Sub

    Private Sub frmHelpAddFiles_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        'CANC
        If e.KeyCode = Keys.Delete Then Button2.PerformClick()
    End Sub
    ''' <summary>
    ''' Returns the full paths in ListView order.
    ''' </summary>
    Public Function getListaFiles() As List(Of String)
        Dim lista As New List(Of String)
        For i As Integer = 0 To ListView1.Items.Count - 1
            lista.Add(ListView1.Items.Item(i).Name)
        Next
        Return lista
    End Function
    Public Sub setListaFiles(ByVal lista As List(Of String))
        ' Uses the same duplicate check, sizing and selection steps as the add button, but without
        ' On Error Resume Next.
        Me.ListView1.BeginUpdate()
        Me.ListView1.SelectedItems.Clear()
        For i As Integer = 0 To lista.Count - 1
            'controllo esistenza
            Dim elementiNome() As ListViewItem = ListView1.Items.Find(lista.Item(i), True)
            If elementiNome.Length > 0 Then Continue For

            Dim elm As New ListViewItem(Path.GetFileName(lista.Item(i)))
            elm.SubItems.Add(Path.GetDirectoryName(lista.Item(i)))
            Dim dim_ As Long
            dim_ = My.Computer.FileSystem.GetFileInfo(lista.Item(i)).Length
            dim_ = dim_ / 1024 + 0.5
            elm.SubItems.Add(dim_.ToString("N0") + " KB")
            ListView1.Items.Add(elm)
            elm.Name = lista.Item(i)
            If i = 0 Then elm.Selected = True
        Next
        Me.ListView1.Columns.Item(1).Width = Me.ListView1.Width - Me.ListView1.Columns.Item(0).Width - Me.ListView1.Columns.Item(2).Width - SystemInformation.VerticalScrollBarWidth - 2
        Me.ListView1.EndUpdate()
    End Sub
End Class
