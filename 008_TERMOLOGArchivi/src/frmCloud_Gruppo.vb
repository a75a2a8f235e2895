' A dialog for naming a group and editing its participants, each an email with an enabled flag,
' shown in a grid bound directly to Partecipanti. ConvertiInPartecipanti loads the list from
' parallel arrays, and ListaPartecipanti and ListaAbilitazioni serialise it back. On Shown the
' grid is bound, and a blank row is added when NuovoPartecipante is set. OK validates the name and
' list, puts emailAutore first if it is absent, and closes with DialogResult.OK. Adding or
' removing rows rebinds the grid each time.
Imports System.Text
Imports System.Text.RegularExpressions
Imports TERMOLOG.Strumenti
Public Class frmCloud_Gruppo
    Public Partecipanti As New Cloud.clPartecipanti
    Public emailAutore As String
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ToolStrip1.Renderer = New MyRendererToolbarPiatta

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' elenco and abilitazioni are parallel arrays, and only the exact string "True" enables a
    ''' participant. If abilitazioni is shorter, the failing assignment is skipped, and the flag
    ''' keeps the value the constructor set.
    ''' </summary>
    Public Sub ConvertiInPartecipanti(elenco As String(), abilitazioni As String())
        On Error Resume Next
        For i As Integer = 0 To elenco.Length - 1
            Partecipanti.Add(New Cloud.clPartecipante(elenco(i), False))
            Partecipanti(Partecipanti.Count - 1).Abilitato = abilitazioni(i) = "True"
        Next
    End Sub
    ''' <summary>
    ''' Each email ends with a semicolon, so two participants give "a@x;b@y;" and an empty list
    ''' gives "".
    ''' </summary>
    Public Function ListaPartecipanti() As String
        On Error Resume Next
        Dim ris As New StringBuilder
        For i As Integer = 0 To Partecipanti.Count - 1
            ris.Append(Partecipanti(i).Email & ";")
        Next
        Return ris.ToString
    End Function
    ''' <summary>
    ''' Flags are written as "1" or "0" in list order, for example "1;0;".
    ''' </summary>
    Public Function ListaAbilitazioni() As String
        On Error Resume Next
        Dim ris As New StringBuilder
        For i As Integer = 0 To Partecipanti.Count - 1
            ris.Append(IIf(Partecipanti(i).Abilitato, "1", "0") + ";")
        Next
        Return ris.ToString
    End Function
    Public Sub Mostra()
        On Error Resume Next
        ' Binding happens only for a non-empty list. SistemadataGridView still runs, and its
        ' errors are suppressed if no columns exist.
        If Partecipanti.Count > 0 Then
            DataGridView1.DataSource = Partecipanti
        End If
        SistemadataGridView()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        txtNome.Text = txtNome.Text.Trim

        Dim nonValidoRegex As Regex

        If txtNome.Text = "" Then
            MsgBox(My.Resources.Digita_il_nome_del_gruppo, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Sub
        Else
            nonValidoRegex = New Regex("\W")
        End If

        Dim book_name As String
        ' Spaces are removed before the check, so "My group" passes. "\W" rejects any other
        ' character that is not a letter, digit or underscore, such as "-" or ".".
        book_name = txtNome.Text.Replace(" ", "")

        If Regex.IsMatch(book_name, "\W") Then
            MsgBox(My.Resources.Il_nome_contiene_dei_caratteri, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Sub
        End If
        If Partecipanti.Count = 0 Then
            MsgBox("I partecipanti sono obbligatori", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim giaPartecipante As Boolean
        For i = 0 To Partecipanti.Count - 1
            ' Only the participant's email is lowercased, so a match needs emailAutore to be
            ' lowercase already. If none matches, the author is inserted at index 0 with the flag
            ' True.
            If Partecipanti(i).Email.ToLower = emailAutore Then
                giaPartecipante = True
                Exit For
            End If
        Next
        If Not giaPartecipante Then
            Partecipanti.Insert(0, New Cloud.clPartecipante(emailAutore, True))
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        Partecipanti.Add(New Cloud.clPartecipante("email@email.it", True))
        ' Clearing the source before reassigning it makes the grid rebuild its rows from the
        ' updated list.
        DataGridView1.DataSource = Nothing
        DataGridView1.DataSource = Partecipanti

        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        SistemadataGridView()

        DataGridView1.Refresh()
        ' The new last row becomes current and enters edit mode, so the placeholder email can be
        ' typed over at once.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Visible = True

        Dim objGridViewCell As DataGridViewCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0)
        DataGridView1.CurrentCell = objGridViewCell 'Making added cell to the current cell.
        DataGridView1.BeginEdit(True)
        DataGridView1.Focus()
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next
        If DataGridView1.SelectedRows.Count > 0 Then
            ' Only the first selected row is removed. Its grid index equals its list index because
            ' the grid is bound directly to Partecipanti.
            Partecipanti.RemoveAt(DataGridView1.SelectedRows.Item(0).Index)
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = Partecipanti
            DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            SistemadataGridView()
        Else
            MsgBox(My.Resources.Seleziona_la_riga_da_eliminare, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    Private Sub SistemadataGridView()
        On Error Resume Next
        DataGridView1.Columns(1).HeaderText = My.Resources.Abilita_ricondivisione
        DataGridView1.Columns(1).Width = 100
        ' Column 0 takes what is left after the scrollbar, column 1 and the borders. For example,
        ' a 500 px grid with a 17 px scrollbar gives 500-17-100-2 = 381.
        DataGridView1.Columns(0).Width = DataGridView1.Width - SystemInformation.VerticalScrollBarWidth - 100 - 2 '100 numeric e 2 bordi

    End Sub
    Private Sub frmCloud_Gruppo_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Insert
                btnNuovo.PerformClick()
                DataGridView1.Focus()
            ' Delete acts only while the grid has focus, so pressing it in txtNome still edits the
            ' text.
            Case System.Windows.Forms.Keys.Delete
                'controllo se sono nel datagrid
                If DataGridView1.Focused Then
                    btnElimina.PerformClick()
                End If
        End Select
    End Sub
    Private Sub frmCloud_Gruppo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Mostra()
        ' When NuovoPartecipante is set, the dialog opens with a fresh row already in edit mode
        ' instead of focusing the name box.
        If NuovoPartecipante Then
            btnNuovo.PerformClick()
            DataGridView1.Focus()
        Else
            txtNome.Focus()
        End If
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        ' Silver lines are drawn on the left, right and bottom edges only, with no top edge.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Panel2.Height)
        e.Graphics.DrawLine(Pens.Silver, Panel2.Width - 1, 0, Panel2.Width - 1, Panel2.Height)
        e.Graphics.DrawLine(Pens.Silver, 0, Panel2.Height - 1, Panel2.Width, Panel2.Height - 1)
    End Sub

    Public Property NuovoPartecipante As Boolean
End Class
