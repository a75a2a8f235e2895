' An editor user control for a thermostatic valve record. It shows the record in text boxes, in a
' two-column grid of setting/Kv pairs and in a log-log pressure-drop chart, and writes it back to
' the database. Nuovo, Modifica and Duplica each build a fresh valvola and fill the controls with
' dataListener suspended, so loading is not seen as a user edit; after that, any change raises
' DataChanged and sets Modificato. Salva checks the fields, copies the controls into valvola
' through ReadCampiFromControllo and then writes it. The grid round-trips through the Regolazioni
' string, and Grafico redraws the chart from the grid after paints, cell edits and row changes.
Imports System.Text
Imports RensaTra.HelperUserControl
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Chart
Imports TERMOLOG.Strumenti

Public Class UcEditValvolaTermostatica

#Region " Inizializzazione oggetto "

    ''' <summary>
    ''' Runtime setup runs only outside the designer, so the form designer never creates a valve
    ''' object or attaches the listener.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then
            ' A valve object exists from construction, so Salva and Elimina have something to work
            ' on before Nuovo or Modifica is called.
            valvola = New Elementi.clValvolaTermostatica
            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(Me)
            ' The listener is suspended while initGrid writes the header cells, so the setup is
            ' not reported as a user edit.
            dataListener.SospendiListener()
            initGrid()
            ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

            dataListener.AttivaListener()

        End If
    End Sub

    ''' <summary>
    ''' Inizializza l'editor di controllo
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Nuovo()
        ' Call the base class method that this method overrides.
        MyBase.Nuovo()

        valvola = New Elementi.clValvolaTermostatica
        ' A new record is stamped with the current author and program before any field is shown.
        valvola.Autore = Strumenti.Abilitazione.CodiceClienteStrong()
        valvola.Programma = Strumenti.Programma.NomeProgrammaEnh("")

        dataListener.SospendiListener()
        Me.InitCampiControllo()
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' inizializza l'editor di controllo per la modifica dell'elemento 
    ''' </summary>
    ''' <param name="IDElemento">identificativo dell'elemento da modificare</param>
    ''' <remarks></remarks>
    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        ' The base class receives the ID first, then the record is read into a new valvola and
        ' copied to the controls with the listener suspended.
        MyBase.Modifica(IDElemento)
        valvola = New Elementi.clValvolaTermostatica
        valvola.readFromDB(IDElemento, Nothing)

        dataListener.SospendiListener()
        Me.WriteCampiToControllo()
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' inizializza l'editor di controllo per la duplicazione dell'elemento 
    ''' </summary>
    ''' <param name="IDElemento">identificativo dell'elemento da duplicare</param>
    ''' <remarks>questo metodo azzera l'identificativo dell'elemento in modo 
    ''' da scrivere su DB una nuova unità</remarks>
    Public Overrides Sub Duplica(ByVal IDElemento As Integer)
        MyBase.Duplica(IDElemento)
        valvola = New Elementi.clValvolaTermostatica
        valvola.readFromDB(IDElemento, Nothing)

        dataListener.SospendiListener()
        WriteCampiToControllo()
        ' The controls are filled while the loaded ID is still set. Resetting ID to 0 and giving a
        ' new GUID is what makes the later writeOnDB store a separate row.
        valvola.ID = 0
        valvola.GUID = Guid.NewGuid.ToString
        valvola.Autore = Strumenti.Abilitazione.CodiceClienteStrong()
        valvola.Programma = Strumenti.Programma.NomeProgrammaEnh("")

        Dim testo As String = "Copia di " + valvola.Tipo
        ' The title is kept within 200 characters: Remove(199) keeps the first 199. For example, a
        ' 195-character Tipo gives 204 characters, which is cut to 199. Only the text box changes
        ' here; valvola.Tipo takes the new value on save.
        If testo.Length > 200 Then
            txtTipo.Text = testo.Remove(199)
        Else
            txtTipo.Text = testo
        End If
        txtTipo.Focus()

        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' memorizza l'elemento su DB
    ''' </summary>
    ''' <returns>true se tutto è andato bene, false se c'è stato un errore nella memorizzazione</returns>
    ''' <remarks></remarks>
    Public Overrides Function Salva() As Boolean

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Try

            ' Checks run in order: generic required fields, then marca/modello/codice. Only when
            ' both pass are the controls copied into valvola and written.
            If Not HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If

            'Controlla la validita' dei campi prima del salvataggio
            If Not CheckValiditaCampi() Then
                Return False
            End If

            ' scrive il documento in memoria
            ReadCampiFromControllo()

            ' scrive il documento su database
            valvola.writeOnDB(Nothing, False)

            ' An ID still 0 after the write is reported as -1 through IDElemento before the base
            ' class finishes the save.
            IDElemento = IIf(valvola.ID = 0, -1, valvola.ID)

            ' chiamata al metodo saveEnded
            Return MyBase.Salva()

        Catch ex As Exception
            ' Any exception, including a non-numeric field converted in ReadCampiFromControllo, is
            ' logged and the save reports False. Finally restores the cursor on every path, early
            ' returns included.
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' elimina l'elemento da DB
    ''' </summary>
    ''' <returns>true se tutto è andato bene, false se c'è stato un errore nella cancellazione</returns>
    ''' <remarks></remarks>
    Public Overrides Function Elimina() As Boolean

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Try

            ' scrive il documento su database
            Elimina = clHelperDBSqlCE.Elimina(Nothing, "ValvoleTermostatiche", valvola.ID)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Elimina = False
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Function


#End Region

    ''' <summary>
    ''' Riferimento al documento Wq in memoria
    ''' </summary>
    ''' <remarks></remarks>
    Private valvola As Elementi.clValvolaTermostatica

    ''' <summary>
    ''' listener che si occupa di abilitare il bottone di salvataggio del controllo padre quando qualcuno dei controlli del controllo corrente viene modificato
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

#Region " inizializzazione e caricamento controlli di gestione "

    ''' <summary>
    ''' carica il controllo di editing nello stato iniziale
    ''' </summary>
    ''' <remarks>chiamato quando si crea un nuovo elemento nel database</remarks>
    Private Sub InitCampiControllo()
        ' In ogni controllo trasparente i campi vengono inizializzati
        txtMArca.Text = ""
        ' Every field is blanked for a new element.
        txtModello.Text = ""
        txtTipo.Text = ""
        txtCodice.Text = ""

        txtDiametro.Text = ""
        txtMaxDeltaP.Text = ""
        txtCapitolato.Text = ""
        txtKv.Text = ""
        txtDescrizione.Text = ""
        Checkprf.Checked = False

        ' Preregolazione is set before initGrid so that column 1 of the grid is headed
        ' "Posizione".
        chkPreregolazione.Checked = True

        CtrImage1.Mostra("")

        ' Setting RowCount to 0 drops any old pairs before initGrid rebuilds 10 empty rows.
        gridKv.RowCount = 0
        initGrid()
    End Sub


    ''' <summary>
    ''' Scrive i campi del documento da editare sul controllo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WriteCampiToControllo()
        Try
            With valvola
                txtMArca.Text = .Marca
                txtModello.Text = .Modello
                txtTipo.Text = .Tipo
                txtDescrizione.Text = .Descrizione
                txtCapitolato.Text = .Capitolato

                ' N2 formats with the current culture, so the shown separator follows the user's
                ' locale.
                txtMaxDeltaP.Text = .PressioneDifferenzialeMassima.ToString("N2")
                txtDiametro.Text = .Diametro
                txtKv.Text = .Kv001
                txtCapitolato.Text = .Capitolato
                CtrImage1.NomeImmagine = .Immagine
                txtCodice.Text = .Codice

                Checkprf.Checked = .Preferito

                chkPreregolazione.Checked = .ConPreregolazione

                CtrImage1.Mostra(.Immagine)
                ' initGrid runs after ConPreregolazione is copied to the checkbox, so the column 1
                ' header matches the loaded record.
                initGrid()
                'riempio griglia valori
                If .Regolazioni <> "" Then
                    ' Regolazioni holds pairs as "setting;Kv|setting;Kv|". For example,
                    ' "1;.25|2;.4|" splits into "1;.25", "2;.4" and a trailing empty item. The
                    ' empty item is skipped, rows 1 and 2 are filled, riga ends at 3 and RowCount
                    ' becomes 2.
                    Dim Regolazioni As String() = .Regolazioni.Split("|"c)

                    Dim riga As Integer = 1
                    For i As Integer = 0 To Regolazioni.Length - 1
                        If Regolazioni(i) = "" Then Continue For
                        ' Val always reads '.' as the decimal point whatever the locale, which
                        ' matches the Str output written by ReadCampiFromControllo.
                        gridKv(riga, 1).Text = Val(Regolazioni(i).Split(";"c)(0))
                        gridKv(riga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                        gridKv(riga, 2).Text = Val(Regolazioni(i).Split(";"c)(1))
                        gridKv(riga, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                        riga = riga + 1
                    Next
                    ' The grid shrinks to exactly the loaded pairs. An empty Regolazioni keeps 10
                    ' blank rows for input.
                    gridKv.RowCount = riga - 1
                Else
                    gridKv.RowCount = 10
                End If

                Grafico()
            End With
        Catch ex As Exception
            ' An error while loading is logged, and the remaining fields and the chart are left as
            ' they were.
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Legge i campi del controllo e scrive sul documento da editare
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadCampiFromControllo()
        With valvola
            .Marca = txtMArca.Text
            .Modello = txtModello.Text
            .Tipo = txtTipo.Text
            ' The text is converted implicitly. A non-numeric entry throws here and is handled by
            ' the catch in Salva.
            .PressioneDifferenzialeMassima = txtMaxDeltaP.Text
            .Diametro = txtDiametro.Text
            .Kv001 = txtKv.Text
            .Capitolato = txtCapitolato.Text
            .Descrizione = txtDescrizione.Text
            .Capitolato = txtCapitolato.Text
            .Programma = Strumenti.Programma.NomeProgrammaEnh("")
            .DataModifica = Now
            .Immagine = CtrImage1.NomeImmagine
            .Codice = txtCodice.Text

            .ConPreregolazione = chkPreregolazione.Checked

            ' Immagine is stored as the base64 of the shown image, and Percorso is left empty.
            .Immagine = CtrImage1.GetImagebase64
            .Percorso = ""

            .Preferito = Checkprf.Checked

            'riempimento regolazioni
            Dim Regolazione As New StringBuilder

            ' Row 0 is the header, so the loop reads rows 1 through RowCount.
            For i As Integer = 1 To gridKv.RowCount ' parte dalla seconda riga
                ' A row is kept only if both cells are numeric. Blank or half-filled rows are left
                ' out of Regolazioni.
                If IsNumeric(gridKv(i, 1).Text) And IsNumeric(gridKv(i, 2).Text) Then
                    ' CDbl reads the cell with the current culture, and Str writes it with '.' and
                    ' a leading space for non-negative values, hence Trim. For example, cells "1"
                    ' and "0,25" on a comma locale become "1;.25|".
                    Regolazione.Append(Str(CDbl(gridKv(i, 1).Text)).Trim & ";" + Str(CDbl(gridKv(i, 2).Text)).Trim & "|")
                End If
            Next
            .Regolazioni = Regolazione.ToString

        End With
    End Sub

    ''' <summary>
    ''' Inizializzo la tabella Coefficienti
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initGrid()
        ' The shared grid helper applies the common look; headers, tips, size and widths are set
        ' after it.
        Strumenti.Griglia.initGriglia(gridKv, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridKv.Properties.RowHeaders = False

        ' Column 1 means a setting position when preregolazione is checked and a proportional band
        ' otherwise.
        If chkPreregolazione.Checked Then
            gridKv(0, 1).Text = "Posizione"
            gridKv.ColStyles(1).CellTipText = My.Resources.Posizione_di_regolazione
        Else
            gridKv(0, 1).Text = "Banda"
            gridKv.ColStyles(1).CellTipText = My.Resources.Banda_proporevlarix
        End If
        gridKv(0, 2).Text = "Kv"

        ' Always leaves 10 rows. Callers that load data set RowCount again afterwards.
        gridKv.RowCount = 10
        gridKv.ColCount = 2

        ' The loop runs from 0 to RowCount inclusive, so the header row gets the same left border
        ' as the 10 data rows.
        For i As Integer = 0 To gridKv.RowCount
            gridKv(i, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(
                       Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid,
                       Color.Silver)
        Next

        gridKv.ColStyles(2).CellTipText = My.Resources.Valore_di_Kv

        ' The two columns split the grid width equally.
        gridKv.ColWidths(1) = gridKv.GridBounds.Width / 2 - 1
        gridKv.ColWidths(2) = gridKv.ColWidths(1)
    End Sub

    ''' <summary>
    ''' Disegno il grafico
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Grafico()
        ' With Resume Next, a failing step is skipped instead of stopping the drawing. For
        ' example, if txtKv is empty, CDbl fails, Kv keeps its initial 0 and the zero check skips
        ' row 0.
        On Error Resume Next

        ' PARAMETRI PER IL GRANDE GRAFICO
        Dim QminGr As Double = 0.002
        ' Every Kv is drawn as one straight line between these two flows. On log-log axes, two
        ' points are enough.
        Dim QmaxGr As Double = 1.0
        'INIZIALIZZAZIONE GRAFICO 
        ChartControl1.Series.Clear()

        ChartControl1.PrimaryXAxis.ValueType = ChartValueType.Logarithmic
        ChartControl1.PrimaryXAxis.LogBase = 10

        ChartControl1.PrimaryYAxis.ValueType = ChartValueType.Logarithmic
        ChartControl1.PrimaryYAxis.LogBase = 10

        ' GRAFICO

        Dim Kv As Double
        Dim deltap_min As Double
        Dim deltap_max As Double
        ' The extremes start at 0 and MaxValue so that Math.Max and Math.Min take the first
        ' plotted values.
        Dim deltaP_max_step As Double = 0
        Dim deltaP_min_step As Double = Double.MaxValue

        For riga As Integer = 0 To gridKv.RowCount
            ' Data rows take Kv from column 2 and non-numeric cells are skipped. Row 0 is the
            ' header, so it plots the text-box Kv instead.
            If riga > 0 Then
                If Not IsNumeric(gridKv(riga, 2).Text) Then
                    Continue For
                Else
                    Kv = CDbl(gridKv(riga, 2).Text)
                End If
            Else
                Kv = CDbl(txtKv.Text)
            End If
            ' A zero Kv is skipped, so no line is drawn for it.
            If Kv = 0 Then Continue For
            deltap_min = Elementi.clValvolaTermostatica.GetDeltaH(QminGr, Kv)
            deltap_max = Elementi.clValvolaTermostatica.GetDeltaH(QmaxGr, Kv)

            Dim series2 As New ChartSeries

            series2.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            ' Pressure drops are plotted scaled by 100 and share one green style for both points.
            series2.Points.Add(QminGr, deltap_min * 100)
            series2.Styles(series2.Points.Count - 1).Border.Width = 2
            series2.Styles(series2.Points.Count - 1).Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(51, 204, 51))
            series2.Points.Add(QmaxGr, deltap_max * 100)
            series2.Styles(series2.Points.Count - 1).Border.Width = 2
            series2.Styles(series2.Points.Count - 1).Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(51, 204, 51))

            ChartControl1.Series.Add(series2)

            deltaP_max_step = Math.Max(deltaP_max_step, deltap_max * 100)
            deltaP_min_step = Math.Min(deltaP_min_step, deltap_min * 100)
        Next

        ' When nothing was plotted the maximum is still 0, and a default range of 0.01 to 1 is
        ' used instead.
        If deltaP_max_step <= 0 Then
            deltaP_max_step = 1.0
            deltaP_min_step = 0.01
        End If

        ChartControl1.PrimaryXAxis.Title = My.Resources.portata_m_h

        ' Log-axis ranges are given as exponents: Log10(0.002) ≈ -2.699 and Log10(1) = 0, so the
        ' interval is about 0.54 for five steps.
        ChartControl1.PrimaryXAxis.Range.Min = Math.Log10(QminGr)
        ChartControl1.PrimaryXAxis.Range.Max = Math.Log10(QmaxGr)
        ChartControl1.PrimaryXAxis.Range.Interval = (ChartControl1.PrimaryXAxis.Range.Max - ChartControl1.PrimaryXAxis.Range.Min) / 5

        ChartControl1.PrimaryXAxis.Format = "0.00"
        ChartControl1.PrimaryXAxis.Font = New Font("Tahoma", 7)
        ChartControl1.PrimaryXAxis.LabelRotate = True
        ChartControl1.PrimaryXAxis.LabelRotateAngle = -90
        ChartControl1.PrimaryXAxis.LineType.ForeColor = System.Drawing.Color.Gray
        ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        ChartControl1.PrimaryXAxis.GridLineType.DashStyle = DashStyle.Solid
        ChartControl1.PrimaryXAxis.DrawMinorGrid = True
        ChartControl1.PrimaryXAxis.MinorGridLineType.DashStyle = DashStyle.Dot
        ChartControl1.PrimaryXAxis.MinorGridLineType.ForeColor = System.Drawing.Color.Silver
        ChartControl1.PrimaryXAxis.SmallTicksPerInterval = 3

        ' The Y range is widened by 10% on each side. The second line uses the already lowered
        ' minimum. For example, min 5 and max 15 become 4 and 15 + 11 × 0.1 = 16.1.
        deltaP_min_step = deltaP_min_step - ((deltaP_max_step - deltaP_min_step) * 0.1)
        deltaP_max_step = deltaP_max_step + ((deltaP_max_step - deltaP_min_step) * 0.1)
        ' The logarithm needs a positive minimum, so a negative one is raised to 0.001.
        If deltaP_min_step < 0 Then
            deltaP_min_step = 0.001
        End If
        ChartControl1.PrimaryYAxis.Title = "∆p [kPa]"

        ChartControl1.PrimaryYAxis.Range.Min = Math.Log10(deltaP_min_step)
        ChartControl1.PrimaryYAxis.Range.Max = Math.Log10(deltaP_max_step)
        ChartControl1.PrimaryYAxis.Range.Interval = (ChartControl1.PrimaryYAxis.Range.Max - ChartControl1.PrimaryYAxis.Range.Min) / 5

        ChartControl1.PrimaryYAxis.Format = "0.0"
        ChartControl1.PrimaryYAxis.Font = New Font("Tahoma", 7)

        ChartControl1.PrimaryYAxis.LineType.ForeColor = System.Drawing.Color.Gray
        ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        ChartControl1.PrimaryYAxis.GridLineType.DashStyle = DashStyle.Solid
        ChartControl1.PrimaryYAxis.DrawMinorGrid = True
        ChartControl1.PrimaryYAxis.MinorGridLineType.DashStyle = DashStyle.Dot
        ChartControl1.PrimaryYAxis.MinorGridLineType.ForeColor = System.Drawing.Color.Silver
        ChartControl1.PrimaryYAxis.SmallTicksPerInterval = 3

        ChartControl1.Title.Visible = False
        ChartControl1.ShowLegend = False
    End Sub


#End Region

    ''' <summary>
    ''' Checks marca, modello and codice in that order. The first one that is blank after trimming
    ''' shows a message, takes focus and stops the save.
    ''' </summary>
    Private Function CheckValiditaCampi() As Boolean
        If txtMArca.Text.Trim = "" Then
            MsgBox(My.Resources.La_marca_è_necessaria, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtMArca.Focus()
            Return False
        End If
        If txtModello.Text.Trim = "" Then
            MsgBox(My.Resources.Il_modello_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtModello.Focus()
            Return False
        End If
        If txtCodice.Text.Trim = "" Then
            MsgBox(My.Resources.Il_codice_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtCodice.Focus()
            Return False
        End If

        Return True
    End Function

#Region " gestione dei codici duplicati "

#End Region

#Region " gestione degli shortcuts "

    ''' <summary>
    ''' Only Ctrl+S and Escape are forwarded to the parent as shortcuts; other keys stay in the text
    ''' box.
    ''' </summary>
    Private Function IsShortcutDaGestire(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If e.Control AndAlso e.KeyCode = Keys.S Then Return True
        If e.KeyCode = Keys.Escape Then Return True
        Return False
    End Function

#End Region

    ''' <summary>
    ''' Every change reported by the listener marks the editor as modified, whatever the modificato
    ''' argument says.
    ''' </summary>
    Private Sub DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        MyBase.Modificato = True
    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMArca.KeyDown, txtTipo.KeyDown, txtModello.KeyDown, txtCodice.KeyDown, txtDiametro.KeyDown, txtMaxDeltaP.KeyDown, txtCapitolato.KeyDown, txtDescrizione.KeyDown
        If IsShortcutDaGestire(e) Then Me.RaiseKeyDownShortcut(e)
    End Sub

    ''' <summary>
    ''' The chart is rebuilt on every repaint of the panel, after the silver border is drawn.
    ''' </summary>
    Private Sub PanelGrafico_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelGrafico.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelGrafico.Width - 1, PanelGrafico.Height - 1)
        Grafico()
    End Sub

    Private Sub gridKv_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKv.CurrentCellEditingComplete
        Grafico()
    End Sub

    Private Sub gridK_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridKv.CurrentCellKeyPress
        ' A '.' or ',' that differs from the program's decimal separator is swallowed, and the
        ' proper separator is appended at the end of the cell text. For example, with separator
        ' "," typing "." in "0" gives "0,".
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec())) Then
                MyBase.Modificato = True
                e.Handled = True
                With CType(gridKv.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    .ControlText = .ControlText + Strumenti.Programma.Sep_Dec
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If
        ' Every key press in a grid cell marks the editor as modified.
        MyBase.Modificato = True

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        ' After confirmation, RowCount 0 drops all pairs, initGrid rebuilds headers and 10 empty
        ' rows, and the chart is redrawn.
        If MsgBox(My.Resources.Elimino_tutte_le_righe, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        gridKv.RowCount = 0
        initGrid()
        gridKv.RowCount = 10
        Grafico()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        Dim ruga As Integer
        ruga = gridKv.CurrentCell.RowIndex

        ' A row index of 0 or less means the header or no data row, so the user is asked to pick a
        ' row.
        If ruga <= 0 Then
            MsgBox(My.Resources.Seleziona_una_riga, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If MsgBox(My.Resources.Elimino_la_riga_corrente, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        ' RemoveRange takes a first and last index, so only the current row is removed before the
        ' chart is redrawn.
        gridKv.Rows.RemoveRange(ruga, ruga)
        Grafico()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        On Error Resume Next
        Dim ruga As Integer
        ruga = gridKv.CurrentCell.RowIndex
        ' With no data row selected, a blank row is appended at the end.
        If ruga <= 0 Then
            gridKv.RowCount += 1
            Exit Sub
        End If
        ' A blank row is inserted at the current row. It gets the same border and right alignment
        ' as the loaded rows, and editing starts in its first cell.
        gridKv.Rows.InsertRange(ruga, 1)

        gridKv(ruga, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        gridKv(ruga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridKv(ruga, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridKv.CurrentCell.MoveTo(ruga, 1, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
        gridKv.CurrentCell.BeginEdit()
    End Sub

End Class
