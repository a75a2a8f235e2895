' Shows the structures held in ClGlobal.prog.IstanzaProprieta.gb_Strutture in an editable grid of
' code, name and path, one category at a time as chosen in cmbStrutture. Mostra fills the grid and
' stores on each row the array index (column 1 Tag) and a code prefix (column 2 Tag). Modificato
' and Registra use these tags to compare the grid with the source records. Controlla must pass
' before Registra sends changed rows to the batch update of the matching collection and reloads
' the structures. After construction, New_Load must be called to pick the first category and fill
' the grid.
Imports Termolog.Archivi
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlServerCe
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid

Public Class ctrStruttureLista

    ''' <summary>
    ''' Combo index whose rows are currently shown, used to put the combo back when a category
    ''' change is refused; starts at 0, the index New_Load selects when nothing is selected.
    ''' </summary>
    Private pLastId As Integer
    ''' <summary>
    ''' Set True only after Registra succeeds; nothing in this class resets it.
    ''' </summary>
    Public NomiModificati As Boolean

    ''' <summary>
    ''' initForm only prepares headers and widths; rows appear after New_Load calls Mostra.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        initForm()


    End Sub

    Public Sub New_Load()

        On Error Resume Next
        ' With On Error Resume Next, an empty combo makes this assignment fail silently and Mostra
        ' still runs.
        If Me.cmbStrutture.SelectedIndex = -1 Then Me.cmbStrutture.SelectedIndex = 0

        Mostra()

    End Sub

    Private Sub Mostra()

        On Error Resume Next
        gridStrutture.BeginUpdate()
        ' Clears the data rows; row 0 keeps the headers set in initForm, and i = 0 addresses that
        ' header row below.
        gridStrutture.RowCount = 0
        Dim i As Integer = 0

        Me.gridStrutture(i, 1).Borders.Left = Strumenti.Griglia.bordoGrigio220

        Dim sigla As String = String.Empty
        ' gb_Strutture is read from index 1 to gb_numStrutture. Combo index 0 takes every Tipo
        ' other than 2, 4, 5 and 7, 1 takes Tipo 5, 2 takes Tipo 2, 3 takes Tipo 4 and 4 takes
        ' Tipo 7; Registra relies on the same mapping.
        For ind = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture

            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind)

                Select Case .Tipo
                    Case 2 'serramento
                        If Me.cmbStrutture.SelectedIndex <> 2 Then Continue For
                        sigla = "SER"
                    Case 4 'ponte termico 
                        If Me.cmbStrutture.SelectedIndex <> 3 Then Continue For
                        sigla = "PON"
                    Case 7 'pavimento
                        If Me.cmbStrutture.SelectedIndex <> 4 Then Continue For
                        sigla = "PAV"

                    Case 5
                        If Me.cmbStrutture.SelectedIndex <> 1 Then Continue For
                        ' The sub-type numbers differ from the opaque branch below: here 4 is
                        ' ground contact and 5 is floor slab, and there is no glazing case.
                        Select Case .TipoPrecalcolata
                            Case 4 'terreno contro terra
                                sigla = "CAS"
                            Case 1 'PORTA
                                sigla = "POR"
                            Case 3 'SOFFITTO
                                sigla = "PAV"
                            Case 0 ' PARETE
                                sigla = "PAR"
                            Case 2 'copertura
                                sigla = "COP"
                            Case 5  'solaio
                                sigla = "SOF"

                        End Select

                    Case Else
                        If Me.cmbStrutture.SelectedIndex <> 0 Then Continue For

                        ' sigla lives outside the loop, so a TipoOpaca or TipoPrecalcolata with no
                        ' matching case keeps the previous row's prefix, or the empty string on
                        ' the first row.
                        Select Case .TipoOpaca
                            Case 5 'terreno contro terra
                                sigla = "CAS"
                            Case 1 'PORTA
                                sigla = "POR"
                            Case 3 'SOFFITTO
                                sigla = "PAV"
                            Case 0 ' PARETE
                                sigla = "PAR"
                            Case 2 'copertura
                                sigla = "COP"
                            Case 6 'solaio
                                sigla = "SOF"
                            Case 4 'vetro camera
                                sigla = "VET"
                        End Select
                End Select


                i = i + 1

                ' The grid grows by one row per accepted structure, so grid row i is the i-th
                ' match, not array index ind.
                gridStrutture.RowCount = i
                Me.gridStrutture(i, 1).Text = .Codice
                Me.gridStrutture(i, 2).Text = .Nome
                Me.gridStrutture(i, 3).Text = .percorso
                ' The array index is the only link back to the source record; Modificato and
                ' Registra read it with CInt.
                Me.gridStrutture(i, 1).Tag = ind
                Me.gridStrutture(i, 1).Borders.Left = Strumenti.Griglia.bordoGrigio220
                ' Prefix later used by the renumbering buttons to build codes.
                Me.gridStrutture(i, 2).Tag = sigla

            End With

        Next


        SistemaLColonne()

        gridStrutture.EndUpdate()
        gridStrutture.Refresh()
        PanelErrore.Visible = False

        ' The renumbering popup reads row 1, so it is enabled only when at least one row exists.
        Me.ButtonX1.Enabled = Me.gridStrutture.RowCount > 0

    End Sub

    Private Sub initForm()

        On Error Resume Next

        '********* main grid
        Strumenti.Griglia.initGriglia(gridStrutture, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridStrutture)

        gridStrutture.DefaultRowHeight = 21
        Me.gridStrutture(0, 1).Text = My.Resources.Codice
        Me.gridStrutture(0, 2).Text = My.Resources.Descrizione
        Me.gridStrutture(0, 3).Text = "Percorso"
        Me.gridStrutture(0, 4).Text = "Raggruppa"

        SistemaLColonne()

        ' Hides column 0 so the grid starts with the code column.
        gridStrutture.SetColHidden(0, 0, True)
        gridStrutture.RowCount = 0

        gridStrutture.Visible = True
        gridStrutture.ListBoxSelectionMode = SelectionMode.None

    End Sub

    Private Sub SistemaLColonne()

        On Error Resume Next

        ' Column 1 is fixed at 100 px; what is left after the scrollbar and a 5 px margin is split
        ' 2:1 between name and path. Example: width 620, scrollbar 17: 620 - 100 - 17 - 5 = 498, w
        ' = 166, column 2 = 332, column 3 = 166.
        gridStrutture.ColWidths.SetSize(1, 100)
        Dim w As Single = Me.gridStrutture.Width - 100 - SystemInformation.VerticalScrollBarWidth - 5
        w = w / 3
        gridStrutture.ColWidths.SetSize(2, CInt(2 * w))
        gridStrutture.ColWidths.SetSize(3, CInt(w))

    End Sub

    Private Function Modificato() As Boolean

        On Error Resume Next

        Dim riga As Integer
        ' Returns True at the first row where code, name or path differs from its record; an empty
        ' grid gives False.
        For riga = 1 To gridStrutture.RowCount

            Dim ind As Integer = CInt(gridStrutture(riga, 1).Tag)
            If Me.gridStrutture(riga, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind).Codice _
            AndAlso gridStrutture(riga, 2).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind).Nome _
            AndAlso gridStrutture(riga, 3).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind).percorso Then
                Continue For
            End If
            Return True

        Next

        Return False

    End Function

    Public Function Registra() As Boolean

        On Error Resume Next

        ' An empty grid counts as saved.
        If gridStrutture.RowCount = 0 Then Return True

        ' Commits the cell being edited so its text takes part in the comparison and the checks.
        gridStrutture.EndEdit()

        If Not Controlla() Then Return False

        Dim listStrutture As New List(Of Tuple(Of Integer, String, String, String))
        Dim newCodice As String


        ' verifico le modifiche
        Dim riga As Integer
        For riga = 1 To gridStrutture.RowCount

            Dim ind As Integer = CInt(gridStrutture(riga, 1).Tag)

            If Me.gridStrutture(riga, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind).Codice _
            AndAlso gridStrutture(riga, 2).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind).Nome _
            AndAlso gridStrutture(riga, 3).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind).percorso Then
                Continue For
            End If

            ' Only changed rows are cleaned, and the cleaned text is written back into the grid,
            ' so the grid shows what will be stored.
            gridStrutture(riga, 1).Text = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.gridStrutture(riga, 1).Text, False)
            gridStrutture(riga, 2).Text = Strumenti.ControlliStringhe.ControlloNomeFile(Me.gridStrutture(riga, 2).Text, "_")
            gridStrutture(riga, 3).Text = Strumenti.ControlliStringhe.ControlloPercorso(Me.gridStrutture(riga, 3).Text, "_")

            ' The tuple carries the record's id rather than the array index, followed by code,
            ' name and path.
            Dim vett As New Tuple(Of Integer, String, String, String)(CInt(ClGlobal.prog.IstanzaProprieta.gb_Strutture(ind).id), Me.gridStrutture(riga, 1).Text, gridStrutture(riga, 2).Text, gridStrutture(riga, 3).Text)
            listStrutture.Add(vett)

        Next

        ' Nothing changed: success without touching the database.
        If listStrutture.Count = 0 Then Return True

        Dim dbname As String = ClGlobal.File_DB
        ' Clears earlier errors so the check after the refresh reflects only the batch update and
        ' the reload.
        Err.Clear()
        ' Same combo-to-category mapping as Mostra, so each tuple goes to the collection the rows
        ' came from.
        Select Case Me.cmbStrutture.SelectedIndex
            Case 0
                newCodice = "Struttura"
                Archivi.Elementi.clCollezioneOpache.AggiornaBatch(dbname, listStrutture)
            Case 1
                newCodice = "Precalcolate"
                Archivi.Elementi.clCollezionePrecalcolate.AggionaBatch(dbname, listStrutture)
            Case 2
                newCodice = "Finestre"
                Archivi.Elementi.clCollezioneFinestre.AggionaBatch(dbname, listStrutture)
            Case 3
                newCodice = "PontiTermici"
                Archivi.Elementi.clCollezionePontiTermici.AggionaBatch(dbname, listStrutture)
            Case 4
                newCodice = "Pavimenti"
                Archivi.Elementi.clCollezionePavimenti.AggionaBatch(dbname, listStrutture)
        End Select

        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        ' Any error since Err.Clear makes the save fail and leaves NomiModificati unchanged.
        If Err.Number <> 0 Then Return False

        Me.NomiModificati = True


        Return True

    End Function

    Public Function Controlla() As Boolean

        On Error Resume Next
        Dim nonErrore As Boolean = True
        Dim CodiciPresenti As New List(Of String)
        Dim DescrizioniPresenti As New List(Of String)
        Dim descErrore As String = String.Empty

        Dim i As Integer
        ' Each row is first set back to white, so only problems found in this pass stay orange.
        For i = 1 To gridStrutture.RowCount


            gridStrutture(i, 1).BackColor = Color.White
            gridStrutture(i, 2).BackColor = Color.White

            If Me.gridStrutture(i, 2).Text.Trim = "" Then
                gridStrutture(i, 2).BackColor = Color.Orange
                nonErrore = False
                descErrore = "nome struttura assente"
            End If
            ' Codes are compared after Trim. Empty codes are allowed and never count as
            ' duplicates. The first occurrence is kept and later ones are marked.
            If Me.gridStrutture(i, 1).Text.Trim <> "" Then
                If Not CodiciPresenti.Contains(Me.gridStrutture(i, 1).Text.Trim) Then
                    CodiciPresenti.Add(Me.gridStrutture(i, 1).Text.Trim)
                Else
                    gridStrutture(i, 1).BackColor = Color.Orange
                    gridStrutture(i, 1).CellTipText = "Codice doppio"
                    nonErrore = False
                    descErrore = "codice doppio"
                End If
            End If
            ' Names follow the same rule. A blank name is already flagged above and is kept out of
            ' the duplicate check.
            If Me.gridStrutture(i, 2).Text.Trim <> "" Then
                If Not DescrizioniPresenti.Contains(Me.gridStrutture(i, 2).Text.Trim) Then
                    DescrizioniPresenti.Add(Me.gridStrutture(i, 2).Text.Trim)
                Else
                    gridStrutture(i, 2).BackColor = Color.Orange
                    gridStrutture(i, 2).CellTipText = "Descrizione doppia"
                    nonErrore = False
                    descErrore = "descrizione doppia"
                End If
            End If
        Next

        PanelErrore.Visible = Not nonErrore
        ' The label is rebuilt on every call, so the suffix never piles up. descErrore holds only
        ' the last problem found in the loop.
        Me.lblErrore.Text = "Ci sono degli errori, correggili prima di salvare"

        If descErrore <> "" Then
            lblErrore.Text &= ": " & descErrore
        End If

        Return nonErrore

    End Function

    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        ' The result is ignored; a failed check already shows PanelErrore.
        Registra()
    End Sub

    Private Sub btnRicarica_Click(sender As Object, e As EventArgs) Handles btnRicarica.Click

        ' Asks before discarding only when some row differs from its record.
        If Not Modificato() Then Exit Sub
        If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        Mostra()

    End Sub

    ''' <summary>
    ''' This event fires after the combo already holds the new index, while the grid still shows the
    ''' old category. Setting SelectedIndex from code does not raise it again.
    ''' </summary>
    Private Sub cmbStrutture_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbStrutture.SelectionChangeCommitted

        On Error Resume Next
        ' Edits of the old category must be valid before leaving; otherwise the combo goes back to
        ' the old index and the edits remain.
        If Not Controlla() Then
            MsgBox("Ci sono errori da correggere", MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbStrutture.SelectedIndex = pLastId
        Else
            If Modificato() Then
                If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                    cmbStrutture.SelectedIndex = pLastId
                    Exit Sub
                End If
            End If
            Mostra()

            ' Updated only once the new category is shown.
            pLastId = cmbStrutture.SelectedIndex

        End If
    End Sub

    Private Sub GridElementiSopra_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridStrutture.CellClick
        If e.RowIndex <> 0 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Renumbers every row from its own prefix and its grid position. With prefix "PAR" on row 7
    ''' the four buttons give "PAR007", "PAR-007", "PAR7" and "PAR-7". Row 1000 gives "PAR1000" with
    ''' the three-digit format.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click, ButtonItem2.Click, ButtonItem3.Click, ButtonItem7.Click
        On Error Resume Next
        Dim tipo As Integer
        Select Case True
            Case sender Is Me.ButtonItem1
                tipo = 1
            Case sender Is Me.ButtonItem2
                tipo = 2
            Case sender Is Me.ButtonItem3
                tipo = 3
            Case sender Is Me.ButtonItem7
                tipo = 4
        End Select


        Dim codice As String = String.Empty

        Dim iRow As Integer
        For iRow = 1 To Me.gridStrutture.RowCount

            Select Case tipo
                Case 1
                    codice = gridStrutture(iRow, 2).Tag & iRow.ToString("000")
                Case 2
                    codice = gridStrutture(iRow, 2).Tag & "-" & iRow.ToString("000")
                Case 3
                    codice = gridStrutture(iRow, 2).Tag & iRow.ToString("0")
                Case 4
                    codice = gridStrutture(iRow, 2).Tag & "-" & iRow.ToString("0")

            End Select

            gridStrutture(iRow, 1).Text = codice

        Next

    End Sub

    ''' <summary>
    ''' Button captions preview the four formats using row 1's prefix.
    ''' </summary>
    Private Sub ButtonX1_PopupShowing(sender As Object, e As EventArgs) Handles ButtonX1.PopupShowing
        On Error Resume Next
        Me.ButtonItem1.Text = gridStrutture(1, 2).Tag & "001"
        Me.ButtonItem2.Text = gridStrutture(1, 2).Tag & "-001"
        Me.ButtonItem3.Text = gridStrutture(1, 2).Tag & "1"
        Me.ButtonItem7.Text = gridStrutture(1, 2).Tag & "-1"

    End Sub

    Private Sub gridStrutture_ClipboardPaste(sender As Object, e As GridCutPasteEventArgs) Handles gridStrutture.ClipboardPaste

        On Error Resume Next

        ' Pastes the clipboard text into the active selected range; Handled and Result stop the
        ' grid's own paste. Without text or a selection, the event is left unhandled.
        If Clipboard.ContainsText Then

            ' Retrieves the text from the clipboard.
            Dim str As String = Clipboard.GetText()
            Dim rangeList As New GridRangeInfoList()

            ' Gets the current select ranges.
            If Me.gridStrutture.Selections.GetSelectedRanges(rangeList, True) Then
                ' Populates data in the current range.
                Me.gridStrutture.Model.ChangeCells(rangeList.ActiveRange, str)
                e.Result = True
                e.Handled = True
            End If
        End If


    End Sub
End Class
