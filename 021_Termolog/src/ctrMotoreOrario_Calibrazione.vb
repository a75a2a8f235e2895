''' <summary>
''' Lays out three combination grids, their three charts and a diagnosis grid inside a scrolling
''' panel, then prints or exports the visible grids as one merged table. On wide panels the grids
''' form a left column and the charts a column beside them; on narrow panels each chart sits under
''' its grid. Printing and export read the grids' Visible flags, which SistemaCalibrazione sets
''' unless skipvisible is true, to decide which grids are merged into a temporary grid.
''' </summary>
Public Class ctrMotoreOrario_Calibrazione
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
    Private Sub initForm()

    End Sub


    Public Sub SistemaCalibrazione(ByVal skipvisible As Boolean, ByVal vis1 As Boolean, ByVal vis2 As Boolean, ByVal vis3 As Boolean)

        On Error Resume Next

        ' Each grid is sized to the sum of its row heights plus 10 pixels; for example, 5 rows of
        ' 20 give 110.
        gridComb1.Height = gridComb1.RowHeights.GetTotal(0, gridComb1.RowCount) + 10
        gridComb2.Height = gridComb2.RowHeights.GetTotal(0, gridComb2.RowCount) + 10
        gridComb3.Height = gridComb3.RowHeights.GetTotal(0, gridComb3.RowCount) + 10
        ' All three chart heights come from gridComb1, doubled and capped at 200: a 60-pixel grid
        ' gives 120, and a 110-pixel grid gives 200.
        Chartcomb1.Height = Math.Min(200, gridComb1.Height * 2)
        chartComb2.Height = Math.Min(200, gridComb1.Height * 2)
        ChartComb3.Height = Math.Min(200, gridComb1.Height * 2)

        Dim w_chart As Single

        PanelCalibrazione.AutoScroll = False
        ' Past 1000 pixels the charts start at x equal to gridDiagnosi's width.
        If PanelCalibrazione.Width > 1000 Then
            'grid 1 colonna
            gridComb1.Location = New Point(0, 0)
            gridComb2.Location = New Point(0, gridComb1.Top + gridComb1.Height)
            gridComb3.Location = New Point(0, gridComb2.Top + gridComb2.Height)
            ' Hidden grids keep their computed positions but add no height, so with vis2 true and
            ' vis3 false gridDiagnosi starts at gridComb1 plus gridComb2 height.
            Dim h = gridComb1.Top + gridComb1.Height
            If vis2 Then
                h += gridComb2.Height
            End If
            If vis3 Then
                h += gridComb3.Height
            End If
            gridDiagnosi.Location = New Point(0, h)

            Dim w_grid = gridDiagnosi.Width
            Chartcomb1.Location = New Point(w_grid, 0)
            chartComb2.Location = New Point(w_grid, Chartcomb1.Top + Chartcomb1.Height)
            ChartComb3.Location = New Point(w_grid, chartComb2.Top + chartComb2.Height)

            ' Charts fill the rest of the panel; for example, 1400 - 17 scrollbar - 600 grid - 20
            ' gives 763.
            w_chart = PanelCalibrazione.Width - SystemInformation.VerticalScrollBarWidth - gridComb1.Width - 20
        Else

            ' On a narrow panel grids and charts alternate in one column, and the charts are as
            ' wide as gridComb1.
            w_chart = gridComb1.Width
            gridComb1.Location = New Point(0, 0)
            Chartcomb1.Location = New Point(0, gridComb1.Height)
            gridComb2.Location = New Point(0, Chartcomb1.Top + Chartcomb1.Height)
            chartComb2.Location = New Point(0, gridComb2.Top + gridComb2.Height)
            gridComb3.Location = New Point(0, chartComb2.Top + chartComb2.Height)
            ChartComb3.Location = New Point(0, gridComb3.Top + gridComb3.Height)

            Dim h = Chartcomb1.Top + Chartcomb1.Height
            If vis2 Then
                h += gridComb2.Height + chartComb2.Height
            End If
            If vis3 Then
                h += gridComb3.Height + ChartComb3.Height
            End If

            gridDiagnosi.Location = New Point(0, h)
        End If
        Chartcomb1.Width = w_chart
        chartComb2.Width = w_chart
        ChartComb3.Width = w_chart

        PanelCalibrazione.AutoScroll = True

        ' When skipvisible is true only size and position change, and the current visibility is
        ' kept.
        If Not skipvisible Then
            gridComb1.Visible = vis1
            gridComb2.Visible = vis2
            gridComb3.Visible = vis3

            gridDiagnosi.Visible = True
            Chartcomb1.Visible = vis1
            chartComb2.Visible = vis2
            ChartComb3.Visible = vis3
        End If

    End Sub

    Private Function StampaOEsporta(ByVal stampa As Boolean, ByVal varprogetto As String)

        ' Errors are ignored, so the temporary grid is still removed and disposed if merging or
        ' output fails.
        On Error Resume Next

        Dim gridTOT = New Syncfusion.Windows.Forms.Grid.GridControl

        gridTOT.CreateControl()
        Me.Controls.Add(gridTOT)

        ' gridComb3 is merged only when gridComb2 is also visible, and gridDiagnosi is always
        ' merged last.
        If gridComb2.Visible AndAlso Not gridComb3.Visible Then
            Strumenti.Griglia.UnisciGriglie(gridTOT, New Syncfusion.Windows.Forms.Grid.GridControl() {gridComb1, gridComb2, gridDiagnosi})
        ElseIf gridComb2.Visible AndAlso gridComb3.Visible Then
            Strumenti.Griglia.UnisciGriglie(gridTOT, New Syncfusion.Windows.Forms.Grid.GridControl() {gridComb1, gridComb2, gridComb3, gridDiagnosi})
        Else
            Strumenti.Griglia.UnisciGriglie(gridTOT, New Syncfusion.Windows.Forms.Grid.GridControl() {gridComb1, gridDiagnosi})
        End If

        If stampa Then
            Strumenti.Griglia.Stampa(gridTOT)
        Else
            Strumenti.Griglia.EsportaXLS(gridTOT, varprogetto, False, True, Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders)
        End If

        Me.Controls.Remove(gridTOT)
        gridTOT.Dispose()

    End Function

    Public Sub Esporta()
        Dim filename As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "Calibrazione_modello orario.xls")

        StampaOEsporta(False, filename)

    End Sub

    Public Sub Stampa()
        ' The path argument is used only for export, so printing passes an empty one.
        StampaOEsporta(True, "")

    End Sub


End Class
