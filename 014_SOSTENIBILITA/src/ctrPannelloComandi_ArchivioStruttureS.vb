' Provides a panel for editing an archive of structures, each a named row with L and H dimensions
' in cm, shown in a DataGridView bound to a clStruttureS list. New_Load must run first: it loads
' the list for a type, binds it and keeps the type that Registra later passes to Salva. The Nuovo
' and Elimina buttons, or the Insert and Delete keys, change the list and rebind the grid.
' Controlla guards every save against non-positive dimensions and repeated names. Saving raises
' Registrato and hides the panel, and closing after adding a row also raises Seleziona with the
' last name the user touched.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti

Public Class ctrPannelloComandi_ArchivioStruttureS
    ''' <summary>
    ''' Set True by any cell edit, addition or removal, and reset to False only by New_Load or a
    ''' successful Registra.
    ''' </summary>
    Public Modificato As Boolean


    Public StruttureS As New clStruttureS
    Public tipo As String
    ''' <summary>
    ''' Set by btnNuovo and reset by New_Load; btnChiudi raises Seleziona only when it is True.
    ''' </summary>
    Public CreatoElemento As Boolean
    ''' <summary>
    ''' Name of the current or last edited row, kept up to date by the click, edit and new-row
    ''' handlers and sent as the sender of Seleziona.
    ''' </summary>
    Public ultimoNome As String
    Public Event Seleziona(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Registrato(ByVal sender As Object, ByVal e As System.EventArgs)


    Public Sub New()

        ' chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        initForm()
    End Sub

    Private Sub initForm()
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnNuovo, "NUOVO", "Aggiunge un nuovo elemento", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnSalva, "REGISTRA", "Registra e chiude la finestra", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnElimina, "CANCELLA", "Cancella la riga selezionata", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnChiudi, "CHIUDI", "Salva e chiudi", Nothing)


    End Sub
    ''' <summary>
    ''' Validates first, so an invalid list is never written; an exception from Salva is not caught
    ''' here and reaches the caller's error check.
    ''' </summary>
    Public Sub Registra()
        If Not Controlla() Then Exit Sub
        StruttureS.Salva(tipo)
        Modificato = False
        RaiseEvent Registrato(Me, New System.EventArgs)
    End Sub
    Public Sub New_Load(ByVal _tipo As String)
        On Error Resume Next
        ' A list that fails to load is not bound, so closing cannot save it over the archive.
        Dim nuoveStrutture As New clStruttureS
        nuoveStrutture.Carica(_tipo)
        If Err.Number <> 0 Then
            MsgBox(Err.Description, vbExclamation, "Attenzione")
            Exit Sub
        End If
        tipo = _tipo
        StruttureS = nuoveStrutture
        DataGridView1.DataSource = StruttureS

        ' Column 0 fills the space left over, while the two dimension columns keep their fixed
        ' widths.
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        SistemadataGridView()
        Modificato = False
        DataGridView1.Focus()
        CreatoElemento = False
    End Sub


    Private Sub SistemadataGridView()
        On Error Resume Next

        DataGridView1.Columns(0).HeaderText = "Nome struttura"
        DataGridView1.Columns(1).HeaderText = "L cm"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "H cm"
        DataGridView1.Columns(2).Width = 100


        ' The columns are hidden by name; under Resume Next, a column that does not exist is
        ' simply skipped.
        DataGridView1.Columns("GUID").Visible = False
        DataGridView1.Columns("id").Visible = False

        DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Leaves room for the scrollbar and for the two 100-pixel dimension columns, e.g. a
        ' 600-pixel grid with a 17-pixel scrollbar gives 600 - 17 - 200 - 2 = 381.
        DataGridView1.Columns(0).Width = DataGridView1.Width - SystemInformation.VerticalScrollBarWidth - 200 - 2

    End Sub
    Private Function Controlla() As Boolean

        On Error Resume Next

        Dim strNome As New List(Of String)
        For Each s As clStrutturaS In StruttureS
            ' A row is rejected when either L or H is zero or negative.
            If s.L <= 0 OrElse s.H <= 0 Then
                MsgBox("Le dimensioni non possono essere nulle", vbInformation, "Attenzione")
                Return False
            End If

            ' List.Contains compares exact strings, so "Muro" and "muro" count as different names.
            If strNome.Contains(s.Nome) Then
                MsgBox("I nomi non possono ripetersi", vbInformation, "Attenzione")
                Return False
            Else
                strNome.Add(s.Nome)
            End If
        Next

        Return True
    End Function

    Private Sub Me_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawRectangle(Pens.Gainsboro, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        ' The id is taken before the add and then given to the new last element.
        Dim ID As Integer = StruttureS.getNewId()
        StruttureS.Add(New clStrutturaS)
        StruttureS(StruttureS.Count - 1).id = ID
        ' Setting the source to Nothing and back forces the grid to rebuild its rows and columns
        ' from the list, which is why the column setup is repeated.
        DataGridView1.DataSource = Nothing
        DataGridView1.DataSource = StruttureS
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        SistemadataGridView()
        Application.DoEvents()
        DataGridView1.Refresh()
        DataGridView1.Focus()
        ' Moves to the name cell of the new last row and opens it for editing, so the user types
        ' the name at once.
        DataGridView1.CurrentCell = DataGridView1(0, DataGridView1.Rows.Count - 1)
        DataGridView1.BeginEdit(True)
        Modificato = True
        CreatoElemento = True
        If (Not DataGridView1.CurrentRow Is Nothing) Then
            ultimoNome = DataGridView1.CurrentRow.Cells(0).Value.ToString
        Else
            ultimoNome = ""
        End If
    End Sub

    Private Sub btnSalva_Click(sender As Object, e As System.EventArgs) Handles btnSalva.Click
        On Error Resume Next
        If Not Controlla() Then Exit Sub
        ' Registra runs Controlla again; any save exception is turned into Err by Resume Next and
        ' shown below, and then the panel stays visible.
        Registra()
        If Err.Number <> 0 Then
            MsgBox(Err.Description, vbExclamation, "Attenzione")
            Exit Sub
        End If
        ' The panel is hidden, not disposed, so its list and flags survive until the next
        ' New_Load.
        Me.Visible = False
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        If DataGridView1.SelectedRows.Count > 0 Then
            ' The grid row index is used as the list index, which holds because the grid is bound
            ' directly to StruttureS.
            StruttureS.RemoveAt(DataGridView1.SelectedRows(0).Index)
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = StruttureS
            DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            SistemadataGridView()
            Modificato = True
        Else
            MsgBox("Seleziona la riga da eliminare", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As System.EventArgs) Handles btnChiudi.Click
        On Error Resume Next

        If Not Controlla() Then Exit Sub


        Registra()
        If Err.Number <> 0 Then
            MsgBox(Err.Description, vbExclamation, "Attenzione")
            Exit Sub
        End If
        Me.Visible = False

        If CreatoElemento Then
            ' The owner gets the name of the row last clicked or edited, normally the new element,
            ' so it can select it.
            RaiseEvent Seleziona(ultimoNome, New System.EventArgs)
        End If

    End Sub

    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Modificato = True
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Tab
                If DataGridView1.IsCurrentCellInEditMode = True Then
                End If
            Case Keys.Insert
                btnNuovo.PerformClick()
            Case Keys.Delete
                btnElimina.PerformClick()
        End Select
    End Sub

    Private Sub DataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        On Error Resume Next

        ' Applies to every column after the name; a non-numeric entry is replaced with 100 and the
        ' edit is cancelled, so focus stays in the cell.
        If e.ColumnIndex > 0 Then
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView1.CurrentCell.Value = 100
                e.Cancel = True
            End If

        End If
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        On Error Resume Next
        If Not DataGridView1.CurrentRow Is Nothing Then
            ultimoNome = DataGridView1.CurrentRow.Cells(0).Value.ToString
        Else
            ultimoNome = ""
        End If

    End Sub


    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        On Error Resume Next
        ' Only edits to the name column update ultimoNome, so renaming a new row before closing
        ' sends the new name with Seleziona.
        If e.ColumnIndex = 0 Then
            ultimoNome = DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString
        End If
    End Sub
End Class
