' Shows, for each room or zone, an hourly summer check of operative temperature against a
' reference value, for the CAM criterion Prestazione_Top_2_4_2. The constructor receives two
' result sets: a list of hourly checks and a newer check whose elements fill the selection combo.
' Choosing an entry in the combo rebuilds the grid. The rebuild writes a reference-value table,
' then summary rows, then two rows per day from 20 June to 21 September with one column per hour.
' All grid writers share the cursor nRiga, so rows must be added and written strictly in display
' order; the same grid can be exported to XLS or printed.
Imports System.IO
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.GridExcelConverter

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Griglia

Imports TERMOLOG.Archivi

Imports TERMOLOG.VerificheDiLegge


Namespace CAM
Public Class frmTop

#Region "COSTANTI"

    ''' <summary>
    ''' Column 1 is a narrow spacer, 2 the date, 3 the legend, and 4 to 27 hold hours 0 to 23, which
    ''' gives 27 columns.
    ''' </summary>
    Private Const nColonneTotali As Integer = 27

#End Region
#Region "ENUMERAZIONI"

    ''' <summary>
    ''' Ora_23 equals Ora_00 + 23, so an hour h always lands in column 4 + h.
    ''' </summary>
    Private Enum E_COLONNA_TOP As Integer
        Spazio_inizio = 1
        Data = 2
        Legenda = 3
        Ora_00 = 4
        Ora_23 = 27

    End Enum

#End Region
#Region "VARIABILI BLOBALI"

    ''' <summary>
    ''' Index of the last row written. Grid_Init resets it to 0, and every writer addresses cells at
    ''' nRiga (or nRiga - 1) right after adding rows.
    ''' </summary>
    Private nRiga As Integer = 1
    ''' <summary>
    ''' Flipped once per day in the detail loop, so alternate days get a light grey fill.
    ''' </summary>
    Private rigaGrigia As Boolean

    Private TemperaturaOperanteLocali As List(Of clVerificaOraria)
    Private TemperaturaOperanteLocali2022 As clVerifica

    ''' <summary>
    ''' Returns the first hourly check whose Tag equals the tag exactly, or Nothing when no list was
    ''' supplied or nothing matches.
    ''' </summary>
    Private ReadOnly Property TemperaturaOperanteLocale(ByVal tag As String) As clVerificaOraria
        Get
            If TemperaturaOperanteLocali Is Nothing Then Return Nothing
            Return TemperaturaOperanteLocali.Where(Function(x) x.Tag = tag).FirstOrDefault()
        End Get
    End Property

    ''' <summary>
    ''' Same lookup as above, made on the newer check's ElementiVerificati.
    ''' </summary>
    Private ReadOnly Property TemperaturaOperanteLocale2022(ByVal tag As String) As clElementoVerificato
        Get
            If TemperaturaOperanteLocali2022 Is Nothing Then Return Nothing
            Return TemperaturaOperanteLocali2022.ElementiVerificati.Where(Function(x) x.Tag = tag).FirstOrDefault()
        End Get
    End Property

#End Region
#Region "INIT FORM"

    ''' <summary>
    ''' Init must run after both fields are assigned, because CaricaUI builds the combo from
    ''' TemperaturaOperanteLocali2022.
    ''' </summary>
    Public Sub New(ByVal verificaTop As List(Of clVerificaOraria), ByVal verificaTop2022 As clVerifica)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TemperaturaOperanteLocali = verificaTop
        TemperaturaOperanteLocali2022 = verificaTop2022

        Init()

    End Sub

    ''' <summary>
    ''' Errors are ignored line by line, so a failure in one setup step does not stop the ones after
    ''' it. The progress control has two steps, loading and display, which MostraRisultati advances.
    ''' </summary>
    Private Sub Init()

        On Error Resume Next

        Me.Text = clCAM.Criterio_Titolo(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2).ToUpper()

        btnEsportaXLS.Image = Archivi.My.Resources.xls_24
        btnStampa.Image = Archivi.My.Resources.stampa_
        btnEsportaXLS.Text = ""
        btnStampa.Text = ""

        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarMain)

        Me.StepProgress.Dock = DockStyle.Fill
        Me.StepProgress.Visible = False
        Me.StepProgress.LabelStato.Text = ""
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.NomeStep(1) = My.Resources.Caricamento
        Me.StepProgress.NomeStep(2) = My.Resources.Esposizione

        CaricaUI()
        Grid_Init(Me.GridControlRisultati)

    End Sub

    ''' <summary>
    ''' The first "|" field of each tag works as a group key, and a separator item is added before
    ''' the first element and whenever that key changes. With tags "A|1", "A|2" and "B|1", the combo
    ''' holds: separator, A|1, A|2, separator, B|1.
    ''' </summary>
    Private Sub CaricaUI()

        On Error Resume Next

        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()

        If (TemperaturaOperanteLocali2022 IsNot Nothing) AndAlso (TemperaturaOperanteLocali2022.ElementiVerificati IsNot Nothing) Then

            Dim Tag As String = String.Empty
            ' The loop variable shadows the property of the same name, so inside the loop the name
            ' refers to the current element.
            For Each TemperaturaOperanteLocale2022 As clElementoVerificato In TemperaturaOperanteLocali2022.ElementiVerificati

                Dim T = TemperaturaOperanteLocale2022.Tag.Split("|"c)(0)

                If (String.IsNullOrEmpty(Tag)) OrElse (Tag <> T) Then

                    ' The separator's InfoAggiuntiva is empty, so picking it makes MostraRisultati
                    ' return without drawing anything.
                    Dim ElementoVuoto = New clElementoComboInfoAggiuntiva
                    ElementoVuoto.InfoAggiuntiva = String.Empty
                    ElementoVuoto.Text = "--------------------"
                    cmbUI.Items.Add(ElementoVuoto)

                End If

                Dim nuovoElemento As New clElementoComboInfoAggiuntiva()
                nuovoElemento.InfoAggiuntiva = TemperaturaOperanteLocale2022.Tag
                nuovoElemento.Text = TemperaturaOperanteLocale2022.Descrizione
                cmbUI.Items.Add(nuovoElemento)

                Tag = T

            Next
        End If

        cmbUI.DisplayMember = "Text"

        cmbUI.EndUpdate()

    End Sub

    ''' <summary>
    ''' Reads the tag stored in the selected combo item and looks up both result sets by that tag.
    ''' It then clears and redraws the grid while a progress panel replaces the main panel.
    ''' </summary>
    Private Sub MostraRisultati()

        On Error Resume Next

        Dim tagLocale As String = String.Empty
        If cmbUI.SelectedItem IsNot Nothing Then tagLocale = DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva

        ' Covers no selection and separator items, which both carry an empty tag.
        If String.IsNullOrEmpty(tagLocale) Then Exit Sub

        Cursor = Cursors.WaitCursor
        PanelMAIN.Visible = False
        StepProgress.Visible = True
        StepProgress.Progress.Text = clCAM.Criterio_Titolo(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2)

        StepProgress.CurrentStep = 1
        ' Either lookup can return Nothing. Grid_Mostra then skips the parts that need that
        ' result, but the titles and the detail header are still drawn.
        Dim TemperaturaOperanteLocale = Me.TemperaturaOperanteLocale(tagLocale)
        Dim TemperaturaOperanteLocale2022 = Me.TemperaturaOperanteLocale2022(tagLocale)

        StepProgress.CurrentStep = 2
        Grid_Init(Me.GridControlRisultati)

        GridControlRisultati.BeginUpdate()
        Grid_Mostra(TemperaturaOperanteLocale, TemperaturaOperanteLocale2022)
        GridControlRisultati.EndUpdate()

        SettaHGriglia(GridControlRisultati, True, -1)
        GridControlRisultati.Refresh()

        Me.StepProgress.Visible = False
        Me.PanelMAIN.Visible = True

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Resets the grid to zero rows and 27 static (read-only display) columns. Grid_Mostra must
    ''' always be preceded by this call, because it appends rows starting from nRiga = 0.
    ''' </summary>
    Private Sub Grid_Init(ByVal GridRisultati As Syncfusion.Windows.Forms.Grid.GridControl)

        On Error Resume Next

        GridRisultati.BeginUpdate()

        initGriglia(GridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        PulisciGriglia(GridRisultati)

        GridRisultati.Properties.DisplayHorzLines = False
        GridRisultati.Properties.DisplayVertLines = False

        GrigliaDefaultAlignRight(GridRisultati)

        GridRisultati.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridRisultati.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        ' Row 0 and column 0 are the header row and header column, and both are hidden.
        GridRisultati.HideCols(0) = True
        GridRisultati.HideRows(0) = True

        GridRisultati.ColCount = nColonneTotali

        nRiga = 0
        GridRisultati.RowCount = nRiga

        For colonna As Integer = 1 To nColonneTotali
            GridRisultati.Model.ColStyles(colonna).CellType = "Static"
        Next

        Grid_ResizeColonne(GridRisultati)

        GridRisultati.EndUpdate()

    End Sub

    ''' <summary>
    ''' Widths are 8 for the spacer, 50 for the date, 100 for the legend and 30 for each hour
    ''' column.
    ''' </summary>
    Private Sub Grid_ResizeColonne(ByVal GridRisultati As Syncfusion.Windows.Forms.Grid.GridControl)

        On Error Resume Next

        GridRisultati.Model.ColWidths.SetSize(1, 8)
        GridRisultati.Model.ColWidths.SetSize(2, 50)
        GridRisultati.Model.ColWidths.SetSize(3, 100)

        For colonna As Short = 4 To nColonneTotali
            GridRisultati.Model.ColWidths.SetSize(colonna, 30)
        Next

    End Sub

    Private Sub Grid_AggiungiRiga()
        AggiungiRiga(Me.GridControlRisultati, nRiga)
    End Sub

    ''' <summary>
    ''' Merges the rectangle of cells so that it displays as one cell holding the text of its
    ''' top-left cell.
    ''' </summary>
    Private Sub CoveredRanges(ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer)

        On Error Resume Next

        GridControlRisultati.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(top, left, bottom, right))

    End Sub

    Private Sub Grid_TitoloVerde(ByVal titolo As String)

        Titolo_Verde(GridControlRisultati, titolo, nRiga, E_COLONNA_TOP.Data, nColonneTotali, True)

    End Sub

    Private Sub Grid_TitoloParagrafo(ByVal paragrafo As String, Optional ByVal aggiungiSpazio As Boolean = True)

        Titolo_ConRettangolo(GridControlRisultati, paragrafo, nRiga, E_COLONNA_TOP.Data, nColonneTotali, aggiungiSpazio)

    End Sub

    Private Sub Grid_Commento(ByVal commento As String)
        Commento_Libero(GridControlRisultati, commento, nRiga, E_COLONNA_TOP.Data, nColonneTotali, True)
    End Sub

    ''' <summary>
    ''' Draws a left border only on the date column, and right and bottom borders on every column
    ''' except the spacer. When backColor_Grigio is set, it also fills those cells light grey.
    ''' </summary>
    Private Sub Grid_ChiudiRiga(ByVal Grid As Syncfusion.Windows.Forms.Grid.GridControl, ByVal nrRiga As Integer, ByVal nrColonne As Integer, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        For colonna As Integer = 1 To nrColonne

            If colonna = E_COLONNA_TOP.Data Then
                RigaSinistraGrigioScuro(Grid, nrRiga, colonna)
            End If

            If colonna <> E_COLONNA_TOP.Spazio_inizio Then
                RigaDestraGrigioScuro(Grid, nrRiga, colonna)
                RigaSottoGrigioScuro(Grid, nrRiga, colonna)
                If backColor_Grigio Then RiempimentoGrigioChiaro(Grid, nrRiga, colonna)
            End If

        Next

    End Sub

#End Region
#Region "MOSTRA DATI"

    ''' <summary>
    ''' Builds the whole report. It writes the titles, then the reference table and summary when the
    ''' newer result exists, then the daily detail when the hourly result exists.
    ''' </summary>
    Private Sub Grid_Mostra(ByVal Verifica As clVerificaOraria, ByVal Verifica2022 As clElementoVerificato)

        On Error Resume Next

        ' The year only serves to build the dates. Only the month and day reach the tag prefix and
        ' the labels.
        Dim DataInizio As New DateTime(2010, 6, 20, 0, 0, 0)
        Dim DataFine As New DateTime(2010, 9, 21, 23, 0, 0)
        ' For these two dates, DateDiff with DayOfYear gives 93.
        Dim NrVerifiche As Integer = DateDiff(DateInterval.DayOfYear, DataInizio, DataFine)

        Me.StepProgress.Progress.Value = 0
        Me.StepProgress.Progress.Maximum = NrVerifiche

        Grid_TitoloVerde(My.Resources.Verifiche_di_legge_secondo & "Criteri Ambientali Minimi - " & clCAM.Criterio_Codice_Titolo(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2).ToUpper)

        Grid_TitoloParagrafo(My.Resources.RISULTATI & " " & cmbUI.Text)

        If (Verifica2022 IsNot Nothing) Then

            ' The tag is split on "|". Field 2 is read as the mean outdoor air temperature and
            ' field 3 as the reference temperature. Val reads a leading number using a period as
            ' the decimal separator, whatever the culture, and gives 0 when no number is found.
            Dim Test As Single = Val(Verifica2022.Tag.Split("|"c)(2))
            Dim Trif As Single = Val(Verifica2022.Tag.Split("|"c)(3))

            Tabella_Trif(String.Format("dal {0} al {1}", DataInizio.ToString("dd MMMM"), DataFine.ToString("dd MMMM")), Test, Trif)

            ' The summary rows combine counts from the hourly result with percentages from the
            ' newer result, so both must be present.
            If Verifica IsNot Nothing Then
                Grid_Riga_Risultati(Verifica2022, Verifica)
            End If

        End If

        Grid_AggiungiRiga()
        Grid_TitoloParagrafo("DETTAGLIO " & cmbUI.Text)

        Grid_Intestazione_Dettagli()

        If Verifica IsNot Nothing Then

            rigaGrigia = False

            Dim G As DateTime = DataInizio
            Dim IndiceNEXT As Integer = 0

            ' Because DataFine is at 23:00, midnight of 21 September still passes the test, so the
            ' loop runs from 20 June to 21 September inclusive.
            Do While G <= DataFine

                Me.StepProgress.Stato = G.ToString("dd MMMM")

                Grid_Riga_Dettagli(G.ToString("d/MM"), rigaGrigia)

                ' The prefix is built as "month|day|". For 5 July that gives "7|5|". The trailing
                ' "|" stops "7|1|" from matching tags for days 10 to 19, such as "7|15|".
                Dim localeDataValidaCercata As String = String.Concat(G.Month, "|", G.Day, "|")

                ' The loop expects the elements to be sorted by date. It writes every consecutive
                ' match for the current day, stops at the first non-match, and the next day
                ' resumes from that index.
                For I As Integer = IndiceNEXT To Verifica.ElementiVerificati.Count - 1

                    If Verifica.ElementiVerificati(I).Tag.StartsWith(localeDataValidaCercata) Then

                        Grid_Riga_Dettagli(Verifica.ElementiVerificati(I))

                    Else

                        ' A day with no elements stops at once, with IndiceNEXT unchanged, so the
                        ' next day starts from the same element.
                        IndiceNEXT = I

                        Exit For

                    End If

                Next I

                rigaGrigia = Not rigaGrigia
                G = G.AddDays(1)
                Me.StepProgress.Progress.Value += 1

            Loop

        End If

        Grid_AggiungiRiga()
        rigaGrigia = False

    End Sub

    ''' <summary>
    ''' Writes the reference-value section: a title with the date range, an explanatory comment,
    ''' then two label/value rows with temperatures to one decimal place.
    ''' </summary>
    Private Sub Tabella_Trif(ByVal data As String, ByVal Test As Double, ByVal Trif As Double)

        On Error Resume Next

        Grid_TitoloParagrafo("Valori di riferimento - " & data)

        Grid_Commento("Il calcolo è stato eseguito utilizzando il profilo d’uso per la ventilazione e gli apporti interni indicati per ogni zona riscaldata")

        ' Draws bottom borders under the comment row on the three columns where the table starts,
        ' which gives the table its top edge.
        RigaSottoGrigioScuro(GridControlRisultati, Me.nRiga, E_COLONNA_TOP.Data)
        RigaSottoGrigioScuro(GridControlRisultati, Me.nRiga, E_COLONNA_TOP.Legenda)
        RigaSottoGrigioScuro(GridControlRisultati, Me.nRiga, E_COLONNA_TOP.Ora_00)

        Grid_Riga_Risultati("θ,ext,air media", String.Concat(Test.ToString("N1"), " °C"), False)
        Grid_Riga_Risultati("θ,rif", String.Concat(Trif.ToString("N1"), " °C"), True)

    End Sub

    ''' <summary>
    ''' Writes one label/value row. The label spans columns 2–3 and the value spans columns 4–5.
    ''' When chiudiRiga is set, a bottom border is drawn to close the block.
    ''' </summary>
    Private Sub Grid_Riga_Risultati(ByVal titolo As String, ByVal valore As String, ByVal chiudiRiga As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        CoveredRanges(nRiga, E_COLONNA_TOP.Data, nRiga, E_COLONNA_TOP.Legenda)
        CoveredRanges(nRiga, E_COLONNA_TOP.Legenda + 1, nRiga, E_COLONNA_TOP.Ora_00 + 1)

        GridControlRisultati(nRiga, E_COLONNA_TOP.Data).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridControlRisultati(nRiga, E_COLONNA_TOP.Data).Text = (titolo)
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 1).Text = (valore)
        If chiudiRiga Then
            RigaSottoGrigioScuro(GridControlRisultati, nRiga, E_COLONNA_TOP.Data)
            RigaSottoGrigioScuro(GridControlRisultati, nRiga, E_COLONNA_TOP.Legenda)
            RigaSottoGrigioScuro(GridControlRisultati, nRiga, E_COLONNA_TOP.Legenda + 1)
        End If
    End Sub

    ''' <summary>
    ''' Writes five summary rows: occupied hours, hours with a difference under 4 °C, the percentage
    ''' value, the limit, and the outcome. The styling that follows applies to nRiga, which is the
    ''' outcome row written last.
    ''' </summary>
    Private Sub Grid_Riga_Risultati(ByVal verifica2022 As clElementoVerificato, ByVal verifica As clVerificaOraria)

        On Error Resume Next

        Grid_Riga_Risultati("Ore di occupazione", CStr(verifica.NrVerifiche), False)
        Grid_Riga_Risultati("Ore con differenza < 4°C", CStr(verifica.NrVerificati), True)
        Grid_Riga_Risultati((My.Resources.Valore), (String.Concat(verifica2022.Valore.ToString("N3"), " %")), False)
        Grid_Riga_Risultati(My.Resources.Limite, String.Concat(verifica2022.Limite.ToString("N0"), " %"), True)
        Grid_Riga_Risultati(My.Resources.Verificato, CStr(IIf(verifica2022.Verificato, My.Resources.SI, My.Resources.NO)), True)

        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 1).TextColor = (IIf(verifica2022.Verificato, clGriglia_Base.colore_SI, clGriglia_Base.colore_NO))
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 1).Font.Bold = True
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    End Sub

    ''' <summary>
    ''' Header row with three merged pairs of columns (4–5, 6–7, 8–9) for value, limit and outcome,
    ''' fully bordered and filled grey.
    ''' </summary>
    Private Sub Grid_Intestazione_Risultati()

        On Error Resume Next

        Grid_AggiungiRiga()
        GridControlRisultati.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        CoveredRanges(nRiga, E_COLONNA_TOP.Data, nRiga, E_COLONNA_TOP.Legenda)
        CoveredRanges(nRiga, E_COLONNA_TOP.Legenda + 1, nRiga, E_COLONNA_TOP.Legenda + 2)
        CoveredRanges(nRiga, E_COLONNA_TOP.Legenda + 3, nRiga, E_COLONNA_TOP.Legenda + 4)
        CoveredRanges(nRiga, E_COLONNA_TOP.Legenda + 5, nRiga, E_COLONNA_TOP.Legenda + 6)

        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 1).Text = My.Resources.Valore
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 3).Text = My.Resources.Limite
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 5).Text = My.Resources.Verificato


        For colonna As Integer = E_COLONNA_TOP.Data To (E_COLONNA_TOP.Legenda + 6)

            If colonna = E_COLONNA_TOP.Data Then
                RigaSinistraGrigioScuro(GridControlRisultati, nRiga, colonna)
            End If

            RigaDestraGrigioScuro(GridControlRisultati, nRiga, colonna)
            RigaSopraGrigioScuro(GridControlRisultati, nRiga, colonna)
            RigaSottoGrigioScuro(GridControlRisultati, nRiga, colonna)
            RiempimentoGrigioChiaro(GridControlRisultati, nRiga, colonna)

        Next

    End Sub

    ''' <summary>
    ''' Fills one row in the same layout as Grid_Intestazione_Risultati. The outcome is coloured
    ''' with the yes/no colours, and the row is closed up to the outcome column.
    ''' </summary>
    Private Sub Grid_Riga_Risultati(ByVal verifica As clElementoVerificato, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        CoveredRanges(nRiga, E_COLONNA_TOP.Data, nRiga, E_COLONNA_TOP.Legenda)
        CoveredRanges(nRiga, E_COLONNA_TOP.Legenda + 1, nRiga, E_COLONNA_TOP.Legenda + 2)
        CoveredRanges(nRiga, E_COLONNA_TOP.Legenda + 3, nRiga, E_COLONNA_TOP.Legenda + 4)
        CoveredRanges(nRiga, E_COLONNA_TOP.Legenda + 5, nRiga, E_COLONNA_TOP.Legenda + 6)

        GridControlRisultati(nRiga, E_COLONNA_TOP.Data).Text = verifica.Descrizione
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 1).Text = String.Concat(verifica.Valore.ToString("N3"), " %")
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 3).Text = String.Concat(verifica.Limite.ToString("N0"), " %")
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 5).Text = CStr(IIf(verifica.Verificato, My.Resources.SI, My.Resources.NO))

        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 5).TextColor = (IIf(verifica.Verificato, clGriglia_Base.colore_SI, clGriglia_Base.colore_NO))
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 5).Font.Bold = True
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda + 5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Grid_ChiudiRiga(GridControlRisultati, nRiga, E_COLONNA_TOP.Legenda + 5, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Header for the detail table. Columns 4 to 27 show hour numbers 0 to 23, computed as column
    ''' minus Ora_00.
    ''' </summary>
    Private Sub Grid_Intestazione_Dettagli()

        On Error Resume Next

        Grid_AggiungiRiga()
        GridControlRisultati.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        CoveredRanges(nRiga, E_COLONNA_TOP.Data, nRiga, E_COLONNA_TOP.Legenda)

        For colonna As Short = E_COLONNA_TOP.Ora_00 To nColonneTotali
            GridControlRisultati(nRiga, colonna).Text = (colonna - E_COLONNA_TOP.Ora_00).ToString("N0")
        Next

        For colonna As Integer = E_COLONNA_TOP.Data To nColonneTotali

            If colonna = E_COLONNA_TOP.Data Then RigaSinistraGrigioScuro(GridControlRisultati, nRiga, colonna)
            RigaDestraGrigioScuro(GridControlRisultati, nRiga, colonna)
            RigaSopraGrigioScuro(GridControlRisultati, nRiga, colonna)
            RigaSottoGrigioScuro(GridControlRisultati, nRiga, colonna)
            RiempimentoGrigioChiaro(GridControlRisultati, nRiga, colonna)

        Next

    End Sub

    ''' <summary>
    ''' Adds two rows for one day and merges the date cell across both. The upper row (nRiga - 1) is
    ''' labelled operative temperature and the lower row (nRiga) is labelled Δθ. Hourly values must
    ''' be written right after this call, while nRiga still points at the lower row.
    ''' </summary>
    Private Sub Grid_Riga_Dettagli(ByVal data As String, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        Grid_AggiungiRiga()

        CoveredRanges(nRiga - 1, E_COLONNA_TOP.Data, nRiga, E_COLONNA_TOP.Data)

        GridControlRisultati(nRiga - 1, E_COLONNA_TOP.Data).Text = (data)
        GridControlRisultati(nRiga - 1, E_COLONNA_TOP.Legenda).Text = ("θint;op [°C]")
        GridControlRisultati(nRiga, E_COLONNA_TOP.Legenda).Text = ("Δθ [°C]")

        RigaSottoGrigioScuro(GridControlRisultati, nRiga - 1, E_COLONNA_TOP.Data)

        Grid_ChiudiRiga(GridControlRisultati, nRiga - 1, nColonneTotali, backColor_Grigio)
        Grid_ChiudiRiga(GridControlRisultati, nRiga, nColonneTotali, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Writes one hourly element into the current day's two rows. ValorePrima goes in the upper row
    ''' and Valore in the lower row, and a NaN value shows the N_C text instead.
    ''' </summary>
    Private Sub Grid_Riga_Dettagli(ByVal verifica As clElementoVerificatoValorePrima)

        On Error Resume Next

        If verifica Is Nothing Then Exit Sub

        ' Descrizione holds the hour as text. Hour 13, for example, goes in column 4 + 13 = 17;
        ' text that is not numeric makes this line fail, and the method then continues with
        ' Colonna at 0.
        Dim Colonna As Integer = CInt(verifica.Descrizione)

        If Double.IsNaN(verifica.ValorePrima) Then
            GridControlRisultati(nRiga - 1, 4 + Colonna).CellValue = (My.Resources.N_C)
            GridControlRisultati(nRiga - 1, 4 + Colonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Else
            GridControlRisultati(nRiga - 1, 4 + Colonna).CellValue = verifica.ValorePrima.ToString("N1")
        End If

        If Double.IsNaN(verifica.Valore) Then
            GridControlRisultati(nRiga, (4 + Colonna)).CellValue = (My.Resources.N_C)
            GridControlRisultati(nRiga, (4 + Colonna)).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Else
            GridControlRisultati(nRiga, (4 + Colonna)).CellValue = verifica.Valore.ToString("N1")
        End If

        ' Only the lower (Δθ) cell is coloured by the outcome of that hour.
        GridControlRisultati(nRiga, 4 + Colonna).TextColor = (IIf(verifica.Verificato, clGriglia_Base.colore_SI, clGriglia_Base.colore_NO))


    End Sub

#End Region
#Region "ESPORTA XLS"

    Private Sub Esporta_XLS()

        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        ' The export always uses the same file name inside the projects folder.
        Dim localeNomeFile As String = Path.Combine(Programma.Folder_Progetti(), "Esportazione_CAM_Top.xls")
        Call EsportaXLS(Me.GridControlRisultati, localeNomeFile, False, True, ConverterOptions.RowHeaders Or ConverterOptions.ColumnHeaders)

        Me.Cursor = Cursors.Arrow

    End Sub

#End Region
#Region "STAMPA"

    Private Sub Stampa()

        On Error Resume Next

        ' The grid is printed without a frame, with columns scaled to the page width, in landscape
        ' with narrow margins.
        Me.GridControlRisultati.Model.Properties.PrintFrame = False

        Dim printDoc As New GridPrintDocumentAdv(Me.GridControlRisultati)
        printDoc.ScaleColumnsToFitPage = True

        Using printDialog As New PrintPreviewDialogSelectPrinter()

            printDialog.Document = printDoc
            printDialog.OrientamentoDocumento = PrintPreviewDialogSelectPrinter.Orientamento.Orizzontale
            printDialog.MarginiDocumento = PrintPreviewDialogSelectPrinter.Margini.Stretto

            printDialog.ShowDialog()

        End Using

    End Sub

#End Region
#Region "CONTROLLI GRAFICI"

    Private Sub Panel_UI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_UI.Paint

        On Error Resume Next

        ' sender is an Object, so Width and Height are resolved at run time. The two lines draw a
        ' silver rule along the top and bottom edges of the panel.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.Width, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width, sender.Height - 1)

    End Sub

    Private Sub btnEsportaXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportaXLS.Click
        Esporta_XLS()
    End Sub

    Private Sub btnStampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        Stampa()
    End Sub

    Private Sub ComboBoxEx1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUI.SelectedIndexChanged

        On Error Resume Next

        MostraRisultati()

    End Sub

    Private Sub GridControlRisultati_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridControlRisultati.KeyDown

        On Error Resume Next

        ' Keys that IsKeyPermesso rejects are marked handled, so the grid never acts on them.
        e.Handled = Not IsKeyPermesso(e.KeyCode)

    End Sub

    Private Sub FrmHprimoT_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        On Error Resume Next

        ' Index 0 is always a separator, so index 1 is the first real entry. Selecting it raises
        ' SelectedIndexChanged, which draws the first room's results when the form opens.
        If cmbUI.Items.Count > 1 Then cmbUI.SelectedIndex = 1

        Application.DoEvents()

    End Sub

#End Region

End Class
End Namespace
