' Handles the hover buttons, toolbar, keyboard and drag-and-drop actions that edit the rows of the
' Syncfusion grid foglio. Rows are classed by tipoRiga as Locale, Elemento or Nulla, and a Locale
' row owns the run of Elemento rows under it, which CercaFineLocale finds; delete, duplicate and
' drop all rely on that grouping. Range actions take their first and last row from getDaA. Dropped
' archive nodes go from CtrSelettoreStrutture1, which MostraArchivio creates on first use, into
' CopiaStrutture, which fills fixed column positions, while dropped text becomes a new locale
' through nuovoLocale. Navigation and model import call Registra before raising Avanti/Indietro or
' reloading.
Imports TERMOLOG

Partial Class ctrDispersioniGriglia
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One handler serves every hover button and branches on which button raised it; unless a
    ''' branch exits early, the grid is refreshed once at the end.
    ''' </summary>
    Private Sub btnhoverElimina_Click(sender As Object, e As EventArgs) Handles btnhoverIndent.Click, btnHoverDuplica.Click, btnhoverElimina.Click, btnhoverNuovaRiga.Click, btnHoverGruppo.Click, btnHoverDown.Click, btnHoverUp.Click

        ' Every branch works from the current cell's row, so nothing happens when no cell is
        ' current.
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim CurrentRow As Integer = foglio.CurrentCell.RowIndex

        Select Case True
            Case sender Is btnHoverGruppo
                Dim r1, r2 As Integer
                getDaA(r1, r2)
                Dim codice As String

                ' A missing Tag is turned into an empty string first so that ToString below has a
                ' value to read.
                If foglio(r1, pColonne.chiaveGruppo).Tag Is Nothing Then foglio(r1, pColonne.chiaveGruppo).Tag = ""
                codice = foglio(r1, pColonne.chiaveGruppo).Tag.ToString

                ' Toggle on the first row of the range: if that row has no group key, one new GUID
                ' is written to all rows of the range, grouping them; if it has one, the key is
                ' cleared on all of them, ungrouping.
                If codice = "" Then
                    codice = System.Guid.NewGuid.ToString
                Else
                    codice = ""
                End If

                For CurrentRow = r1 To r2
                    foglio(CurrentRow, pColonne.chiaveGruppo).Tag = codice
                Next

            Case sender Is btnHoverUp
                ' Moves happen only when rigaProtetta returns False for the current row.
                If Not rigaProtetta(CurrentRow, -1) Then UpRiga()
            Case sender Is btnHoverDown
                If Not rigaProtetta(CurrentRow, -1) Then DownRiga()
            Case sender Is btnhoverNuovaRiga
                ' The button's Tag holds the row index to insert at; a blank row is inserted
                ' there, pushing that row down, and it gets the grey left border in column 2.
                If IsNumeric(btnhoverNuovaRiga.Tag) Then
                    CurrentRow = btnhoverNuovaRiga.Tag
                    foglio.Rows.InsertRange(CurrentRow, 1)
                    foglio(CurrentRow, 2).Borders.Left = Strumenti.Griglia.bordoGrigio220
                End If
            Case sender Is btnhoverElimina
                Dim da, a, a2 As Integer
                Dim eliminaChildLocale As Boolean
                getDaA(da, a)
                CurrentRow = da
                If Not rigaProtetta(CurrentRow, -1) Then
                    Dim ris As MsgBoxResult

                    ' A Locale row takes its Elemento children with it only if the user agrees.
                    ' The button flags add up to 3, the value of YesNoCancel, so the box offers
                    ' Yes, No and Cancel: Yes adds the children, No deletes only the selected
                    ' range, Cancel aborts.
                    If tipoRiga(CurrentRow) = E_RIGA.Locale Then
                        a2 = CercaFineLocale(CurrentRow)
                        If a2 <> CurrentRow Then
                            ris = MsgBox("Elimino anche le dispersioni del locale?", MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question + MsgBoxStyle.OkCancel, My.Resources.attenzione)

                            Select Case ris
                                Case MsgBoxResult.Yes : eliminaChildLocale = True
                                Case MsgBoxResult.Cancel : Exit Sub
                            End Select

                        End If
                        ' RemoveRange takes first and last row, so the last row is pushed down by
                        ' the number of children. Example: locale at 5 with children 6 to 8 gives
                        ' a2 = 8, and a = 5 becomes 8, removing rows 5 to 8.
                        If eliminaChildLocale Then a = a + (a2 - CurrentRow)
                    Else
                        ris = MsgBox("Elimino la riga selezionata?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.attenzione)
                        If ris = MsgBoxResult.No Then Exit Sub
                    End If

                    foglio.Rows.RemoveRange(da, a)
                    ' The flag array is replaced with five fresh False values, and the hover
                    ' buttons are switched off because the row they pointed at is gone.
                    vis = New Boolean(4) {}
                    spegniPulsanti()
                End If
            Case sender Is btnHoverDuplica
                ' Duplicating a Locale copies only its child Elemento rows, not the Locale row
                ' itself. With the locale at 5 and children at 6 and 7, r = 7 and z = 2; two blank
                ' rows go in at 6, the children move to 8 and 9, and the loop copies 8 to 6 and 9
                ' to 7.
                If tipoRiga(CurrentRow) = E_RIGA.Locale Then
                    Dim r As Integer = CercaFineLocale(CurrentRow)
                    If r <> CurrentRow Then
                        Dim z As Integer = r - CurrentRow
                        foglio.Rows.InsertRange(CurrentRow + 1, z)
                        BordoSinistroGriglia()
                        For i = 1 To r - CurrentRow
                            CurrentRow += 1
                            ' Only text, cell type, margins and choice list are copied, and each
                            ' copied cell becomes an exclusive drop-down with hidden buttons; cell
                            ' Tags are not copied in this branch.
                            For c = 1 To foglio.ColCount
                                foglio(CurrentRow, c).Text = foglio(CurrentRow + z, c).Text
                                foglio(CurrentRow, c).CellType = foglio(CurrentRow + z, c).CellType
                                foglio(CurrentRow, c).TextMargins = foglio(CurrentRow + z, c).TextMargins
                                foglio(CurrentRow, c).ChoiceList = foglio(CurrentRow + z, c).ChoiceList
                                foglio(CurrentRow, c).AutoCompleteInEditMode = Syncfusion.Windows.Forms.Grid.GridComboSelectionOptions.Both
                                foglio(CurrentRow, c).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
                                foglio(CurrentRow, c).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Hide
                            Next
                        Next
                    End If
                Else
                    foglio.Rows.InsertRange(CurrentRow + 1, 1)
                    BordoSinistroGriglia()
                    ' For a single row the element key Tag is carried over as well as the cell
                    ' contents, so the copy keeps the row's kind.
                    foglio(CurrentRow + 1, pColonne.chiaveElemento).Tag = foglio(CurrentRow, pColonne.chiaveElemento).Tag

                    For c = 1 To foglio.ColCount
                        foglio(CurrentRow + 1, c).Text = foglio(CurrentRow, c).Text
                        foglio(CurrentRow + 1, c).CellType = foglio(CurrentRow, c).CellType
                        foglio(CurrentRow + 1, c).TextMargins = foglio(CurrentRow, c).TextMargins
                        foglio(CurrentRow + 1, c).ChoiceList = foglio(CurrentRow, c).ChoiceList
                        foglio(CurrentRow + 1, c).AutoCompleteInEditMode = Syncfusion.Windows.Forms.Grid.GridComboSelectionOptions.Both
                        foglio(CurrentRow + 1, c).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
                        foglio(CurrentRow + 1, c).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Hide
                    Next
                End If

            Case sender Is btnhoverIndent
                If rigaProtetta(CurrentRow, -1) Then Exit Sub
                ' The left text margin of the current row's element cell stores the indent state:
                ' 1 means flat and 20 means indented. The current row decides the new value, and
                ' that value is then applied to every row in the range, while the button symbol
                ' shows the opposite action.
                Dim indent As Integer = foglio(CurrentRow, pColonne.chiaveElemento).TextMargins.Left
                If indent = 1 Then
                    btnhoverIndent.Symbol = "57917"
                    indent = 20
                Else
                    btnhoverIndent.Symbol = "57918"
                    indent = 1
                End If
                Dim rDa As Integer
                Dim rA As Integer
                getDaA(rDa, rA)
                For CurrentRow = rDa To rA
                    foglio(CurrentRow, pColonne.chiaveElemento).TextMargins.Left = indent
                Next
        End Select
        foglio.Refresh()
    End Sub

    Private Function CercaFineLocale(ByVal riga As Integer) As Integer
        ' Scans down from the row after riga and stops at the first row that is not Elemento,
        ' returning the row before it. It returns riga itself when the next row is not an element,
        ' and RowCount when elements run to the end of the grid.
        For i = riga + 1 To foglio.RowCount
            If tipoRiga(i) <> E_RIGA.Elemento Then
                Return i - 1
            End If
        Next
        Return foglio.RowCount
    End Function

    Private Sub btnToolbarNuovaLocale_MouseEnter(sender As Object, e As EventArgs) Handles btntoolbar_redo.MouseEnter, btntoolbar_Undo.MouseEnter
        ' Builds the undo and redo tooltips from the top of each command stack when the pointer
        ' enters either button.
        If foglio.CommandStack.UndoStack.Count = 0 Then
            btntoolbar_Undo.Tooltip = "Nessuna operazione da annullare"
        Else
            Dim sl As Object = foglio.CommandStack.UndoStack.Peek
            ' A selection-change command on top of the undo stack is popped so that the tooltip
            ' names a real edit. The pop stays in effect, and only one such command is removed.
            If TypeOf sl Is Syncfusion.Windows.Forms.Grid.GridSelectionStateCommand Then
                foglio.CommandStack.UndoStack.Pop()
            End If
            If foglio.CommandStack.UndoStack.Count = 0 Then
                btntoolbar_Undo.Tooltip = "Nessuna operazione da annullare"
            Else
                btntoolbar_Undo.Tooltip = foglio.CommandStack.UndoStack.Peek.ToString
            End If
        End If

        If foglio.CommandStack.RedoStack.Count = 0 Then
            btntoolbar_redo.Tooltip = "Nessuna operazione da ripetere"
        Else
            btntoolbar_redo.Tooltip = foglio.CommandStack.RedoStack.Peek.ToString
        End If
    End Sub

    Private Sub btntoolbar_Undo_Click(sender As Object, e As EventArgs) Handles btntoolbar_redo.Click, btntoolbar_Undo.Click, btnToolbarNuovoLocale.Click

        Select Case True
            Case sender Is btnToolbarNuovoLocale
                nuovoLocale(-1, "")
            Case sender Is btntoolbar_redo
                ' Redo and Undo first drop one selection-change command from the top of their
                ' stack, so that one click replays a real edit rather than just a change of
                ' selection.
                If foglio.CommandStack.RedoStack.Count = 0 Then
                    MsgBox("Nessuna operazione da ripetere", MsgBoxStyle.Information, "Attenzione")
                Else
                    Dim sl As Object = foglio.CommandStack.RedoStack.Peek
                    If TypeOf sl Is Syncfusion.Windows.Forms.Grid.GridSelectionStateCommand Then
                        foglio.CommandStack.RedoStack.Pop()
                    End If
                    foglio.CommandStack.Redo()
                End If
            Case sender Is btntoolbar_Undo
                If foglio.CommandStack.UndoStack.Count = 0 Then
                    MsgBox("Nessuna operazione da annullare", MsgBoxStyle.Information, "Attenzione")
                Else
                    Dim sl As Object = foglio.CommandStack.UndoStack.Peek
                    If TypeOf sl Is Syncfusion.Windows.Forms.Grid.GridSelectionStateCommand Then
                        foglio.CommandStack.UndoStack.Pop()
                    End If
                    foglio.CommandStack.Undo()
                End If

        End Select
        foglio.Refresh()
    End Sub

    Private Sub btnVis1_Click(sender As Object, e As EventArgs) Handles btnVisGeometria.Click, btnVisAggetti.Click
        ' The sender is used late-bound. The two view buttons act as a pair: the clicked one is
        ' checked, the other is cleared, and the chosen view name goes to View_Mostra before the
        ' columns are laid out again and the top panel is repainted.
        sender.checked = True
        Dim v As String = ""
        Select Case True
            Case sender Is btnVisGeometria
                btnVisAggetti.Checked = False
                v = "geometria"
            Case sender Is btnVisAggetti
                btnVisGeometria.Checked = False
                v = "aggetti"
        End Select
        View_Mostra(v)
        SistemaColonne()
        PanelTop.Invalidate()
    End Sub

    Private Sub btnHoverUp_MouseEnter(sender As Object, e As EventArgs) Handles btnhoverIndent.MouseEnter, btnHoverDuplica.MouseEnter, btnhoverElimina.MouseEnter, btnhoverNuovaRiga.MouseEnter, btnHoverDown.MouseEnter, btnHoverUp.MouseEnter
        ' Hover feedback darkens the button symbol on enter and restores gray on leave; the group
        ' button is not wired to these two handlers.
        sender.symbolcolor = Color.FromArgb(80, 80, 80)
    End Sub

    Private Sub btnHoverUp_MouseLeave(sender As Object, e As EventArgs) Handles btnhoverIndent.MouseLeave, btnHoverDuplica.MouseLeave, btnhoverElimina.MouseLeave, btnhoverNuovaRiga.MouseLeave, btnHoverDown.MouseLeave, btnHoverUp.MouseLeave
        sender.symbolcolor = Color.Gray
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub foglio_CurrentCellControlKeyMessage(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellControlKeyMessageEventArgs) Handles foglio.CurrentCellControlKeyMessage
        ' The low 16 bits of the message's WParam carry the key code, which is cast to Keys so it
        ' can be compared with V and C.
        Dim keyValue As Integer = e.Msg.WParam.ToInt32() And &HFFFF
        Dim y As Keys = CType(keyValue, Keys)
        ' Intercept CTRL + V 
        If (Control.ModifierKeys And Keys.Control) <> 0 AndAlso y = Keys.V Then
            Dim Cell As Syncfusion.Windows.Forms.Grid.GridCurrentCell = foglio.CurrentCell
            If Cell.RowIndex = 3 Then
                e.Handled = True
            End If
            e.Result = True
        End If
        ' Intercept CTRL + C 
        If (Control.ModifierKeys And Keys.Control) <> 0 AndAlso y = Keys.C Then
            Dim Cell As Syncfusion.Windows.Forms.Grid.GridCurrentCell = foglio.CurrentCell
            If Cell.RowIndex = 3 Then
                e.Handled = True
            End If
            e.Result = True
        End If
    End Sub

    Private Sub ctrDispersioniGriglia_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SistemaColonne()
    End Sub

    Private Sub foglio_HeaderRowCountChanged(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCountChangedEventArgs) Handles foglio.HeaderRowCountChanged
        ' Whenever the header row count changes, every row gets the grey left border in column 1
        ' if it has none.
        For i = 1 To foglio.RowCount
            If Not foglio(i, 1).Borders.HasLeft Then
                foglio(i, 1).Borders.Left = Strumenti.Griglia.bordoGrigio220
            End If
        Next
    End Sub

    Public Sub GoBack()
        ' GoBack and GoForward click the buttons through code, so the same handler runs and
        ' Registra is called before the event.
        btnIndietro.PerformClick()
    End Sub

    Public Sub GoForward()
        btnAvanti.PerformClick()
    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnIndietro.Click
        ' Registra runs first, before Avanti or Indietro is raised to the host.
        Registra()
        Select Case True
            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New EventArgs)
            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New EventArgs)
        End Select
    End Sub

    Public Sub MostraArchivio()
        ' With On Error Resume Next, any failing step is skipped and the next one runs.
        On Error Resume Next
        ' The structure selector is built and docked into PanelStruttureDD only once, pointed at
        ' the current relation database in the temp folder; every call then resets it and loads it
        ' again.
        If CtrSelettoreStrutture1 Is Nothing Then
            CtrSelettoreStrutture1 = New TERMOLOG.Archivi.ctrSelettoreStrutture
            CtrSelettoreStrutture1.BackColor = Color.White
            CtrSelettoreStrutture1.Dock = DockStyle.Fill
            CtrSelettoreStrutture1.Font = Strumenti.Programma.fontNuovo
            CtrSelettoreStrutture1.Name = "CtrSelettoreStrutture1"
            CtrSelettoreStrutture1.nomedb = Strumenti.Programma.Nome_dbRelazioneCorrente(TERMOLOG.Archivi.ClGlobal.folderTemp)
            CtrSelettoreStrutture1.soloFinestre = False
            PanelStruttureDD.Controls.Add(CtrSelettoreStrutture1)
            CtrSelettoreStrutture1.BringToFront()
        End If
        CtrSelettoreStrutture1.Reset()
        CtrSelettoreStrutture1.New_Load()

    End Sub

    Private Sub foglio_DragEnter(sender As Object, e As DragEventArgs) Handles foglio.DragEnter
        ' Every drag is accepted as a copy, whatever its data.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub foglio_DragOver(sender As Object, e As DragEventArgs) Handles foglio.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub foglio_DragDrop(sender As Object, e As DragEventArgs) Handles foglio.DragDrop
        On Error Resume Next
        Dim riga As Integer
        Dim localeStrutture As Integer
        Dim p As Point = foglio.PointToClient(New Point(e.X, e.Y))
        Dim c As Integer
        ' The screen drop point is turned into a grid row and column. When the row is -1, an empty
        ' grid gains five rows; otherwise the first empty row from primaRigaVuota is used, or a
        ' new row is appended when that also returns -1.
        foglio.PointToRowCol(p, riga, c)

        If riga = -1 Then
            If foglio.RowCount = 0 Then
                foglio.RowCount += 5
            Else
                riga = primaRigaVuota(True)
                If riga = -1 Then
                    foglio.RowCount += 1
                    riga = foglio.RowCount
                End If
            End If
        End If
        ' Any covered (merged) range on the target row is removed before the row is filled.
        foglio.CoveredRanges.Remove(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Row(riga))
        Dim dataObject As IDataObject
        dataObject = e.Data
        ' A tree node from the structure selector is copied as element rows: below a Locale or
        ' Elemento row one blank row is inserted as the start, and on a Nulla row -1 lets
        ' CopiaStrutture pick the first free row.
        If dataObject.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            CtrSelettoreStrutture1.selezionaPerDrop()
            Select Case tipoRiga(riga)
                Case E_RIGA.Locale
                    foglio.Rows.InsertRange(riga + 1, 1)
                    localeStrutture = riga + 1
                Case E_RIGA.Elemento
                    foglio.Rows.InsertRange(riga + 1, 1)
                    localeStrutture = riga + 1
                Case E_RIGA.Nulla
                    localeStrutture = -1
            End Select
            CopiaStrutture(CtrSelettoreStrutture1.selezione, localeStrutture)
        Else
            ' Any other drop is read as text and becomes a new locale at the target row, or at the
            ' first free row when the target is a Nulla row.
            Dim t As String = e.Data.GetData("Text")
            Select Case tipoRiga(riga)
                Case E_RIGA.Locale
                    localeStrutture = riga
                Case E_RIGA.Elemento
                    localeStrutture = riga
                Case E_RIGA.Nulla
                    localeStrutture = CercaPrimaRigaLibera()
            End Select
            nuovoLocale(localeStrutture, t)
            BordoSinistroGriglia()
        End If
    End Sub

    ''' <summary>
    ''' Writes one grid row per selected item, starting at rigaInserimento or, when it is -1, at the
    ''' first free row, and grows RowCount as needed. BeginUpdate and EndUpdate wrap the loop so the
    ''' grid repaints once.
    ''' </summary>
    Private Sub CopiaStrutture(ByVal selezione As Object, ByVal rigaInserimento As Integer)
        On Error Resume Next
        Dim c As Integer = 0
        Dim riga As Integer = 1
        Dim columnIndex As Integer
        foglio.BeginUpdate()
        If rigaInserimento = -1 Then
            riga = CercaPrimaRigaLibera()
        Else
            riga = rigaInserimento
        End If

        For Each o In selezione
            If foglio.RowCount < riga Then
                foglio.RowCount = riga
            End If

            foglio(riga, 4).CellValue = o.Item1
            ' Item3 is a pipe-separated record: field 0 goes to column 30, 1 to column 3, 2 is
            ' translated into column 5 and also drives the sun icon, 3 goes to column 29, and 4
            ' gives "1" in column 31 only when it equals "1", otherwise "0".
            foglio(riga, 3).CellValue = o.Item3.Split("|")(1)
            foglio(riga, 2).Text = o.Item2
            foglio(riga, 5).CellValue = traduci(o.Item3.Split("|")(2))
            foglio(riga, 6).CellValue = ""
            foglio(riga, 15).CellValue = o.Item7 ' tipProdotto
            foglio(riga, 7).CellValue = "N" ' compenetrante

            foglio(riga, 10).CellValue = 0
            foglio(riga, 11).CellValue = 0
            foglio(riga, 12).CellValue = 0
            foglio(riga, 9).CellValue = 0

            If o.item1.ToString.ToLower = "finestra" Then
                ' For a window, Item5 and Item6 are divided by 100 to get base and height, and
                ' column 9 holds their product: 120 and 150 give 1.2, 1.5 and an area of 1.8.
                ' Columns 9 to 12 become Static, so these values cannot be edited.
                foglio(riga, 10).CellValue = o.Item5 / 100 ' base
                foglio(riga, 11).CellValue = o.Item6 / 100 ' altezza
                foglio(riga, 12).CellValue = o.Item6 / 100 ' altezza
                foglio(riga, 8).CellValue = 90
                ' A window that can be indented is indented and takes column 7 from its master
                ' structure row.
                If CanIndent(riga) Then
                    IndentaRiga(riga)
                    foglio(riga, 7).Text = foglio(RigaIndentStrutturaMaster(riga), 7).Text
                End If
                foglio(riga, 14).Text = "-"
                foglio(riga, 10).CellType = "Static"
                foglio(riga, 11).CellType = "Static"
                foglio(riga, 12).CellType = "Static"
                foglio(riga, 9).CellType = "Static"
                foglio(riga, 9).CellValue = (o.Item5 / 100) * (o.Item6 / 100) ' metri quadri
                columnIndex = 10
            Else
                ' A non-window gets the first allowed value of column 14 as its temperature
                ' difference, and 90 in column 8 only for porta, parete or cassonetto.
                foglio(riga, 14).CellValue = pColonne.dammiColonna(14).CaratteriPermessi.Split("|")(0) ' differenza temperatura
                Select Case foglio(riga, 4).Text.ToLower
                    Case "porta", "parete", "cassonetto"
                        foglio(riga, 8).CellValue = 90
                    Case Else
                        foglio(riga, 8).CellValue = 0
                End Select
                columnIndex = 9
            End If

            If hasole(o.Item3.Split("|")(2)) Then
                foglio(riga, 13).CellValue = ChrW(&HE284) ' sole
            Else
                foglio(riga, 13).CellValue = ChrW(&HE28C)
            End If

            foglio(riga, 30).CellValue = o.Item3.Split("|")(0)
            foglio(riga, 29).CellValue = o.Item3.Split("|")(3)
            foglio(riga, 31).Text = CStr(IIf(o.Item3.Split("|")(4) = "1", "1", "0"))
            foglio(riga, pColonne.chiaveElemento).Tag = E_RIGA.Elemento
            ' A row facing outside is flagged True in column 5's Tag with column 6 made Static;
            ' any other row gets "-" in column 7 and an editable column 6.
            If foglio(riga, 5).Text.ToLower = "esterno" OrElse foglio(riga, 5).Text.ToLower = "da zona non riscaldata verso esterno" Then
                foglio(riga, 5).Tag = True
                foglio(riga, 6).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            Else
                foglio(riga, 7).Text = "-"
                foglio(riga, 5).Tag = False
                foglio(riga, 6).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
            End If

            ' The formula engine recalculates the whole row when base and height are numeric.
            If IsNumeric(foglio(riga, 10).Text) AndAlso IsNumeric(foglio(riga, 11).Text) Then
                Dim Engine = CType(Me.foglio.Model.CellModels("FormulaCell"), Syncfusion.Windows.Forms.Grid.GridFormulaCellModel).Engine
                Engine.RecalculateRange(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, 1, riga, foglio.ColCount))
            End If
            riga += 1
            c += 1
        Next

        BordoSinistroGriglia()
        foglio.EndUpdate()
        foglio.Refresh()
        ' Focus goes to the last row written, on column 10 if the last item was a window and
        ' column 9 otherwise.
        foglio.CurrentCell.MoveTo(riga - 1, columnIndex, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView, True)
        foglio.Focus()
    End Sub

    Private Function CercaPrimaRigaLibera() As Integer
        On Error Resume Next
        Dim riga As Integer = 1
        ' Scans upward for the last row whose column 2 has text and returns the row below it: with
        ' rows 1 to 4 filled, row 5. It returns 1 when every row is empty.
        For r As Integer = foglio.RowCount To 1 Step -1
            If foglio(r, 2).Text <> "" Then
                riga = r + 1
                Exit For
            End If
        Next
        Return riga
    End Function

    Private Function traduci(ByVal testo As String) As String
        ' Matches on lowercase prefixes of the text and returns a fixed label, so "Zona non
        ' riscaldata" gives "Altro non riscaldato". Any text matching no prefix becomes "Esterno".
        testo = testo.ToLower
        If testo.StartsWith("locale interno") Then
            Return "Locale interno"
        ElseIf testo.StartsWith("zona non") OrElse testo.StartsWith("altro non") Then
            Return "Altro non riscaldato"
        ElseIf testo.StartsWith("terreno") Then
            Return "Terreno"
        ElseIf testo.StartsWith("vano scala") Then
            Return "Vano scala"
        ElseIf testo.StartsWith("cantina-garage") Then
            Return "Cantina-Garage"
        ElseIf testo.StartsWith("sottotetto") Then
            Return "Sottotetto"
        ElseIf testo.StartsWith("altro impianto") Then
            Return "Altro impianto"
        Else
            Return "Esterno"
        End If
    End Function

    Private Function hasole(ByVal testo As String) As Boolean
        testo = testo.ToLower
        ' True only for text starting with "esterno", in any letter case.
        If testo.StartsWith("esterno") Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnCaricaModello_Click(sender As Object, e As EventArgs) Handles btnCaricaModello.Click
        On Error Resume Next
        Registra()
        Dim folder As String = TERMOLOG.Archivi.Globale.nomeFilePDCSmart
        ' The start folder is nomeFilePDCSmart, then the last folder used, then My Documents.
        If folder.Trim = "" Then
            If pLastCartella <> "" Then
                folder = pLastCartella
            Else
                folder = FileIO.SpecialDirectories.MyDocuments
            End If
        End If
        Dim f As New frmImportaDispersioniExcel

        f.folderXLS = folder
        ' Only a result other than Cancel saves the chosen folder and reloads the control. The
        ' dialog is disposed in both cases.
        If f.ShowDialog <> DialogResult.Cancel Then
            pLastCartella = f.folderXLS
            New_Load()
            Me.Refresh()
        End If
        f.Dispose()
    End Sub
End Class
