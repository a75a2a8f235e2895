' Handles the mouse, keyboard and editing events of the foglio grid and keeps its rows consistent
' with each other. A row's kind is stored as an E_RIGA value in the Tag of its chiaveElemento
' cell. Its nesting is stored as that cell's left text margin: 1 for a top-level row and 20 for an
' indented child. Edits and drop-down choices are written to every row in the range that getDaA
' returns, and controllaECorreggiRiga then copies parent columns and applies pRules. The pEsci
' flag makes the handlers return early while code writes to the grid itself.
#Region "Imports"

Imports System.Collections.Specialized
Imports System.Drawing.Printing

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Imports Syncfusion.Drawing
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.GridConverter

Imports TER_Termolog_Framework

Imports TERMOLOG.Archivi.Archiviabile
Imports TERMOLOG.Archivi.Serializzazione.INI
Imports TERMOLOG.RiferimentiLegislativi.ISO.Base.diffusiva
Imports TERMOLOG.Strumenti.Sondaggi
#End Region

Partial Public Class ctrDispersioniGriglia : Inherits UserControl

    ''' <summary>
    ''' Marks rows whose chiaveGruppo cell has a non-empty Tag with a 3-pixel blue vertical line.
    ''' The line is drawn 2 pixels inside the right edge of the chiaveElemento cell. On Error Resume
    ''' Next makes any failure skip the drawing silently.
    ''' </summary>
    Private Sub foglio_CellDrawn(sender As Object, e As GridDrawCellEventArgs) Handles foglio.CellDrawn
        On Error Resume Next
        If e.ColIndex <> pColonne.chiaveElemento Then Exit Sub
        If foglio(e.RowIndex, pColonne.chiaveGruppo).Tag <> "" Then
            Dim myPen As New Pen(Color.RoyalBlue, 3)
            Dim x As Integer = e.Bounds.Left + e.Bounds.Width - 2
            e.Graphics.DrawLine(myPen, x, e.Bounds.Top, x, e.Bounds.Top + e.Bounds.Height)
            myPen.Dispose()
        End If
    End Sub
    Private Sub foglio_MouseLeave(sender As Object, e As EventArgs) Handles foglio.MouseLeave
        foglio.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Stores the press point in ptMD so that foglio_MouseUp can tell a click from a vertical drag.
    ''' On a right click the current cell is moved under the pointer first, so the context menu acts
    ''' on the cell that was clicked.
    ''' </summary>
    Private Sub foglio_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles foglio.MouseDown
        ptMD = New Point(e.X, e.Y)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim p As New Point(e.X, e.Y)
            Dim nR, nC As Integer
            foglio.PointToRowCol(p, nR, nC)
            foglio.CurrentCell.MoveTo(nR, nC)
            ContextMenuStrip1.Show(foglio.PointToScreen(p))
        End If
    End Sub
    'apertura labels caratteri
    Private Sub foglio_MouseUp(sender As Object, e As MouseEventArgs) Handles foglio.MouseUp
        ' A click cycles the cell through the column's CaratteriPermessi list. The new value can
        ' then be spread over the selected rows.
        Dim rw, cl As Integer
        Dim p As New Point(e.X, e.Y)
        foglio.PointToRowCol(p, rw, cl)

        ' Clicks on the header row or the header column are ignored.
        If cl <= 0 Or rw = 0 Then Exit Sub
        ' A vertical move of more than 28 pixels since MouseDown counts as a drag selection, not a
        ' click. For example, a press at Y=100 and a release at Y=140 differ by 40, so nothing is
        ' toggled.
        If Math.Abs(ptMD.Y - p.Y) > 28 Then Exit Sub
        If rigaVuota(rw) Then Exit Sub

        Dim DaCella, ACella As Integer
        If pColonne.dammiColonna(cl).CaratteriPermessi <> "" Then
            ' A non-empty constraint from getConstraint for this element and column blocks the
            ' toggle.
            If getConstraint(foglio(rw, pColonne.chiaveElemento).Text, cl) <> "" Then Exit Sub
            getDaA(DaCella, ACella)
            FlippaCarattereCella(rw, cl, pColonne.dammiColonna(cl).CaratteriPermessi)
            Dim carattere As String = carattereCella(rw, cl)
            'se localee e da a in colonna 1 mergia tutti gli elementi della colonna dopo
            If tipoRiga(rw) = E_RIGA.Locale Then
                If DaCella = ACella And cl = 1 Then
                    rw = rw + 1
                    For i = rw To foglio.RowCount
                        If tipoRiga(i) <> E_RIGA.Elemento Then Exit For
                        foglio(i, cl).Text = carattere
                    Next
                    Exit Sub
                End If
            End If
            ' For a multi-row selection, every row from DaCella to ACella gets the character of
            ' the clicked cell, including the clicked row itself.
            If DaCella <> ACella Then
                For i = DaCella To ACella
                    foglio(i, cl).Text = carattere
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A wheel turn over the current cell replays foglio_MouseUp, so it cycles the character like a
    ''' click. The drag check then compares against the ptMD of the last mouse press.
    ''' </summary>
    Private Sub foglio_MouseWheel(sender As Object, e As MouseEventArgs) Handles foglio.MouseWheel
        Dim rw, cl As Integer
        Dim p As New Point(e.X, e.Y)
        foglio.PointToRowCol(p, rw, cl)
        If foglio.CurrentCell.RowIndex = rw AndAlso foglio.CurrentCell.ColIndex = cl Then foglio_MouseUp(sender, e)
    End Sub
    ''' <summary>
    ''' Column indexes outside 1 to pColonne.Count-1 get the default cursor. Columns flagged
    ''' CursoreMano show a hand.
    ''' </summary>
    Private Sub foglio_MouseMove(sender As Object, e As MouseEventArgs) Handles foglio.MouseMove
        Dim rw, cl As Integer
        Dim p As New Point(e.X, e.Y)
        foglio.PointToRowCol(p, rw, cl)

        If cl <= 0 OrElse cl >= pColonne.Count Then
            foglio.Cursor = Cursors.Default
        Else
            If pColonne.dammiColonna(cl).CursoreMano Then
                foglio.Cursor = Cursors.Hand
            Else
                foglio.Cursor = Cursors.Default
            End If
        End If

        accendiPulsanti()
        ' Shifting the point down by half a row makes rw the next row when the pointer is in the
        ' lower half of a row. With a DefaultRowHeight of 20 the offset is 10.
        p.Offset(0, CInt(foglio.DefaultRowHeight / 2))
        foglio.PointToRowCol(p, rw, cl)
        Dim prectr As Rectangle = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(rw, 0))
        If cl = 0 Then
            If e.X < prectr.Left + prectr.Width / 2 Then
                rw = 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Commits the edited text to the selected range. Formula-accepting columns are handled apart
    ''' from plain columns.
    ''' </summary>
    Private Sub foglio_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles foglio.CurrentCellEditingComplete
        If pEsci Then Exit Sub

        Dim r As Integer = foglio.CurrentCell.RowIndex
        Dim cl As Integer = foglio.CurrentCell.ColIndex
        ' The renderer's ControlText holds the text as typed, before it is stored in the cell.
        Dim _cellText As String = foglio.CurrentCell.Renderer.ControlText
        Dim DaCella, ACella As Integer
        getDaA(DaCella, ACella)

        If pColonne.dammiColonna(cl).AccettaFormula And _cellText <> "" And Not _cellText.StartsWith("=") Then
            ' The column is not itself a formula key, so only the current row is written. Then
            ' every formula column that lists this column among its parts is rebuilt.
            If Not pColonne.listaColonneCheCompongonoUnaFomula.ContainsKey(cl) Then
                foglio(r, cl).Text = _cellText
                If _cellText.StartsWith("=") Then
                    foglio(r, cl).CellType = "FormulaCell"
                Else
                    foglio(r, cl).CellType = "TextBox"
                End If

                For Each chi As KeyValuePair(Of Integer, List(Of Integer)) In pColonne.listaColonneCheCompongonoUnaFomula
                    If Not chi.Value.Contains(cl) Then Continue For
                    foglio(r, chi.Key).CellType = "FormulaCell"
                    ' Each source column becomes an A1-style reference. Chr(64+n) gives the
                    ' letters A to Z for columns 1 to 26, so column 3 in row 5 becomes "C5". The
                    ' references fill the {0}, {1}… placeholders of FormulaComplessa.
                    Dim formuladinamica(chi.Value.Count - 1) As String
                    For i = 0 To chi.Value.Count - 1
                        formuladinamica(i) = Chr(64 + chi.Value(i)) & r.ToString
                    Next
                    foglio(r, chi.Key).Text = String.Format(pColonne.FormulaComplessa(chi.Key), formuladinamica)
                Next
            Else
                ' The column is a formula key, so the typed value goes to each row in the range
                ' and the columns composing its formula are cleared. pEsci is raised during the
                ' clearing so this handler does not run again for those writes.
                For r = DaCella To ACella
                    foglio(r, cl).Text = _cellText
                    foglio(r, cl).CellType = IIf(_cellText.StartsWith("="), "FormulaCell", "TextBox")
                    pEsci = True
                    For Each a As Integer In pColonne.listaColonneCheCompongonoUnaFomula(cl)
                        foglio(r, a).Text = ""
                    Next
                    pEsci = False
                    controllaECorreggiRiga(r)
                Next
            End If

            ' Recalculates rows DaCella to ACella across every column. Any engine error is
            ' swallowed.
            Try
                Dim [mod] As GridFormulaCellModel = DirectCast(foglio.Model.CellModels("FormulaCell"), GridFormulaCellModel)
                [mod].Engine.RecalculateRange(GridRangeInfo.Cells(DaCella, 1, ACella, foglio.ColCount))
            Catch ex As Exception
            End Try
        Else
            ' Plain columns get the value as CellValue on each selected row except Locale rows,
            ' and each of those rows is then corrected.
            For r = DaCella To ACella
                If tipoRiga(r) = E_RIGA.Locale Then Continue For
                foglio(r, cl).CellValue = _cellText
                controllaECorreggiRiga(r)
            Next
        End If
        coloraRiga(foglio.CurrentCell.RowIndex)

    End Sub
    ''' <summary>
    ''' Replaces a typed '.' or ',' with sepDec when the first character of the trimmed sepDec
    ''' differs from the key. The selection is replaced and the caret is moved past the insert. For
    ''' example, with sepDec "," and "12" with the caret at 2, pressing "." gives "12," with the
    ''' caret at 3. Modificato is set for every key.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress
        If pEsci Then Exit Sub
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(sepDec)) Then
                Modificato = True
                e.Handled = True
                Dim textBoxRenderer As GridTextBoxCellRenderer = CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)
                Dim pos As Integer = textBoxRenderer.TextBox.SelectionStart
                Dim lenSel As Integer = textBoxRenderer.TextBox.SelectionLength
                textBoxRenderer.ControlText = textBoxRenderer.ControlText.Remove(pos, lenSel).Insert(pos, sepDec)
                textBoxRenderer.TextBox.SelectionStart = pos + sepDec.Length
                textBoxRenderer.TextBox.SelectionLength = 0
            End If
        End If
        Modificato = True
    End Sub
    ''' <summary>
    ''' Blocks activation of the header row. Columns past 2 need column 2 of the same row filled,
    ''' and columns 1–2 below row 1 need column 2 of the previous row filled. An empty row allows
    ''' only the chiaveElemento column. A locked row allows only the lock column.
    ''' </summary>
    Private Sub foglio_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles foglio.CurrentCellActivating
        If pEsci Then Exit Sub
        If e.RowIndex = 0 Then
            e.Cancel = True
            Exit Sub
        ElseIf e.ColIndex > 2 Then
            If foglio(e.RowIndex, 2).Text = "" Then e.Cancel = True
        ElseIf e.RowIndex > 1 Then
            If foglio(e.RowIndex - 1, 2).Text = "" Then e.Cancel = True
        End If
        If rigaVuota(e.RowIndex) Then
            If e.ColIndex <> pColonne.chiaveElemento Then e.Cancel = True
        ElseIf rigaProtetta(e.RowIndex, e.ColIndex) Then
            e.Cancel = True
        End If
    End Sub
    Private Sub foglio_CurrentCellActivated(sender As Object, e As EventArgs) Handles foglio.CurrentCellActivated
        If pEsci Then Exit Sub
        ' Rows outside 1 to RowCount do not move the hover buttons or the autocomplete.
        If foglio.CurrentCell.RowIndex <= 0 OrElse foglio.CurrentCell.RowIndex > foglio.RowCount Then Exit Sub
        spostaPulsanti(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex)
        spostaAutoComplete(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex)
        PanelTop.Invalidate()
    End Sub
    ''' <summary>
    ''' Acts only when the drop-down closes with Done. The "Nuovo locale..." entry runs the toolbar
    ''' button instead of writing text.
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
        Dim DaCella, ACella As Integer
        If e.PopupCloseType = PopupCloseType.Done Then
            getDaA(DaCella, ACella)
            Dim val As String = foglio.CurrentCell.Renderer.ControlText
            If val = "Nuovo locale..." Then
                btnToolbarNuovoLocale.PerformClick()
                Exit Sub
            End If
            For r As Integer = DaCella To ACella
                ' A new element choice first clears columns 1 to ColCount of each row in the
                ' range, so values from the previous element do not remain.
                If foglio.CurrentCell.ColIndex = pColonne.chiaveElemento Then
                    For min As Integer = 1 To foglio.ColCount
                        foglio(r, min).Text = ""
                    Next
                End If
                ' Both "" and "-" clear the cell.
                If val = "" Or val = "-" Then
                    foglio(r, foglio.CurrentCell.ColIndex).Text = ""
                Else
                    foglio(r, foglio.CurrentCell.ColIndex).Text = val
                End If
            Next
            foglio.CurrentCell.EndEdit()
            ' When the range reaches the last row, 20 rows are appended and the left border is
            ' redrawn, so there is always room below.
            If ACella = foglio.RowCount Then
                foglio.RowCount += 20
                BordoSinistroGriglia()
            End If
            If foglio.CurrentCell.ColIndex = pColonne.chiaveElemento Then
            End If
        End If
    End Sub
    Private Sub PanelTop_Paint(sender As Object, e As PaintEventArgs) Handles PanelTop.Paint

    End Sub
    ''' <summary>
    ''' Inserts a Locale title row. The default position is the current row, or the first empty row
    ''' from the top when the current row is 0 or less. Its chiaveElemento cell is covered across to
    ''' ColCount so the title spans the row. It always returns True.
    ''' </summary>
    Private Function nuovoLocale(Optional riga As Integer = -1, Optional _nome As String = "") As Boolean
        If riga = -1 Then riga = foglio.CurrentCell.RowIndex
        If riga <= 0 Then riga = primaRigaVuota(False)

        foglio.Rows.InsertRange(riga, 1)
        foglio(riga, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio205
        foglio(riga, pColonne.chiaveElemento).Borders.Bottom = pBordoLocale
        foglio(riga, pColonne.chiaveElemento).Text = IIf(_nome = "", "Nuovo locale", _nome)
        foglio(riga, pColonne.chiaveElemento).Font = pfontTitolo
        foglio(riga, pColonne.chiaveElemento).Tag = E_RIGA.Locale
        foglio(riga, pColonne.chiaveElemento).CellTipText = "Nome del locale: clicca per modificare"
        foglio.CoveredRanges.Add(GridRangeInfo.Cells(riga, pColonne.chiaveElemento, riga, foglio.ColCount))
        foglio(riga, pColonne.chiaveElemento).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigio220

        Return True
    End Function
    ''' <summary>
    ''' Rows outside 1 to RowCount count as protected. A row is locked when its chiaveRigaBloccata
    ''' cell has text, but that column itself stays editable.
    ''' </summary>
    Private Function rigaProtetta(riga As Integer, Optional colonna As Integer = -1) As Boolean
        If riga <= 0 OrElse riga > foglio.RowCount Then Return True
        Dim tmpBoool As Boolean = foglio(riga, pColonne.chiaveRigaBloccata).Text <> ""
        If colonna <> -1 Then tmpBoool = tmpBoool And colonna <> pColonne.chiaveRigaBloccata
        Return tmpBoool
    End Function
    ''' <summary>
    ''' Rows out of range, or with no Tag, are Nulla. Otherwise the Tag is converted to E_RIGA.
    ''' </summary>
    Private Function tipoRiga(riga As Integer) As E_RIGA
        If riga <= 0 OrElse riga > foglio.RowCount Then Return E_RIGA.Nulla
        If foglio(riga, pColonne.chiaveElemento).Tag Is Nothing Then Return E_RIGA.Nulla
        Return CInt(foglio(riga, pColonne.chiaveElemento).Tag)
    End Function
    ''' <summary>
    ''' Scans from row 0 downward, or from RowCount upward when dalBasso is set. It returns the
    ''' first row with no stored GridData entry in columns 1 to ColCount, or -1 when none is found.
    ''' </summary>
    Private Function primaRigaVuota(dalBasso As Boolean) As Integer

        Dim gridData As GridData = foglio.Data
        Dim maxRow As Integer = gridData.RowCount

        Dim maxCol As Integer = gridData.ColCount

        'criterio: non ci sono valori in tutta la riga
        'passo 1 , verifica se sull'orizzontale ci sono valori
        Dim row As Integer = 1

        Dim rowStart, rowEnd, rowIncrement As Integer
        If dalBasso Then
            rowStart = foglio.RowCount
            rowEnd = 0
            rowIncrement = -1
        Else
            rowStart = 0
            rowEnd = foglio.RowCount
            rowIncrement = 1
        End If


        For row = rowStart To rowEnd Step rowIncrement
            Dim col As Integer = 1
            Dim isEmpty As Boolean = True
            While col <= maxCol
                If Not gridData(row, col) Is Nothing Then
                    isEmpty = False
                    Exit While
                End If
                col = col + 1
            End While
            If isEmpty Then Return row
        Next

        Return -1
    End Function
    ''' <summary>
    ''' True only when no GridData entry exists in rows 1 to RowCount and columns 1 to ColCount.
    ''' </summary>
    Private Function foglioVuoto() As Boolean
        Dim gridData As GridData = foglio.Data
        Dim maxRow As Integer = gridData.RowCount
        Dim maxCol As Integer = gridData.ColCount

        'criterio: non ci sono valori in tutto il foglio
        'passo 1 , verifica se sull'orizzontale ci sono valori
        Dim row As Integer = 1
        While row <= maxRow
            Dim col As Integer = 1
            While col <= maxCol
                If Not gridData(row, col) Is Nothing Then
                    Return False
                End If
                col = col + 1
            End While
            row = row + 1
        End While
        Return True
    End Function
    ''' <summary>
    ''' Walks upward. The first top-level row (margin 1) decides: indenting is allowed only under
    ''' "Parete" or "Copertura" in column 4. Reaching an indented row (margin 20) first allows it.
    ''' With no such row it returns False, and errors are ignored.
    ''' </summary>
    Private Function CanIndent(riga As Integer) As Boolean
        On Error Resume Next
        For i As Integer = riga - 1 To 1 Step -1
            If foglio(i, pColonne.chiaveElemento).TextMargins.Left = 1 Then
                Return foglio(i, 4).Text = "Parete" Or foglio(i, 4).Text = "Copertura"
            End If
            If foglio(i, pColonne.chiaveElemento).TextMargins.Left = 20 Then
                Return True
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the nearest top-level row above when its column 4 is "Parete" or "Copertura",
    ''' otherwise -1. For example, a Finestra on row 7 under a Parete on row 5 gives 5.
    ''' </summary>
    Private Function RigaIndentStrutturaMaster(riga As Integer) As Integer
        On Error Resume Next
        Dim trovato As Boolean
        For i As Integer = riga - 1 To 1 Step -1
            If foglio(i, pColonne.chiaveElemento).TextMargins.Left = 1 Then
                trovato = foglio(i, 4).Text = "Parete" Or foglio(i, 4).Text = "Copertura"
                If trovato Then riga = i
                Exit For
            End If
        Next
        If Not trovato Then Return -1
        Return riga
    End Function
#Region "completa"
    ''' <summary>
    ''' Fills a newly named element row only if rigaDaCompletare allows it. The row is tagged
    ''' Elemento and the preset values for nomestruttura are written, with the code column made
    ''' unique through calcolaCodice.
    ''' </summary>
    Private Function completaUnaRiga(riga As Integer, nomestruttura As String) As Boolean
        If rigaDaCompletare(riga) Then
            foglio(riga, pColonne.chiaveElemento).Tag = E_RIGA.Elemento
            If pPreset.ContainsKey(nomestruttura) Then
                For Each tuplepar As Tuple(Of Integer, String) In pPreset(nomestruttura)
                    Select Case tuplepar.Item1
                        Case pColonne.chiaveCodice
                            foglio(riga, tuplepar.Item1).Text = calcolaCodice(riga, tuplepar.Item2)
                        Case Else
                            foglio(riga, tuplepar.Item1).Text = tuplepar.Item2
                    End Select
                Next
            End If
            ' A Finestra row under a Parete or Copertura is indented and takes column 7 from that
            ' row. Column 14 is set to "-".
            If foglio(riga, 4).Text = "Finestra" Then
                If CanIndent(riga) Then
                    IndentaRiga(riga)
                    Dim master As Integer = RigaIndentStrutturaMaster(riga)
                    If master > 0 Then foglio(riga, 7).Text = foglio(master, 7).Text
                End If
                foglio(riga, 14).Text = "-"
            End If
            'Limite adiacente o interno
            If foglio(riga, 5).Text.ToLower = "esterno" OrElse foglio(riga, 5).Text.ToLower = "da zona non riscaldata verso esterno" Then
                foglio(riga, 5).Tag = True
                foglio(riga, 6).CellType = GridCellTypeName.Static
            Else
                foglio(riga, 5).Tag = False
                foglio(riga, 6).CellType = GridCellTypeName.TextBox
            End If
            If IsNumeric(foglio(riga, 10).Text) AndAlso IsNumeric(foglio(riga, 11).Text) Then 'se sono entrambi numerici allora la formula di calcolo può già partire
                Dim [mod] As GridFormulaCellModel = DirectCast(foglio.Model.CellModels("FormulaCell"), GridFormulaCellModel)
                [mod].Engine.RecalculateRange(GridRangeInfo.Cells(riga, 1, riga, foglio.ColCount))
            End If
            spostaPulsanti(riga, pColonne.chiaveElemento)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Toggles the margin between 1 and 20, and any margin other than 1 becomes 1. The indent
    ''' button glyph is switched to match.
    ''' </summary>
    Private Sub IndentaRiga(riga As Integer)
        Dim nuovomargine As Integer = foglio(riga, pColonne.chiaveElemento).TextMargins.Left
        If nuovomargine = 1 Then
            btnhoverIndent.Symbol = CStr(57917)
            nuovomargine = 20
        Else
            btnhoverIndent.Symbol = CStr(57918)
            nuovomargine = 1
        End If
        foglio(riga, pColonne.chiaveElemento).TextMargins.Left = nuovomargine
    End Sub
    ''' <summary>
    ''' Splits on '|' and drops empty pieces, so "a||b|" gives a and b.
    ''' </summary>
    Private Function CreaLista(elementi As String) As StringCollection
        Dim lista As New StringCollection
        For Each el In elementi.Split("|"c)
            If el <> "" Then lista.Add(el)
        Next
        Return lista
    End Function
    ''' <summary>
    ''' Sets the cell to the entry after its current text in the '|' list, wrapping to the first
    ''' entry. With "A|B", "B" becomes "A". Text not found in the list becomes "".
    ''' </summary>
    Private Sub FlippaCarattereCella(riga As Integer, colonna As Integer, caratteri As String)
        Dim lis() As String = caratteri.Split("|"c)
        Dim nulstr As String = ""
        For i As Integer = 0 To lis.Length - 1
            If lis(i) = foglio(riga, colonna).Text Then
                If i <> lis.Length - 1 Then nulstr = lis(i + 1) Else nulstr = lis(0)
                Exit For
            End If
        Next
        foglio(riga, colonna).Text = nulstr
    End Sub
    Private Function carattereCella(riga As Integer, colonna As Integer) As String
        Return foglio(riga, colonna).Text
    End Function

    ''' <summary>
    ''' A named row can be completed only while each of its preset columns is still empty. A name
    ''' with no preset always qualifies.
    ''' </summary>
    Private Function rigaDaCompletare(riga As Integer) As Boolean
        Dim s As String = foglio(riga, pColonne.chiaveElemento).Text
        If s = "" Then Return False
        If pPreset.ContainsKey(s) Then
            For Each tuplepar As Tuple(Of Integer, String) In pPreset(s)
                If foglio(riga, tuplepar.Item1).Text <> "" Then Return False
            Next
        End If
        Return True
    End Function
    Private Function rigaVuota(riga As Integer) As Boolean
        Dim s As String = foglio(riga, pColonne.chiaveElemento).Text
        If s = "" Then Return True Else Return False
    End Function
#End Region

    ''' <summary>
    ''' Swaps the current row with the row above it. Row 1 only plays the exclamation sound, and
    ''' errors are ignored.
    ''' </summary>
    Private Sub UpRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = foglio.CurrentCell.RowIndex
        If r <= 0 Then Exit Sub
        If r > 1 Then
            foglio.Rows.MoveRange(r, r - 1)
        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If
    End Sub

    Private Sub DownRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = foglio.CurrentCell.RowIndex
        If r <= 0 Then Exit Sub
        ' Moves down only when the next row has an element name, so a row never moves into the
        ' empty tail of the grid.
        If foglio(r + 1, pColonne.chiaveElemento).Text.Trim = "" Then Exit Sub
        foglio.Rows.MoveRange(r, r + 1)
    End Sub
    ''' <summary>
    ''' Keeps child rows in step with their parent, then applies the value rules. BeginUpdate and
    ''' EndUpdate batch the repaint.
    ''' </summary>
    Private Function controllaECorreggiRiga(riga As Integer) As Boolean
        On Error Resume Next
        foglio.BeginUpdate()
        ' An indented row copies columns 7, 5 and 8 from its parent, or is un-indented when no
        ' parent exists. A top-level row instead pushes those columns to each indented row below
        ' it, up to the next top-level row.
        If foglio(riga, pColonne.chiaveElemento).TextMargins.Left > 1 Then
            Dim padre As Integer = getRigaStrutturaPadre(riga)
            If padre = 0 Then
                foglio(riga, pColonne.chiaveElemento).TextMargins.Left = 1
            Else
                foglio(riga, 7).Text = foglio(padre, 7).Text
                foglio(riga, 5).Text = foglio(padre, 5).Text
                foglio(riga, 8).Text = foglio(padre, 8).Text
            End If
        Else
            If foglio(riga + 1, pColonne.chiaveElemento).TextMargins.Left > 1 Then
                For i As Integer = riga + 1 To foglio.RowCount
                    If foglio(i, pColonne.chiaveElemento).TextMargins.Left = 1 Then Exit For
                    foglio(i, 7).Text = foglio(riga, 7).Text
                    foglio(i, 5).Text = foglio(riga, 5).Text
                    foglio(i, 8).Text = foglio(riga, 8).Text
                Next
            End If
        End If

        Dim tmrig As String = foglio(riga, pColonne.chiaveElemento).Text
        ' Rules under the key "" apply to every row, and rules under the element name apply only
        ' to that element. Each tuple sets column Item3 to Item4 when column Item1 equals Item2.
        ' Rules run in dictionary order, so a later rule sees the result of an earlier one.
        For Each c As KeyValuePair(Of String, List(Of Tuple(Of Integer, String, Integer, String))) In pRules
            If c.Key = "" OrElse c.Key = tmrig Then
                For Each t_ As Tuple(Of Integer, String, Integer, String) In pRules(c.Key)
                    If foglio(riga, t_.Item1).Text = t_.Item2 Then foglio(riga, t_.Item3).Text = t_.Item4
                Next
            End If
        Next
        foglio.EndUpdate()
    End Function


    ''' <summary>
    ''' Nearest row above that is tagged Elemento with margin 1. It returns 0 when there is none,
    ''' including for row 1.
    ''' </summary>
    Private Function getRigaStrutturaPadre(riga As Integer) As Integer
        riga -= 1
        If riga <= 0 Then Return 0
        For i As Integer = riga To 1 Step -1
            If foglio(i, pColonne.chiaveElemento).Tag = E_RIGA.Elemento AndAlso foglio(i, pColonne.chiaveElemento).TextMargins.Left = 1 Then Return i
        Next
        Return 0
    End Function
    Private Function rigaIndentata(riga As Integer) As Boolean
        Return foglio(riga, pColonne.chiaveElemento).TextMargins.Left > 1
    End Function

    ''' <summary>
    ''' Collects the codes of every Elemento row, then appends a four-digit counter to seme starting
    ''' at 0001. If seme is "P" and P0001 and P0002 are taken, the result is P0003. It returns ""
    ''' after 10000 attempts.
    ''' </summary>
    Private Function calcolaCodice(riga As Integer, seme As String) As String
        'riceve codice suggerito e lo correggeperche' unico
        Dim codice As String
        Dim elco As New HashSet(Of String)
        For i As Integer = 1 To foglio.RowCount
            If foglio(i, pColonne.chiaveElemento).Tag = E_RIGA.Elemento Then elco.Add(foglio(i, pColonne.chiaveCodice).Text)
        Next
        For i As Integer = 1 To 10000
            codice = seme & i.ToString("0000")
            If Not elco.Contains(codice) Then Return codice
        Next
        Return ""
    End Function


    ''' <summary>
    ''' Replaces the hidden-column list with the pNascondi(chiave) view. Columns 1, 12, 27 and 29–31
    ''' are then hidden in every view.
    ''' </summary>
    Private Sub View_Mostra(chiave As String)
        foglio.ColHiddenEntries.Clear()
        For Each col As Integer In pNascondi(chiave)
            Me.foglio.ColHiddenEntries.Add(New GridColHidden(col))
        Next
        foglio.HideCols.SetRange(29, 31, True)
        foglio.HideCols.SetRange(27, 27, True)
        foglio.HideCols(12) = True
        foglio.HideCols(1) = True
    End Sub

    ''' <summary>
    ''' Hides all five hover buttons at once.
    ''' </summary>
    Private Sub spegniPulsanti()
        btnhoverElimina.Visible = False
        btnHoverDuplica.Visible = False
        btnHoverUp.Visible = False
        btnHoverDown.Visible = False
        btnhoverIndent.Visible = False
    End Sub
End Class
