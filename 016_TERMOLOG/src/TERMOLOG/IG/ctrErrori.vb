Namespace TERMOLOG.IG
''' <summary>
''' The warnings panel under the drawing (written here: IG names it and the files do not hold it).
''' ListaErrori maps each warning ("text|code|name|type|GUID|level name|level id") to its level;
''' Mostra lists them, a click selects the structure, a double click opens it, the close button
''' hides the panel.
''' </summary>
Public Class ctrErrori
    Inherits UserControl

    Public Event InChiusura()
    Public Event StrutturaSelezionata(ByVal guid As String, ByVal idlivello As Integer)
    Public Event StrutturaSelezionataDoppioClick(ByVal guid As String, ByVal idlivello As Integer)

    Public ListaErrori As New Dictionary(Of String, Integer)
    Friend WithEvents ListView1 As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False}
    Private WithEvents btnChiudi As New Button With {.Text = "X", .Dock = DockStyle.Right, .Width = 24, .FlatStyle = FlatStyle.Flat}

    Public Sub New()
        ListView1.Columns.Add("Avviso", 300)
        ListView1.Columns.Add("Struttura", 200)
        ListView1.Columns.Add("Livello", 100)
        Controls.Add(ListView1)
        Controls.Add(btnChiudi)
    End Sub

    Public Sub Mostra()
        ListView1.Items.Clear()
        For Each kv In ListaErrori
            Dim p = (kv.Key & "||||||").Split("|"c)
            ListView1.Items.Add(New ListViewItem({p(0), p(1) & " " & p(2), p(5)}) With {.Tag = New KeyValuePair(Of String, Integer)(p(4), kv.Value)})
        Next
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim kv As KeyValuePair(Of String, Integer) = ListView1.SelectedItems(0).Tag
        RaiseEvent StrutturaSelezionata(kv.Key, kv.Value)
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim kv As KeyValuePair(Of String, Integer) = ListView1.SelectedItems(0).Tag
        RaiseEvent StrutturaSelezionataDoppioClick(kv.Key, kv.Value)
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Visible = False
        RaiseEvent InChiusura()
    End Sub
End Class
End Namespace
