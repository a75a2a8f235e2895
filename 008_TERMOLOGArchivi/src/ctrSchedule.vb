' Shows and edits one weekday of six hourly building schedules in a 24-column Syncfusion grid:
' heating and cooling set-points, ventilation, supply-air temperature, internal gains and humidity
' production. The host assigns the schedule properties and DayOfWeek, then calls New_Load. Mostra
' lays out six seven-row blocks, one row per day, and hides every row except the chosen day's row
' in each block. A row header Tag marks which schedule the row belongs to, and each cell Tag holds
' its value. Editing goes through btnModify, which picks a dialog from the current row's header
' tag, writes the result into the schedule object and the grid, optionally replicates it, then
' recolours the grid, refreshes the charts and sets Modificato.
Imports TERMOLOG.Archivi
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Griglia

Namespace Global.TERMOLOG.Archivi
''' <summary>
''' The ScheduleTheta objects are read and written in place: Mostra copies their hourly values into
''' the grid, and btnModify pushes edits back with AddPresenza using a day index from 1 to 7 and an
''' hour from 1 to 24. Mostra skips any schedule that is Nothing. The host handles the Chiudi,
''' ChiudiNuovo and Annulla events, because the control itself neither saves nor closes.
''' </summary>
Public Class ctrSchedule
    ' Events
    Public Event Chiudi(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Each of the three events is raised directly by its toolbar button with an empty EventArgs,
    ''' and the control does nothing else before raising it.
    ''' </summary>
    Public Event ChiudiNuovo(sender As Object, e As EventArgs)
    Public Event Annulla(sender As Object, e As EventArgs)

    'Proprieta
    Public Property ScheduleThetaH As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaC As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaG As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaV As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaM As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaT As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaHOld As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaCOld As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaGOld As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaVOld As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaMOld As DIAGNOSI.clSchedulingCalcolo
    Public Property ScheduleThetaTOld As DIAGNOSI.clSchedulingCalcolo
    ''' <summary>
    ''' Passed unchanged to the internal-gains dialog when the G schedule is edited.
    ''' </summary>
    Public Property Classificazione As Integer
    ''' <summary>
    ''' Day from 1 (Monday) to 7 (Sunday). It chooses which row of each block Mostra leaves visible,
    ''' and which day btnModify reads to seed its dialogs; ilGiorno turns it into the caption text.
    ''' </summary>
    Public Property DayOfWeek As Integer = 1
    ''' <summary>
    ''' Appended verbatim after the day phrase in the lblInfo card when it is not empty.
    ''' </summary>
    Public Property Giorno As String
    ''' <summary>
    ''' Set to True only when an edit actually wrote at least one cell; Mostra, New_Load and
    ''' Registra reset it to False.
    ''' </summary>
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Background given to G cells whose presence flag is set, both when loading and after an edit.
    ''' </summary>
    Private Property ColoreOccupato As Color = System.Drawing.Color.FromArgb(129, 199, 132)


    ''' <summary>
    ''' initForm runs right after InitializeComponent because it styles controls that the designer
    ''' code has just created; no schedule data is shown until New_Load.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        initForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().

    End Sub

    ''' <summary>
    ''' Column widths depend on the grid width, so they are recomputed on every resize.
    ''' </summary>
    Private Sub ctrSchedule_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SistemaL()
    End Sub

#Region "Enumerazioni"
    Private Enum E_SCHEDULE_NUMBER
        H
        C
        W
        V
        G
        I
        M
        T
        O
    End Enum
#End Region

    Private Function GetScheduleNumber() As E_SCHEDULE_NUMBER


        On Error Resume Next

        Dim oRow As Integer

        oRow = gridOccupancy.Item(gridOccupancy.CurrentCell.RowIndex, 0).Tag

        Select Case oRow
            Case 1
                Return E_SCHEDULE_NUMBER.H
            Case 2
                Return E_SCHEDULE_NUMBER.C
            Case 3
                Return E_SCHEDULE_NUMBER.V
            Case 4
                Return E_SCHEDULE_NUMBER.G
            Case 5
                Return E_SCHEDULE_NUMBER.M
            Case 6
                Return E_SCHEDULE_NUMBER.T
            Case 7
                Return E_SCHEDULE_NUMBER.O

        End Select

    End Function
    ''' <summary>
    ''' Its caption is set to "Salva …" by Mostra, so the Chiudi event is the save request.
    ''' </summary>
    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        RaiseEvent Chiudi(Me, New System.EventArgs)
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        RaiseEvent Annulla(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Cancels any selection that spans more than one row, so a selection stays inside a single row
    ''' and therefore a single schedule; btnModify relies on this when it reads one schedule's value
    ''' from rRange(0).
    ''' </summary>
    Private Sub gridOccupancy_SelectionChanging(sender As Object, e As GridSelectionChangingEventArgs) Handles gridOccupancy.SelectionChanging
        If e.Range.Top <> e.Range.Bottom Then
            e.Cancel = True
        End If
    End Sub

    Private Sub btnChiudiNuovo_Click(sender As Object, e As EventArgs) Handles btnChiudiNuovo.Click
        RaiseEvent ChiudiNuovo(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Keeps the unit label in step with the cell under the cursor.
    ''' </summary>
    Private Sub gridOccupancy_CurrentCellMoved(sender As Object, e As GridCurrentCellMovedEventArgs) Handles gridOccupancy.CurrentCellMoved
        MostraUM()
    End Sub

    ''' <summary>
    ''' A double click edits through the same path as the Modify button.
    ''' </summary>
    Private Sub gridOccupancy_CellDoubleClick(sender As Object, e As GridCellClickEventArgs) Handles gridOccupancy.CellDoubleClick
        Me.btnModify.PerformClick()
    End Sub

    ''' <summary>
    ''' Keys that IsKeyPermesso rejects are marked handled, so the grid never processes them.
    ''' </summary>
    Private Sub gridOccupancy_KeyDown(sender As Object, e As KeyEventArgs) Handles gridOccupancy.KeyDown
        e.Handled = Not IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' Edits the selected cells of one schedule through a modal dialog, and optionally replicates
    ''' the new value to every cell of that schedule, on any day, that held the first edited cell's
    ''' old value. All six branches follow the same steps: seed the dialog from the schedule for
    ''' DayOfWeek and the first selected hour, write each selected cell into both the schedule and
    ''' the grid, replicate if asked, recolour, then dispose the dialog. Errors anywhere are
    ''' swallowed by On Error Resume Next.
    ''' </summary>
    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click

        On Error Resume Next

        Dim ValChanged As Double
        Dim val As Double
        Dim oldVal As Double
        Dim rowVal As Integer
        Dim colStart As Integer
        Dim r As Integer
        Dim rRange As GridRangeInfoList
        Dim currentRange As GridRangeInfo
        Dim itAs As Integer
        Dim enteredFirstCell As Boolean

        If Not HoSelezione() Then
            MsgBox(My.Resources.Seleziona_un_range_di_celle, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        rRange = New GridRangeInfoList()
        gridOccupancy.Selections.GetSelectedRanges(rRange, True)
        ' Rejects a lone range that covers only the header column (Left and Right both 0) or the
        ' whole table, since neither names hour cells.
        If rRange.Count = 1 AndAlso (rRange(0).Left = 0 AndAlso rRange(0).Right = 0 OrElse rRange(0).RangeType = GridRangeInfoType.Table) Then
            MsgBox("Seleziona non valida", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' The schedule is taken from the current cell's row, not from the selection. The
        ' single-row selection rule normally makes them the same row.
        Select Case GetScheduleNumber()
            Case E_SCHEDULE_NUMBER.H, E_SCHEDULE_NUMBER.C

                ' rowVal is the row just above the block, so r - rowVal turns a grid row into a
                ' day from 1 to 7. For example, cooling row 10 minus 7 gives day 3 (Wednesday).
                ' Heating keeps rowVal at 0.
                If GetScheduleNumber() = E_SCHEDULE_NUMBER.C Then
                    rowVal = 7
                End If

                Dim frm As New frmSchedule_ThetaHC
                frm.PermettiReplica = True
                frm.Heating = GetScheduleNumber() = E_SCHEDULE_NUMBER.H
                If frm.Heating Then
                    ' The dialog is seeded only from the first range's left column on DayOfWeek,
                    ' even when many hours are selected.
                    frm.V = ScheduleThetaH.Value(DayOfWeek, rRange(0).Left)
                Else
                    frm.V = ScheduleThetaC.Value(DayOfWeek, rRange(0).Left)
                End If
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ValChanged = frm.V

                    Me.gridOccupancy.BeginUpdate()

                    For Each currentRange In rRange
                        For r = currentRange.Top To currentRange.Bottom
                            For itAs = currentRange.Left To currentRange.Right
                                ' Header row 0 and header column 0 can fall inside a range but are
                                ' not schedule hours, so they are skipped.
                                If r = 0 Or itAs = 0 Then
                                    Continue For
                                End If

                                ' The first real cell supplies oldVal and the block tag colStart.
                                ' Replica later uses both to find matching cells.
                                If enteredFirstCell = False Then
                                    ' Heating and cooling read the Tag rather than the shown
                                    ' value, because an OFF cell shows text while its Tag still
                                    ' holds the -999 or 999 sentinel, so OFF cells can be matched
                                    ' too.
                                    oldVal = gridOccupancy(r, itAs).Tag
                                    colStart = gridOccupancy(r, 0).Tag
                                    enteredFirstCell = True
                                End If

                                If frm.Heating Then
                                    ScheduleThetaH.AddPresenza(r - rowVal, itAs, ValChanged, False)
                                    ' A heating value of -999, compared within 0.01, means the
                                    ' set-point is off and is shown as the text OFF instead of a
                                    ' number; cooling uses +999 for the same purpose.
                                    If Math.Abs(ValChanged - (-999)) < 0.01 Then
                                        gridOccupancy(r, itAs).Text = "OFF"
                                    Else
                                        gridOccupancy(r, itAs).CellValue = ValChanged
                                    End If
                                Else
                                    ScheduleThetaC.AddPresenza(r - rowVal, itAs, ValChanged, False)
                                    If Math.Abs(ValChanged - 999) < 0.01 Then
                                        gridOccupancy(r, itAs).Text = "OFF"
                                    Else
                                        gridOccupancy(r, itAs).CellValue = ValChanged
                                    End If
                                End If

                                ' The Tag is kept equal to the new value so that later replica
                                ' scans and reloads compare against it.
                                gridOccupancy(r, itAs).Tag = ValChanged

                            Next

                        Next
                    Next

                    If frm.Replica Then
                        ' Replica scans the seven rows of this block, hidden days included, and
                        ' all hour columns. For example, if the first cell held 20 and the dialog
                        ' returned 18, every hour of every day in the block whose Tag is within
                        ' 0.0001 of 20 becomes 18.
                        For itDay = rowVal + 1 To rowVal + 7
                            For itHour = 1 To gridOccupancy.ColCount
                                val = gridOccupancy(itDay, itHour).Tag
                                If Math.Abs(val - oldVal) < 0.0001 Then
                                    If gridOccupancy(itDay, 0).Tag = colStart Then
                                        If frm.Heating Then
                                            ScheduleThetaH.AddPresenza(itDay - rowVal, itHour, ValChanged, False)
                                        Else
                                            ScheduleThetaC.AddPresenza(itDay - rowVal, itHour, ValChanged, False)
                                        End If
                                        ' Heating and cooling share this loop, so the sentinel
                                        ' test checks -999 for heating and +999 for cooling.
                                        If (frm.Heating AndAlso Math.Abs(ValChanged - (-999)) < 0.01) OrElse (Not frm.Heating AndAlso Math.Abs(ValChanged - 999) < 0.01) Then
                                            gridOccupancy(itDay, itHour).Text = "OFF"
                                        Else
                                            gridOccupancy(itDay, itHour).CellValue = ValChanged
                                        End If
                                        gridOccupancy(itDay, itHour).Tag = ValChanged
                                    End If
                                End If
                            Next

                        Next
                    End If


                    ' Colora runs while updates are suspended; EndUpdate followed by Refresh then
                    ' repaints the grid once.
                    Colora()

                    Me.gridOccupancy.EndUpdate()
                    Me.gridOccupancy.Refresh()
                End If
                frm.Dispose()



            Case E_SCHEDULE_NUMBER.V


                ' The ventilation block occupies rows 15 to 21.
                rowVal = 14

                Dim frm As New frmDiagnosi_n
                ' The dialog receives the window setting stored with that hour's presence. The
                ' same setting is written back with every ventilation cell.
                frm.Windows = ScheduleThetaV.Presenza(DayOfWeek, rRange(0).Left).Windows
                frm.PermettiReplica = True

                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ValChanged = frm.nAir

                    Me.gridOccupancy.BeginUpdate()


                    For Each currentRange In rRange
                        For r = currentRange.Top To currentRange.Bottom
                            For itAs = currentRange.Left To currentRange.Right
                                If r = 0 Or itAs = 0 Then
                                    Continue For
                                End If

                                If enteredFirstCell = False Then
                                    ' Ventilation, gains and humidity compare the displayed
                                    ' CellValue, not the Tag, when they match cells for
                                    ' replication.
                                    oldVal = gridOccupancy(r, itAs).CellValue
                                    colStart = gridOccupancy(r, 0).Tag
                                    enteredFirstCell = True
                                End If

                                ScheduleThetaV.AddPresenza(r - rowVal, itAs, ValChanged, frm.Windows, False)
                                gridOccupancy(r, itAs).CellValue = ValChanged
                                gridOccupancy(r, itAs).Tag = ValChanged

                            Next

                        Next
                    Next

                    If frm.Replica Then
                        ' Every grid row is scanned, but the header-tag check against colStart
                        ' confines the changes to rows of the same schedule. Non-numeric cells
                        ' such as empty ones are skipped.
                        For itDay = 1 To gridOccupancy.RowCount
                            For itHour = 1 To gridOccupancy.ColCount
                                If IsNumeric(gridOccupancy(itDay, itHour).Text) Then
                                    val = gridOccupancy(itDay, itHour).CellValue
                                    If Math.Abs(val - oldVal) < 0.0001 Then
                                        If gridOccupancy(itDay, 0).Tag = colStart Then
                                            ScheduleThetaV.AddPresenza(itDay - rowVal, itHour, ValChanged, frm.Windows, False)
                                            gridOccupancy(itDay, itHour).CellValue = ValChanged
                                            gridOccupancy(itDay, itHour).Tag = ValChanged
                                        End If
                                    End If
                                End If
                            Next

                        Next
                    End If

                    Colora()

                    Me.gridOccupancy.EndUpdate()
                    Me.gridOccupancy.Refresh()

                End If
                frm.Dispose()


            Case E_SCHEDULE_NUMBER.G


                ' The internal-gains block occupies rows 29 to 35.
                rowVal = 28

                Dim frm As New frmDiagnosi_Qint
                frm.Classificazione = Me.Classificazione
                frm.internalGain = ScheduleThetaG.Presenza(DayOfWeek, rRange(0).Left).InternalGain
                frm.PermettiReplica = True
                frm.Qint = ScheduleThetaG.Value(DayOfWeek, rRange(0).Left)
                ' A non-zero Presente value is shown in the dialog as occupied.
                frm.Presenza = (ScheduleThetaG.Presente(DayOfWeek, rRange(0).Left) <> 0)
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ValChanged = frm.Qint

                    Me.gridOccupancy.BeginUpdate()


                    For Each currentRange In rRange
                        For r = currentRange.Top To currentRange.Bottom
                            For itAs = currentRange.Left To currentRange.Right
                                If r = 0 Or itAs = 0 Then
                                    Continue For
                                End If

                                If enteredFirstCell = False Then
                                    oldVal = gridOccupancy(r, itAs).CellValue
                                    colStart = gridOccupancy(r, 0).Tag
                                    enteredFirstCell = True
                                End If

                                ScheduleThetaG.AddPresenza(r - rowVal, itAs, ValChanged, frm.internalGain, False)
                                gridOccupancy(r, itAs).CellValue = ValChanged
                                gridOccupancy(r, itAs).Tag = ValChanged
                                ' The presence checkbox is stored per hour next to the value and
                                ' also drives the cell colour: ColoreOccupato when present, white
                                ' otherwise.
                                ScheduleThetaG.settaPresente(r - rowVal, itAs, frm.chkPresenza.Checked)
                                If frm.chkPresenza.Checked Then
                                    gridOccupancy(r, itAs).BackColor = ColoreOccupato
                                Else
                                    gridOccupancy(r, itAs).BackColor = System.Drawing.Color.White
                                End If
                            Next

                        Next
                    Next

                    If frm.Replica Then
                        For itDay = 1 To gridOccupancy.RowCount
                            For itHour = 1 To gridOccupancy.ColCount
                                If IsNumeric(gridOccupancy(itDay, itHour).Text) Then
                                    val = gridOccupancy(itDay, itHour).CellValue
                                    If Math.Abs(val - oldVal) < 0.0001 Then
                                        If gridOccupancy(itDay, 0).Tag = colStart Then
                                            ScheduleThetaG.AddPresenza(itDay - rowVal, itHour, ValChanged, frm.internalGain, False)
                                            gridOccupancy(itDay, itHour).CellValue = ValChanged
                                            gridOccupancy(itDay, itHour).Tag = ValChanged
                                            ' Replicated cells take the new presence flag and
                                            ' colour as well as the new value.
                                            ScheduleThetaG.settaPresente(itDay - rowVal, itHour, frm.chkPresenza.Checked)
                                            If frm.chkPresenza.Checked Then
                                                gridOccupancy(itDay, itHour).BackColor = ColoreOccupato
                                            Else
                                                gridOccupancy(itDay, itHour).BackColor = System.Drawing.Color.White
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                        Next
                    End If

                    Colora()

                    Me.gridOccupancy.EndUpdate()
                    Me.gridOccupancy.Refresh()


                End If
                frm.Dispose()

            Case E_SCHEDULE_NUMBER.M


                ' The humidity block occupies rows 36 to 42.
                rowVal = 35

                Dim frm As New frmDiagnosi_Hum()
                frm.PermettiReplica = True
                frm.Gint = ScheduleThetaM.Value(DayOfWeek, rRange(0).Left)
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ValChanged = frm.Gint

                    Me.gridOccupancy.BeginUpdate()


                    For Each currentRange In rRange
                        For itDay = currentRange.Top To currentRange.Bottom
                            For itHour = currentRange.Left To currentRange.Right
                                If itDay = 0 Or itHour = 0 Then
                                    Continue For
                                End If

                                If enteredFirstCell = False Then
                                    oldVal = gridOccupancy(itDay, itHour).CellValue
                                    colStart = gridOccupancy(itDay, 0).Tag
                                    enteredFirstCell = True
                                End If

                                ScheduleThetaM.AddPresenza(itDay - rowVal, itHour, ValChanged, False)
                                gridOccupancy(itDay, itHour).CellValue = ValChanged
                                gridOccupancy(itDay, itHour).Tag = ValChanged
                            Next

                        Next
                    Next

                    If frm.Replica Then
                        For itDay = 1 To gridOccupancy.RowCount
                            For itHour = 1 To gridOccupancy.ColCount
                                If IsNumeric(gridOccupancy(itDay, itHour).Text) Then
                                    val = gridOccupancy(itDay, itHour).CellValue
                                    ' The match tolerance here is 1e-10 rather than 0.0001, so
                                    ' humidity values that differ by any visible digit are treated
                                    ' as different.
                                    If Math.Abs(val - oldVal) < 0.0000000001 Then
                                        If gridOccupancy(itDay, 0).Tag = colStart Then
                                            ScheduleThetaM.AddPresenza(itDay - rowVal, itHour, ValChanged, False)
                                            gridOccupancy(itDay, itHour).CellValue = ValChanged
                                            gridOccupancy(itDay, itHour).Tag = ValChanged
                                        End If
                                    End If
                                End If
                            Next

                        Next
                    End If


                    Colora()

                    Me.gridOccupancy.EndUpdate()
                    Me.gridOccupancy.Refresh()


                End If
                frm.Dispose()

            Case E_SCHEDULE_NUMBER.T


                ' The supply-air block occupies rows 22 to 28.
                rowVal = 21

                Dim frm As New frmDiagnosi_TempImm()
                frm.Gint = ScheduleThetaT.Value(DayOfWeek, rRange(0).Left)
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ValChanged = frm.Gint

                    Me.gridOccupancy.BeginUpdate()


                    For Each currentRange In rRange
                        For itDay = currentRange.Top To currentRange.Bottom
                            For itHour = currentRange.Left To currentRange.Right
                                If itDay = 0 Or itHour = 0 Then
                                    Continue For
                                End If

                                If enteredFirstCell = False Then
                                    ' A cell showing EXT stores the sentinel 999, so it is taken
                                    ' as 999 for matching.
                                    If gridOccupancy(itDay, itHour).Text = "EXT" Then
                                        oldVal = 999
                                    Else
                                        oldVal = gridOccupancy(itDay, itHour).CellValue
                                    End If
                                    colStart = gridOccupancy(itDay, 0).Tag
                                    enteredFirstCell = True
                                End If

                                ScheduleThetaT.AddPresenza(itDay - rowVal, itHour, ValChanged, False)
                                ' Unlike the OFF checks, EXT is recognised by exact equality with
                                ' 999.
                                If ValChanged = 999 Then
                                    gridOccupancy(itDay, itHour).Text = "EXT"
                                Else
                                    gridOccupancy(itDay, itHour).CellValue = ValChanged
                                End If
                                gridOccupancy(itDay, itHour).Tag = ValChanged
                            Next

                        Next
                    Next

                    If frm.Replica Then
                        Dim cellvalue As Double
                        For itDay = 1 To gridOccupancy.RowCount
                            For itHour = 1 To gridOccupancy.ColCount
                                ' Cells showing EXT take part in replication alongside numeric
                                ' cells, so EXT can be replaced or spread like any other value.
                                If IsNumeric(gridOccupancy(itDay, itHour).Text) OrElse gridOccupancy(itDay, itHour).Text = "EXT" Then
                                    If gridOccupancy(itDay, itHour).Text = "EXT" Then
                                        cellvalue = 999
                                    Else
                                        cellvalue = gridOccupancy(itDay, itHour).CellValue
                                    End If
                                    If Math.Abs(cellvalue - oldVal) < 0.0000000001 Then
                                        If gridOccupancy(itDay, 0).Tag = colStart Then
                                            ScheduleThetaT.AddPresenza(itDay - rowVal, itHour, ValChanged, False)
                                            If ValChanged = 999 Then
                                                gridOccupancy(itDay, itHour).Text = "EXT"
                                            Else
                                                gridOccupancy(itDay, itHour).CellValue = ValChanged
                                            End If
                                            gridOccupancy(itDay, itHour).Tag = ValChanged
                                        End If
                                    End If
                                End If
                            Next

                        Next
                    End If


                    Colora()

                    Me.gridOccupancy.EndUpdate()
                    Me.gridOccupancy.Refresh()


                End If
                frm.Dispose()

        End Select

        ' Charts are refreshed even when the dialog was cancelled.
        GraficiAggiorna()

        ' enteredFirstCell is True only if a dialog returned OK and at least one non-header cell
        ' was written.
        If enteredFirstCell Then Modificato = True

    End Sub

    ''' <summary>
    ''' Reports whether the grid holds any selected range, using the Boolean returned by
    ''' GetSelectedRanges.
    ''' </summary>
    Public Function HoSelezione() As Boolean

        On Error Resume Next

        Dim rRange As GridRangeInfoList

        rRange = New GridRangeInfoList()
        If gridOccupancy.Selections.GetSelectedRanges(rRange, True) Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Styles the grid once: hour headers 01 to 24, weekday names in column 0, Static hour cells so
    ''' values change only through btnModify, borders and fonts, and the toolbar's Modify button.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        initGriglia(gridOccupancy, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(213, 220, 226)))
        gridOccupancy.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        gridOccupancy.Font = New Font("Segoe UI", 8, FontStyle.Regular)

        gridOccupancy.AlphaBlendSelectionColor = Color.Gray

        gridOccupancy.BeginUpdate()
        gridOccupancy.DefaultGridBorderStyle = GridBorderStyle.Solid

        gridOccupancy.DefaultRowHeight = 20

        gridOccupancy(0, 0).Text = ""

        ' These weekday labels serve only until Mostra blanks the visible header cell of each
        ' block and draws an icon there instead.
        gridOccupancy(1, 0).Text = My.Resources.lun.Substring(0).ToUpper
        gridOccupancy(2, 0).Text = My.Resources.mar.Substring(0).ToUpper
        gridOccupancy(3, 0).Text = My.Resources.mer.Substring(0).ToUpper
        gridOccupancy(4, 0).Text = My.Resources.gio.Substring(0).ToUpper
        gridOccupancy(5, 0).Text = My.Resources.ven.Substring(0).ToUpper
        gridOccupancy(6, 0).Text = My.Resources.sab.Substring(0).ToUpper
        gridOccupancy(7, 0).Text = My.Resources.dom.Substring(0).ToUpper
        Dim dateValue As New DateTime(2010, 1, 1, 0, 0, 0)

        For it As Integer = 1 To 24
            gridOccupancy(0, it).Text = it.ToString("00")

            ' Static cells show values without in-place editing, which is why every change goes
            ' through the dialogs in btnModify.
            gridOccupancy.ColStyles(it).CellType = "Static"
            gridOccupancy.ColStyles(it).HorizontalAlignment = GridHorizontalAlignment.Center
            gridOccupancy.ColStyles(it).VerticalAlignment = GridVerticalAlignment.Middle

            dateValue = dateValue.AddHours(1)

        Next


        For i = 1 To 7
            gridOccupancy(i, 0).Borders.Left = New GridBorder(GridBorderStyle.Dot, Color.Gray)

        Next

        For l As Integer = 1 To gridOccupancy.ColCount
            gridOccupancy.Item(0, l).Font.Bold = False
            gridOccupancy.Item(0, l).TextColor = System.Drawing.Color.Black

        Next
        gridOccupancy.Model.ColWidths.SetSize(0, 26)

        gridOccupancy.ColStyles(gridOccupancy.ColCount).Borders.Right = New GridBorder(GridBorderStyle.Dot, Color.Silver)


        gridOccupancy.NumberedRowHeaders = False


        ' disabilito la selezione 
        gridOccupancy.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        gridOccupancy.Cursor = Cursors.Hand

        gridOccupancy.EndUpdate()


        ToolStrip1.Renderer = New MyRendererToolbarPiattaSenzaRiquadro

        btnModify.Text = My.Resources.Modifica
        btnModify.ToolTipText = My.Resources.Modifica
        btnModify.Image = My.Resources.modifica_16
        btnModify.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText

    End Sub

    ''' <summary>
    ''' Public entry point. The schedule properties, DayOfWeek and Giorno must already be set,
    ''' because Mostra reads them. giornoSelezionato supplies the day number shown and colore tints
    ''' its label.
    ''' </summary>
    Public Sub New_Load(ByVal giornoSelezionato As Date, ByVal colore As System.Drawing.Color)

        Mostra(giornoSelezionato, colore)
        Modificato = False


    End Sub

    ''' <summary>
    ''' Empties every hour cell in all rows and resets the grid line look. It leaves the row headers
    ''' and their Tags as they are.
    ''' </summary>
    Public Sub Sbianca()

        gridOccupancy.BeginUpdate()

        ' The True argument asks ClearCells to drop cell styles as well as values, so backgrounds
        ' and text colours go too.
        gridOccupancy.Model.ClearCells(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, gridOccupancy.RowCount, 24), True)

        gridOccupancy.DefaultGridBorderStyle = GridBorderStyle.Solid
        gridOccupancy.GridLineColor = Color.FromArgb(230, 230, 230)

        gridOccupancy.EndUpdate()
    End Sub
    ''' <summary>
    ''' Builds the Italian phrase for "every &lt;weekday&gt;" from DayOfWeek. Sunday takes the
    ''' feminine article. A value outside 1 to 7 leaves only "TUTTI i ".
    ''' </summary>
    Private Function ilGiorno() As String


        On Error Resume Next

        Dim giorno As String = ""
        Dim str As String = "TUTTI i "

        Select Case DayOfWeek

            Case 1
                giorno = "Lunedì"
            Case 2
                giorno = "Martedì"
            Case 3
                giorno = "Mercoledì"
            Case 4
                giorno = "Giovedì"
            Case 5
                giorno = "Venerdì"
            Case 6
                giorno = "Sabato"
            Case 7
                giorno = "Domeniche"
                str = "TUTTE le "

        End Select

        Return str & giorno


    End Function
    ''' <summary>
    ''' Rebuilds the whole grid from the schedules. Every day's value is loaded into the cells and
    ''' Tags, but only the DayOfWeek row of each block stays visible. Then Mostra recolours the
    ''' grid, resizes the columns and clears Modificato.
    ''' </summary>
    Private Sub Mostra(ByVal giornoSelezionato As Date, ByVal colore As System.Drawing.Color)

        On Error Resume Next

        Dim formato As String

        Dim infoCard As String = ""

        lblUM.Text = ""
        lblInfo.BeginUpdate()


        lblGiorno.Text = giornoSelezionato.Day.ToString
        ' An alpha of 100 gives a translucent tint of the caller's colour.
        lblGiorno.BackColor = Color.FromArgb(100, colore.R, colore.G, colore.B)
        lblGiorno.BackgroundStyle.BackColor = Color.FromArgb(100, colore.R, colore.G, colore.B)
        lblGiorno.BackgroundStyle.BackColor2 = Color.FromArgb(100, colore.R, colore.G, colore.B)


        infoCard = $"Programmazione di <b>{ilGiorno()}</b>"

        If Giorno <> "" Then
            infoCard = infoCard & Giorno
        End If

        lblInfo.Text = infoCard
        lblInfo.Height = 30
        lblInfo.EndUpdate()

        lblGiorno.Height = 30

        btnChiudi.Text = "Salva " & ilGiorno()

        gridOccupancy.BeginUpdate()

        ' Six schedule blocks of seven days each give 42 rows.
        gridOccupancy.RowCount = 7 * 6

        ' Every row starts hidden. The day loop below unhides only the DayOfWeek row of each
        ' block.
        gridOccupancy.HideRows.SetRange(1, gridOccupancy.RowCount, True)

        Dim header As String
        Dim um As String = String.Empty
        Dim infoUm As String
        Dim image As Image
        Dim oRow As String
        Dim val As Double
        Dim initRow As Integer
        Dim itHour As Integer
        Dim show As Boolean
        Dim RowLun As Integer
        Dim realRow As Integer

        gridOccupancy.ColStyles(0).HorizontalAlignment = GridHorizontalAlignment.Center
        gridOccupancy.RowStyles(0).CellTipText = "Ora del giorno"

        ' Blocks are laid out in the order H, C, V, T, G, M. initRow moves up by 7 after each
        ' block, so a block covers rows initRow+1 to initRow+7.
        For i As Integer = 1 To 6

            Select Case i
                Case 1
                    formato = "0.0"
                    um = "° C"
                    header = "H"
                    image = My.Resources.riscaldamento_16
                    infoUm = "Profilo di temperatura di set-point per riscaldamento [°C]"
                    oRow = "H"
                Case 2
                    formato = "0.0"
                    um = "° C"
                    header = "C"
                    image = My.Resources.raffrescamento16
                    infoUm = "Profilo di temperatura di set-point per raffrescamento [°C]"
                    oRow = "C"
                Case 3
                    formato = "0.00"
                    um = "m³/h"
                    header = "V"
                    image = My.Resources.aeraulico_freddo_16
                    infoUm = "Profilo orario della portata di ventilazione [m³/h]"
                    oRow = "V"
                Case 4
                    formato = "0.0"
                    um = "° C"
                    header = "T"
                    image = My.Resources.temperatura_blu_16
                    infoUm = "Profilo orario della temperatura di immissione aria [°C]"
                    oRow = "⚟"
                Case 5
                    formato = "#,##0"
                    um = "W"
                    header = "G"
                    image = My.Resources.persone_16
                    infoUm = "Profilo orario degli apporti sensibili [W]"
                Case 6
                    formato = "#,##0.0000"
                    um = "kg/h"
                    header = "M"
                    image = My.Resources.idronico_freddo_16
                    infoUm = "Profilo orario degli apporti latenti [kg/h]"
            End Select

            For itday As Integer = 1 To 7
                show = (itday = DayOfWeek)
                If show Then
                    gridOccupancy.HideRows.Item(itday + initRow) = False
                    gridOccupancy(itday + initRow, 0).Text = ""
                    gridOccupancy(itday + initRow, 0).BackgroundImage = image
                    gridOccupancy(itday + initRow, 0).BackgroundImageMode = GridBackgroundImageMode.Centered
                    ' RowLun records the visible humidity row, the last visible row, which gets a
                    ' bottom border after the loop.
                    If i = 6 Then
                        RowLun = itday + initRow
                    End If
                End If
                For itHour = 1 To 24
                    If show Then
                        gridOccupancy(itday + initRow, itHour).BackColor = System.Drawing.Color.White
                    End If

                    ' val is reset for every hour. When a schedule is Nothing or Occupancy returns
                    ' False, the cell Tag becomes 0.
                    val = 0

                    Select Case i

                        Case 1
                            If ScheduleThetaH IsNot Nothing Then
                                ' When Occupancy returns True, val is shown in the cell.
                                If ScheduleThetaH.Occupancy(itday, itHour, val) Then
                                    gridOccupancy(itday + initRow, itHour).CellValue = val

                                End If
                            End If
                            ' Heating's -999 and cooling's 999 sentinels are shown as OFF, so the
                            ' number never appears.
                            If Math.Abs(val - (-999)) < 0.01 Then
                                gridOccupancy(itday + initRow, itHour).Text = "OFF"
                            End If
                            realRow = 1

                        Case 2
                            If ScheduleThetaC IsNot Nothing Then
                                If ScheduleThetaC.Occupancy(itday, itHour, val) Then
                                    gridOccupancy(itday + initRow, itHour).CellValue = val
                                End If
                            End If
                            If Math.Abs(val - (999)) < 0.01 Then
                                gridOccupancy(itday + initRow, itHour).Text = "OFF"
                            End If
                            realRow = 2

                        Case 3
                            If ScheduleThetaV IsNot Nothing Then
                                If ScheduleThetaV.Occupancy(itday, itHour, val) Then
                                    gridOccupancy(itday + initRow, itHour).CellValue = val
                                End If
                            End If
                            realRow = 3

                        Case 4
                            If ScheduleThetaT IsNot Nothing Then
                                If ScheduleThetaT.Occupancy(itday, itHour, val) Then
                                    gridOccupancy(itday + initRow, itHour).CellValue = val
                                End If
                            End If
                            ' The supply-air value 999 is shown as EXT.
                            If Math.Abs(val - (999)) < 0.01 Then
                                gridOccupancy(itday + initRow, itHour).Text = "EXT"
                            End If
                            ' realRow is the code that GetScheduleNumber decodes. It does not
                            ' follow the block order: T gets 6, G gets 4 and M gets 5, matching
                            ' the enum mapping.
                            realRow = 6

                        Case 5
                            If ScheduleThetaG IsNot Nothing Then
                                If ScheduleThetaG.Occupancy(itday, itHour, val) Then
                                    gridOccupancy(itday + initRow, itHour).CellValue = val
                                    ' A G cell is painted ColoreOccupato only when its hour has a
                                    ' non-zero presence flag.
                                    If ScheduleThetaG.Presente(itday, itHour) <> 0 Then
                                        gridOccupancy(itday + initRow, itHour).BackColor = ColoreOccupato
                                    Else
                                        gridOccupancy(itday + initRow, itHour).BackColor = System.Drawing.Color.White
                                    End If
                                End If
                            End If
                            realRow = 4

                        Case 6
                            val = val * 1000000
                            If ScheduleThetaM IsNot Nothing Then
                                If ScheduleThetaM.Occupancy(itday, itHour, val) Then
                                    gridOccupancy(itday + initRow, itHour).CellValue = val
                                End If
                            End If
                            realRow = 5

                    End Select

                    If show Then
                        gridOccupancy.RowStyles(itday + initRow).CellTipText = um
                        gridOccupancy(itday + initRow, 0).CellTipText = infoUm

                    End If
                    ' Hidden rows get their header Tag and cell Tags too, because replication
                    ' reads all seven days of a block.
                    gridOccupancy(itday + initRow, 0).Tag = realRow
                    gridOccupancy(itday + initRow, itHour).Tag = val

                Next

            Next

            initRow += 7
        Next

        ' Vertical centring, zero side margins and no wrapping apply to every cell through the
        ' Standard base style.
        gridOccupancy.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        gridOccupancy.BaseStylesMap("Standard").StyleInfo.TextMargins.Left = 0
        gridOccupancy.BaseStylesMap("Standard").StyleInfo.TextMargins.Right = 0
        gridOccupancy.BaseStylesMap("Standard").StyleInfo.WrapText = False


        For r = 1 To gridOccupancy.RowCount
            gridOccupancy.RowStyles(r).HorizontalAlignment = GridHorizontalAlignment.Right
            gridOccupancy(r, 0).Borders.Left = bordoGrigio192
        Next

        For j = 1 To gridOccupancy.ColCount
            gridOccupancy(RowLun, j).Borders.Bottom = bordoGrigio192
        Next

        Colora()

        gridOccupancy.EndUpdate()
        gridOccupancy.Refresh()


        SistemaL()
        Modificato = False

    End Sub

    ''' <summary>
    ''' Colours each visible row's numeric cells relative to the midpoint of that row. The first
    ''' loop leaves minVal holding the row's largest value and maxVal its smallest. For values 18,
    ''' 20 and 22 the midpoint is 20: cells at or above 20 (within 0.0001) stay black and 18 turns
    ''' green. Non-numeric cells such as OFF, EXT or empty ones are always black.
    ''' </summary>
    Private Sub Colora()

        On Error Resume Next


        Dim ColorTextIn As Color
        Dim ColorTextOut As Color

        Dim minVal As Double
        Dim maxVal As Double
        Dim val As Double

        ColorTextIn = Color.FromArgb(17, 122, 101)
        ColorTextOut = Color.Black

        For Row As Integer = 1 To gridOccupancy.RowCount
            If gridOccupancy.GetRowHidden(Row) Then
                Continue For
            End If
            minVal = Double.MinValue
            maxVal = Double.MaxValue
            For itday As Integer = 1 To 24
                If IsNumeric(gridOccupancy(Row, itday).Text) Then
                    minVal = Math.Max(minVal, gridOccupancy(Row, itday).CellValue)
                    maxVal = Math.Min(maxVal, gridOccupancy(Row, itday).CellValue)
                End If
            Next
            Dim avgVal As Double = (minVal + maxVal) / 2
            Dim rangeDelta As Double = minVal - maxVal
            Dim colorText As Color
            For j As Integer = 1 To 24
                If IsNumeric(gridOccupancy(Row, j).Text) Then
                    val = gridOccupancy(Row, j).CellValue
                    If val > avgVal OrElse Math.Abs(val - avgVal) < 0.0001 Then
                        colorText = ColorTextOut
                    Else
                        colorText = ColorTextIn
                    End If
                    gridOccupancy(Row, j).TextColor = colorText

                Else
                    gridOccupancy(Row, j).TextColor = ColorTextOut
                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Only clears the modified flag. The values are already inside the schedule objects, which
    ''' btnModify updates directly.
    ''' </summary>
    Public Sub Registra()

        Modificato = False

    End Sub

    ''' <summary>
    ''' Column 0 gets 30 pixels and the 24 hour columns share the rest equally by integer division.
    ''' A 510-pixel grid gives (510 - 30) \ 24 = 20 pixels per hour, and any remainder stays unused.
    ''' </summary>
    Private Sub SistemaL()

        On Error Resume Next
        Dim newWidth As Integer
        Dim unitWidth As Integer
        Dim height As Integer = 30

        newWidth = Me.gridOccupancy.Width
        unitWidth = (newWidth - height) \ 24

        gridOccupancy.DefaultGridBorderStyle = GridBorderStyle.Solid

        gridOccupancy.ColWidths(0) = height

        gridOccupancy.ColWidths.SetRange(1, 24, unitWidth)

    End Sub

    ''' <summary>
    ''' Shows the current cell's rendered text with a caption and unit chosen by the row's schedule.
    ''' When no schedule code applies, the label keeps its previous text.
    ''' </summary>
    Private Sub MostraUM()

        On Error Resume Next

        Dim infoUm As String
        Select Case GetScheduleNumber()
            Case E_SCHEDULE_NUMBER.H
                infoUm = "° C"
                lblUM.Text = $"Temperatura Riscaldamento: {gridOccupancy.CurrentCell.Renderer.ControlText} °C"

            Case E_SCHEDULE_NUMBER.C
                infoUm = "° C"
                lblUM.Text = $"Temperatura Raffrescamento: {gridOccupancy.CurrentCell.Renderer.ControlText} °C"

            Case E_SCHEDULE_NUMBER.V
                infoUm = "m³/h"
                lblUM.Text = $"Ventilazione: {gridOccupancy.CurrentCell.Renderer.ControlText} m³/h"

            Case E_SCHEDULE_NUMBER.G
                infoUm = "W"
                lblUM.Text = $"Apporti gratuiti interni: {gridOccupancy.CurrentCell.Renderer.ControlText} W"

            Case E_SCHEDULE_NUMBER.M
                infoUm = "kg/h"
                lblUM.Text = $"Produzione di umidità: {gridOccupancy.CurrentCell.Renderer.ControlText} kg/h"

            Case E_SCHEDULE_NUMBER.T
                infoUm = "° C"

                lblUM.Text = $"Temperatura di immissione aria: {gridOccupancy.CurrentCell.Renderer.ControlText} °C"

            Case E_SCHEDULE_NUMBER.O
                infoUm = ""
                lblUM.Text = $"Occupazione: {gridOccupancy.CurrentCell.Renderer.ControlText} "

        End Select

        lblUM.Visible = True

    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame inside the label's edges.
    ''' </summary>
    Private Sub lblGiorno_Paint(sender As Object, e As PaintEventArgs) Handles lblGiorno.Paint

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, lblGiorno.Width - 1, lblGiorno.Height - 1)
    End Sub

    ''' <summary>
    ''' The chart control is created only on first use and kept afterwards. Unchecking the button
    ''' hides the panel without disposing the control.
    ''' </summary>
    Private Sub btnGrafico_CheckedChanged(sender As Object, e As EventArgs) Handles btnGrafico.CheckedChanged
        If btnGrafico.Checked Then
            If ctrGrafici Is Nothing Then
                ctrGrafici = New ctrScheduleGrafici
                ctrGrafici.Dock = DockStyle.Fill
                Me.PanelGrafico.Controls.Add(ctrGrafici)
            End If
            GraficiAggiorna()
            PanelGrafico.BringToFront()

        End If

        PanelGrafico.Visible = btnGrafico.Checked

    End Sub

    ''' <summary>
    ''' Stays Nothing until the chart button is first checked. GraficiAggiorna does nothing while it
    ''' is Nothing.
    ''' </summary>
    Dim ctrGrafici As ctrScheduleGrafici

    ''' <summary>
    ''' Hands the visible hour values to the chart control as six lists. Non-numeric text such as
    ''' OFF, EXT or blank becomes 0. The lists are filled by position: the Select Case sends each
    ''' cell to the first list whose flag is still False, and the flags are updated only after a
    ''' whole row. So the first visible row fills list1, the second list2, and so on. With Mostra's
    ''' block order, list3 gets the V row, list4 the T row, list5 the G row and list6 the M row.
    ''' </summary>
    Private Sub GraficiAggiorna()

        On Error Resume Next

        If ctrGrafici Is Nothing Then Exit Sub

        Dim Hgrafico As Boolean
        Dim Cgrafico As Boolean
        Dim Ggrafico As Boolean
        Dim Mgrafico As Boolean
        Dim Tgrafico As Boolean
        Dim Vgrafico As Boolean

        Dim listH As New List(Of Double)
        Dim listC As New List(Of Double)
        Dim listQint As New List(Of Double)
        Dim listGint As New List(Of Double)
        Dim listIg As New List(Of Double)
        Dim listV As New List(Of Double)

        Dim val As Double
        For Row As Integer = 1 To gridOccupancy.RowCount
            If gridOccupancy.GetRowHidden(Row) Then
                Continue For
            End If

            For itday As Integer = 1 To gridOccupancy.ColCount

                If IsNumeric(gridOccupancy(Row, itday).Text) Then
                    val = gridOccupancy(Row, itday).Text
                Else
                    val = 0
                End If

                Select Case True

                    Case Not Hgrafico
                        listH.Add(val)
                    Case Not Cgrafico
                        listC.Add(val)
                    Case Not Ggrafico
                        listGint.Add(val)
                    Case Not Mgrafico
                        listIg.Add(val)
                    Case Not Tgrafico
                        listQint.Add(val)
                    Case Not Vgrafico
                        listV.Add(val)

                End Select

            Next
            Hgrafico = listH.Count > 0
            Cgrafico = listC.Count > 0
            Ggrafico = listGint.Count > 0
            Mgrafico = listIg.Count > 0
            Tgrafico = listQint.Count > 0
            Vgrafico = listV.Count > 0

        Next

        ctrGrafici.list1 = listH
        ctrGrafici.list2 = listC
        ctrGrafici.list3 = listGint
        ctrGrafici.list4 = listIg
        ctrGrafici.list5 = listQint
        ctrGrafici.list6 = listV

        ctrGrafici.New_Load()


    End Sub

    ''' <summary>
    ''' Keeps the charts in step after any cell edit finishes in the grid.
    ''' </summary>
    Private Sub gridOccupancy_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridOccupancy.CurrentCellEditingComplete
        GraficiAggiorna()

    End Sub
End Class
End Namespace
