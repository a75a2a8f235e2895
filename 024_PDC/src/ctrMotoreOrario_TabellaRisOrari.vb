' Fills a Syncfusion grid with the hourly results of the thermal engine held in MotoreOrario, one
' row per simulated hour, and lets the user scroll it to a date, export it to Excel, print it,
' show a column legend or double-click a row to raise GotoGraph. initForm builds the columns,
' header labels and legend once, from the constructor; MostraCalcolo later fills the rows in one
' bulk call. The SiCalcolo flag makes MostraCalcolo run once, so it must be reset before the rows
' can be rebuilt. gotoChart turns dates into hour indices, which both MostraCalcolo and
' refreshTabDa use to choose the rows and the scroll position.
Imports TERMOLOG.Strumenti
Imports RensaTra

Public Class ctrMotoreOrario_TabellaRisOrari

    ''' <summary>
    ''' Values are 1-based grid column indices, with column 0 being the row header. Members without
    ''' an explicit value keep counting from the previous one, so PsatInt, Xset_min and Xset_max are
    ''' columns 13, 14 and 15.
    ''' </summary>
    Private Enum E_COL_CALCOLO
        Passo = 1
        Data = 2
        Ora = 3
        Te = 4
        Tia = 5
        Tio = 6
        Tir = 7
        FiHC = 8
        Xext = 9
        Xint = 10
        FiHUM = 11
        FiDHU = 12
        PsatInt
        Xset_min
        Xset_max
    End Enum
    Public Event GotoGraph(sender As Object, e As EventArgs)

    ''' <summary>
    ''' These three dates are only defaults; MostraCalcolo replaces them with the engine's own start
    ''' and end dates before they are used.
    ''' </summary>
    Private Property dateCalibrazione As New Date(2009, 12, 18)
    ''' <summary>
    ''' Gets the climate index of the first row of each new week during MostraCalcolo.
    ''' </summary>
    Private pIndici As New List(Of Integer)

    Private Property dateStart As Date = New Date(2010, 1, 1)
    Private Property dateEnd As Date = New Date(2010, 12, 31)
    ''' <summary>
    ''' Flag che indica se il foglio di calcolo è stato già precalcolato
    ''' </summary>
    ''' <remarks></remarks>
    Public SiCalcolo As Boolean

    ''' <summary>
    ''' Numero delle colonne totali nella griglia
    ''' </summary>
    Private Const nColonneTotali_Calcolo As Integer = 12

    ''' <summary>
    ''' Modello termico sottostante
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MotoreOrario As EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    Private frmLegendaCalcolo As Legenda.frmLegenda
    Private legendaCalcolo As New Legenda.Legenda

    ''' <summary>
    ''' initForm runs before any caller can set MotoreOrario, so the row count it sets from the
    ''' engine is skipped at construction.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        initForm()
    End Sub

    Private Sub initForm()
        ' With On Error Resume Next, a failing statement is skipped and setup carries on with the
        ' next one.
        On Error Resume Next

        btnStampa_Calcolo.Visible = False

        ' The calendar is pinned to 2010 with the year hidden, so only the day and month picked by
        ' the user matter.
        CalendarDal.NascondiAnno = True
        CalendarDal.SelectionStart = New Date(2010, 1, 1)
        CalendarDal.SelectionEnd = New Date(2010, 1, 1)
        CalendarDal.TodayDate = New Date(2010, 1, 1)

        ToolStrip_GridCalcolo.Renderer = New MyRendererToolbarPiattaSenzaRiquadro

        ' The three extra columns 13–15 exist only when isLogical is true; the same test later
        ' gates their headers and values.
        gridCalcolo.ColCount = nColonneTotali_Calcolo + IIf(isLogical, 3, 0)
        gridCalcolo.Font = fontNuovo12
        gridCalcolo.DefaultRowHeight = 26

        'la inizializza così i font sono quelli generali
        Griglia.initGriglia(gridCalcolo, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        gridCalcolo.BeginUpdate()

        'setta numero righe solo se c'è il motore
        If MotoreOrario IsNot Nothing AndAlso MotoreOrario.output_t IsNot Nothing Then gridCalcolo.RowCount = MotoreOrario.output_t.Length

        ' Every column starts as a right-aligned read-only Double; the Select then sets the string
        ' type for the date column and a decimal format per physical quantity.
        For i = 1 To gridCalcolo.ColCount
            gridCalcolo.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridCalcolo.ColStyles(i).CellType = "Static"
            gridCalcolo.ColStyles(i).CellValueType = GetType(Double)

            Select Case i
                Case E_COL_CALCOLO.Data
                    gridCalcolo.ColStyles(i).CellValueType = GetType(String)
                Case E_COL_CALCOLO.Passo, E_COL_CALCOLO.Ora, E_COL_CALCOLO.FiHC
                    gridCalcolo.ColStyles(i).Format = "#,##0"
                Case E_COL_CALCOLO.Te, E_COL_CALCOLO.Tia, E_COL_CALCOLO.Tio, E_COL_CALCOLO.Tir
                    gridCalcolo.ColStyles(i).Format = "#,##0.0"
                Case E_COL_CALCOLO.Xext, E_COL_CALCOLO.Xint
                    gridCalcolo.ColStyles(i).Format = "#,##0.00"
                Case E_COL_CALCOLO.FiHUM, E_COL_CALCOLO.FiDHU
                    gridCalcolo.ColStyles(i).Format = "#,##0.000"
                Case Else
                    gridCalcolo.ColStyles(i).Format = "#,##0.00"
            End Select

        Next

        ' Extra width added to every base column; the three optional columns use a fixed 80
        ' instead.
        Dim wColData As Integer = 15

        'svuota la legenda
        legendaCalcolo.Clear()

        'setta l'altezza dell'intestazione
        gridCalcolo.RowHeights.SetSize(0, gridCalcolo.DefaultRowHeight * 2)

        'Etichetta
        gridCalcolo.Item(0, E_COL_CALCOLO.Passo).Text = My.Resources.Resources.passo0
        gridCalcolo.ColWidths(E_COL_CALCOLO.Passo) = 45 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Data).Text = My.Resources.Resources.giorno
        gridCalcolo.ColWidths(E_COL_CALCOLO.Data) = 55 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Ora).Text = My.Resources.Resources.N_ora
        gridCalcolo.ColWidths(E_COL_CALCOLO.Ora) = 30 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Te).Text = "θ,ext,air" & vbCrLf & "[°C]"
        gridCalcolo.Item(0, E_COL_CALCOLO.Te).CellTipText = My.Resources.Resources.Temperatura_dell_aria_esterna0
        ' Each legend entry reuses the header text and tooltip just set, so the legend window
        ' always matches the column headers.
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Te).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Te).CellTipText)

        gridCalcolo.ColWidths(E_COL_CALCOLO.Te) = 60 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Tia).Text = "θ,int,a" & vbCrLf & "[°C]"
        gridCalcolo.Item(0, E_COL_CALCOLO.Tia).CellTipText = My.Resources.Resources.Temperatura_dell_aria_interna
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Tia).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Tia).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.Tia) = 60 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Tio).Text = "θ,int,op" & vbCrLf & "[°C]"
        gridCalcolo.Item(0, E_COL_CALCOLO.Tio).CellTipText = My.Resources.Resources.Temperatura_operante_interna
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Tio).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Tio).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.Tio) = 60 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Tir).Text = "θ,int,rm" & vbCrLf & "[°C]"
        gridCalcolo.Item(0, E_COL_CALCOLO.Tir).CellTipText = My.Resources.Resources.Temperatura_media_radiante_int
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Tir).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Tir).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.Tir) = 60 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.FiHC).Text = "Φ,HC,nd" & vbCrLf & "[W]"
        gridCalcolo.Item(0, E_COL_CALCOLO.FiHC).CellTipText = My.Resources.Resources.Carico_termico_sensibile_richi
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.FiHC).Text, gridCalcolo.Item(0, E_COL_CALCOLO.FiHC).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.FiHC) = 80 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Xext).Text = "x,ext,air" & vbCrLf & "[g/kg a.s.]"
        gridCalcolo.Item(0, E_COL_CALCOLO.Xext).CellTipText = "Umidità specifica esterna"
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Xext).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Xext).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.Xext) = 80 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.Xint).Text = "xint,local" & vbCrLf & "[g/kg a.s.]"
        gridCalcolo.Item(0, E_COL_CALCOLO.Xint).CellTipText = My.Resources.Resources.Umidità_interna_specifica_dell
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Xint).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Xint).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.Xint) = 80 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.FiHUM).Text = "Φ,hum,nd" & vbCrLf & "[W]"
        gridCalcolo.Item(0, E_COL_CALCOLO.FiHUM).CellTipText = My.Resources.Resources.Carico_termico_latente_per_umi
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.FiHUM).Text, gridCalcolo.Item(0, E_COL_CALCOLO.FiHUM).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.FiHUM) = 80 + wColData

        gridCalcolo.Item(0, E_COL_CALCOLO.FiDHU).Text = "Φ,dehum,nd" & vbCrLf & "[W]"
        gridCalcolo.Item(0, E_COL_CALCOLO.FiDHU).CellTipText = My.Resources.Resources.Carico_termico_latente_per_deu
        legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.FiDHU).Text, gridCalcolo.Item(0, E_COL_CALCOLO.FiDHU).CellTipText)
        gridCalcolo.ColWidths(E_COL_CALCOLO.FiDHU) = 80 + wColData

        If isLogical() Then
            gridCalcolo.Item(0, E_COL_CALCOLO.PsatInt).Text = "Psat_int" & vbCrLf & "[Pa]"
            gridCalcolo.Item(0, E_COL_CALCOLO.PsatInt).CellTipText = "Pressione di saturazione interna"
            legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.PsatInt).Text, gridCalcolo.Item(0, E_COL_CALCOLO.PsatInt).CellTipText)
            gridCalcolo.ColWidths(E_COL_CALCOLO.PsatInt) = 80

            gridCalcolo.Item(0, E_COL_CALCOLO.Xset_min).Text = "Xset_min" & vbCrLf & "[g/kg]"
            gridCalcolo.Item(0, E_COL_CALCOLO.Xset_min).CellTipText = "Xset_min"
            legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Xset_min).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Xset_min).CellTipText)
            gridCalcolo.ColWidths(E_COL_CALCOLO.Xset_min) = 80

            gridCalcolo.Item(0, E_COL_CALCOLO.Xset_max).Text = "Xset_max " & vbCrLf & "[g/kg]"
            gridCalcolo.Item(0, E_COL_CALCOLO.Xset_max).CellTipText = "Xset_max"
            legendaCalcolo.Add(gridCalcolo.Item(0, E_COL_CALCOLO.Xset_max).Text, gridCalcolo.Item(0, E_COL_CALCOLO.Xset_max).CellTipText)
            gridCalcolo.ColWidths(E_COL_CALCOLO.Xset_max) = 80
        End If

        gridCalcolo.EndUpdate()

    End Sub

    ''' <summary>
    ''' Fills the grid with engine output from 14 days after DataStart through DataEnd. It exits
    ''' without changes if the table is already filled (SiCalcolo) or there is no engine, and it
    ''' leaves the grid empty if there is no output.
    ''' </summary>
    Public Sub MostraCalcolo()

        On Error Resume Next

        If SiCalcolo = True OrElse MotoreOrario Is Nothing Then Exit Sub

        gridCalcolo.RowCount = 0

        If MotoreOrario.output_t Is Nothing OrElse MotoreOrario.output_t.Length = 0 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' Example: DataStart 1 January makes dateStart 15 January, so the first 14 days of output
        ' are not shown.
        dateCalibrazione = MotoreOrario.DataStart

        dateStart = dateCalibrazione.AddDays(14)
        dateEnd = MotoreOrario.DataEnd

        ' If climate(0) is also 1 January, the start index is 14×24 = 336. For DataEnd 31
        ' December, the end index is 364×24+23 = 8759, which gives 8424 rows.
        Dim righeIniziali As Integer = gotoChart(dateStart, False)
        Dim righeFinali As Integer = gotoChart(dateEnd, True)

        gridCalcolo.BeginUpdate()

        Dim riga As Integer = 1 'serve per tenere conto della riga nel grid, essendo in loop dall'indice delle righe

        Dim stringaSettimana As String
        Dim border As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Dim borderFascia As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

        Dim listaSettimane As New List(Of String)
        'Step1: aggiunge le righe visibili
        gridCalcolo.RowCount = righeFinali - righeIniziali + 1

        'metto il bordo iniziale a tutti anzichè lavorare con delle celle
        Me.gridCalcolo(0, E_COL_CALCOLO.Passo).Borders.Left = border

        'Step2: aggiunge bordi e popola di valori
        Dim valori(gridCalcolo.RowCount - 1, gridCalcolo.ColCount - 1) As Object

        ' Indices righeIniziali to righeFinali are shown, so their count equals RowCount and
        ' riga runs from 1 to RowCount alongside i.
        For i = righeIniziali To righeFinali

            ' A thin top border on each row whose hour is 1 marks the start of a new day.
            If MotoreOrario.climate(i).hour = 1 Then Me.gridCalcolo.RowStyles(riga).Borders.Top = border

            ' Stops the look-ahead at i+1 from reading past the end of the climate array. When the
            ' month changes, the next row gets a heavier gray border and a silver background.
            If i < MotoreOrario.climate.Length - 1 Then
                If Not MotoreOrario.climate(i).month = MotoreOrario.climate(i + 1).month Then
                    gridCalcolo.RowStyles(riga + 1).Borders.Top = borderFascia
                    gridCalcolo.RowStyles(riga + 1).BackColor = Color.Silver
                End If
            End If

            ' The step number restarts at 1 for the first shown row, not at the engine's hour
            ' index.
            valori(riga - 1, 0) = i - righeIniziali + 1

            Dim dettaglio = MotoreOrario.output_t(i)

            ' The first five characters of the culture's short date string are kept, e.g.
            ' "18/12/2009" becomes "18/12".
            valori(riga - 1, E_COL_CALCOLO.Data - 1) = MotoreOrario.climate(i).Data.ToShortDateString.Substring(0, 5)
            valori(riga - 1, E_COL_CALCOLO.Ora - 1) = (dettaglio.hours_week)

            valori(riga - 1, E_COL_CALCOLO.Te - 1) = MotoreOrario.climate(i).tetae_air
            valori(riga - 1, E_COL_CALCOLO.Tia - 1) = dettaglio.tetaint_a
            valori(riga - 1, E_COL_CALCOLO.Tio - 1) = dettaglio.tetaint_op
            valori(riga - 1, E_COL_CALCOLO.Tir - 1) = dettaglio.tetaint_rm
            valori(riga - 1, E_COL_CALCOLO.FiHC - 1) = dettaglio.FiHC_nd
            ' Humidities are multiplied by 1000 to show g/kg, matching the column headers.
            valori(riga - 1, E_COL_CALCOLO.Xext - 1) = dettaglio.xe_air * 1000
            valori(riga - 1, E_COL_CALCOLO.Xint - 1) = dettaglio.xint_local * 1000
            valori(riga - 1, E_COL_CALCOLO.FiHUM - 1) = dettaglio.FiHUM_nd
            valori(riga - 1, E_COL_CALCOLO.FiDHU - 1) = dettaglio.FiDHU_nd

            If isLogical() Then
                valori(riga - 1, E_COL_CALCOLO.PsatInt - 1) = dettaglio.psat_min
                valori(riga - 1, E_COL_CALCOLO.Xset_min - 1) = dettaglio.xset_min * 1000
                valori(riga - 1, E_COL_CALCOLO.Xset_max - 1) = dettaglio.xset_max * 1000
            End If

            dettaglio = Nothing

            gridCalcolo(riga, E_COL_CALCOLO.Passo).Borders.Left = border

            ' The tooltip shows the same step number as column 1 together with the full date.
            gridCalcolo.RowStyles(riga).CellTipText = CreaTooltip(valori(riga - 1, 0), MotoreOrario.climate(i).Data)

            ' Week 0 is ignored. A week number is added only when it differs from the last one
            ' stored, so each run of equal week numbers adds one entry to listaSettimane and one
            ' start index to pIndici.
            If MotoreOrario.schedule(i).week <> 0 Then
                stringaSettimana = String.Format("{0}", MotoreOrario.schedule(i).week.ToString)

                If listaSettimane.Count = 0 OrElse listaSettimane(listaSettimane.Count - 1) <> stringaSettimana Then
                    listaSettimane.Add(stringaSettimana)
                    pIndici.Add(i) 'Memorizza quali sono gli indici delle settimane
                End If
            End If

            ' Rows with day_week values above 5 get a light gray background.
            If MotoreOrario.output_t(i).day_week > 5 Then gridCalcolo.RowStyles(riga).BackColor = Color.WhiteSmoke

            gridCalcolo.Item(riga, E_COL_CALCOLO.FiHC).BackColor = Color.LightGray

            riga += 1

        Next

        gridCalcolo.PopulateValues(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, gridCalcolo.RowCount, gridCalcolo.ColCount), valori)

        gridCalcolo.ListBoxSelectionMode = SelectionMode.MultiExtended
        gridCalcolo.EndUpdate()

        Me.Cursor = Cursors.Default
        ' From now on MostraCalcolo returns at once until the flag is cleared again.
        SiCalcolo = True

    End Sub

    ''' <summary>
    ''' Converts a date into an hour index counted from the first climate record: whole days between
    ''' them times 24, plus 23 when fineGiorno asks for the last hour of that day. Example: start 1
    ''' January, data 3 January gives 48, or 71 with fineGiorno. The time of day of data is dropped
    ''' first.
    ''' </summary>
    Private Function gotoChart(data As Date, fineGiorno As Boolean) As Integer

        On Error Resume Next

        If MotoreOrario Is Nothing Then Return 0


        Dim dataInizio As New Date(MotoreOrario.climate(0).year, MotoreOrario.climate(0).month, MotoreOrario.climate(0).monthday)
        data = data.Date

        Dim iRiga As Integer = DateDiff(DateInterval.Day, dataInizio, data)
        iRiga *= 24
        If fineGiorno = True Then iRiga += 23

        Return iRiga

    End Function

    ''' <summary>
    ''' Scrolls the grid so the chosen calendar day is at the top. The offset is measured in hours
    ''' from dateStart, and 1 is added because row 0 is the header. Example: picking 20 January with
    ''' dateStart 15 January gives 120, so row 121 becomes the top row.
    ''' </summary>
    Public Sub refreshTabDa()

        On Error Resume Next

        'tolgo gli elementi appartenenti all'anno precedente
        Dim iRiga As Integer = gotoChart(CalendarDal.SelectionStart, False) - gotoChart(dateStart, False)

        gridCalcolo.TopRowIndex = iRiga + 1

    End Sub

    Private Function CreaTooltip(passo As Integer, data As Date) As String

        On Error Resume Next

        Return String.Format("Passo {0}: {1}", passo, data.ToLongDateString)

    End Function

    ''' <summary>
    ''' Il doppio click è fatto solo per abilitare il grafico
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridCalcolo_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridCalcolo.CellDoubleClick

        ' Only column 1 responds, and only when its cell Tag holds a number. That number is used
        ' as a climate index, and the matching date is passed as the event sender.
        Select Case e.ColIndex
            Case 1
                Dim Tag As String = CType(gridCalcolo.Item(e.RowIndex, e.ColIndex).Tag, String)
                If String.IsNullOrEmpty(Tag) = True OrElse IsNumeric(Tag) = False Then Exit Sub
                RaiseEvent GotoGraph(MotoreOrario.climate(CInt(Tag)).Data, New EventArgs)

        End Select


    End Sub

    Private Sub btnEsporta_Calcolo_Click(sender As System.Object, e As System.EventArgs) Handles btnEsporta_Calcolo.Click

        Try

            ' The default file name and folder offered in the dialog come from Folder_Progetti.
            Dim pathSave As String = IO.Path.Combine(Folder_Progetti, "Risultati calcolo orario.xlsx")

            Using s As New SaveFileDialog

                s.Filter = My.Resources.Resources.File_Excel_compatibile_xlsx_xl
                s.FileName = IO.Path.GetFileName(pathSave)
                s.OverwritePrompt = True
                s.Title = "Esporta in formato Excel compatibile"
                s.InitialDirectory = IO.Path.GetDirectoryName(pathSave)

                Dim response As DialogResult = s.ShowDialog
                If response = Windows.Forms.DialogResult.OK Then
                    ' Any existing file is deleted before export once the user has confirmed the
                    ' overwrite. If the file is locked, the resulting exception goes to the outer
                    ' Catch.
                    If IO.File.Exists(s.FileName) = True Then IO.File.Delete(s.FileName)

                    Dim stampa As New EN_ISO_DIS_52016_Stampa

                    Dim frmStato As New frmStatus
                    Try
                        frmStato.Prepara(3, "Esportazione")
                        frmStato.Show()
                        Application.DoEvents()
                        ' The export is fed from ctrCalcolo.MotoreOrarioT2, not from this
                        ' control's MotoreOrario. The status form is created with the value 3 and
                        ' is shown while the export runs.
                        stampa.EsportazioneXLS(s.FileName, frmStato, Nothing, ctrCalcolo.MotoreOrarioT2)

                        If System.IO.File.Exists(s.FileName) = True Then
                            If MsgBox("Vuoi aprire il file appena esportato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                                System.Diagnostics.Process.Start(s.FileName)
                            End If
                        End If
                    Finally
                        ' The Finally makes sure the status form is closed and disposed even if
                        ' the export or the message box throws.
                        frmStato.Close()
                        frmStato.Dispose()
                    End Try
                End If

            End Using


        Catch ex As Exception
            ' Every exception in the export path ends here with the same file-in-use message.
            MsgBox("Il file selezionato è in uso, chiudilo e riprova", MsgBoxStyle.Information, "Attenzione")
        End Try

    End Sub

    Private Sub btnStampa_Calcolo_Click(sender As Object, e As EventArgs) Handles btnStampa_Calcolo.Click
        Griglia.Stampa(gridCalcolo)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        On Error Resume Next

        ' Only one legend window is open at a time; a new one is created only when none exists or
        ' the previous one is hidden.
        If (frmLegendaCalcolo Is Nothing = False AndAlso frmLegendaCalcolo.Visible = True) Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        frmLegendaCalcolo = New Legenda.frmLegenda(legendaCalcolo)

        frmLegendaCalcolo.Show()

        Me.Cursor = Cursors.Default

    End Sub


    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' The border is drawn one pixel inside the panel so the right and bottom edges stay
        ' visible.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel1.Width - 1, Panel1.Height - 1)
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Every date the user picks in the calendar scrolls the grid at once.
    ''' </summary>
    Private Sub CalendarDal_DateChanged(sender As Object, e As DateRangeEventArgs) Handles CalendarDal.DateChanged
        refreshTabDa()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The date panel opens just under the toolbar, aligned with the left edge of the button
        ' that toggles it.
        Panel1.Location = New Point(ToolStripButton1.Bounds.Left, ToolStrip_GridCalcolo.Height)
        Panel1.Visible = Not Panel1.Visible

    End Sub


End Class
