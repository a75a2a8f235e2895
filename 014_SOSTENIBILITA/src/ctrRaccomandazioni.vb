''' <summary>
''' A user control that edits the recommendations of one scope (Ambito) inside the shared
''' raccomandazioni collection, using a Syncfusion grid. New_Load copies the matching items into the
''' grid, and Registra writes the grid rows back into the collection, so a caller sets
''' raccomandazioni and Ambito first and calls New_Load before any editing. The toolbar buttons add,
''' insert, duplicate, delete and move grid rows only, and each sets Modificato until the next load
''' or save. The reload button replaces the project's collection and raises Aggiorna without
''' refilling the grid. The close button raises chiudi.
''' </summary>
Public Class ctrRaccomandazioni

    Public Event chiudi(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Collection shared with the caller. Registra changes it in place, and the reload button swaps
    ''' it for the project's new collection.
    ''' </summary>
    Public raccomandazioni As ProgettoSostenibilita.clSostenibilita_Raccomandazioni
    ''' <summary>
    ''' Filter on the collection: only items whose Ambito equals this value are shown and rewritten.
    ''' </summary>
    Public Ambito As ProgettoSostenibilita.clSostenibilita_Raccomandazione.E_AMBITO
    ''' <summary>
    ''' Set by every grid edit and row operation. Cleared by New_Load and Registra, so it means the
    ''' grid holds changes that are not yet written back.
    ''' </summary>
    Public Modificato As Boolean


    ''' <summary>
    ''' Showing the back panel also turns off pEditing, and hiding it turns pEditing on; the getter
    ''' reads only the panel.
    ''' </summary>
    Public Property Indietro As Boolean
        Get
            Return PanelBack.Visible
        End Get
        Set(value As Boolean)
            PanelBack.Visible = value
            pEditing = Not value
        End Set
    End Property
    Public Property Titolo As Boolean
        Get
            Return CtrRisultati_Header1.Visible
        End Get
        Set(value As Boolean)
            CtrRisultati_Header1.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a grid with four columns: visible text, plus hidden icon, GUID and scope columns. The
    ''' text column's width here leaves room for the 100-pixel column 2 and a vertical scrollbar.
    ''' </summary>
    Sub New()
        MyBase.New()
        InitializeComponent()

        Call Strumenti.Griglia.initGriglia(gridRaccomandazioni, System.Drawing.Color.White, Nothing)
        gridRaccomandazioni.RowCount = 0
        gridRaccomandazioni.ColCount = 4
        gridRaccomandazioni.Item(0, 1).Text = "Raccomandazione"
        gridRaccomandazioni.Item(0, 2).Text = "Tipo"
        gridRaccomandazioni.Item(0, 3).Text = "guid"
        gridRaccomandazioni.Item(0, 4).Text = "ambito"
        gridRaccomandazioni.ColWidths(2) = 100
        gridRaccomandazioni.ColWidths(1) = gridRaccomandazioni.Width - 100 - SystemInformation.VerticalScrollBarWidth
        gridRaccomandazioni.HideCols(2) = True
        gridRaccomandazioni.HideCols(3) = True
        gridRaccomandazioni.HideCols(4) = True

        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnFinestraRacc, "APRI", "Visualizza le raccomandazioni in una finestra separata", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnDuplica, "DUPLICA", "Duplica la raccomandazione corrente", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnNuovo, "AGGIUNGI", "Aggiungi alla fine una nuova raccomandazione", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnInsert, "INSERISCI", "Aggiungi nella posizione corrente una nuova raccomandazione", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnElimina, "ELIMINA", "Elimina la raccomandazione selezionata", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnGiu, "SPOSTA DOPO", "Sposta dopo la raccomandazione corrente", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnSu, "SPOSTA PRIMA", "Sposta prima la raccomandazione corrente", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnSalva, "SALVA", "Salva le raccomandazioni correnti", Nothing)
        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnReload, "RICARICA", "Ricarica le raccomandazioni dall'archivio", Nothing)

        PanelToolbar.Visible = False

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the collection in two passes: count the matching items to size the
    ''' grid, then copy them into a string array. Errors are resumed past, and Modificato is cleared
    ''' at the end.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        Call CtrRisultati_Header1.New_Load()

        If Not raccomandazioni Is Nothing Then
            gridRaccomandazioni.Font = Strumenti.Programma.fontNuovo

            gridRaccomandazioni.BeginUpdate()
            ' Clears per-row heights so the ResizeToFit below starts from default heights.
            gridRaccomandazioni.RowHeights.ResetRange(1, gridRaccomandazioni.RowCount)

            Dim i, n As Integer
            Dim ar(,) As String

            ' First pass only counts matches, for example 3 of 5 items, so RowCount and the array
            ' can be sized exactly before filling.
            For i = 0 To raccomandazioni.count - 1
                If raccomandazioni.Item(i).Ambito = Ambito Then
                    n += 1
                End If
            Next

            gridRaccomandazioni.RowCount = n
            If n > 0 Then

                ' Array column k lands in grid column k+1 (text, icon, GUID, scope), matching the
                ' columns set in the constructor and read back by Registra.
                ReDim ar(n - 1, 3)
                n = 0
                For i = 0 To raccomandazioni.count - 1
                    If raccomandazioni.Item(i).Ambito = Ambito Then
                        ar(n, 0) = raccomandazioni.Item(i).Text
                        ar(n, 1) = raccomandazioni.Item(i).Icona
                        ar(n, 2) = raccomandazioni.Item(i).GUID
                        ar(n, 3) = raccomandazioni.Item(i).Ambito
                        n = n + 1

                    End If


                Next

                gridRaccomandazioni.Properties.RowHeaders = False
                gridRaccomandazioni.Properties.ColHeaders = False

                gridRaccomandazioni.PopulateValues(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, gridRaccomandazioni.RowCount, gridRaccomandazioni.ColCount), ar)

                gridRaccomandazioni.ColStyles(1).WrapText = True

                ' Column 2 is hidden, so the text column now takes the full width minus the
                ' scrollbar.
                gridRaccomandazioni.ColWidths(1) = gridRaccomandazioni.Width - SystemInformation.VerticalScrollBarWidth

                ' Row heights are fitted after WrapText is set so that long recommendations show
                ' on several lines.
                gridRaccomandazioni.Model.RowHeights.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table, Syncfusion.Windows.Forms.Grid.GridResizeToFitOptions.IncludeHeaders)


                Dim i1 As Integer
                For i1 = 1 To gridRaccomandazioni.RowCount
                    gridRaccomandazioni(i1, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio220

                    If (pEditing) Then
                        gridRaccomandazioni.Item(i1, 1).CellType = "Static"
                    Else
                        gridRaccomandazioni.Item(i1, 1).CellType = "Static"
                    End If

                Next i1

            End If

            gridRaccomandazioni.EndUpdate()

        Else
            PanelToolbar.Visible = False

        End If
        gridRaccomandazioni(1, 1).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigio220

        ' With no collection the placeholder panel is shown instead of the grid.
        PanelMain.Visible = (raccomandazioni Is Nothing)
        gridRaccomandazioni.Visible = Not (raccomandazioni Is Nothing)
        gridRaccomandazioni.Refresh()

        Modificato = False

    End Sub
    ''' <summary>
    ''' Replaces this scope's items in the collection with the grid rows, keeping them at the
    ''' position of the first old item. Example: [B, A, B, A] with scope A gives n = 1; removing the
    ''' A items leaves [B, B], and two grid rows are inserted at 1 and 2, giving [B, A1, A2, B].
    ''' With no matching items n stays 0, so new rows go to the front.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        Dim ar As List(Of ProgettoSostenibilita.clSostenibilita_Raccomandazione) = New List(Of ProgettoSostenibilita.clSostenibilita_Raccomandazione)
        Dim i, j, n As Integer
        Dim r As ProgettoSostenibilita.clSostenibilita_Raccomandazione

        n = 0
        For i = 0 To raccomandazioni.count - 1
            If raccomandazioni.Item(i).Ambito = Ambito Then
                If ar.Count = 0 Then n = i
                ar.Add(raccomandazioni.Item(i))
            End If
        Next

        ' Removal happens after the scan, so the loop above is not disturbed. Every removed item
        ' sits at or after n, so n stays a valid insertion point.
        For j = 0 To ar.Count - 1
            raccomandazioni.Remove(ar(j))
        Next


        For i = 1 To gridRaccomandazioni.RowCount

            r = New ProgettoSostenibilita.clSostenibilita_Raccomandazione
            r.Text = gridRaccomandazioni.Item(i, 1).Text
            r.Ambito = Ambito
            r.GUID = gridRaccomandazioni.Item(i, 3).Text
            ' Rows created by new, insert or duplicate have an empty GUID column and get a fresh
            ' GUID here. Existing rows keep theirs.
            If (r.GUID = "") Then r.GUID = System.Guid.NewGuid().ToString()
            r.Icona = gridRaccomandazioni.Item(i, 2).Text


            raccomandazioni.Insert(n, r)
            n = n + 1

        Next i

        Modificato = False

    End Sub

    Private Sub btnApri_Click(sender As System.Object, e As System.EventArgs) Handles btnApri.Click
        RaiseEvent chiudi(Me, New System.EventArgs)
    End Sub

    Private Sub gridKv_VisibleChanged(sender As Object, e As EventArgs) Handles gridRaccomandazioni.VisibleChanged
        gridRaccomandazioni.ColWidths(1) = gridRaccomandazioni.Width - SystemInformation.VerticalScrollBarWidth
    End Sub

    ''' <summary>
    ''' Opens the separate window for the same scope, then rebuilds the grid from the collection.
    ''' Any unsaved grid edits are replaced and Modificato is cleared.
    ''' </summary>
    Private Sub btnFinestraRacc_Click(sender As System.Object, e As System.EventArgs) Handles btnFinestraRacc.Click
        On Error Resume Next

        Dim f As frmRaccomandazioni
        f = New frmRaccomandazioni()
        f.Ambito = Ambito
        f.ShowDialog()
        f.Dispose()

        Call New_Load()

    End Sub

    Private pEditing As Boolean

    ''' <summary>
    ''' Insert puts an empty row above the current one. Example: with 3 rows and row 2 current, the
    ''' new row is 2 and the old row 2 becomes 3. With no valid current row, and for the new button,
    ''' the row is appended and n is the new last row.
    ''' </summary>
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click, btnInsert.Click
        On Error Resume Next

        Dim n As Integer

        Select Case True
            Case sender Is btnInsert
                n = gridRaccomandazioni.CurrentCell.RowIndex
                If n > 0 AndAlso n <= gridRaccomandazioni.RowCount Then
                    gridRaccomandazioni.Rows.InsertRange(n, 1)
                Else
                    gridRaccomandazioni.Rows.InsertRange(gridRaccomandazioni.RowCount + 1, 1)
                    n = gridRaccomandazioni.RowCount
                End If

            Case sender Is btnNuovo
                gridRaccomandazioni.Rows.InsertRange(gridRaccomandazioni.RowCount + 1, 1)
                n = gridRaccomandazioni.RowCount

        End Select
        gridRaccomandazioni.Item(n, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio220

        gridRaccomandazioni.CurrentCell.SetCurrentCellNoActivate(n, 1)
        gridRaccomandazioni.CurrentCell.BeginEdit(True)
        ' Clearing the editor text makes the edit start empty rather than with any text already in
        ' the cell.
        gridRaccomandazioni.CurrentCell.Renderer.ControlText = ""
        gridRaccomandazioni.Focus()

        Modificato = True

    End Sub
    ''' <summary>
    ''' Inserts a copy above the current row and puts it in edit mode. Only the text is copied, so
    ''' the copy has no icon and gets a new GUID when Registra runs.
    ''' </summary>
    Private Sub btnDuplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica.Click
        On Error Resume Next

        Dim n As Integer

        n = gridRaccomandazioni.CurrentCell.RowIndex
        If n > 0 AndAlso n <= gridRaccomandazioni.RowCount Then
            Dim pText As String


            pText = gridRaccomandazioni.Item(n, 1).Text
            gridRaccomandazioni.Rows.InsertRange(n, 1)
            gridRaccomandazioni.Item(n, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio220
            gridRaccomandazioni.Item(n, 1).Text = pText
            gridRaccomandazioni.Model.RowHeights.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Row(n), Syncfusion.Windows.Forms.Grid.GridResizeToFitOptions.IncludeHeaders)

            gridRaccomandazioni.CurrentCell.SetCurrentCellNoActivate(n, 1)
            gridRaccomandazioni.CurrentCell.BeginEdit(True)
            gridRaccomandazioni.Focus()

            Modificato = True

        End If

    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        Dim n As Integer

        If MsgBox("Elimino la riga corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.No Then Exit Sub

        n = gridRaccomandazioni.CurrentCell.RowIndex
        If n <= 0 Or n > gridRaccomandazioni.RowCount Then Exit Sub

        ' The range from n to n covers exactly one row.
        gridRaccomandazioni.Rows.RemoveRange(n, n)

        Modificato = True

    End Sub
    ''' <summary>
    ''' Modificato is set even when the move did not happen, for example on the first row.
    ''' </summary>
    Private Sub btnSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSu.Click, btnGiu.Click
        Select Case True
            Case sender Is btnSu
                Struttura_UpRiga()

            Case sender Is btnGiu
                Struttura_DownRiga()

        End Select
        Modificato = True

    End Sub
    ''' <summary>
    ''' Moves the current row up one place and keeps it selected. On row 1 it only plays the
    ''' exclamation sound.
    ''' </summary>
    Private Sub Struttura_UpRiga()
        On Error Resume Next
        Dim n As Integer

        If gridRaccomandazioni.CurrentCell Is Nothing Then Exit Sub

        'campo corrente
        n = gridRaccomandazioni.CurrentCell.RowIndex

        If n <= 0 Then Exit Sub

        If n > 1 Then
            gridRaccomandazioni.Rows.MoveRange(n, n - 1)
            gridRaccomandazioni.CurrentCell.SetCurrentCellNoActivate(n - 1, 1)

        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)

        End If

    End Sub
    ''' <summary>
    ''' Moves the current row down one place. It stops when the next row's text is blank, so a row
    ''' is never moved below an empty recommendation.
    ''' </summary>
    Private Sub Struttura_DownRiga()
        On Error Resume Next
        Dim n As Integer

        If gridRaccomandazioni.CurrentCell Is Nothing Then Exit Sub

        'campo corrente
        n = gridRaccomandazioni.CurrentCell.RowIndex

        If n <= 0 Then Exit Sub
        If gridRaccomandazioni.Item(n + 1, 1).Text.Trim = "" Then Exit Sub

        gridRaccomandazioni.Rows.MoveRange(n, n + 1)
        gridRaccomandazioni.CurrentCell.SetCurrentCellNoActivate(n + 1, 1)

    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        Call Registra()

    End Sub

    ''' <summary>
    ''' After confirmation, builds a new collection for the project, fills it through
    ''' AggiornaRaccomandazioni and points this control at it. The grid is not refilled here;
    ''' Aggiorna is raised for the container to react.
    ''' </summary>
    Private Sub btnReload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReload.Click
        On Error Resume Next

        If MsgBox("Ricarico tutte le raccomandazioni dall'archivio?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.No Then Exit Sub

        frmMain.ilProgetto.Raccomandazioni = New ProgettoSostenibilita.clSostenibilita_Raccomandazioni()
        SOSTENIBILITA.ProgettoSostenibilita.clSostenibilita_Raccomandazioni.AggiornaRaccomandazioni(frmMain.ilProgetto)

        raccomandazioni = frmMain.ilProgetto.Raccomandazioni
        RaiseEvent Aggiorna(Me, New System.EventArgs)


    End Sub

    ''' <summary>
    ''' Refits every row height after an edit, since wrapped text may now need more or fewer lines.
    ''' </summary>
    Private Sub gridRaccomandazioni_CurrentCellEditingComplete(sender As Object, e As System.EventArgs) Handles gridRaccomandazioni.CurrentCellEditingComplete
        On Error Resume Next

        gridRaccomandazioni.Model.RowHeights.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table, Syncfusion.Windows.Forms.Grid.GridResizeToFitOptions.IncludeHeaders)

        Modificato = True

    End Sub


End Class
