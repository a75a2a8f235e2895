' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel: the cells of a grid. Row 0 and column 0 are the headers; data rows and columns count from 1.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Private ReadOnly _cells As New Dictionary(Of Long, GridStyleInfo)
        Private _rowCount As Integer
        Private _colCount As Integer

        Public Event Changed As EventHandler
        ' A cell's text or value changed: its grid shows it again.
        Friend Event TestoCambiato As EventHandler

        Public ReadOnly Property Properties As New GridModelProperties
        Public ReadOnly Property RowHeights As New GridRowColSizeCollection(20)
        Public ReadOnly Property ColWidths As New GridRowColSizeCollection(64)
        Public ReadOnly Property HideRows As New GridRowColHiddenCollection
        Public ReadOnly Property HideCols As New GridRowColHiddenCollection
        Public ReadOnly Property CoveredRanges As New GridModelCoveredRanges
        Public ReadOnly Property CommandStack As New GridCommandStack
        Public ReadOnly Property Options As New GridModelOptions
        Public Property BaseStylesMap As New GridBaseStylesMap
        Public ReadOnly Property CurrentCell As New GridCurrentCell
        Public ReadOnly Property CutPaste As GridCutPaste
        Private ReadOnly rowStyles As New Dictionary(Of Integer, GridStyleInfo)
        Private ReadOnly colStyleMap As New Dictionary(Of Integer, GridStyleInfo)

        Public Sub New()
            CutPaste = New GridCutPaste(Me)
            AddHandler HideRows.Cambiato, Sub() RaiseEvent Changed(Me, EventArgs.Empty)
            AddHandler HideCols.Cambiato, Sub() RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub ResetCoveredRanges()
            CoveredRanges.Ranges.Clear()
        End Sub

        ' Empties the cells of the range (with clearStyle, their look too).
        Public Sub ClearCells(range As GridRangeInfo, clearStyle As Boolean)
            For Each k In _cells.Keys.ToList()
                If range.Contains(CInt(k >> 32), Colonna(k)) Then
                    If clearStyle Then _cells.Remove(k) Else _cells(k).Text = ""
                End If
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ' The cells set so far, by row and column.
        Public Function GetCells() As IEnumerable(Of GridCellInfo)
            Return _cells.Select(Function(kv) New GridCellInfo(CInt(kv.Key >> 32), Colonna(kv.Key), kv.Value)).ToList()
        End Function

        Public Function RowStyle(row As Integer) As GridStyleInfo
            If Not rowStyles.ContainsKey(row) Then rowStyles(row) = New GridStyleInfo
            Return rowStyles(row)
        End Function

        Public Function ColStyle(col As Integer) As GridStyleInfo
            If Not colStyleMap.ContainsKey(col) Then colStyleMap(col) = New GridStyleInfo
            Return colStyleMap(col)
        End Function

        ' Gives the column a copy of the style.
        Public Sub SetColStyle(col As Integer, style As GridStyleInfo)
            colStyleMap(col) = CType(style.MemberwiseCopy(), GridStyleInfo)
        End Sub

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(value As Integer)
                ' Rows cut off take their covered ranges with them, as in the real grid.
                CoveredRanges.Ranges.RemoveAll(Function(g) g.RangeType = GridRangeInfoType.Cells AndAlso g.Top > value)
                _rowCount = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ColCount As Integer
            Get
                Return _colCount
            End Get
            Set(value As Integer)
                _colCount = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ' Moves the rows from 'first' on by 'shift' (down when positive); the rows moved over are dropped. The row
        ' references of the formulas ("=J5*K5") follow their rows, as in a spreadsheet; one to a dropped row reads #REF!.
        Friend Sub MoveRows(first As Integer, shift As Integer)
            SpostaRiferimenti(Function(r) If(r >= first, r + shift, If(shift < 0 AndAlso r >= first + shift, -1, r)))
            Dim moved As New Dictionary(Of Long, GridStyleInfo)
            For Each kv In _cells
                Dim r As Integer = CInt(kv.Key >> 32)
                If r >= first Then
                    r += shift
                ElseIf shift < 0 AndAlso r >= first + shift Then
                    Continue For
                End If
                moved(CLng(r) << 32 Or (kv.Key And &HFFFFFFFFL)) = kv.Value
            Next
            _cells.Clear()
            For Each kv In moved
                _cells(kv.Key) = kv.Value
            Next
            ' The covered ranges follow their rows: one below 'first' moves, one across dropped rows shrinks, one within them goes.
            Dim coperti As List(Of GridRangeInfo) = CoveredRanges.Ranges.ToList()
            CoveredRanges.Ranges.Clear()
            For Each g In coperti
                Dim alto As Integer = If(g.Top >= first, g.Top + shift, If(shift < 0 AndAlso g.Top >= first + shift, first + shift, g.Top))
                Dim basso As Integer = If(g.Bottom >= first, g.Bottom + shift, If(shift < 0 AndAlso g.Bottom >= first + shift, first + shift - 1, g.Bottom))
                If g.RangeType <> GridRangeInfoType.Cells OrElse (alto = g.Top AndAlso basso = g.Bottom) Then
                    CoveredRanges.Ranges.Add(g)
                ElseIf basso >= alto Then
                    CoveredRanges.Ranges.Add(GridRangeInfo.Cells(alto, g.Left, basso, g.Right))
                End If
            Next
            RowCount = Math.Max(0, _rowCount + shift)
        End Sub

        ' Rewrites the row of each cell reference in the formula cells by the map (a row mapped to -1 is gone).
        Friend Sub SpostaRiferimenti(mappa As Func(Of Integer, Integer))
            For Each cella In _cells.Values
                If cella.Text Is Nothing OrElse Not cella.Text.StartsWith("=") Then Continue For
                cella.Text = System.Text.RegularExpressions.Regex.Replace(cella.Text, "(?<![A-Za-z0-9_])([A-Za-z]{1,3})(\d+)(?![A-Za-z0-9_(])",
                    Function(m) If(mappa(CInt(m.Groups(2).Value)) < 0, "#REF!", m.Groups(1).Value & mappa(CInt(m.Groups(2).Value))))
            Next
        End Sub

        ' Moves the columns from 'first' on by 'shift' (right when positive); the columns moved over are dropped.
        Friend Sub MoveCols(first As Integer, shift As Integer)
            Dim moved As New Dictionary(Of Long, GridStyleInfo)
            For Each kv In _cells
                Dim c As Integer = Colonna(kv.Key)
                If c >= first Then
                    c += shift
                ElseIf shift < 0 AndAlso c >= first + shift Then
                    Continue For
                End If
                moved(Chiave(CInt(kv.Key >> 32), c)) = kv.Value
            Next
            _cells.Clear()
            For Each kv In moved
                _cells(kv.Key) = kv.Value
            Next
            ColCount = Math.Max(0, _colCount + shift)
        End Sub

        Friend Sub AvvisaTesto()
            RaiseEvent TestoCambiato(Me, EventArgs.Empty)
        End Sub

        Friend Sub SetCell(row As Integer, col As Integer, style As GridStyleInfo)
            _cells(Chiave(row, col)) = style
        End Sub

        ' The cell at (row, col); a cell never set reads as empty, a data cell as its column's value (ColStyles(col).CellValue),
        ' and is kept once read.
        Default Public ReadOnly Property Item(row As Integer, col As Integer) As GridStyleInfo
            Get
                Dim key As Long = Chiave(row, col)
                Dim cell As GridStyleInfo = Nothing
                If Not _cells.TryGetValue(key, cell) Then
                    cell = New GridStyleInfo
                    Dim colonna As GridStyleInfo = Nothing
                    If row > 0 AndAlso colStyleMap.TryGetValue(col, colonna) AndAlso colonna.Text <> "" Then cell.CellValue = colonna.CellValue
                    _cells(key) = cell
                End If
                cell.Modello = Me
                Return cell
            End Get
        End Property

        ' A cell's key: the row in the high half, the column (negative ones too, as -1 for a whole row) in the low half.
        Friend Shared Function Chiave(row As Integer, col As Integer) As Long
            Return CLng(row) << 32 Or (CLng(col) And &HFFFFFFFFL)
        End Function

        Friend Shared Function Colonna(chiave As Long) As Integer
            Dim c As Long = chiave And &HFFFFFFFFL
            Return CInt(If(c > Integer.MaxValue, c - &H100000000L, c))
        End Function
    End Class
End Namespace
