' A control for editing a named archive of structures, each with a name and a thickness in cm,
' loaded and saved by type through clStrutture and shown in a bound grid. New_Load must run first:
' it loads the collection for a type, remembers that type and binds the grid. The toolbar buttons
' and the Insert and Delete keys add or remove items and then rebind the grid. Saving checks the
' data with Controlla, then writes it with Registra; closing does the same and can also report the
' last edited name through Seleziona.
Imports TERMOLOG.Strumenti

''' <summary>
''' Contiene un datagrid view in cui inserire i nomi delle strutture.
'''
''' Tutti gli edit sono posizionati sul datagrid
''' </summary>
Public Class ctrPannelloComandi_ArchivioStrutture

#Region "Proprieta"

    ''' <summary>
    ''' Set to True by any cell change, add or delete, and cleared only by New_Load and by a save
    ''' that succeeds.
    ''' </summary>
    Public Modificato As Boolean

    Public Strutture As New clStrutture

    ''' <summary>
    ''' The archive type passed to Carica and Salva, so a save writes back to the archive that was
    ''' loaded.
    ''' </summary>
    Public tipo As String

    ''' <summary>
    ''' CreatoElemento is True once an item has been added since the last New_Load, and only then
    ''' does btnChiudi raise Seleziona. ultimoNome is the name in column 0 of the row last clicked,
    ''' edited or added.
    ''' </summary>
    Public CreatoElemento As Boolean
    Public ultimoNome As String

#End Region

    Public Event Seleziona(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Registrato(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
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
    ''' Scans items in order and stops at the first bad one, so only one message is shown. A
    ''' thickness of zero or less fails, and so does a name already seen: two rows both named "Muro"
    ''' fail on the second.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next

        Dim NomiPresenti As New List(Of String)

        For Each st As clStruttura In Strutture
            If st.Spessore <= 0 Then
                MsgBox("Lo spessore non può essere nullo", MsgBoxStyle.Information, "Attenzione")
                Return False
            End If
            If NomiPresenti.Contains(st.Nome) Then
                MsgBox("I nomi non possono ripetersi", MsgBoxStyle.Information, "Attenzione")
                Return False
            End If
            NomiPresenti.Add(st.Nome)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Salva has no local handler here, so if it throws, Modificato stays set and Registrato is not
    ''' raised; callers see the error in Err.
    ''' </summary>
    Public Sub Registra()
        Strutture.Salva(tipo)
        Modificato = False
        RaiseEvent Registrato(Me, New System.EventArgs)
    End Sub

    Public Sub New_Load(ByVal _tipo As String)
        On Error Resume Next

        ' Loading goes into a new collection first, so a failed Carica leaves the previous
        ' Strutture and tipo in place.
        Dim nuoveStrutture As New clStrutture
        nuoveStrutture.Carica(_tipo)
        If Err.Number <> 0 Then
            MsgBox("Impossibile caricare l'archivio", MsgBoxStyle.Exclamation, "Attenzione")
            Exit Sub
        End If
        tipo = _tipo
        Strutture = nuoveStrutture


        DataGridView1.DataSource = Strutture
        Me.DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        SistemadataGridView()

        Modificato = False

        Me.DataGridView1.Focus()

        CreatoElemento = False

    End Sub

    Private Sub SistemadataGridView()
        On Error Resume Next
        Me.DataGridView1.Columns(0).HeaderText = "Nome struttura"
        Me.DataGridView1.Columns(1).HeaderText = "Spessore cm"
        Me.DataGridView1.Columns(1).Width = 100

        ' Under On Error Resume Next, a missing GUID or id column only skips its own line, and the
        ' remaining settings still apply.
        Me.DataGridView1.Columns("GUID").Visible = False
        Me.DataGridView1.Columns("id").Visible = False

        Me.DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Column 0 gets the width left after the scrollbar, the 100-pixel thickness column and 2
        ' border pixels: a grid 400 wide with a 17-pixel scrollbar gives 400 - 17 - 100 - 2 = 281.
        Me.DataGridView1.Columns(0).Width = Me.DataGridView1.Width - SystemInformation.VerticalScrollBarWidth - 100 - 2


    End Sub

    Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The rectangle is drawn one pixel short of Width and Height so that its right and bottom
        ' edges stay inside the control.
        e.Graphics.DrawRectangle(Pens.Gainsboro, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next

        ' The id is taken before the add, so getNewId works on the list without the new item.
        Dim i As Integer = Strutture.getNewId

        Strutture.Add(New clStruttura)
        Strutture(Strutture.Count - 1).id = i

        ' Clearing and resetting DataSource makes the grid rebuild its rows for the grown list,
        ' and the column setup is applied again afterwards.
        Me.DataGridView1.DataSource = Nothing
        Me.DataGridView1.DataSource = Strutture

        Me.DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        SistemadataGridView()

        Application.DoEvents()
        Me.DataGridView1.Refresh()

        Me.DataGridView1.Focus()
        If Me.DataGridView1.Rows.Count > 0 Then
            ' The new item is last in the list, so the last row's name cell is selected and opened
            ' for editing.
            Me.DataGridView1.CurrentCell = Me.DataGridView1(0, Me.DataGridView1.Rows.Count - 1)
        End If

        Me.DataGridView1.BeginEdit(True)

        Modificato = True

        CreatoElemento = True
        If Me.DataGridView1.CurrentRow IsNot Nothing Then
            ultimoNome = Me.DataGridView1.CurrentRow.Cells(0).Value.ToString
        Else
            ultimoNome = ""
        End If
    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        On Error Resume Next
        If Not Controlla() Then Exit Sub
        Err.Clear()
        Registra()
        If Err.Number <> 0 Then
            MsgBox("Impossibile registrare le strutture", MsgBoxStyle.Exclamation, "Attenzione")
            Exit Sub
        End If
        Me.Visible = False
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        If Me.DataGridView1.SelectedRows.Count > 0 Then
            ' The grid is bound straight to Strutture, so a row's index is the position of its
            ' item in the list; only the first selected row is removed.
            Strutture.RemoveAt(Me.DataGridView1.SelectedRows(0).Index)
            Me.DataGridView1.DataSource = Nothing
            Me.DataGridView1.DataSource = Strutture

            Me.DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            SistemadataGridView()
            Modificato = True
        Else
            MsgBox("Seleziona la riga da eliminare", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        On Error Resume Next
        If Not Controlla() Then Exit Sub
        Err.Clear()
        Registra()
        If Err.Number <> 0 Then
            MsgBox("Impossibile registrare le strutture", MsgBoxStyle.Exclamation, "Attenzione")
            Exit Sub
        End If

        Me.Visible = False

        ' Seleziona passes ultimoNome as its sender instead of this control.
        If CreatoElemento Then
            RaiseEvent Seleziona(ultimoNome, New System.EventArgs)

        End If

    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Modificato = True
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Tab
                If DataGridView1.IsCurrentCellInEditMode Then
                End If
            Case Keys.Insert
                btnNuovo.PerformClick()
            Case Keys.Delete
                btnElimina.PerformClick()
        End Select
    End Sub

    Private Sub DataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        On Error Resume Next

        ' Only columns after the name column are checked. Text that is not numeric is replaced by
        ' 30 and the edit is cancelled, so focus stays on the cell.
        If e.ColumnIndex > 0 Then
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView1.CurrentCell.Value = 30
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        On Error Resume Next
        If DataGridView1.CurrentRow IsNot Nothing Then
            ultimoNome = Me.DataGridView1.CurrentRow.Cells(0).Value.ToString
        Else
            ultimoNome = ""
        End If
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        On Error Resume Next
        If e.ColumnIndex = 0 Then
            ' Keeps ultimoNome in line with a name typed into a new row, which is what btnChiudi
            ' reports.
            ultimoNome = Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString
        End If
    End Sub

End Class
