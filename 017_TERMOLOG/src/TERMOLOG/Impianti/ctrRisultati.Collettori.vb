' Fills Syncfusion grids with the branches that meet at each junction of the plant: collectors
' grouped by building level, tees, and pipes that other pipes link to. Each row shows one
' connected branch with its pressure loss and flow. For the minimum, mean and maximum loss in its
' group, the row also shows the flow rescaled to that loss and its ratio to the actual flow. Rows
' store the junction's object index and GUID in cell tags, which the collector grid's click
' handler reads to redraw the two charts through aggiornaChartCollettore. Esporta writes the sheet
' held in pFoglio to an .xls file. Every method runs under On Error Resume Next, so a statement
' that throws is skipped and execution continues with the next one.
Imports System.Drawing
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports System.Data.SqlServerCe
Imports BRALEREX
Imports System.IO
Imports Syncfusion
Imports TERMOLOG.Archivi
Imports BRALEREX.Calcoli
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clCosto
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Impianti
Partial Public Class ctrRisultati
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Both charts get the same junction in every call in this file: ChartControl1 with True and
    ''' ChartControl2 with False.
    ''' </summary>
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents ChartControl2 As Syncfusion.Windows.Forms.Chart.ChartControl

    ''' <summary>
    ''' Exports the sheet chosen elsewhere in the control (pFoglio, named by pNomeFoglio) to the
    ''' projects folder.
    ''' </summary>
    Public Sub Esporta()

        On Error Resume Next

        ' The prompt appears only when the sheet object and its name are both missing; if either
        ' is set, the export goes ahead.
        If pFoglio Is Nothing AndAlso pNomeFoglio = "" Then

            MsgBox("Seleziona la tabella da esportare", MsgBoxStyle.Information, "Attenzione")
            Exit Sub

        End If

        Dim fName As String

        ' The file name is the sheet name plus ".xls" inside Programma.Folder_Progetti, so a sheet
        ' named "Collettori" becomes Collettori.xls in that folder and overwrites any earlier
        ' export with the same name.
        fName = System.IO.Path.Combine(Programma.Folder_Progetti, pNomeFoglio & ".xls")

        ' The two converter options are OR-combined flags, so both row and column headers go into
        ' the workbook.
        EsportaXLS(pFoglio, fName, False, True, Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders)

    End Sub

    ''' <summary>
    ''' Appends rows below the grid's current rows, one block per pipe that at least two other pipes
    ''' link to, and extends the grid's columns to hold the min/mean/max block.
    ''' </summary>
    Private Sub MostraConnessioniFraTubi(griglia As GridControl)

        On Error Resume Next

        Dim arrConnessPrecedente() As String
        Dim arrConnessPerditePrecedente() As Double
        Dim arrConnessPortatePrecedente() As Double

        Dim arrTubi As New List(Of Integer)
        ' Starts from the existing row count so this block follows whatever is already in the grid
        ' (MostraT uses the same convention).
        Dim numRiga As Integer = griglia.RowCount

        ' Collects the indices into collOggetti of all pipe objects; these indices are also the
        ' values compared with istanzaDisegno.Link below.
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1

            If Not pImpianto.collOggetti(i).isTubo Then Continue For

            arrTubi.Add(i)

        Next

        ' Each inner list holds the junction pipe's index first, followed by the indices of the
        ' pipes whose drawing Link points to it.
        Dim arrConnettoriPerTubo As List(Of List(Of Integer))

        arrConnettoriPerTubo = New List(Of List(Of Integer))

        For i As Integer = 0 To arrTubi.Count - 1

            Dim arrConnettoriPerTuboCorrente As List(Of Integer)

            arrConnettoriPerTuboCorrente = New List(Of Integer)
            arrConnettoriPerTuboCorrente.Add(arrTubi(i))

            For j As Integer = 0 To arrTubi.Count - 1

                If i = j Then Continue For

                If (pImpianto.collOggetti(arrTubi(j)).istanzaDisegno.Link = arrTubi(i)) Then

                    arrConnettoriPerTuboCorrente.Add(arrTubi(j))

                End If

            Next

            ' A list longer than two means at least two pipes hang off this pipe, e.g. {7, 12,
            ' 15}; a pipe with a single follower is not a branch point and is dropped.
            If arrConnettoriPerTuboCorrente.Count > 2 Then arrConnettoriPerTubo.Add(arrConnettoriPerTuboCorrente)

        Next

        Dim arrPerditaMaxMin As New List(Of Double)
        Dim Gcorretta As Double

        Dim percDiff5perc As Double

        Dim tagCorrente As String

        For i As Integer = 0 To arrConnettoriPerTubo.Count - 1

            ' The upper bound Count - 2 gives Count - 1 elements, one per connected pipe, since
            ' element 0 of the group is the junction itself; for {7, 12, 15} each array gets two
            ' slots.
            ReDim arrConnessPrecedente(arrConnettoriPerTubo(i).Count - 2)
            ReDim arrConnessPerditePrecedente(arrConnettoriPerTubo(i).Count - 2)
            ReDim arrConnessPortatePrecedente(arrConnettoriPerTubo(i).Count - 2)

            For j As Integer = 1 To arrConnettoriPerTubo(i).Count - 1

                arrConnessPrecedente(j - 1) = pImpianto.collOggetti(arrConnettoriPerTubo(i)(j)).codice
                arrConnessPerditePrecedente(j - 1) = pImpianto.collOggetti(arrConnettoriPerTubo(i)(j)).istanzaCalcolo.PerditaTot
                arrConnessPortatePrecedente(j - 1) = pImpianto.collOggetti(arrConnettoriPerTubo(i)(j)).istanzaCalcolo.Portata

            Next

            ' Start values at the extremes let the first branch set both min and max. The row
            ' numbers record where they fell so those rows can be coloured later. Min and max are
            ' held as Single, so they are rounded to single precision before being reused as
            ' target losses.
            Dim maxPerdita As Single = Single.MinValue
            Dim numMaxPerdita As Integer
            Dim minPerdita As Single = Single.MaxValue
            Dim numMinPerdita As Integer
            Dim sommaPerdite As Double = 0

            ' One row per connected pipe: column 1 the junction code, 2 the branch code, 3 its
            ' total loss, 4 its flow. In DEMO mode the numbers are replaced by the text "demo".
            For j As Integer = 0 To arrConnessPrecedente.Length - 1

                numRiga += 1

                griglia.RowCount = numRiga

                griglia(numRiga, 1).Text = pImpianto.collOggetti(arrConnettoriPerTubo(i)(0)).codice
                griglia(numRiga, 2).Text = arrConnessPrecedente(j)
                griglia(numRiga, 3).Text = IIf(Not DEMO, arrConnessPerditePrecedente(j).ToString("#,##0.0"), "demo")
                griglia(numRiga, 4).Text = IIf(Not DEMO, arrConnessPortatePrecedente(j).ToString("#,##0.0"), "demo")

                ' Column 1's tag keeps the junction's index into collOggetti and column 0's tag
                ' its GUID; this pair is what aggiornaChartCollettore receives.
                griglia(numRiga, 1).Tag = arrConnettoriPerTubo(i)(0)
                griglia(numRiga, 0).Tag = pImpianto.collOggetti(arrConnettoriPerTubo(i)(0)).GUID

                If arrConnessPerditePrecedente(j) > maxPerdita Then

                    numMaxPerdita = numRiga
                    maxPerdita = arrConnessPerditePrecedente(j)

                End If

                ' Strict comparisons mean that on ties the first row reaching the value keeps the
                ' colour marker.
                If arrConnessPerditePrecedente(j) < minPerdita Then

                    numMinPerdita = numRiga
                    minPerdita = arrConnessPerditePrecedente(j)

                End If

                sommaPerdite += arrConnessPerditePrecedente(j)

            Next

            ' The plain mean of the branch losses; here the group always has at least two
            ' branches, so the divisor is at least 2.
            sommaPerdite = sommaPerdite / arrConnessPrecedente.Length

            Dim MIN_MED_MAX_WIDTH As Integer = 60
            ' Thirteen columns hold the four base columns plus three triples (H, G, G%) starting
            ' at columns 5, 8 and 11.
            Dim numColonna As Integer = 13

            If numColonna > griglia.ColCount Then griglia.ColCount = numColonna

            numColonna = 5

            arrPerditaMaxMin.Clear()
            arrPerditaMaxMin.Add(minPerdita)
            arrPerditaMaxMin.Add(sommaPerdite)
            arrPerditaMaxMin.Add(maxPerdita)

            For k As Integer = 0 To arrPerditaMaxMin.Count - 1

                ' Moves back to the first row of the current group, so each of the three passes
                ' rewrites the same rows; after the last pass numRiga is on the group's last row
                ' again.
                numRiga -= arrConnessPrecedente.Length

                ' Choose is 1-based, so k = 0, 1, 2 yields "min", "med", "max", matching the order
                ' the three losses were added.
                tagCorrente = Choose(k + 1, "min", "med", "max")

                For j As Integer = 0 To arrConnessPrecedente.Length - 1

                    ' Rescales the branch flow to the target loss with the exponent 0.525. For
                    ' example, G = 100 l/h at H = 400 with Hmax = 625 gives 100 × 1.5625^0.525 ≈
                    ' 126.4 l/h.
                    Gcorretta = arrConnessPortatePrecedente(j) * (arrPerditaMaxMin(k) / arrConnessPerditePrecedente(j)) ^ 0.525

                    ' The ratio to the actual flow as a percentage; 126.4 against 100 is shown as
                    ' 126 by the "#,##0" format.
                    percDiff5perc = 100 * Gcorretta / arrConnessPortatePrecedente(j)

                    numRiga += 1

                    griglia(numRiga, numColonna).Text = IIf(Not DEMO, arrPerditaMaxMin(k).ToString("#,##0.0"), "demo")
                    griglia(numRiga, numColonna + 1).Text = IIf(Not DEMO, Gcorretta.ToString("#,##0.0"), "demo")
                    griglia(numRiga, numColonna + 2).Text = IIf(Not DEMO, percDiff5perc.ToString("#,##0"), "demo")

                    griglia(numRiga, numColonna).HorizontalAlignment = GridHorizontalAlignment.Right
                    griglia(numRiga, numColonna + 1).HorizontalAlignment = GridHorizontalAlignment.Right
                    griglia(numRiga, numColonna + 2).HorizontalAlignment = GridHorizontalAlignment.Right

                    ' Headers are rewritten on every row with the same text; the marker (min, med,
                    ' max) and the units are split over two lines by vbNewLine.
                    griglia(0, numColonna).Text = "H" & tagCorrente & vbNewLine & "[mm ca]"
                    griglia(0, numColonna + 1).Text = "G" & tagCorrente & vbNewLine & "[l/h]"
                    griglia(0, numColonna + 2).Text = "G" & tagCorrente & "/G" & vbNewLine & "[%]"

                    griglia.ColWidths(numColonna) = MIN_MED_MAX_WIDTH
                    griglia.ColWidths(numColonna + 1) = MIN_MED_MAX_WIDTH
                    griglia.ColWidths(numColonna + 2) = MIN_MED_MAX_WIDTH

                    ' Left and right borders on each triple frame the three column blocks visually
                    ' for every row of the group.
                    griglia(numRiga, numColonna).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Gray)
                    griglia(numRiga, numColonna + 2).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.Gray)

                Next

                numColonna += 3

            Next

            ' The heavier black bottom border after the group's last row separates one junction
            ' from the next.
            griglia.RowStyles(numRiga).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Black, GridBorderWeight.Medium)

            ' Blue marks the branch with the lowest loss and red the highest, in the loss column.
            griglia(numMinPerdita, 3).TextColor = Color.Blue
            griglia(numMaxPerdita, 3).TextColor = Color.Red

        Next

        ' Sums every column width except column 2, from column 1 up. Column 2 then takes what is
        ' left of the grid width after also removing the scrollbar width and one pixel. For
        ' example, width 900, other columns 600 and scrollbar 17 give 282.
        Dim tuttiIVALS As Single

        Dim colCount As Integer = griglia.ColCount

        For i As Integer = 1 To colCount

            If i = 2 Then Continue For

            tuttiIVALS += griglia.ColWidths(i)

        Next

        ' CInt rounds the Single result. Column 0 is not counted in the sum above.
        griglia.ColWidths(2) = CInt(griglia.Width - tuttiIVALS - SystemInformation.VerticalScrollBarWidth - 1)

        colCount = griglia.ColCount

        For i As Integer = 1 To colCount

            griglia(0, i).Font.Bold = True
            griglia(0, i).TextColor = Color.Gray

        Next

        ' On load the charts show the first junction group; a non-empty group list already implies
        ' that pipes exist.
        If arrTubi.Count > 0 Then

            If arrConnettoriPerTubo.Count > 0 Then

                aggiornaChartCollettore(arrConnettoriPerTubo(0)(0), pImpianto.collOggetti(arrConnettoriPerTubo(0)(0)).GUID, ChartControl1, True)
                aggiornaChartCollettore(arrConnettoriPerTubo(0)(0), pImpianto.collOggetti(arrConnettoriPerTubo(0)(0)).GUID, ChartControl2, False)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds foglioColl from row 1 with one block per collector. Collectors are taken level by
    ''' level in the order of pEdificio.Livelli, and the connected branches come from
    ''' clComputo.scopriLocale.
    ''' </summary>
    Private Sub MostraCollettori()

        On Error Resume Next

        Dim arrConn() As String

        Dim arrConnessCollettore() As String
        Dim arrConnessPerditeCollettore() As Double
        Dim arrConnessPortateCollettore() As Double

        Dim arrCodiceCollettore As New List(Of String)
        Dim arrNumeroCollettore As New List(Of Integer)
        Dim arrLivelloCollettore As New List(Of String)
        Dim arrGUIDcollettore As New List(Of String)

        ' Painting is suspended until EndUpdate at the end, so the many cell writes below are not
        ' drawn one by one.
        foglioColl.BeginUpdate()

        For i As Integer = 0 To pEdificio.Livelli.Count - 1

            For j As Integer = 0 To pImpianto.collOggetti.Count - 1

                ' The cast to clClasseBase is what reaches the drawing instance's level. Filtering
                ' by level inside the outer level loop is what orders collectors by level rather
                ' than by collection position.
                If CType(pImpianto.collOggetti(j), clClasseBase).istanzaDisegno.Livello <> pEdificio.Livelli(i).Nome Then Continue For
                If Not pImpianto.collOggetti(j).isCollettore Then Continue For

                arrCodiceCollettore.Add(pImpianto.collOggetti(j).codice)
                arrGUIDcollettore.Add(pImpianto.collOggetti(j).GUID)
                arrLivelloCollettore.Add(CType(pImpianto.collOggetti(j), clClasseBase).istanzaDisegno.Livello)
                ' The four lists stay parallel: the same position gives code, GUID, level and
                ' index into collOggetti of one collector.
                arrNumeroCollettore.Add(j)

            Next

        Next

        Dim arrPerditaMaxMin As New List(Of Double)
        Dim Gcorretta As Double

        Dim percDiff5perc As Double

        ' Starts at 0, so the first collector row is row 1; unlike the tee and pipe views, nothing
        ' already in the grid is preserved below the header.
        Dim numRiga As Integer
        Dim numColonna As Integer

        For i As Integer = 0 To arrCodiceCollettore.Count - 1

            ' The branch codes, losses and flows read below get their values only from this call,
            ' made per collector with its index and level.
            TERMOLOG.Archivi.clComputo.scopriLocale(pImpianto, pCalcoliImpianto, arrNumeroCollettore(i), arrLivelloCollettore(i), arrConn, arrConnessCollettore, arrConnessPerditeCollettore, arrConnessPortateCollettore, True, True)

            Dim maxPerdita As Single = Single.MinValue
            Dim numMaxPerdita As Integer
            Dim minPerdita As Single = Single.MaxValue
            Dim numMinPerdita As Integer
            Dim sommaPerdite As Double = 0

            For j As Integer = 0 To arrConnessCollettore.Length - 1

                numRiga += 1

                foglioColl.RowCount = numRiga

                foglioColl(numRiga, 1).Text = arrCodiceCollettore(i)
                foglioColl(numRiga, 2).Text = arrConnessCollettore(j)
                foglioColl(numRiga, 3).Text = IIf(Not DEMO, arrConnessPerditeCollettore(j).ToString("#,##0.0"), "demo")
                foglioColl(numRiga, 4).Text = IIf(Not DEMO, arrConnessPortateCollettore(j).ToString("#,##0.0"), "demo")

                foglioColl(numRiga, 1).Tag = arrNumeroCollettore(i)
                foglioColl(numRiga, 0).Tag = arrGUIDcollettore(i)

                If arrConnessPerditeCollettore(j) > maxPerdita Then

                    numMaxPerdita = numRiga
                    maxPerdita = arrConnessPerditeCollettore(j)

                End If

                If arrConnessPerditeCollettore(j) < minPerdita Then

                    numMinPerdita = numRiga
                    minPerdita = arrConnessPerditeCollettore(j)

                End If

                sommaPerdite += arrConnessPerditeCollettore(j)

            Next

            ' Mean loss over the collector's branches, later used as the "med" target loss.
            sommaPerdite = sommaPerdite / arrConnessCollettore.Length

            Dim MIN_MED_MAX_WIDTH As Integer = 60

            numColonna = 13

            If numColonna > foglioColl.ColCount Then foglioColl.ColCount = numColonna

            ' The triples again start at column 5 and step by 3, filling columns 5 to 13.
            numColonna = 5

            arrPerditaMaxMin.Clear()
            arrPerditaMaxMin.Add(minPerdita)
            arrPerditaMaxMin.Add(sommaPerdite)
            arrPerditaMaxMin.Add(maxPerdita)

            For k As Integer = 0 To arrPerditaMaxMin.Count - 1

                ' Rewinds to the collector's first row so each of the three target losses fills
                ' the same rows in its own column triple.
                numRiga -= arrConnessCollettore.Length

                Dim testo As String = Choose(k + 1, "min", "med", "max")

                For j As Integer = 0 To arrConnessCollettore.Length - 1

                    ' Same scaling as the other views. Take losses 200, 300 and 400 with mean 300:
                    ' a branch with G = 120 l/h at H = 200 gives 120 × 1.5^0.525 ≈ 148.5 l/h,
                    ' about 124%.
                    Gcorretta = arrConnessPortateCollettore(j) * (arrPerditaMaxMin(k) / arrConnessPerditeCollettore(j)) ^ 0.525

                    percDiff5perc = 100 * Gcorretta / arrConnessPortateCollettore(j)

                    numRiga += 1

                    foglioColl(numRiga, numColonna).Text = IIf(Not DEMO, arrPerditaMaxMin(k).ToString("#,##0.0"), "demo")
                    foglioColl(numRiga, numColonna + 1).Text = IIf(Not DEMO, Gcorretta.ToString("#,##0.0"), "demo")
                    foglioColl(numRiga, numColonna + 2).Text = IIf(Not DEMO, percDiff5perc.ToString("#,##0"), "demo")

                    foglioColl(numRiga, numColonna).HorizontalAlignment = GridHorizontalAlignment.Right
                    foglioColl(numRiga, numColonna + 1).HorizontalAlignment = GridHorizontalAlignment.Right
                    foglioColl(numRiga, numColonna + 2).HorizontalAlignment = GridHorizontalAlignment.Right

                    ' These headers carry only the letter and marker, without units, and both flow
                    ' columns read "G" plus the marker.
                    foglioColl(0, numColonna).Text = "H" & testo
                    foglioColl(0, numColonna + 1).Text = "G" & testo
                    foglioColl(0, numColonna + 2).Text = "G" & testo

                    foglioColl.ColWidths(numColonna) = MIN_MED_MAX_WIDTH
                    foglioColl.ColWidths(numColonna + 1) = MIN_MED_MAX_WIDTH
                    foglioColl.ColWidths(numColonna + 2) = MIN_MED_MAX_WIDTH

                    ' Medium silver side borders frame each min/med/max triple.
                    foglioColl(numRiga, numColonna).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)
                    foglioColl(numRiga, numColonna + 2).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)

                Next

                numColonna += 3

            Next

            foglioColl.RowStyles(numRiga).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Medium)

            foglioColl(numMinPerdita, 3).TextColor = Color.Blue
            foglioColl(numMaxPerdita, 3).TextColor = Color.Red

        Next

        ' SistemaFoglioCollettori, called next, sets every column except 2 to 70, so these widths
        ' are replaced.
        foglioColl.ColWidths(1) = 60
        foglioColl.ColWidths(2) = 60
        foglioColl.ColWidths(3) = 60
        foglioColl.ColWidths(4) = 60

        ' Width fitting runs after all columns exist, so column 2 can take the remaining space.
        SistemaFoglioCollettori()

        Dim colCount As Integer = foglioColl.ColCount

        For i As Integer = 1 To colCount

            foglioColl(0, i).Font.Bold = True
            foglioColl(0, i).TextColor = Color.Gray

        Next

        ' Shows the first collector found, which belongs to the first level that has one, in both
        ' charts.
        If arrNumeroCollettore.Count > 0 Then

            aggiornaChartCollettore(arrNumeroCollettore(0), arrGUIDcollettore(0), ChartControl1, True)
            aggiornaChartCollettore(arrNumeroCollettore(0), arrGUIDcollettore(0), ChartControl2, False)

        End If

        ' Ends the batch update begun at the top and forces a repaint with the final content.
        foglioColl.EndUpdate()
        foglioColl.Refresh()

    End Sub

    ''' <summary>
    ''' Sets every column except 2 to 70 pixels and stretches column 2 over the rest. For example,
    ''' 13 columns give 12 × 70 = 840; with width 1000 and scrollbar 17, column 2 becomes 1000 − 840
    ''' − 17 − 1 = 142.
    ''' </summary>
    Private Sub SistemaFoglioCollettori()

        On Error Resume Next

        Dim tuttiIVALS As Single

        Dim colCount As Integer = foglioColl.ColCount

        For i As Integer = 1 To colCount

            If i = 2 Then Continue For

            foglioColl.ColWidths(i) = 70
            tuttiIVALS += foglioColl.ColWidths(i)

        Next

        foglioColl.ColWidths(2) = CInt(foglioColl.Width - tuttiIVALS - SystemInformation.VerticalScrollBarWidth - 1)

    End Sub

    ''' <summary>
    ''' Appends to the grid one block per tee that at least two pipes link to, with the same
    ''' min/mean/max table as the pipe junction view.
    ''' </summary>
    Private Sub MostraT(griglia As GridControl)

        On Error Resume Next

        Dim arrConnessTe() As String
        Dim arrConnessPerditeTe() As Double
        Dim arrConnessPortateTe() As Double

        Dim arrTe As New List(Of Integer)
        Dim arrTubi As New List(Of Integer)
        Dim numRiga As Integer = griglia.RowCount

        For i As Integer = 0 To pImpianto.collOggetti.Count - 1

            ' One pass sorts objects into tees and pipes; an object flagged as both lands in both
            ' lists.
            If pImpianto.collOggetti(i).isT Then arrTe.Add(i)
            If pImpianto.collOggetti(i).isTubo Then arrTubi.Add(i)

        Next

        Dim arrConnettoriPerTe As List(Of List(Of Integer))

        arrConnettoriPerTe = New List(Of List(Of Integer))

        For i As Integer = 0 To arrTe.Count - 1

            Dim arrConnettoriPerTeCorrente As List(Of Integer)

            arrConnettoriPerTeCorrente = New List(Of Integer)
            arrConnettoriPerTeCorrente.Add(arrTe(i))

            For j As Integer = 0 To arrTubi.Count - 1

                ' Prevents an object that is both tee and pipe from being counted as a branch of
                ' itself.
                If arrTubi(j) = arrTe(i) Then Continue For

                If (pImpianto.collOggetti(arrTubi(j)).istanzaDisegno.Link = arrTe(i)) Then

                    arrConnettoriPerTeCorrente.Add(arrTubi(j))

                End If

            Next

            ' Keeps only tees with two or more linked pipes, i.e. the tee itself plus at least two
            ' entries.
            If arrConnettoriPerTeCorrente.Count > 2 Then arrConnettoriPerTe.Add(arrConnettoriPerTeCorrente)

        Next

        Dim arrPerditaMaxMin As New List(Of Double)
        Dim Gcorretta As Double

        Dim percDiff5perc As Double

        Dim tagCorrente As String

        For i As Integer = 0 To arrConnettoriPerTe.Count - 1

            ' Sized to the linked pipes only, excluding the tee held in element 0.
            ReDim arrConnessTe(arrConnettoriPerTe(i).Count - 2)
            ReDim arrConnessPerditeTe(arrConnettoriPerTe(i).Count - 2)
            ReDim arrConnessPortateTe(arrConnettoriPerTe(i).Count - 2)

            For j As Integer = 1 To arrConnettoriPerTe(i).Count - 1

                arrConnessTe(j - 1) = pImpianto.collOggetti(arrConnettoriPerTe(i)(j)).codice
                arrConnessPerditeTe(j - 1) = pImpianto.collOggetti(arrConnettoriPerTe(i)(j)).istanzaCalcolo.PerditaTot
                arrConnessPortateTe(j - 1) = pImpianto.collOggetti(arrConnettoriPerTe(i)(j)).istanzaCalcolo.Portata

            Next

            Dim maxPerdita As Single = Single.MinValue
            Dim numMaxPerdita As Integer
            Dim minPerdita As Single = Single.MaxValue
            Dim numMinPerdita As Integer
            Dim sommaPerdite As Double = 0

            For j As Integer = 0 To arrConnessTe.Length - 1

                numRiga += 1

                griglia.RowCount = numRiga

                griglia(numRiga, 1).Text = pImpianto.collOggetti(arrConnettoriPerTe(i)(0)).codice
                griglia(numRiga, 2).Text = arrConnessTe(j)
                griglia(numRiga, 3).Text = IIf(Not DEMO, arrConnessPerditeTe(j).ToString("#,##0.0"), "demo")
                griglia(numRiga, 4).Text = IIf(Not DEMO, arrConnessPortateTe(j).ToString("#,##0.0"), "demo")

                griglia(numRiga, 1).Tag = arrConnettoriPerTe(i)(0)
                griglia(numRiga, 0).Tag = pImpianto.collOggetti(arrConnettoriPerTe(i)(0)).GUID

                If arrConnessPerditeTe(j) > maxPerdita Then

                    numMaxPerdita = numRiga
                    maxPerdita = arrConnessPerditeTe(j)

                End If

                If arrConnessPerditeTe(j) < minPerdita Then

                    numMinPerdita = numRiga
                    minPerdita = arrConnessPerditeTe(j)

                End If

                sommaPerdite += arrConnessPerditeTe(j)

            Next

            ' Mean of the linked pipes' losses, with at least two of them given the filter above.
            sommaPerdite = sommaPerdite / arrConnessTe.Length

            Dim MIN_MED_MAX_WIDTH As Integer = 60

            Dim numColonna As Integer = 13

            If numColonna > griglia.ColCount Then griglia.ColCount = numColonna

            numColonna = 5

            arrPerditaMaxMin.Clear()
            arrPerditaMaxMin.Add(minPerdita)
            arrPerditaMaxMin.Add(sommaPerdite)
            arrPerditaMaxMin.Add(maxPerdita)

            For k As Integer = 0 To arrPerditaMaxMin.Count - 1

                ' Returns to the tee's first row before filling the next column triple.
                numRiga -= arrConnessTe.Length

                tagCorrente = Choose(k + 1, "min", "med", "max")

                For j As Integer = 0 To arrConnessTe.Length - 1

                    ' Flow at the target loss, G × (Htarget / H)^0.525. With Hmin = H the factor
                    ' is 1, so the lowest-loss branch shows 100% in the min triple.
                    Gcorretta = arrConnessPortateTe(j) * (arrPerditaMaxMin(k) / arrConnessPerditeTe(j)) ^ 0.525

                    percDiff5perc = 100 * Gcorretta / arrConnessPortateTe(j)

                    numRiga += 1

                    griglia(numRiga, numColonna).Text = IIf(Not DEMO, arrPerditaMaxMin(k).ToString("#,##0.0"), "demo")
                    griglia(numRiga, numColonna + 1).Text = IIf(Not DEMO, Gcorretta.ToString("#,##0.0"), "demo")
                    griglia(numRiga, numColonna + 2).Text = IIf(Not DEMO, percDiff5perc.ToString("#,##0"), "demo")

                    griglia(numRiga, numColonna).HorizontalAlignment = GridHorizontalAlignment.Right
                    griglia(numRiga, numColonna + 1).HorizontalAlignment = GridHorizontalAlignment.Right
                    griglia(numRiga, numColonna + 2).HorizontalAlignment = GridHorizontalAlignment.Right

                    griglia(0, numColonna).Text = "H" & tagCorrente & vbNewLine & "[mm ca]"
                    griglia(0, numColonna + 1).Text = "G" & tagCorrente & vbNewLine & "[l/h]"
                    griglia(0, numColonna + 2).Text = "G" & tagCorrente & "/G" & vbNewLine & "[%]"

                    griglia.ColWidths(numColonna) = MIN_MED_MAX_WIDTH
                    griglia.ColWidths(numColonna + 1) = MIN_MED_MAX_WIDTH
                    griglia.ColWidths(numColonna + 2) = MIN_MED_MAX_WIDTH

                    griglia(numRiga, numColonna).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
                    griglia(numRiga, numColonna + 2).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.Silver)

                Next

                numColonna += 3

            Next

            ' A medium silver bottom border closes each tee's block.
            griglia.RowStyles(numRiga).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)

            griglia(numMinPerdita, 3).TextColor = Color.Blue
            griglia(numMaxPerdita, 3).TextColor = Color.Red

        Next

        ' Column 2 absorbs the width left after the other columns, the vertical scrollbar and one
        ' pixel.
        Dim tuttiIVALS As Single

        Dim colCount As Integer = griglia.ColCount

        For i As Integer = 1 To colCount

            If i = 2 Then Continue For

            tuttiIVALS += griglia.ColWidths(i)

        Next

        griglia.ColWidths(2) = CInt(griglia.Width - tuttiIVALS - SystemInformation.VerticalScrollBarWidth - 1)

        colCount = griglia.ColCount

        For i As Integer = 1 To colCount

            griglia(0, i).Font.Bold = True
            griglia(0, i).TextColor = Color.Silver

        Next

        ' The charts show the first tee group when there is one.
        If arrTubi.Count > 0 Then

            If arrConnettoriPerTe.Count > 0 Then

                aggiornaChartCollettore(arrConnettoriPerTe(0)(0), pImpianto.collOggetti(arrConnettoriPerTe(0)(0)).GUID, ChartControl1, True)
                aggiornaChartCollettore(arrConnettoriPerTe(0)(0), pImpianto.collOggetti(arrConnettoriPerTe(0)(0)).GUID, ChartControl2, False)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame inside the edges of the three grids; subtracting 1 keeps the
    ''' right and bottom lines within the drawable area. sender is used late-bound.
    ''' </summary>
    Private Sub GridControl1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles foglioRad.Paint,
        foglioPann.Paint, foglioVentil.Paint

        On Error Resume Next

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.Width - 1, sender.Height - 1)

    End Sub

    ''' <summary>
    ''' Reads the index and GUID that the fill methods stored in columns 1 and 0 of the clicked row,
    ''' and shows that collector in both charts.
    ''' </summary>
    Private Sub foglioColl_CellClick(sender As Object, e As GridCellClickEventArgs) Handles foglioColl.CellClick

        On Error Resume Next

        Dim numColl As Integer = foglioColl(foglioColl.CurrentCell.RowIndex, 1).Tag
        Dim guidCollettore As String = foglioColl(foglioColl.CurrentCell.RowIndex, 0).Tag

        aggiornaChartCollettore(numColl, guidCollettore, ChartControl1, True)
        aggiornaChartCollettore(numColl, guidCollettore, ChartControl2, False)

    End Sub

    ''' <summary>
    ''' Same silver frame as the other grids, drawn for the collector grid.
    ''' </summary>
    Private Sub foglioColl_Paint(sender As Object, e As PaintEventArgs) Handles foglioColl.Paint

        On Error Resume Next

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.Width - 1, sender.Height - 1)

    End Sub

End Class
End Namespace
