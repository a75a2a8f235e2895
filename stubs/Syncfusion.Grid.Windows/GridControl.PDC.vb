' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (part): the events the heat-pump grids handle: a cell made active,
' a combo cell about to open its list, the top row moved by scrolling, the scroll bars shown or hidden.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Implements GridControlBase
        Public Event CurrentCellActivated As EventHandler
        Public Event CurrentCellShowingDropDown As EventHandler(Of GridCurrentCellShowingDropDownEventArgs)
        Public Event TopRowChanged As EventHandler(Of GridRowColIndexChangedEventArgs)
        Public Event ScrollbarsVisibleChanged As EventHandler
        Public Event QueryCellFormattedText As EventHandler(Of GridCellTextEventArgs)
        Public Event HeaderRowCountChanged As EventHandler(Of GridCountChangedEventArgs)

        Private pTopRow As Integer = -1
        Private pBarre As ScrollBars = ScrollBars.None

        Protected Overrides Sub OnScroll(e As System.Windows.Forms.ScrollEventArgs)
            MyBase.OnScroll(e)
            Dim riga = FirstDisplayedScrollingRowIndex
            If riga <> pTopRow Then
                Dim vecchia = pTopRow
                pTopRow = riga
                RaiseEvent TopRowChanged(Me, New GridRowColIndexChangedEventArgs(vecchia + 1, riga + 1))
            End If
        End Sub

        Protected Overrides Sub OnLayout(e As System.Windows.Forms.LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim barre = ScrollBars.None
            If HorizontalScrollBar.Visible Then barre = barre Or ScrollBars.Horizontal
            If VerticalScrollBar.Visible Then barre = barre Or ScrollBars.Vertical
            If barre <> pBarre Then
                pBarre = barre
                RaiseEvent ScrollbarsVisibleChanged(Me, EventArgs.Empty)
            End If
        End Sub

        ''' <summary>Asked by a combo cell's editor before it opens its list; a cancel keeps it closed.</summary>
        Friend Function MostraTendina() As Boolean
            Dim a As New GridCurrentCellShowingDropDownEventArgs()
            RaiseEvent CurrentCellShowingDropDown(Me, a)
            Return Not a.Cancel
        End Function

        ''' <summary>The text the cell shows, as the handlers of QueryCellFormattedText give it.</summary>
        Friend Function TestoFormattato(riga As Integer, colonna As Integer, testo As String) As String
            Dim a As New GridCellTextEventArgs(riga, colonna, testo)
            RaiseEvent QueryCellFormattedText(Me, a)
            Return a.Text
        End Function

        Friend Sub CambiataIntestazione(vecchio As Integer, nuovo As Integer)
            RaiseEvent HeaderRowCountChanged(Me, New GridCountChangedEventArgs(vecchio, nuovo))
        End Sub

        Public ReadOnly Property CutPaste As GridCutPaste
            Get
                Return Model.CutPaste
            End Get
        End Property
        Public ReadOnly Property ThemeStyle As New GridThemeStyle
        Public Property AllowRowResizeUsingCellBoundaries As Boolean
        Public Property AllowColumnResizeUsingCellBoundaries As Boolean
        Public Property UnHideColsOnDblClick As Boolean = True
        Public Property MarkRowHeader As Boolean = True
        Public Property MarkColHeader As Boolean = True

        ' The editor of the current cell.
        Public ReadOnly Property CurrentCellRenderer As GridTextBoxCellRenderer
            Get
                Return If(CurrentCell Is Nothing, Nothing, CurrentCell.Renderer)
            End Get
        End Property

        Private ReadOnly Property CellaCorrente As GridCurrentCell Implements GridControlBase.CurrentCell
            Get
                Return CurrentCell
            End Get
        End Property

        ' Set after the cells are loaded; the handlers of typed edits set it again.
        Public Property Modified As Boolean
        Public Property ApplyVisualStyles As Boolean = True
        Public Sub ClearCells(range As GridRangeInfo, clearStyle As Boolean)
            Model.ClearCells(range, clearStyle)
            Invalidate()
        End Sub
        Private pColHidden As GridColHiddenCollection
        Public ReadOnly Property ColHiddenEntries As GridColHiddenCollection
            Get
                If pColHidden Is Nothing Then pColHidden = New GridColHiddenCollection(Me)
                Return pColHidden
            End Get
        End Property
    End Class
End Namespace
