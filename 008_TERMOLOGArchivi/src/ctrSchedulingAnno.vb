' Shows a year calendar as a Syncfusion grid of month blocks and lets the user assign scheduling
' profiles to days by drag and drop, then copy a profile fully or partly over a clicked date
' range. The layout lists built by InitForm and resettaGriglia feed FromDateTOrc, which every
' day-by-day walk uses to find a date's cell. Each cell's Tag holds the GUID of the scheduling
' that covers it, and SistemaScheduling rebuilds each scheduling's Dal/Al and Usato from those
' tags. New_Load repaints from the Scheduling collection and rebuilds DizioDate, which cell clicks
' need to resolve a clicked date. A copy runs in order: modo_copia or modo_copiaParziale sets the
' source, two clicks select a range, then ApplicaCopia or ApplicaCopiaParziale writes it and
' New_Load repaints.
Imports TERMOLOG.Archivi
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi
Public Class ctrSchedulingAnno
    ''' <summary>
    ''' Format of the DizioDate key, the grid row and column joined by a pipe, for example "5|10".
    ''' </summary>
    Const pChiave As String = "{0}|{1}"
    ''' <summary>
    ''' Weekday of the last clicked scheduled day, 1 for Monday through 7 for Sunday, or 0 when the
    ''' click did not resolve to a date in DizioDate.
    ''' </summary>
    Public Property DayOfWeek As Integer

    ''' <summary>
    ''' First and last day shown; every day-by-day loop walks from inizio and stops once the date
    ''' passes fine.
    ''' </summary>
    Public Property inizio As Date
    Public Property fine As Date

    ''' <summary>
    ''' Shared collection of schedulings; the Tag of a grid cell holds the GUID of one of its items.
    ''' </summary>
    Public Property Scheduling As clSchedulings
    Public Property GUIDScheduling As String
    ''' <summary>
    ''' Together with GUIDLOCALE and GUIDDIAGNOSI, picks which schedulings New_Load paints and which
    ''' SistemaScheduling may mark as unused.
    ''' </summary>
    Public Property GUIDZONA As String
    Public Property GUIDLOCALE As String
    Public Property GUIDDIAGNOSI As String = ""

    ''' <summary>
    ''' GUID of the scheduling chosen as copy source, taken from the current cell when a copy mode
    ''' is switched on; empty means no copy can be applied.
    ''' </summary>
    Private Property guidDaCopiare As String = ""
    Public Property giornoDaCopiare As Integer


    ''' <summary>
    ''' Per month in layout order: listar is the grid row of its first week, listac its first
    ''' column, listad the Monday-based column offset (0 to 6) of its day 1.
    ''' </summary>
    Private Property listar As New List(Of Integer)
    Private Property listac As New List(Of Integer)
    Private Property listad As New List(Of Integer)

    ''' <summary>
    ''' Maps a "row|col" key to the date shown in that cell, filled by New_Load only for days
    ''' covered by a painted scheduling, so clicks elsewhere find no entry.
    ''' </summary>
    Private Property DizioDate As New Dictionary(Of String, Date)

    Public Event Nuovo(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Modifica(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Sbianca(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The Boolean is True when copying ends (terminaCopia) and False after a copy has just been
    ''' applied.
    ''' </summary>
    Public Event CopiaTerminata(ByVal sender As Object, ByVal e As EventArgs, ByVal termina As Boolean)
    Public Event RegistraCopia(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Medium border drawn around the outer edge of the calendar.
    ''' </summary>
    Private Property bordo As GridBorder = New GridBorder(GridBorderStyle.Solid, System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), GridBorderWeight.Medium)
    ''' <summary>
    ''' Dates of the clicks in the current selection; gridAnno_CelleClick clears it when a third
    ''' click arrives, so it holds at most two dates after a click.
    ''' </summary>
    Private Property ListaClic As New List(Of Date)


    ''' <summary>
    ''' First clicked date, or the current time when nothing has been clicked.
    ''' </summary>
    Public ReadOnly Property Giorno As Date
        Get
            If ListaClic.Count > 0 Then
                Return ListaClic(0)
            Else
                Return Now
            End If
        End Get
    End Property

    ''' <summary>
    ''' Last clicked date, or the current time when nothing has been clicked.
    ''' </summary>
    Public ReadOnly Property UltimoGiornoSelezionato As Date
        Get
            If ListaClic.Count > 0 Then
                Return ListaClic(ListaClic.Count - 1)
            Else
                Return Now
            End If
        End Get
    End Property

    Public ReadOnly Property HoGiorno As Boolean
        Get
            Return ListaClic.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Full copy mode; while set, the second click of a range applies ApplicaCopia.
    ''' </summary>
    Private Property pModoCopia As Boolean
    Private Property pModoCopiaParziale As Boolean
    ''' <summary>
    ''' Which calculation list a partial copy replaces, read by ApplicaCopiaParziale as cosaCopio.
    ''' </summary>
    Private Property pCosaCopiaParziale As Byte
    ''' <summary>
    ''' When True, New_Load keeps the copy modes on so the user can copy again without reselecting a
    ''' source.
    ''' </summary>
    Public continuaacopiare As Boolean = False
    ''' <summary>
    ''' Colour given to the first clone of a partial copy and reused for later clones while
    ''' mantieniColore stays True; terminaCopia, or New_Load with continuaacopiare False, clears it.
    ''' </summary>
    Private coloreCopia As System.Drawing.Color
    Private mantieniColore As Boolean = False

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    ''' <summary>
    ''' A selection change with the reason value 7 ends any copy in progress.
    ''' </summary>
    Private Sub gridAnno_SelectionChanged(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangedEventArgs) Handles gridAnno.SelectionChanged
        On Error Resume Next
        ' seleziona sets the grid Tag to "A" while it rebuilds the selection, so its own changes
        ' do not end the copy.
        If gridAnno.Tag <> "" Then Exit Sub
        If e.Reason = CType(7, GridSelectionReason) Then
            terminaCopia()
        End If
    End Sub

    Sub terminaCopia()
        pModoCopia = False
        pModoCopiaParziale = False
        ListaClic.Clear()
        mantieniColore = False
        RaiseEvent CopiaTerminata(Me, New EventArgs(), True)
    End Sub

    ''' <summary>
    ''' Refuses to activate cells whose text is not a number (month names, weekday letters, blank
    ''' cells), so only day cells can become current.
    ''' </summary>
    Private Sub gridAnno_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridAnno.CurrentCellActivating
        On Error Resume Next
        If Not IsNumeric(gridAnno(e.RowIndex, e.ColIndex).Text) Then
            gridAnno.Selections.Clear()
            e.Cancel = True
            gridAnno.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Paints the current cell with the selection colour, which InitForm sets to black.
    ''' </summary>
    Private Sub gridControl1_CellDrawn(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridDrawCellEventArgs) Handles gridAnno.CellDrawn
        Dim CurCell As GridCurrentCell = gridAnno.CurrentCell

        If e.RowIndex = CurCell.RowIndex AndAlso e.ColIndex = CurCell.ColIndex Then
            Using devCurCellBrush As New SolidBrush(gridAnno.AlphaBlendSelectionColor)
                e.Graphics.FillRectangle(devCurCellBrush, e.Bounds)
            End Using
        End If
    End Sub

    'Gestisce il drop del nodo sulla griglia
    Private Sub gridAnno_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles gridAnno.DragDrop
        ' Errors in the drop are skipped, so a drop on an invalid spot still reaches the
        ' recalculation and the Aggiorna event at the end.
        On Error Resume Next
        ' The drop point comes in screen coordinates; subtracting the grid's screen origin gives a
        ' client point for PointToRowCol.
        Dim cellBounds As Rectangle = gridAnno.RectangleToScreen(gridAnno.ClientRectangle)


        gridAnno.BeginUpdate()
        Dim pt As Point = New Point(e.X - cellBounds.Left, e.Y - cellBounds.Top)
        Dim nR, nC As Integer
        gridAnno.PointToRowCol(pt, nR, nC)
        gridAnno.CurrentCell.Activate(nR, nC)
        gridAnno.CurrentCell.SetPositionNoActivate(nR, nC)
        gridAnno.EndUpdate()

        ' A tree node's Name is taken as the GUID of the scheduling to apply; other dropped data
        ' leaves the cells untouched.
        Dim Node As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")
        If Node IsNot Nothing Then
            Dim chiaveNodo As String = Node.Name 'si fa dare la chiave
            Dim tr As GridRangeInfoList = New GridRangeInfoList()
            ' The target cells are the current selection, not only the cell under the pointer.
            gridAnno.Selections.GetSelectedRanges(tr, True)
            Dim shh As TERMOLOG.Archivi.DIAGNOSI.clScheduling = Scheduling.Find(chiaveNodo)
            If shh IsNot Nothing Then
                shh.Usato = True
                gridAnno.BeginUpdate()
                For Each n As GridRangeInfo In tr
                    Dim d11R As Integer = n.Top
                    Dim d11C As Integer = n.Bottom
                    For RR = d11R To d11C


                        Dim d22R As Integer = n.Left
                        Dim d22C As Integer = n.Right
                        For CC = d22R To d22C
                            ' Row 0 and column 0 are the grid headers and are skipped.
                            If RR <> 0 AndAlso CC <> 0 Then
                                ' Only cells with text (day numbers) whose Tag is either unset or
                                ' non-empty receive the scheduling.
                                If ((gridAnno(RR, CC).Tag Is Nothing) OrElse (gridAnno(RR, CC).Tag.ToString <> "")) AndAlso gridAnno(RR, CC).Text <> "" Then


                                    gridAnno(RR, CC).Tag = chiaveNodo
                                    gridAnno(RR, CC).CellTipText = shh.Name
                                    gridAnno(RR, CC).BackColor = shh.Colore
                                End If
                            End If
                        Next
                    Next
                Next
                gridAnno.EndUpdate()

            End If
        End If
        ' Rebuilds Dal/Al of every scheduling from the new cell tags before listeners are told to
        ' refresh.
        SistemaScheduling()
        RaiseEvent Aggiorna(Me, New EventArgs())

        Modificato = True
        gridAnno.Refresh()
    End Sub

    ''' <summary>
    ''' Accepts any drag so that DragDrop is raised.
    ''' </summary>
    Private Sub gridAnno_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles gridAnno.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub gridAnno_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles gridAnno.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Handles a day click: records the date, extends the two-click selection, and either applies a
    ''' pending copy or raises Modifica for a plain click.
    ''' </summary>
    Private Sub gridAnno_CelleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridAnno.CellClick
        On Error Resume Next
        gridAnno.Refresh()
        ' The current cell's Tag gives the scheduling GUID; it is Nothing or empty for an
        ' unassigned day.
        GUIDScheduling = gridAnno(gridAnno.CurrentCell.RowIndex, gridAnno.CurrentCell.ColIndex).Tag
        ' 0 stays when the cell does not resolve to a date in DizioDate.
        DayOfWeek = 0
        If IsNumeric(gridAnno(gridAnno.CurrentCell.RowIndex, gridAnno.CurrentCell.ColIndex).Text) Then
            Dim chiave As String = String.Format(pChiave, gridAnno.CurrentCell.RowIndex.ToString(), gridAnno.CurrentCell.ColIndex.ToString())
            If DizioDate.ContainsKey(chiave) Then
                ' .NET numbers Sunday as 0; it is turned into 7 so the week runs 1 (Monday) to 7
                ' (Sunday).
                DayOfWeek = DizioDate(chiave).DayOfWeek
                If DayOfWeek = 0 Then
                    DayOfWeek = 7
                End If
                ' A third click starts a new pair: the list is emptied before adding, so it holds
                ' one date again.
                If ListaClic.Count > 1 Then
                    ListaClic.Clear()
                End If
                ListaClic.Add(DizioDate(chiave))
                ' The Shift test comes before the partial-copy test, so a shifted second click
                ' only highlights the range without applying a partial copy.
                If pModoCopia Or (ModifierKeys = Keys.Shift AndAlso ListaClic.Count = 2) Then
                    seleziona()
                    ' A copy is applied only on the second click; the first click only marks the
                    ' start of the range.
                    If pModoCopia AndAlso ListaClic.Count = 2 Then
                        ApplicaCopia()
                        New_Load()
                    End If
                Else
                    ' Partial copy follows the same two-click rule as the full copy.
                    If pModoCopiaParziale Then
                        seleziona()
                        If pModoCopiaParziale AndAlso ListaClic.Count = 2 Then
                            ApplicaCopiaParziale(pCosaCopiaParziale)
                            New_Load()
                        End If
                    Else
                        ' fromRCtoDate resolves only cells that carry a scheduling tag, otherwise
                        ' it returns the default date.
                        giornoSelezionato = fromRCtoDate(gridAnno.CurrentCell.RowIndex, gridAnno.CurrentCell.ColIndex)
                        RaiseEvent Modifica(Me, New EventArgs())
                    End If
                End If
            End If
        Else
            ' A click on a header or blank cell raises Sbianca.
            RaiseEvent Sbianca(Me, New EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Makes one clone of the source scheduling, gives each of its calculation lists the presences
    ''' of the day chosen by indexSelezione, and tags every selected day cell with the clone's GUID.
    ''' </summary>
    Private Sub ApplicaCopia()
        On Error Resume Next
        Dim primo As Boolean
        Dim r1 As Integer = -1
        Dim c1 As Integer
        If guidDaCopiare <> "" Then

            Dim gr As GridRangeInfoList = New GridRangeInfoList()
            gridAnno.Selections.GetSelectedRanges(gr, True)
            ' The source is looked up by the GUID saved when copy mode was switched on; if it is
            ' missing, nothing is written but the events still fire.
            Dim ptSrc As TERMOLOG.Archivi.DIAGNOSI.clScheduling = Scheduling.Find(guidDaCopiare)
            If ptSrc IsNot Nothing Then
                primo = True

                gridAnno.BeginUpdate()

                Dim sg As TERMOLOG.Archivi.DIAGNOSI.clScheduling = Scheduling.Find(guidDaCopiare)
                Dim s1 As TERMOLOG.Archivi.DIAGNOSI.clScheduling
                ' The clone gets a new GUID and becomes its own GUIDMadre, so it is not tied to
                ' the source.
                s1 = ptSrc.Clone()
                s1.GUID = Guid.NewGuid().ToString()
                s1.GUIDMadre = s1.GUID
                ' Lists are rebuilt through sistemaClone from the source's lists, so each of the
                ' six lists repeats one day's 24 entries on every day.
                s1.ListaCalcolo(0) = sistemaClone(ptSrc.ListaCalcolo(0).Clone, indexSelezione)
                s1.ListaCalcolo(1) = sistemaClone(ptSrc.ListaCalcolo(1).Clone, indexSelezione)
                s1.ListaCalcolo(3) = sistemaClone(ptSrc.ListaCalcolo(3).Clone, indexSelezione)
                s1.ListaCalcolo(2) = sistemaClone(ptSrc.ListaCalcolo(2).Clone, indexSelezione)
                s1.ListaCalcolo(4) = sistemaClone(ptSrc.ListaCalcolo(4).Clone, indexSelezione)
                s1.ListaCalcolo(5) = sistemaClone(ptSrc.ListaCalcolo(5).Clone, indexSelezione)

                ' The clone takes the next free colour from the collection.
                s1.Colore = Scheduling.ProssimoColore
                Dim iniziale As Boolean = True
                For Each n As GridRangeInfo In gr
                    Dim d11R As Integer = n.Top
                    Dim d11C As Integer = n.Bottom
                    For RR = d11R To d11C
                        Dim d22R As Integer = n.Left
                        Dim d22C As Integer = n.Right
                        For CC = d22R To d22C
                            If RR <> 0 AndAlso CC <> 0 Then
                                ' Same cell filter as the drop: text present and Tag unset or
                                ' non-empty.
                                If ((gridAnno(RR, CC).Tag Is Nothing) OrElse (gridAnno(RR, CC).Tag.ToString <> "")) AndAlso gridAnno(RR, CC).Text <> "" Then
                                    If iniziale Then
                                        s1.Dal = fromRCtoDate(RR, CC)
                                    End If
                                    s1.Al = fromRCtoDate(RR, CC)
                                    gridAnno(RR, CC).Tag = s1.GUID
                                    If r1 = -1 Then
                                        r1 = RR
                                        c1 = CC
                                    End If
                                End If
                            End If
                        Next
                    Next
                Next
                ' Dal and Al set in the loop are provisional; SistemaScheduling below recomputes
                ' them from the tags.
                Scheduling.Add(s1)
                gridAnno.EndUpdate()
            End If
        End If
        gridAnno.Selections.Clear()


        ' Besides fixing Dal/Al, this marks schedulings left without any cell as unused.
        SistemaScheduling()

        Modificato = True
        ' False tells listeners that a copy was applied, unlike terminaCopia which passes True.
        RaiseEvent CopiaTerminata(Me, New EventArgs(), False)
        RaiseEvent RegistraCopia(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' For each scheduling already present in the selected cells, makes one clone whose list chosen
    ''' by cosaCopio is replaced with the source's list for the indexSelezione day, then retags
    ''' those cells to the clone.
    ''' </summary>
    Private Sub ApplicaCopiaParziale(cosaCopio As Byte)
        On Error Resume Next
        Dim primo As Boolean
        Dim r1 As Integer = -1
        Dim c1 As Integer
        If guidDaCopiare <> "" Then

            Dim gr As GridRangeInfoList = New GridRangeInfoList()
            gridAnno.Selections.GetSelectedRanges(gr, True)
            Dim ptSrc As TERMOLOG.Archivi.DIAGNOSI.clScheduling = Scheduling.Find(guidDaCopiare)
            If ptSrc IsNot Nothing Then
                primo = True

                gridAnno.BeginUpdate()
                Dim sg As TERMOLOG.Archivi.DIAGNOSI.clScheduling = Scheduling.Find(guidDaCopiare)

                Dim listaguid As Dictionary(Of String, String) = New Dictionary(Of String, String)()

                Dim s1 As TERMOLOG.Archivi.DIAGNOSI.clScheduling
                For Each n As GridRangeInfo In gr
                    Dim d11R As Integer = n.Top
                    Dim d11C As Integer = n.Bottom
                    For RR = d11R To d11C
                        Dim d22R As Integer = n.Left
                        Dim d22C As Integer = n.Right
                        For CC = d22R To d22C
                            If RR <> 0 AndAlso CC <> 0 Then
                                ' Unlike the full copy, only cells that already carry a scheduling
                                ' are touched.
                                If (gridAnno(RR, CC).Tag IsNot Nothing) AndAlso (gridAnno(RR, CC).Tag.ToString <> "") AndAlso gridAnno(RR, CC).Text <> "" Then
                                    ' listaguid maps an original GUID to its clone, so all
                                    ' selected cells of one original share a single clone, whose
                                    ' Al moves to the latest cell visited.
                                    If listaguid.ContainsKey(gridAnno(RR, CC).Tag) Then
                                        gridAnno(RR, CC).Tag = listaguid(gridAnno(RR, CC).Tag)
                                        s1.Al = fromRCtoDate(RR, CC)
                                    Else
                                        ' The clone starts from the scheduling already in the
                                        ' cell, not from the source, so its other lists stay as
                                        ' they were.
                                        s1 = Scheduling.Find(gridAnno(RR, CC).Tag).Clone()
                                        s1.GUID = Guid.NewGuid().ToString()
                                        s1.GUIDMadre = s1.GUID
                                        ' cosaCopio maps to list indices 0→0, 1→1, 2→3, 3→2, 4→4,
                                        ' 5→5; other values change no list.
                                        Select Case cosaCopio
                                            Case 0
                                                s1.ListaCalcolo(0) = sistemaClone(ptSrc.ListaCalcolo(0).Clone, indexSelezione)
                                            Case 1
                                                s1.ListaCalcolo(1) = sistemaClone(ptSrc.ListaCalcolo(1).Clone, indexSelezione)
                                            Case 2
                                                s1.ListaCalcolo(3) = sistemaClone(ptSrc.ListaCalcolo(3).Clone, indexSelezione)
                                            Case 3
                                                s1.ListaCalcolo(2) = sistemaClone(ptSrc.ListaCalcolo(2).Clone, indexSelezione)
                                            Case 4
                                                s1.ListaCalcolo(4) = sistemaClone(ptSrc.ListaCalcolo(4).Clone, indexSelezione)
                                            Case 5
                                                s1.ListaCalcolo(5) = sistemaClone(ptSrc.ListaCalcolo(5).Clone, indexSelezione)
                                        End Select

                                        s1.Dal = fromRCtoDate(RR, CC)
                                        s1.Al = s1.Dal

                                        s1.Colore = Scheduling.ProssimoColore
                                        ' The first clone of the copy session keeps its new
                                        ' colour; later clones, in this call or later calls while
                                        ' copying continues, reuse it.
                                        If Not mantieniColore Then
                                            mantieniColore = True
                                            coloreCopia = s1.Colore
                                        Else
                                            s1.Colore = coloreCopia
                                        End If

                                        ' Registered before retagging so that later cells of the
                                        ' same original find the clone.
                                        listaguid.Add(gridAnno(RR, CC).Tag, s1.GUID)
                                        Scheduling.Add(s1)
                                        gridAnno(RR, CC).Tag = s1.GUID
                                    End If
                                    If r1 = -1 Then
                                        r1 = RR
                                        c1 = CC
                                    End If
                                End If
                            End If
                        Next
                    Next
                Next

                gridAnno.EndUpdate()
            End If
        End If
        gridAnno.Selections.Clear()


        SistemaScheduling()

        Modificato = True
        RaiseEvent CopiaTerminata(Me, New EventArgs(), False)
        RaiseEvent RegistraCopia(Me, New EventArgs())
    End Sub


    ''' <summary>
    ''' Fills every 24-entry block of the presence list with clones of one day's 24 entries and
    ''' renumbers Giorno 1, 2, 3 and so on per block; the object passed in is changed and returned.
    ''' </summary>
    Private Function sistemaClone(ByVal schedulingCalcolo As TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo, ByVal c As Integer) As TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo
        Dim presentiinquestoGiorno As List(Of clSchedulingPresenza) = New List(Of clSchedulingPresenza)
        Dim cont, iniziog, finiscog As Integer
        cont = 0
        ' Reduces c to a day 1..7 by counting and wrapping after 7; for c = 9 the count reaches 7,
        ' wraps to 1, ends at 2.
        For i As Integer = 0 To c - 1
            cont += 1
            If cont > 7 Then
                cont = 1
            End If
        Next
        ' Day cont occupies entries (cont-1)*24 to (cont-1)*24+23; for cont = 2 that is entries 24
        ' to 47.
        iniziog = (cont - 1) * 24
        finiscog = (cont - 1) * 24 + 23
        For i As Integer = iniziog To finiscog
            presentiinquestoGiorno.Add(schedulingCalcolo.Presenze(i).Clone)
        Next
        Dim attuale As Byte = 1
        Dim cont2 As Integer = 0
        ' Each pass copies the next entry of the chosen day; after entry 23 the index goes back to
        ' 0 and Giorno goes up by one.
        For i As Integer = 0 To schedulingCalcolo.Presenze.Count - 1
            schedulingCalcolo.Presenze(i) = presentiinquestoGiorno.Item(cont2).Clone
            schedulingCalcolo.Presenze(i).Giorno = attuale
            If cont2 = 23 Then
                cont2 = 0
                attuale += 1
            Else
                cont2 += 1
            End If
        Next
        Return schedulingCalcolo
    End Function


    ''' <summary>
    ''' Finds the date shown in a cell by walking from inizio to fine and mapping each date through
    ''' FromDateTOrc; only cells carrying a non-empty Tag match.
    ''' </summary>
    Private Function fromRCtoDate(ByVal r2 As Integer, ByVal c2 As Integer) As Date
        Dim DataAttuale As Date = inizio
        Dim r1, c1 As Integer
        Do While True
            FromDateTOrc(DataAttuale, r1, c1)
            If gridAnno(r1, c1).Tag IsNot Nothing Then
                If gridAnno(r1, c1).Tag.ToString <> "" Then
                    If r1 = r2 And c1 = c2 Then
                        Return DataAttuale
                    End If
                End If
            End If
            DataAttuale = DateAdd(DateInterval.Day, 1, DataAttuale)
            If DataAttuale > fine Then
                Exit Do
            End If
        Loop
        ' Nothing gives the default Date value when no tagged day is at that cell.
        Return Nothing
    End Function

    ''' <summary>
    ''' Paints one scheduling onto the calendar: each day cell between its Dal and Al gets its GUID,
    ''' name and colour, provided the scheduling is marked Usato.
    ''' </summary>
    Public Sub RicopiaSchedulingSuCalendario(ByVal sche As TERMOLOG.Archivi.DIAGNOSI.clScheduling)
        On Error Resume Next
        gridAnno.BeginUpdate()
        Dim r1, c1 As Integer
        Dim DataAttuale As Date = inizio
        Do While True
            FromDateTOrc(DataAttuale, r1, c1)
            If IsNumeric(gridAnno(r1, c1).Text) Then
                ' Dal and Al are both inclusive.
                If sche.Usato AndAlso sche.Dal <= DataAttuale AndAlso Not (sche.Al < DataAttuale) Then

                    gridAnno(r1, c1).Tag = sche.GUID
                    gridAnno(r1, c1).CellTipText = sche.Name
                    gridAnno(r1, c1).BackColor = sche.Colore
                End If
            End If
            DataAttuale = DateAdd(DateInterval.Day, 1, DataAttuale)
            If DataAttuale > fine Then
                Exit Do
            End If
        Loop
        gridAnno.EndUpdate()
    End Sub

    ''' <summary>
    ''' Removes every assignment from the grid: tagged day cells get an empty Tag, no tip and a
    ''' white background; the Scheduling collection is not changed.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next
        gridAnno.BeginUpdate()
        Dim r1, c1 As Integer
        Dim DataAttuale As Date = inizio
        Do While True
            FromDateTOrc(DataAttuale, r1, c1)
            If gridAnno(r1, c1).Tag IsNot Nothing Then
                If gridAnno(r1, c1).Tag.ToString <> "" Then
                    gridAnno(r1, c1).Tag = ""
                    gridAnno(r1, c1).CellTipText = ""
                    gridAnno(r1, c1).BackColor = Color.White
                End If
            End If
            DataAttuale = DateAdd(DateInterval.Day, 1, DataAttuale)
            If DataAttuale > fine Then
                Exit Do
            End If
        Loop
        gridAnno.EndUpdate()
    End Sub


    ''' <summary>
    ''' Makes the first tagged day from inizio the current cell and runs the click handler on it, as
    ''' if the user had clicked it.
    ''' </summary>
    Public Sub SelezionaGiorno()
        On Error Resume Next
        gridAnno.BeginUpdate()
        Dim r1, c1 As Integer
        Dim DataAttuale As Date = inizio
        Do While True
            FromDateTOrc(DataAttuale, r1, c1)
            If gridAnno(r1, c1).Tag IsNot Nothing Then
                If gridAnno(r1, c1).Tag.ToString <> "" Then
                    gridAnno.CurrentCell.MoveTo(r1, c1)
                    ' The handler ignores its event arguments, so Nothing can be passed.
                    gridAnno_CelleClick(gridAnno, Nothing)
                    Exit Do
                End If
            End If
            DataAttuale = DateAdd(DateInterval.Day, 1, DataAttuale)
            If DataAttuale > fine Then
                Exit Do
            End If
        Loop
        gridAnno.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds Dal/Al of the schedulings from the cell tags: walking day by day, each run of one
    ''' GUID becomes one period; a GUID seen again after a different one gets a clone for the new
    ''' run, and unseen schedulings of this zone lose Usato.
    ''' </summary>
    Public Sub SistemaScheduling()
        If Scheduling Is Nothing Then
            Exit Sub
        End If
        On Error Resume Next
        Dim r1, c1 As Integer
        Dim DataAttuale As Date
        Dim ultimaGuid As String = ""

        'Questa è la chiave dei nuovi da aggiungere
        Dim listaguid As List(Of String) = New List(Of String)

        'Questa è la lista delle date di inizio
        Dim listaInizio As List(Of Date) = New List(Of Date)

        'Questa è la lista delle date di fine
        Dim listafine As List(Of Date) = New List(Of Date)

        'metto tutti a non visti
        For i As Integer = 0 To Scheduling.Count - 1
            Scheduling(i).Vista = False
        Next

        ' Untagged days do not end a run, so a GUID on days 1-5 and again on 10-12 with nothing
        ' between yields a single period 1 to 12.
        DataAttuale = inizio
        Do While True
            FromDateTOrc(DataAttuale, r1, c1)

            If gridAnno(r1, c1).Tag IsNot Nothing Then
                If gridAnno(r1, c1).Tag.ToString <> "" Then
                    ' A new run starts only when the tag differs from the last tag seen.
                    If ultimaGuid <> gridAnno(r1, c1).Tag.ToString Then
                        ultimaGuid = gridAnno(r1, c1).Tag.ToString
                        listaguid.Add(ultimaGuid)
                        listaInizio.Add(DataAttuale)
                        listafine.Add(DataAttuale)
                    Else
                        listafine(listafine.Count - 1) = DataAttuale
                    End If
                End If
            End If
            DataAttuale = DateAdd(DateInterval.Day, 1, DataAttuale)
            If DataAttuale > fine Then
                Exit Do
            End If
        Loop

        'qui ho la lista GUID della pagina con le date

        Dim c As String
        Dim obj As TERMOLOG.Archivi.DIAGNOSI.clScheduling
        ' Runs are handled in date order; Vista marks a scheduling already given an earlier run.
        For i As Integer = 0 To listaguid.Count - 1
            c = listaguid(i)
            obj = Scheduling.Find(c)

            If obj IsNot Nothing Then
                ' With tags A A B A, the third run finds A already seen and gets a clone with a
                ' new GUID holding only that run.
                If obj.Vista Then
                    Dim obj2 As TERMOLOG.Archivi.DIAGNOSI.clScheduling
                    obj2 = obj.Clone()
                    obj2.GUID = Guid.NewGuid().ToString()
                    obj2.Vista = True
                    Scheduling.Add(obj2)
                    obj = obj2
                End If
                obj.Usato = True
                obj.Dal = listaInizio(i)
                obj.Al = listafine(i)
                obj.Vista = True
            End If
        Next


        'qui vado a rimuovere
        Dim lr As New List(Of String)
        ' Schedulings of this zone, diagnosis and locale that got no run are only marked unused,
        ' not removed from the collection.
        For i As Integer = 0 To Scheduling.Count - 1
            If Scheduling(i).GUIDZONA = GUIDZONA And Scheduling(i).GUIDDIAGNOSI = GUIDDIAGNOSI And Scheduling(i).GUIDLOCALE = GUIDLOCALE Then
                If Not Scheduling(i).Vista Then
                    lr.Add(Scheduling(i).GUID)
                End If
            End If
        Next
        If lr.Count > 0 Then
            For i As Integer = 0 To lr.Count - 1
                Scheduling.Find(lr(i)).Usato = False
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the calendar layout for the current inizio and fine: clears the cells and the
    ''' layout lists, writes the weekday letters, month headers and day numbers, and trims the row
    ''' count.
    ''' </summary>
    Public Sub resettaGriglia()
        listar.Clear()
        listac.Clear()
        listad.Clear()
        gridAnno.BeginUpdate()
        ' The layout lists must be rebuilt before FromDateTOrc is used again, since it reads them
        ' by month.
        gridAnno.Model.ClearCells(GridRangeInfo.Cells(1, 1, gridAnno.RowCount, gridAnno.ColCount), True)
        Dim r1 As Integer = 1
        Dim c1 As Integer = 1
        Dim cont As Date = inizio


        r1 = 2
        Dim numCol As Integer = 6

        ' Six months per band of rows, seven columns each, for 42 columns.
        gridAnno.ColCount = numCol * 7
        gridAnno.RowCount = 20


        ' Column widths depend on ColCount, so they are set after it.
        SistemaColonne()

        ' Two bands of months; weekday letters go on rows 2 and 10, one row under each band's
        ' month headers.
        For i As Integer = 1 To 2
            For y As Integer = 1 To numCol
                gridAnno.Item(r1, c1).Text = My.Resources.lun.Substring(0, 1)
                gridAnno(r1, c1 + 1).Text = My.Resources.mar.Substring(0, 1)
                gridAnno(r1, c1 + 2).Text = My.Resources.mer.Substring(0, 1)
                gridAnno(r1, c1 + 3).Text = My.Resources.gio.Substring(0, 1)
                gridAnno(r1, c1 + 4).Text = My.Resources.ven.Substring(0, 1)
                gridAnno(r1, c1 + 5).Text = My.Resources.sab.Substring(0, 1)
                gridAnno(r1, c1 + 6).Text = My.Resources.dom.Substring(0, 1)
                c1 += 7
            Next
            c1 = 1
            r1 += 8
        Next
        gridAnno.BaseStylesMap("Standard").StyleInfo.BackColor = Color.White
        gridAnno.BaseStylesMap("Standard").StyleInfo.CellType = GridCellTypeName.Static
        gridAnno.BaseStylesMap("Standard").StyleInfo.HorizontalAlignment = GridHorizontalAlignment.Right
        gridAnno.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle

        ' Month headers start at row 1; each spans its seven columns as one covered cell.
        r1 = 1
        c1 = 1
        Do
            If r1 = 1 Then
                gridAnno.Item(r1, c1).Borders.Top = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            End If
            gridAnno.Item(r1, c1).Text = MonthName(cont.Month, False).ToUpper
            gridAnno.Item(r1, c1).BackColor = Color.WhiteSmoke

            gridAnno.CoveredRanges.Add(GridRangeInfo.Cells(r1, c1, r1, c1 + 6))
            ' Weeks start two rows under the header: row 3 for the first band, row 11 for the
            ' second.
            listar.Add(IIf(r1 = 1, 3, r1 + 2))
            listac.Add(c1)
            Dim dt As String = String.Format("1/{0}/{1}", cont.Month.ToString, cont.Year.ToString)
            Dim d As Date = New Date(cont.Year, cont.Month, 1)
            ' Monday-based offset of day 1: DayOfWeek - 1, with Sunday's -1 turned into 6; a month
            ' starting on a Thursday gets 3.
            listad.Add(d.DayOfWeek - 1)
            If listad(listad.Count - 1) < 0 Then
                listad(listad.Count - 1) = 6
            End If
            cont = DateAdd(DateInterval.Month, 1, cont)
            c1 += 7
            ' After six months the next month goes to a new band eight rows lower.
            If c1 > gridAnno.ColCount Then
                r1 += 8
                c1 = 1
            End If

            If cont > fine Then
                Exit Do
            End If
        Loop


        ' Writes each day number where FromDateTOrc places it and tracks the lowest row used.
        cont = inizio
        Dim altezzaMatrice As Integer = 0
        Do
            FromDateTOrc(cont, r1, c1)
            gridAnno(r1, c1).Text = cont.Day.ToString
            altezzaMatrice = Math.Max(altezzaMatrice, r1)

            cont = DateAdd(DateInterval.Day, 1, cont)

            If cont > fine Then
                Exit Do
            End If
        Loop

        ' The row count shrinks to the last row holding a day.
        gridAnno.RowCount = altezzaMatrice

        gridAnno.EndUpdate()

    End Sub


    ''' <summary>
    ''' Splits the grid width evenly over the columns; if rounding makes the total too wide, the
    ''' first columns lose one pixel each until it fits.
    ''' </summary>
    Public Sub SistemaColonne()
        On Error Resume Next

        ' The division rounds to the nearest integer: 400 pixels over 42 columns gives 10.
        Dim w As Integer = (gridAnno.Width) / gridAnno.ColCount

        Dim w1 As Integer
        For i As Integer = 1 To gridAnno.ColCount
            gridAnno.ColWidths(i) = w
        Next

        ' For the example, 42 × 10 = 420 is 20 too wide, so columns 1 to 20 become 9 pixels and
        ' the total is 400.
        w1 = gridAnno.ColCount * w
        If w1 > gridAnno.Width Then
            For i As Integer = 1 To w1 - gridAnno.Width
                gridAnno.ColWidths(i) -= 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sets up the grid look and the first layout; it also builds the layout lists used by
    ''' FromDateTOrc and the borders bordo1 to bordo6 used by New_Load, so it must run before
    ''' either.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        PanelNoSchedule.Dock = DockStyle.Fill
        ' Default range of one calendar year; callers may change inizio and fine and then call
        ' resettaGriglia.
        inizio = New Date(2015, 1, 1)
        fine = New Date(2015, 12, 31)
        Griglia.initGriglia(gridAnno, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        gridAnno.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        gridAnno.Font = New System.Drawing.Font("Segoe UI", 8.0!, FontStyle.Regular)
        gridAnno.DefaultRowHeight = 20
        gridAnno.Dock = DockStyle.Fill

        gridAnno.ListBoxSelectionMode = SelectionMode.None
        gridAnno.AlphaBlendSelectionColor = Color.Black
        gridAnno.AllowDrop = True

        gridAnno.BeginUpdate()
        Dim r1 As Integer = 1
        Dim c1 As Integer = 1
        Dim cont As Date = inizio


        r1 = 2
        Dim numCol As Integer = 6


        gridAnno.ColCount = numCol * 7
        ' Temporary row count, large enough for the layout; it is trimmed once the last day row is
        ' known.
        gridAnno.RowCount = 100

        For tr As Integer = 1 To gridAnno.ColCount - 1
            Me.gridAnno.ColWidths(tr) = (gridAnno.Width) / gridAnno.ColCount
        Next tr

        For i As Integer = 1 To 2
            For y As Integer = 1 To numCol
                gridAnno.ColStyles(y).VerticalAlignment = GridVerticalAlignment.Middle
                gridAnno.ColStyles(y).CellType = GridCellTypeName.Static
                gridAnno(r1, c1).Text = My.Resources.lun.Substring(0, 1)
                gridAnno(r1, c1 + 1).Text = My.Resources.mar.Substring(0, 1)
                gridAnno(r1, c1 + 2).Text = My.Resources.mer.Substring(0, 1)
                gridAnno(r1, c1 + 3).Text = My.Resources.gio.Substring(0, 1)
                gridAnno(r1, c1 + 4).Text = My.Resources.ven.Substring(0, 1)
                gridAnno(r1, c1 + 5).Text = My.Resources.sab.Substring(0, 1)
                gridAnno(r1, c1 + 6).Text = My.Resources.dom.Substring(0, 1)
                gridAnno.RowStyles(r1).CellType = GridCellTypeName.Static
                gridAnno.RowStyles(r1).HorizontalAlignment = GridHorizontalAlignment.Right
                c1 += 7
            Next
            c1 = 1
            r1 += 8
        Next


        r1 = 1
        c1 = 1
        ' Same month layout as resettaGriglia, also setting alignment and static cell type on the
        ' header cells.
        Do
            If r1 = 1 Then
                gridAnno.Item(r1, c1).Borders.Top = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            End If
            gridAnno.Item(r1, c1).Text = MonthName(cont.Month, False).ToUpper
            gridAnno.Item(r1, c1).BackColor = Color.WhiteSmoke
            gridAnno.Item(r1, c1).HorizontalAlignment = GridHorizontalAlignment.Right
            gridAnno.Item(r1, c1).CellType = GridCellTypeName.Static
            gridAnno.CoveredRanges.Add(GridRangeInfo.Cells(r1, c1, r1, c1 + 6))
            listar.Add(IIf(r1 = 1, 3, r1 + 2))
            listac.Add(c1)
            Dim dt As String = String.Format("1/{0}/{1}", cont.Month.ToString, cont.Year.ToString)
            Dim d As Date = New Date(cont.Year, cont.Month, 1)
            listad.Add(d.DayOfWeek - 1)
            If listad(listad.Count - 1) < 0 Then
                listad(listad.Count - 1) = 6
            End If
            cont = DateAdd(DateInterval.Month, 1, cont)
            c1 += 7
            If c1 > gridAnno.ColCount Then
                r1 += 8
                c1 = 1
            End If

            If cont > fine Then
                Exit Do
            End If
        Loop

        ' Day cells get a white background and a static cell type.
        cont = inizio
        Dim altezzaMatrice As Integer = 0
        Do
            FromDateTOrc(cont, r1, c1)
            gridAnno(r1, c1).Text = cont.Day.ToString
            gridAnno(r1, c1).HorizontalAlignment = GridHorizontalAlignment.Right
            gridAnno(r1, c1).BackColor = Color.White
            gridAnno(r1, c1).CellType = GridCellTypeName.Static
            altezzaMatrice = Math.Max(altezzaMatrice, r1)

            cont = DateAdd(DateInterval.Day, 1, cont)

            If cont > fine Then
                Exit Do
            End If
        Loop

        gridAnno.RowCount = altezzaMatrice


        ' Outer borders on the left, right and bottom edges of the used area.
        For i As Integer = 1 To altezzaMatrice

            gridAnno(i, 1).Borders.Left = bordo
            gridAnno(i, gridAnno.ColCount).Borders.Right = bordo
        Next
        For i As Integer = 1 To gridAnno.ColCount
            gridAnno(gridAnno.RowCount, i).Borders.Bottom = bordo
        Next

        For i As Integer = 1 To gridAnno.RowCount
            For y As Integer = 1 To gridAnno.ColCount
                If gridAnno(i, y).Text = "" Then
                    gridAnno(i, y).CellType = GridCellTypeName.Static
                End If
            Next
        Next
        ' The user cannot select cells directly; selections are made in code by seleziona.
        gridAnno.AllowSelection = GridSelectionFlags.None
        gridAnno.VScrollBehavior = CType(0, GridScrollbarMode)
        gridAnno.EndUpdate()

        Dim coloreNonDi As System.Drawing.Color = Color.FromArgb(32, 32, 32)

        ' Bottom borders of growing weight that New_Load draws under days to show a category.
        bordo1 = New GridBorder(GridBorderStyle.Solid, System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), CType(1, GridBorderWeight))
        bordo2 = New GridBorder(GridBorderStyle.Solid, coloreNonDi, GridBorderWeight.Medium)
        bordo3 = New GridBorder(GridBorderStyle.Solid, coloreNonDi, GridBorderWeight.Thick)
        bordo4 = New GridBorder(GridBorderStyle.Solid, coloreNonDi, CType(4, GridBorderWeight))
        bordo5 = New GridBorder(GridBorderStyle.Solid, coloreNonDi, CType(5, GridBorderWeight))
        bordo6 = New GridBorder(GridBorderStyle.Solid, coloreNonDi, CType(6, GridBorderWeight))

    End Sub


    ''' <summary>
    ''' Maps a date to its grid cell: the month gives the block's first-week row and first column,
    ''' the weekday gives the column offset, and the number of week wraps from day 1 gives the extra
    ''' rows.
    ''' </summary>
    Private Sub FromDateTOrc(ByVal data As Date, ByRef r As Integer, ByRef c As Integer)
        On Error Resume Next
        Dim c1 As Integer
        ' Month index relative to inizio's month, wrapping past December; a range starting in
        ' March puts January at index 10.
        c1 = data.Month - inizio.Month
        If c1 < 0 Then
            c1 = 12 + c1
        End If
        ' Errors are skipped, so a month beyond the layout lists leaves r and c with their
        ' incoming values.
        r = listar(c1)

        c = listac(c1)
        Dim scarto As Integer = c
        ' Monday-based column offset: Monday 0 to Sunday 6.
        If data.DayOfWeek = System.DayOfWeek.Sunday Then
            scarto = 6
        Else
            scarto = data.DayOfWeek - 1
        End If
        c += scarto
        ' Counts weekday positions from day 1; each time the position passes 7 the date moves to
        ' the next row. For a month starting on a Thursday (offset 3), day 5 wraps once and lands
        ' on the second week row.
        scarto = listad(c1) + 1
        For i As Integer = 1 To data.Day - 1
            scarto += 1
            If scarto > 7 Then
                scarto = 1
                r += 1

            End If
        Next

    End Sub

    ''' <summary>
    ''' Selects in the grid every day cell between the dates of each clicked pair, going forward or
    ''' backward depending on their order.
    ''' </summary>
    Private Sub seleziona()
        On Error Resume Next
        ' Marks the grid busy so the SelectionChanged handler ignores the changes made here.
        gridAnno.Tag = "A"
        gridAnno.BeginUpdate()
        gridAnno.Selections.Clear()
        Dim r As Integer
        Dim c As Integer
        Dim stap As Integer
        Dim Dataattuale, dataFine, dataInizio As Date
        ' Dates are taken in pairs; with one click the loop body does not run and the selection
        ' stays empty.
        For i As Integer = 0 To ListaClic.Count - 2 Step 2


            dataInizio = ListaClic(i)
            dataFine = ListaClic(i + 1)
            Dataattuale = dataInizio
            ' A pair clicked later-first is walked backwards, so the range is the same either way.
            If ListaClic(i) > ListaClic(i + 1) Then
                stap = -1
            Else
                stap = 1
            End If
            Do
                FromDateTOrc(Dataattuale, r, c)
                gridAnno.Selections.Add(GridRangeInfo.Cell(r, c))
                Dataattuale = DateAdd(DateInterval.Day, stap, Dataattuale)
                If (stap > 0 AndAlso Dataattuale > dataFine) OrElse (stap < 0 AndAlso Dataattuale < dataFine) Then
                    Exit Do
                End If
            Loop
        Next
        gridAnno.EndUpdate()
        gridAnno.Refresh()
        gridAnno.Tag = ""
    End Sub

    ''' <summary>
    ''' Repaints the calendar from the Scheduling collection for the current zone, diagnosis and
    ''' locale, rebuilds DizioDate, and clears the click list; after a copy it is what shows the
    ''' result.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        If Scheduling Is Nothing Then
            Exit Sub
        End If
        ' With continuaacopiare set, the copy modes stay active for another range; otherwise copy
        ' state and the kept partial-copy colour are reset.
        If Me.continuaacopiare Then
            ListaClic.Clear()
        Else
            pModoCopia = False
            pModoCopiaParziale = False
            coloreCopia = Nothing
            mantieniColore = False
        End If

        ListaClic.Clear()

        gridAnno.BeginUpdate()
        ' Only after an earlier load: day cells are whitened and their tips cleared, while their
        ' Tags are left as they are.
        If DizioDate.Count > 0 Then
            Dim DataAttuale As Date = inizio
            Dim r1, c1 As Integer
            Do While True
                FromDateTOrc(DataAttuale, r1, c1)
                gridAnno(r1, c1).BackColor = Color.White
                gridAnno(r1, c1).CellTipText = ""
                DataAttuale = DateAdd(DateInterval.Day, 1, DataAttuale)
                If DataAttuale > fine Then
                    Exit Do
                End If
            Loop
        End If
        DizioDate.Clear()
        Dim chiave As String
        Dim wPresente As Boolean
        ' Used schedulings of the current zone, diagnosis and locale are recalculated and painted
        ' day by day from Dal to Al.
        For i As Integer = 0 To Scheduling.Count - 1
            If Scheduling(i).GUIDZONA = GUIDZONA And Scheduling(i).GUIDDIAGNOSI = GUIDDIAGNOSI And Scheduling(i).GUIDLOCALE = GUIDLOCALE Then
                If Scheduling(i).Usato Then
                    wPresente = True
                    Scheduling(i).Calcola()

                    Dim r1, c1 As Integer
                    Dim DataAttuale As Date = Scheduling(i).Dal
                    Do While True
                        FromDateTOrc(DataAttuale, r1, c1)
                        gridAnno(r1, c1).BackColor = Scheduling(i).Colore
                        gridAnno(r1, c1).Tag = Scheduling(i).GUID
                        gridAnno(r1, c1).CellTipText = Scheduling(i).Name

                        ' The category of the day is compared as a number: values 2 to 7 choose
                        ' bordo3, bordo2, bordo1, bordo4, bordo5 and bordo6; other values leave
                        ' the bottom border alone.
                        Select Case Scheduling(i).Categoria(DataAttuale.DayOfWeek)
                            Case System.DayOfWeek.Tuesday
                                gridAnno(r1, c1).Borders.Bottom = bordo3
                            Case System.DayOfWeek.Wednesday
                                gridAnno(r1, c1).Borders.Bottom = bordo2
                            Case System.DayOfWeek.Thursday
                                gridAnno(r1, c1).Borders.Bottom = bordo1
                            Case System.DayOfWeek.Friday
                                gridAnno(r1, c1).Borders.Bottom = bordo4
                            Case System.DayOfWeek.Saturday
                                gridAnno(r1, c1).Borders.Bottom = bordo5
                            Case CType(7, System.DayOfWeek)
                                gridAnno(r1, c1).Borders.Bottom = bordo6
                        End Select

                        chiave = String.Format(pChiave, r1.ToString(), c1.ToString())
                        ' When schedulings overlap, the first one painted keeps the cell's date
                        ' entry.
                        If Not DizioDate.ContainsKey(chiave) Then
                            DizioDate.Add(chiave, DataAttuale)
                        End If
                        DataAttuale = DateAdd(DateInterval.Day, 1, DataAttuale)
                        If DataAttuale > Scheduling.Item(i).Al Then
                            Exit Do
                        End If
                    Loop
                End If
            End If
        Next
        ' The placeholder panel shows when no matching used scheduling was painted.
        PanelNoSchedule.Visible = Not wPresente
        Dim grd As GridBorder = New GridBorder(GridBorderStyle.Solid, Color.Silver, CType(1, GridBorderWeight))
        ' Thin silver lines on the left of each month block after the first (columns 8, 15, 22,
        ' 29, 36).
        For r As Integer = 1 To gridAnno.RowCount
            gridAnno(r, 8).Borders.Left = grd
            gridAnno(r, 15).Borders.Left = grd
            gridAnno(r, 22).Borders.Left = grd
            gridAnno(r, 29).Borders.Left = grd
            gridAnno(r, 36).Borders.Left = grd
            gridAnno(r, 1).Borders.Left = Griglia.bordoGrigio220
        Next
        gridAnno.DefaultGridBorderStyle = GridBorderStyle.None
        For i As Integer = 1 To gridAnno.RowCount
            gridAnno(i, 1).Borders.Left = bordo
            gridAnno(i, gridAnno.ColCount).Borders.Right = bordo
        Next
        For i As Integer = 1 To gridAnno.ColCount
            gridAnno(gridAnno.RowCount, i).Borders.Bottom = bordo
        Next
        gridAnno.EndUpdate()
        gridAnno.Refresh()


        ' A fresh load counts as unmodified.
        Modificato = False

    End Sub

    Private Sub Mostra()

    End Sub

    ''' <summary>
    ''' Marks the current state as saved.
    ''' </summary>
    Public Sub Registra()
        Modificato = False
    End Sub

    ''' <summary>
    ''' Switches full copy mode on or off; on, the current cell's scheduling becomes the source and
    ''' its weekday is stored, off, the source, selection and clicks are cleared.
    ''' </summary>
    Public Sub modo_copia(ByVal valore As Boolean)
        On Error Resume Next
        pModoCopia = valore
        If Not pModoCopia Then
            guidDaCopiare = ""
            giornoDaCopiare = -1
            gridAnno.BeginUpdate()
            gridAnno.Selections.Clear()
            gridAnno.EndUpdate()
            gridAnno.Refresh()
            ListaClic.Clear()
        Else
            ListaClic.Clear()
            ' The current cell must be a scheduled day; an unassigned cell gives an empty or
            ' missing source and ApplicaCopia then writes nothing.
            guidDaCopiare = gridAnno(gridAnno.CurrentCell.RowIndex, gridAnno.CurrentCell.ColIndex).Tag
            Dim chiave As String = String.Format(pChiave, gridAnno.CurrentCell.RowIndex.ToString(), gridAnno.CurrentCell.ColIndex.ToString())
            ' If the cell has no DizioDate entry the lookup fails and, with errors skipped,
            ' giornoDaCopiare keeps its old value.
            giornoDaCopiare = DizioDate(chiave).DayOfWeek
            If giornoDaCopiare = 0 Then
                giornoDaCopiare = 7
            End If
        End If
    End Sub

    ''' <summary>
    ''' Day number, reduced by sistemaClone to 1..7 by wrapping, whose presences are spread over
    ''' every day of the copied lists.
    ''' </summary>
    Public indexSelezione As Integer

    Public Sub modo_copiaParziale(ByVal valore As Boolean, ByVal cosaCopio As Byte)
        On Error Resume Next
        pModoCopiaParziale = valore
        pCosaCopiaParziale = cosaCopio
        If Not pModoCopiaParziale Then
            guidDaCopiare = ""
            giornoDaCopiare = -1
            gridAnno.BeginUpdate()
            gridAnno.Selections.Clear()
            gridAnno.EndUpdate()
            gridAnno.Refresh()
            ListaClic.Clear()
        Else
            ListaClic.Clear()
            guidDaCopiare = gridAnno(gridAnno.CurrentCell.RowIndex, gridAnno.CurrentCell.ColIndex).Tag
            Dim chiave As String = String.Format(pChiave, gridAnno.CurrentCell.RowIndex.ToString(), gridAnno.CurrentCell.ColIndex.ToString())
            giornoDaCopiare = DizioDate(chiave).DayOfWeek
            If giornoDaCopiare = 0 Then
                giornoDaCopiare = 7
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True with both clicked dates when exactly two clicks are recorded; otherwise the
    ''' arguments are left unchanged.
    ''' </summary>
    Public Function GetDate(ByRef data1 As Date, ByRef data2 As Date) As Boolean
        On Error Resume Next
        If ListaClic.Count = 2 Then
            data1 = ListaClic(0)
            data2 = ListaClic(1)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Date of the last plain click, set before the Modifica event is raised.
    ''' </summary>
    Public giornoSelezionato As Date

    Public coloreGiornoSelezionato As System.Drawing.Color

    Private bordo1 As Syncfusion.Windows.Forms.Grid.GridBorder
    Private bordo2 As Syncfusion.Windows.Forms.Grid.GridBorder
    Private bordo3 As Syncfusion.Windows.Forms.Grid.GridBorder
    Private bordo4 As Syncfusion.Windows.Forms.Grid.GridBorder
    Private bordo5 As Syncfusion.Windows.Forms.Grid.GridBorder
    Private bordo6 As Syncfusion.Windows.Forms.Grid.GridBorder
    Private bordo7 As Syncfusion.Windows.Forms.Grid.GridBorder


    ''' <summary>
    ''' Swallows Delete and Cancel so the grid does not clear the day numbers.
    ''' </summary>
    Private Sub gridAnno_KeyDown(sender As Object, e As KeyEventArgs) Handles gridAnno.KeyDown
        If (e.KeyCode = Keys.Cancel) Or (e.KeyCode = Keys.Delete) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Raises Nuovo so the container can create a new profile.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnNuovoProfilo.Click
        RaiseEvent Nuovo(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Set True after a drop or a copy; New_Load and Registra set it back to False.
    ''' </summary>
    Public Property Modificato As Boolean

End Class
End Namespace
