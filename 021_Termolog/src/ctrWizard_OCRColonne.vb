' Runs OCR on a layer-table image in a background worker and shows the resulting DataTable in a
' grid. Grid row 1 holds a type combo for each column, and each OCR row lands two grid rows
' further down. Control flows new_load → initGriglia → eseguiOCR → WorkerImportazione_DoWork →
' RunWorkerCompleted → inferisciColonne (or a saved template via caricaConfigurazioneHeader) →
' mostra → coloraRigheConErrori and the Resize handler. The shared state is the fields DT,
' configColonne, colonnaTesto and ssc. Column templates are kept one per line in configHeader.txt,
' in the form name&K|V;K|V.
Imports TERMOLOG.Archivi.Globale
Imports TERMOLOG.Strumenti.Formattazioni
Imports TERMOLOG.Strumenti

Public Class ctrWizard_OCRColonne

    ''' <summary>
    ''' InitForm must run after InitializeComponent because it reconfigures the controls the
    ''' designer creates.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub InitForm()
        ' With On Error Resume Next, a failing setup statement is skipped and the remaining ones
        ' still run.
        On Error Resume Next

        Me.PanelDescrizione.Padding = New Padding(0, 0, 0, 5)

        Me.lblDescrizione.Dock = DockStyle.Top
        Me.lblDescrizione.Font = TERMOLOG.Strumenti.Programma.fontNuovo
        Me.lblDescrizione.AutoSize = True
        Me.lblDescrizione.WordWrap = True

        ' The text carries <b> tags and HTML_BreakLine separators, so it relies on the label
        ' rendering that markup.
        Me.lblDescrizione.Text = "1. Assegna a ciascuna colonna la corretta <b>tipologia di dato</b>" & TERMOLOG.Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "2. Imposta le corrette <b>unità di misura</b> rispetto ai dati presenti nella stratigrafia originale" & TERMOLOG.Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "3. <b>Modifica eventuali valori</b> non correttamente riconosciuti dall’importazione" & TERMOLOG.Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "4. <b>Elimina le righe delle resistenze liminari</b> se presenti nell’importazione" & TERMOLOG.Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "5. <b>Elimina la riga di intestazione</b> se presente nell’importazione" & TERMOLOG.Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "Cliccando su ciascuna riga puoi visualizzare un’anteprima dell’immagine originale."

        Me.btnAggiorna.Padding = New Padding(5)

        ' The donut progress indicator and tblImporta are shown only while an OCR pass runs;
        ' eseguiOCR starts them and RunWorkerCompleted stops them.
        Me.ProgressImporta.Size = New Size(200, 200)
        Me.ProgressImporta.ProgressColor = TERMOLOG.Strumenti.CostantiColori.VERDE_BRILLANTE
        Me.ProgressImporta.ProgressBarType = DevComponents.DotNetBar.eCircularProgressType.Donut
        Me.ProgressImporta.AnimationSpeed = 80
        Me.ProgressImporta.Value = 100
        Me.ProgressImporta.IsRunning = False
        Me.tblImporta.UseWaitCursor = True

        Me.tblImporta.Visible = False

        ' The Decimal cell model has to be registered here, because applicaTipoColonna later
        ' assigns CustomCellTypes.Decimal to numeric columns.
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Me.GridControl1, Syncfusion.GridHelperClasses.CustomCellTypes.Decimal)

        Me.PanelGriglia.Dock = DockStyle.Fill
        Me.PanelGriglia.BringToFront()
        ' Fills the template combo and selects "-", which means no saved template is applied after
        ' OCR.
        Me.caricaComboModelli("-")
    End Sub

    ''' <summary>
    ''' DataTable produced by the OCR. Row 0 is read as the header by inferisciColonne, and row ir
    ''' is shown in grid row ir + 2.
    ''' </summary>
    Private DT As DataTable
    Private immagineSrc As String

    ''' <summary>
    ''' 1-based grid column holding the layer names, or -1 if there is none; the Resize handler
    ''' gives it the spare width.
    ''' </summary>
    Private colonnaTesto As Integer = -1

    ''' <summary>
    ''' Set to True by DoWork after a successful OCR pass so that new_load does not rerun it; reset
    ''' and btnAggiorna_Click clear it.
    ''' </summary>
    Private analizzato As Boolean = False

    ''' <summary>
    ''' Entry point for a new image. It does nothing once an analysis has succeeded, unless reset or
    ''' the refresh button cleared analizzato first.
    ''' </summary>
    Public Sub new_load(immagine As String)

        If Me.analizzato Then
            Exit Sub
        End If

        Me.PanelGriglia.Visible = False

        Me.immagineSrc = immagine

        Me.initGriglia()
        ' initGriglia must run before eseguiOCR, because mostra and the type combos read the ssc
        ' list that initGriglia builds.
        Me.eseguiOCR()

    End Sub

    ''' <summary>
    ''' Choice list of the header combos. Its index equals the numeric value of E_COLONNA_OCR, and
    ''' mostra, dammiConfigColonne and the saved templates all rely on that.
    ''' </summary>
    Private ssc As System.Collections.Specialized.StringCollection

    Private Sub initGriglia()

        TERMOLOG.Strumenti.Griglia.initGriglia(Me.GridControl1, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.GridControl1)
        Me.GridControl1.ShowColumnHeaders = False
        Me.GridControl1.ShowRowHeaders = False

        ' Image index 0 (delete icon) marks the per-row delete cell and index 1 (save icon) marks
        ' the save-template cell in row 1; mostra and GridControl1_CellClick use these positions.
        Dim imageListCol As New ImageList
        imageListCol.Images.Add(My.Resources.elimina_16)
        imageListCol.Images.Add(My.Resources.salva_16)
        Me.GridControl1.TableStyle.ImageList = imageListCol

        ' Entries are added in enum order, so ssc(k) is the description of the enum member whose
        ' value is k, with "-" (ND) at index 0 as the default choice.
        Me.ssc = New System.Collections.Specialized.StringCollection
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.ND))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.PROGRESSIVO))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.NOME))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.SPESSORE_MM))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.SPESSORE_CM))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.SPESSORE_M))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.R))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.LAMBDA))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.RO))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.CAPACITA_KJ))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.CAPACITA_J))
        ssc.Add(GetEnumDescription(E_COLONNA_OCR.MU))

    End Sub

    ''' <summary>
    ''' Clears the OCR result and the row images, so the next new_load performs a fresh analysis.
    ''' </summary>
    Public Sub reset()
        Me.DT = New DataTable
        Me.immagineSrc = ""
        Me.analizzato = False
        If Not Me.immaginiRighe Is Nothing Then Me.immaginiRighe.Clear()
    End Sub

    ''' <summary>
    ''' Created lazily in eseguiOCR; its events run the OCR off the UI thread and hand the results
    ''' back to it.
    ''' </summary>
    Private WithEvents WorkerImportazione As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set when a new request arrives while the worker is busy; RunWorkerCompleted then starts
    ''' another pass instead of showing the stale result.
    ''' </summary>
    Private riavviaOCR As Boolean = False

    ''' <summary>
    ''' Starts an OCR pass, or queues one if a pass is already running. It disables the refresh
    ''' button, hides the grid, shows the progress view and raises CaricamentoIniziato.
    ''' </summary>
    Private Sub eseguiOCR()

        On Error Resume Next
        ' Istanzia e attiva un processo separato per lo svolgimento asincrono delle operazioni
        If Me.WorkerImportazione Is Nothing Then
            Me.WorkerImportazione = New System.ComponentModel.BackgroundWorker
            Me.WorkerImportazione.WorkerSupportsCancellation = True
        End If
        ' DoWork does not poll CancellationPending, so the running pass finishes anyway;
        ' riavviaOCR makes the completed handler start a new one.
        If Me.WorkerImportazione.IsBusy Then
            Me.WorkerImportazione.CancelAsync()
            Me.riavviaOCR = True
        End If

        Me.btnAggiorna.Enabled = False
        Me.PanelGriglia.Visible = False

        Me.tblImporta.Visible = True
        Me.ProgressImporta.IsRunning = True
        RaiseEvent CaricamentoIniziato(Me, EventArgs.Empty)

        ' RunWorkerAsync throws if the worker is busy, so a busy worker is left to restart itself
        ' through riavviaOCR.
        If Not Me.WorkerImportazione.IsBusy Then Me.WorkerImportazione.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Renders DT into the grid. Column ii of DT goes to grid column ii + 1, and the extra last
    ''' column holds the delete icon. Row 1 gets a combo set to "-" for each data column, and
    ''' configColonne is then applied through applicaTipoColonna. For example, 5 DT rows with 4
    ''' columns give RowCount 6 and ColCount 5.
    ''' </summary>
    Private Sub mostra()
        On Error Resume Next
        Me.PanelGriglia.Visible = True
        Me.GridControl1.BeginUpdate()

        ' Riporta il contenuto della tabella nella griglia

        Me.GridControl1.RowCount = 1 + DT.Rows.Count
        ' With no DT rows, ColCount keeps the value left by initGriglia.
        If DT.Rows.Count > 0 Then
            Me.GridControl1.ColCount = 1 + DT.Rows(0).ItemArray.Count
        End If


        For ir As Integer = 0 To DT.Rows.Count - 1
            ' Ogni riga del DT corrisponde ed una riga della griglia, 
            ' ed ogni colonna del DT ad una colonna della griglia
            Dim RIG As Integer = ir + 2

            ' Each cell first becomes a plain TextBox with no image, which clears the types and
            ' icons left by an earlier render of the same grid.
            For ii As Integer = 0 To DT.Rows(ir).ItemArray.Count - 1
                Dim VAL As String = DT.Rows(ir)(ii).ToString.TrimStart
                Me.GridControl1(RIG, ii + 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                Me.GridControl1(RIG, ii + 1).ImageIndex = -1
                Me.GridControl1(RIG, ii + 1).Text = VAL
                ' One leading apostrophe is dropped from the displayed text, so "'12" shows as
                ' "12".
                If Me.GridControl1(RIG, ii + 1).Text.StartsWith("'") Then
                    Me.GridControl1(RIG, ii + 1).Text = Me.GridControl1(RIG, ii + 1).Text.Substring(1, Me.GridControl1(RIG, ii + 1).Text.Length - 1)
                End If
            Next

            ' The last column of each data row shows the delete icon (image index 0), which
            ' GridControl1_CellClick treats as a delete button.
            Me.GridControl1(RIG, DT.Rows(ir).ItemArray.Count + 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
            Me.GridControl1(RIG, DT.Rows(ir).ItemArray.Count + 1).ImageIndex = 0
            ' The Tag keeps the grid row the line was first rendered in. After rows above it are
            ' deleted, GridControl1_CellClick can still map it back to its entry in immaginiRighe.
            Me.GridControl1(RIG, 1).Tag = RIG


            Me.GridControl1(RIG, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dashed, Color.Silver)
        Next

        Me.GridControl1(1, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dashed, Color.Silver)

        ' The header combos stop at ColCount - 1 because the last column is reserved for icons.
        For ii As Integer = 1 To Me.GridControl1.ColCount - 1
            Me.GridControl1(1, ii).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
            Me.GridControl1(1, ii).ChoiceList = ssc
            Me.GridControl1(1, ii).CellValue = ssc(0).ToString
            Me.GridControl1(1, ii).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dashed, Color.Silver)
            Me.GridControl1(1, ii).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dashed, Color.Silver)
            Me.GridControl1(1, ii).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dashed, Color.Silver)
            Me.GridControl1(1, ii).BackColor = Color.WhiteSmoke
        Next

        ' The top-right cell shows the save icon (image index 1); clicking it in
        ' GridControl1_CellClick saves row 1 as a named template.
        Me.GridControl1(1, Me.GridControl1.ColCount).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
        Me.GridControl1(1, Me.GridControl1.ColCount).ImageIndex = 1
        Me.GridControl1(1, Me.GridControl1.ColCount).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dashed, Color.Silver)
        Me.GridControl1(1, Me.GridControl1.ColCount).CellTipText = "Salva questa intestazione come modello"

        'se è stata inferita un configurazione 
        If Not IsNothing(Me.configColonne) Then
            For Each kvp As Generic.KeyValuePair(Of E_COLONNA_OCR, Integer) In Me.configColonne
                ' A mapping that points past the last data column, for example from a template
                ' saved for a wider table, is skipped rather than applied.
                If kvp.Value > Me.GridControl1.ColCount - 1 Then
                    'errore dimensione della configurazione non congruente
                    Continue For
                End If
                ' ssc(kvp.Key) works because the enum value is the index into ssc, so LAMBDA
                ' (value 7) selects "Conduttività (W/mK)".
                Me.GridControl1(1, kvp.Value).CellValue = ssc(kvp.Key)
                Me.applicaTipoColonna(1, kvp.Value, CStr(Me.GridControl1(1, kvp.Value).CellValue))
            Next
        End If
        Griglia.SettaLGriglia(Me.GridControl1, -1)

        Me.GridControl1.EndUpdate()
        ' The error coloring runs after EndUpdate and reads both configColonne and the freshly
        ' rendered grid text.
        Me.coloraRigheConErrori()
        Me.ctrWizard_OCRColonne_Resize(Nothing, EventArgs.Empty)
        RaiseEvent CaricamentoCompletato(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Drops leading characters outside A-Z, a-z and 0-9 and keeps the rest as is, so "- Intonaco"
    ''' becomes "Intonaco". If every character is dropped the result is empty, and a leading
    ''' accented letter counts as dropped.
    ''' </summary>
    Private Function filtraCaratteri(stringa As String) As String
        Dim res As String = String.Empty
        For ik As Integer = 0 To stringa.Length - 1
            If System.Text.RegularExpressions.Regex.IsMatch(stringa(ik), "[^A-Za-z0-9]") Then
                Continue For
            Else
                res = stringa.Substring(ik)
                Exit For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Keeps only ASCII digits, commas and dots, so "25 kg/m³" becomes "25".
    ''' </summary>
    Public Shared Function filtraCaratteriNonNumerici(stringa As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(stringa, "[^0-9,.]", "")
    End Function

    ''' <summary>
    ''' Mapping from column type to 1-based grid column. It is set by inferisciColonne,
    ''' caricaConfigurazioneHeader and dammiConfigColonne; picking a type in a header combo does not
    ''' update it.
    ''' </summary>
    Dim configColonne As Generic.Dictionary(Of E_COLONNA_OCR, Integer)

    ''' <summary>
    ''' Costruisce la mappatura tra il tipo di dato E_COLONNA_OCR e la colonna con indice (1 based) integer
    ''' </summary>
    ''' <returns></returns>
    Public Function dammiConfigColonne() As Generic.Dictionary(Of E_COLONNA_OCR, Integer)
        Dim res As New Generic.Dictionary(Of E_COLONNA_OCR, Integer)

        ' Every column, the icon column included, is compared with each ssc entry. Because of the
        ' ContainsKey check the left-most column wins for each type, and ND maps to the first
        ' column left at "-".
        For c As Integer = 1 To Me.GridControl1.ColCount
            For i As Integer = 0 To Me.ssc.Count - 1
                If Me.GridControl1(1, c).CellValue = ssc(i).ToString Then
                    If Not res.ContainsKey(i) Then
                        res.Add(i, c)
                    End If
                End If
            Next
        Next

        ' The field is overwritten as a side effect, so later calls to coloraRigheConErrori see
        ' the user's current choices.
        configColonne = res

        Return res
    End Function

    ''' <summary>
    ''' The descriptions are the combo texts. The numeric values serve as ssc indexes and are also
    ''' written into configHeader.txt, so reordering the members would remap existing templates and
    ''' combo lookups.
    ''' </summary>
    Enum E_COLONNA_OCR
        <ComponentModel.Description("-")> ND
        <ComponentModel.Description("N°")> PROGRESSIVO
        <ComponentModel.Description("Nome strato")> NOME
        <ComponentModel.Description("Spessore (mm)")> SPESSORE_MM
        <ComponentModel.Description("Spessore (cm)")> SPESSORE_CM
        <ComponentModel.Description("Spessore (m)")> SPESSORE_M
        <ComponentModel.Description("Resistenza (m²K/W)")> R
        <ComponentModel.Description("Conduttività (W/mK)")> LAMBDA
        <ComponentModel.Description("Massa volumica (kg/m³)")> RO
        <ComponentModel.Description("Calore specifico (kJ/kgK)")> CAPACITA_KJ
        <ComponentModel.Description("Calore specifico (J/kgK)")> CAPACITA_J
        <ComponentModel.Description("Fatt.Res.Vapore")> MU
    End Enum

    ''' <summary>
    ''' Normalizes an OCR number so that Val can read it. Both comma and dot become dots, and only
    ''' the right-most dot is kept as the decimal point. Example: "1.234,5 mm" is filtered to
    ''' "1.234,5", then becomes "1.234.5", and the reverse scan keeps only the last dot, giving
    ''' "1234.5".
    ''' </summary>
    Public Shared Function sitemaStringaNumerica(stringa As String) As String
        stringa = filtraCaratteriNonNumerici(stringa)
        stringa = stringa.Replace(",", ".")
        Dim res As String = ""
        Dim punto As Boolean = False
        ' The scan runs from the end so that the first dot met, which is the right-most one, is
        ' the one kept; the result is built backwards and reversed by StrReverse.
        For c As Integer = stringa.Length - 1 To 0 Step -1

            If stringa(c) = "." Then
                If punto Then
                    Continue For
                Else
                    punto = True
                End If
            End If

            res &= stringa(c)
        Next

        Return StrReverse(res)
    End Function

    ''' <summary>
    ''' Thickness unit inferred from the column text; riconosciUMSpessore picks it and
    ''' inferisciColonne maps it to the SPESSORE_* types.
    ''' </summary>
    Private Enum E_UMSpessore
        MILLIMETRI
        CENTIMETRI
        METRI
    End Enum

    ''' <summary>
    ''' Specific heat unit inferred by riconosciUMCapacità; KJ is the default.
    ''' </summary>
    Private Enum E_UMCapacità
        KJ
        J
    End Enum

    ''' <summary>
    ''' Guesses column types from the lowercased text of DT row 0 and returns 1-based grid columns
    ''' (DT index + 1). When two columns match the same type, the later one replaces the earlier. A
    ''' name column also sets colonnaTesto.
    ''' </summary>
    Private Function inferisciColonne(DT As DataTable) As Generic.Dictionary(Of E_COLONNA_OCR, Integer)
        Dim res As New Generic.Dictionary(Of E_COLONNA_OCR, Integer)

        If DT Is Nothing Then Return res
        If DT.Rows.Count = 0 Then Return res

        ' Row 0 is the only row treated as a header; when the OCR produced no header line, no
        ' types are guessed from keywords.
        Dim headerRow As DataRow = DT.Rows(0)
        Dim str As String

        For i As Integer = 0 To headerRow.ItemArray.Count - 1
            str = headerRow.ItemArray(i).ToString.ToLower

            ' Select Case True takes the first case whose expression is true, so order matters.
            ' "resistenza al vapore" matches "vapore" in the MU case before it could reach the R
            ' case, which also excludes "vapore" explicitly.
            Select Case True
                Case _
                    str.Contains("numero"),
                    str.Trim = "n",
                    str.Trim = "n°",
                    str.Trim = "n.":
                    If res.ContainsKey(E_COLONNA_OCR.PROGRESSIVO) Then
                        res(E_COLONNA_OCR.PROGRESSIVO) = i + 1
                    Else
                        res.Add(E_COLONNA_OCR.PROGRESSIVO, i + 1)
                    End If

                Case _
                    str.Contains("descri"),
                    str.Contains("nome"):
                    If res.ContainsKey(E_COLONNA_OCR.NOME) Then
                        res(E_COLONNA_OCR.NOME) = i + 1
                    Else
                        res.Add(E_COLONNA_OCR.NOME, i + 1)
                    End If

                    ' Setting the text column here lets the Resize handler give the spare width to
                    ' the name column right after the first render.
                    colonnaTesto = i + 1

                Case _
                    str.Contains("spess"),
                    str.Trim = "s":
                    ' Any earlier thickness mapping is removed whatever its unit, so only one
                    ' thickness column survives: the right-most one that matches.
                    If res.ContainsKey(E_COLONNA_OCR.SPESSORE_MM) Then
                        res.Remove(E_COLONNA_OCR.SPESSORE_MM)
                    End If
                    If res.ContainsKey(E_COLONNA_OCR.SPESSORE_CM) Then
                        res.Remove(E_COLONNA_OCR.SPESSORE_CM)
                    End If
                    If res.ContainsKey(E_COLONNA_OCR.SPESSORE_M) Then
                        res.Remove(E_COLONNA_OCR.SPESSORE_M)
                    End If

                    ' The unit comes from the column's values, not from the keyword. A header
                    ' "spessore [cm]" yields SPESSORE_CM at column i + 1.
                    Select Case riconosciUMSpessore(DT, i)
                        Case E_UMSpessore.MILLIMETRI
                            res.Add(E_COLONNA_OCR.SPESSORE_MM, i + 1)
                        Case E_UMSpessore.CENTIMETRI
                            res.Add(E_COLONNA_OCR.SPESSORE_CM, i + 1)
                        Case E_UMSpessore.METRI
                            res.Add(E_COLONNA_OCR.SPESSORE_M, i + 1)
                    End Select

                Case _
                    str.Contains("condutti"),
                    str.Contains("lambda"),
                    str.Contains("cond."):
                    If res.ContainsKey(E_COLONNA_OCR.LAMBDA) Then
                        res(E_COLONNA_OCR.LAMBDA) = i + 1
                    Else
                        res.Add(E_COLONNA_OCR.LAMBDA, i + 1)
                    End If

                Case _
                    str.Contains("superfici"),
                    str.Contains("rho"),
                    str.Contains("densit"),
                    str.Trim = "m.v.":
                    If res.ContainsKey(E_COLONNA_OCR.RO) Then
                        res(E_COLONNA_OCR.RO) = i + 1
                    Else
                        res.Add(E_COLONNA_OCR.RO, i + 1)
                    End If

                ' Keywords such as "coeff" and "fattore" here take precedence over the
                ' conductivity and resistance cases below only when those cases do not match
                ' first; "cond." is tested earlier.
                Case _
                    str.Contains("vapore"),
                    str.Contains("coeff"),
                    str.Contains("fattore"),
                    str.Trim = "r.v.":
                    If res.ContainsKey(E_COLONNA_OCR.MU) Then
                        res(E_COLONNA_OCR.MU) = i + 1
                    Else
                        res.Add(E_COLONNA_OCR.MU, i + 1)
                    End If

                Case _
                    str.Contains("calore"),
                    str.Contains("capacit"):
                    If res.ContainsKey(E_COLONNA_OCR.CAPACITA_KJ) Then
                        res.Remove(E_COLONNA_OCR.CAPACITA_KJ)
                    End If
                    If res.ContainsKey(E_COLONNA_OCR.CAPACITA_J) Then
                        res.Remove(E_COLONNA_OCR.CAPACITA_J)
                    End If

                    Select Case riconosciUMCapacità(DT, i)
                        Case E_UMCapacità.KJ
                            res.Add(E_COLONNA_OCR.CAPACITA_KJ, i + 1)
                        Case E_UMCapacità.J
                            res.Add(E_COLONNA_OCR.CAPACITA_J, i + 1)
                    End Select

                ' Also reached for a bare "r". A header containing both "resistenza" and "vapore"
                ' was already taken by the MU case above.
                Case _
                    str.Contains("resistenza") AndAlso
                    Not str.Contains("vapore"),
                    str.Trim = "r":
                    If res.ContainsKey(E_COLONNA_OCR.R) Then
                        res(E_COLONNA_OCR.R) = i + 1
                    Else
                        res.Add(E_COLONNA_OCR.R, i + 1)
                    End If


                Case Else


            End Select

        Next

        Return res
    End Function

    ''' <summary>
    ''' The header row is scanned too. The first row whose text contains "mm" or "cm" decides, with
    ''' "mm" tested first within a cell. Only when no row has either does any "m" give METRI;
    ''' otherwise the result is MILLIMETRI. Example: values "12 cm" give CENTIMETRI.
    ''' </summary>
    Private Function riconosciUMSpessore(DT As DataTable, colonnaSpessore As Integer) As E_UMSpessore
        For r As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(r).ItemArray(colonnaSpessore).ToString.ToLower.Contains("mm") Then
                Return E_UMSpessore.MILLIMETRI
            ElseIf DT.Rows(r).ItemArray(colonnaSpessore).ToString.ToLower.Contains("cm") Then
                Return E_UMSpessore.CENTIMETRI
            End If
        Next
        ' This second pass runs only after the first found no "mm" or "cm", so a bare "m" cannot
        ' hide a centimetre column listed further down.
        For r As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(r).ItemArray(colonnaSpessore).ToString.ToLower.Contains("m") Then
                Return E_UMSpessore.METRI
            End If
        Next
        Return E_UMSpessore.MILLIMETRI
    End Function

    ''' <summary>
    ''' Returns J as soon as any cell contains "j" but not "kj"; otherwise returns KJ. So "1000
    ''' J/kgK" gives J, while "1 kJ/kgK" or a cell without any unit keeps the KJ default.
    ''' </summary>
    Private Function riconosciUMCapacità(DT As DataTable, colonnaCapacità As Integer) As E_UMCapacità
        For r As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(r).ItemArray(colonnaCapacità).ToString.ToLower.Contains("j") AndAlso Not DT.Rows(r).ItemArray(colonnaCapacità).ToString.ToLower.Contains("kj") Then
                Return E_UMCapacità.J
            End If
        Next
        Return E_UMCapacità.KJ
    End Function


    ''' <summary>
    ''' Maps a grid row to the tooltip that explains why the row will not be imported;
    ''' coloraRigheConErrori rebuilds it on each call.
    ''' </summary>
    Private dictRigheErrori As Generic.Dictionary(Of Integer, String) = New Generic.Dictionary(Of Integer, String)

    ''' <summary>
    ''' Marks rows in red when they lack data that a layer needs, and restores the header text color
    ''' on the other rows. Checking happens only when the mapping has a conductivity or a resistance
    ''' column.
    ''' </summary>
    Private Sub coloraRigheConErrori()
        On Error Resume Next
        ' Each of the cells (2,1) and (3,1) that isn't numeric pushes the first checked row down
        ' by one. For example, both textual gives row 4.
        Dim startRow As Integer = 2
        'Sono colonne obbligatorie indice del progressivo nella prima colonna e nome
        If Not IsNumeric(Me.GridControl1(2, 1).Text) Then
            startRow += 1
        End If

        If Not IsNumeric(Me.GridControl1(3, 1).Text) OrElse String.IsNullOrEmpty(Me.GridControl1(3, 1).Text) Then
            startRow += 1
        End If

        ' Row 1 is never recolored by this method, so its color serves as the reference for
        ' restoring rows that became valid again.
        Dim legacyTextColor As Color = Me.GridControl1(1, 1).TextColor

        Me.dictRigheErrori = New Generic.Dictionary(Of Integer, String)

        'Devono essere presenti almeno colonne dati obbligatori in termini di PoP 6.0
        If Not IsNothing(configColonne) Then
            ' Without a LAMBDA or R mapping, no row is checked and earlier colors stay unchanged.
            If configColonne.ContainsKey(E_COLONNA_OCR.LAMBDA) OrElse configColonne.ContainsKey(E_COLONNA_OCR.R) Then
                Dim indexColLambda As Integer = 0

                If configColonne.ContainsKey(E_COLONNA_OCR.LAMBDA) Then
                    indexColLambda = configColonne(E_COLONNA_OCR.LAMBDA)
                End If

                Dim indexColR As Integer = 0
                If configColonne.ContainsKey(E_COLONNA_OCR.R) Then
                    indexColR = configColonne(E_COLONNA_OCR.R)
                End If

                Dim indexColSpessore As Integer = 0
                If configColonne.ContainsKey(E_COLONNA_OCR.SPESSORE_MM) Then
                    indexColSpessore = configColonne(E_COLONNA_OCR.SPESSORE_MM)
                End If

                If configColonne.ContainsKey(E_COLONNA_OCR.SPESSORE_CM) Then
                    indexColSpessore = configColonne(E_COLONNA_OCR.SPESSORE_CM)
                End If

                ' When several thickness units are mapped, the later checks win, so the order of
                ' precedence is metres, then centimetres, then millimetres.
                If configColonne.ContainsKey(E_COLONNA_OCR.SPESSORE_M) Then
                    indexColSpessore = configColonne(E_COLONNA_OCR.SPESSORE_M)
                End If

                ' Rows are checked in order: both conductivity and resistance missing or zero
                ' gives the first message; otherwise a missing or zero thickness gives the second;
                ' otherwise the row is restored. Example: a conductivity of "0,04" with an empty
                ' thickness cell gives the Spessore message. Val of empty text is 0, so blank
                ' cells count as zero.
                For row As Integer = startRow To Me.GridControl1.RowCount
                    ' A row fails here when every mapped one of the conductivity and resistance
                    ' columns is zero in this row.
                    If (indexColLambda = 0 OrElse Val(sitemaStringaNumerica(Me.GridControl1(row, indexColLambda).Text)) = 0) AndAlso
                        (indexColR = 0 OrElse Val(sitemaStringaNumerica(Me.GridControl1(row, indexColR).Text)) = 0) Then
                        'Uno tra conduttività o resistenza liminare devono essere presenti non escludenti
                        For col As Integer = 1 To Me.GridControl1.ColCount
                            Me.GridControl1(row, col).TextColor = Color.Red
                        Next

                        ' ContainsKey guards against adding the same row twice; the tooltip is set
                        ' on the whole row style.
                        If Not Me.dictRigheErrori.ContainsKey(row) Then Me.dictRigheErrori.Add(row, "Lo strato non sarà importato poichè non è stato specificato un parametro fondamentale (Conduttività) ")
                        Me.GridControl1.RowStyles(row).CellTipText = Me.dictRigheErrori(row)

                    ElseIf Val(sitemaStringaNumerica(Me.GridControl1(row, indexColSpessore).Text)) = 0 Then
                        'Ha colonna di lambda o di R ma non può essere valida senza lo spessore

                        For col As Integer = 1 To Me.GridControl1.ColCount
                            Me.GridControl1(row, col).TextColor = Color.Red
                        Next
                        If Not Me.dictRigheErrori.ContainsKey(row) Then Me.dictRigheErrori.Add(row, "Lo strato non sarà importato poichè non è stato specificato un parametro fondamentale (Spessore) ")
                        Me.GridControl1.RowStyles(row).CellTipText = Me.dictRigheErrori(row)

                    Else
                        ' A valid row gets the header's text color back, which undoes red left
                        ' over from an earlier check.
                        For col As Integer = 1 To Me.GridControl1.ColCount
                            Me.GridControl1(row, col).TextColor = legacyTextColor
                        Next
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Archivia su file ini la configurazione della riga 1 della griglia importata mapandola sull'enum E_COLONNA_OCR
    ''' la key è il valore intero dell'elemento E_COLONNA_OCR, il value è l'indice della colonna
    ''' la struttura del file è nomemodello&K|V;K|V poichè il nomemodello può assumere qualsiasi carattere si deve fare in modo che non esistano o nome&nome o che sia K|V;KV
    ''' </summary>
    ''' <param name="nomeModello"></param>
    Private Sub salvaConfigurazioneHeader(nomeModello As String)
        ' A failing file operation is skipped and the method goes on; no error is reported to the
        ' caller.
        On Error Resume Next
        ' "-" is the combo entry for no template, so saving under that name is refused.
        If nomeModello = "-" Then Exit Sub
        Dim configColonne As Generic.Dictionary(Of E_COLONNA_OCR, Integer) = Me.dammiConfigColonne

        ' The separator characters are stripped from the name so that splitting on &, ; and | when
        ' the file is read back stays unambiguous.
        nomeModello = nomeModello.Replace("&", "") ' =value stringa separatore chiave valore
        nomeModello = nomeModello.Replace("|", "") ' =value stringa separatore chiave/paramatro numerico (indice colonna)
        nomeModello = nomeModello.Replace(";", "") ' =value stringa separatore tra una coppia ed altra

        ' Enum keys are concatenated as their numbers, which caricaConfigurazioneHeader reads back
        ' with CInt. Example: name "Mio;Mod" with NOME at column 2 and LAMBDA at column 5 becomes
        ' "MioMod&2|2;7|5".
        Dim stringaConfig As String = nomeModello & "&"
        For Each kvp As KeyValuePair(Of E_COLONNA_OCR, Integer) In configColonne
            stringaConfig &= kvp.Key & "|" & kvp.Value.ToString & ";"
        Next
        If Not stringaConfig = "" Then
            'tolgo l'ultimo separatore di coppia
            stringaConfig = stringaConfig.Substring(0, stringaConfig.Length - 1)
        End If

        ' Deleting the old line and then appending keeps one line per template name, and a
        ' re-saved template moves to the end of the file.
        Dim _filename As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, "configHeader.txt")
        ' Any line with the same name is removed first, then the file is opened for appending.
        Me.eliminaModello(nomeModello)
        Dim stream_writer As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(_filename, True)
        stream_writer.WriteLine(stringaConfig)
        stream_writer.Close()
    End Sub

    ''' <summary>
    ''' Carica il modello corrispondente ed eseguei il mapping configColonne dict
    ''' Aggiorna o ricarica
    ''' </summary>
    ''' <param name="nomemodello"></param>
    Private Sub caricaConfigurazioneHeader(nomemodello As String)
        ' Reads configHeader.txt, applies the first line whose name matches, replaces
        ' configColonne with its pairs and re-renders the grid. If the file is missing or no line
        ' matches, nothing changes.
        On Error Resume Next
        Dim _filename As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, "configHeader.txt")
        If Not IO.File.Exists(_filename) Then
            Exit Sub
        End If

        Dim stream_reader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(_filename)
        While stream_reader.Peek <> -1
            Dim stringaconfig As String = stream_reader.ReadLine
            Dim arrstring() As String

            If Not stringaconfig.Contains("&") Then
                Continue While
            Else
                arrstring = stringaconfig.Split("&"c)
                ' Names are compared exactly, including case, against the text before the first
                ' "&".
                If arrstring(0) = nomemodello Then
                    arrstring = arrstring(1).Split(";"c)
                    If Not IsNothing(arrstring) AndAlso arrstring.Count > 0 Then
                        Dim configColonne As New Generic.Dictionary(Of E_COLONNA_OCR, Integer)
                        Dim arrSplit() As String
                        For k As Integer = 0 To arrstring.Count - 1
                            arrSplit = arrstring(k).Split("|"c)
                            ' A repeated key in a line is ignored after its first occurrence,
                            ' which mirrors the uniqueness of Dictionary keys.
                            If Not configColonne.ContainsKey(CType(CInt(arrSplit(0)), E_COLONNA_OCR)) Then
                                configColonne.Add(CType(CInt(arrSplit(0)), E_COLONNA_OCR), CInt(arrSplit(1)))
                            End If
                        Next

                        Me.configColonne = configColonne
                        ' mostra re-renders and reapplies the mapping. When called from
                        ' RunWorkerCompleted it runs again right afterwards with the same
                        ' configColonne.
                        mostra()
                        Exit While
                    End If
                End If
            End If
        End While
        stream_reader.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds the template list from the names in the file, with "-" first, then selects
    ''' selezione. If the file does not exist, the list stays empty and the "-" item is not added.
    ''' </summary>
    Private Sub caricaComboModelli(Optional selezione As String = "-")
        On Error Resume Next
        Me.cmbModelli.Items.Clear()

        Dim _filename As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, "configHeader.txt")
        If Not IO.File.Exists(_filename) Then
            Exit Sub
        End If

        Dim stream_reader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(_filename)
        ' "-" is added only after the file is known to exist, and comes before all stored names.
        Me.cmbModelli.Items.Add("-")
        While stream_reader.Peek <> -1
            Dim stringaconfig As String = stream_reader.ReadLine
            Dim arrstring() As String

            If Not stringaconfig.Contains("&") Then
                Continue While
            Else
                arrstring = stringaconfig.Split("&"c)
                Me.cmbModelli.Items.Add(arrstring(0))
            End If
        End While
        stream_reader.Close()
        ' Setting Text selects the matching item, for example the name just saved in
        ' GridControl1_CellClick.
        Me.cmbModelli.Text = selezione
    End Sub

    ''' <summary>
    ''' Rewrites configHeader.txt without the lines whose name equals nomeModello. Lines without
    ''' "&amp;" are dropped as well, since they are never added to items.
    ''' </summary>
    Private Sub eliminaModello(nomeModello As String)
        On Error Resume Next
        Dim items As New List(Of String)
        Dim _filename As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, "configHeader.txt")
        If Not IO.File.Exists(_filename) Then
            Exit Sub
        End If

        Dim stream_reader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(_filename)
        While stream_reader.Peek <> -1
            Dim stringaconfig As String = stream_reader.ReadLine
            Dim arrstring() As String

            ' Only lines containing "&" are kept; the others are skipped in the same way the
            ' loaders skip them.
            If Not stringaconfig.Contains("&") Then
                Continue While
            Else
                arrstring = stringaconfig.Split("&"c)

                If arrstring(0) = nomeModello Then
                    Continue While
                Else
                    items.Add(stringaconfig)
                End If
            End If
        End While
        stream_reader.Close()

        ' The file is deleted and then written fresh from the kept lines, so it ends up holding
        ' only those lines.
        IO.File.Delete(_filename)

        Dim stream_writer As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(_filename, False)
        For i As Integer = 0 To items.Count - 1
            stream_writer.WriteLine(items(i))
        Next
        stream_writer.Close()
    End Sub

    ''' <summary>
    ''' Raised by eseguiOCR when a pass starts, and CaricamentoCompletato after mostra or after a
    ''' failed pass, so a host can block navigation in between.
    ''' </summary>
    Public Event CaricamentoIniziato As EventHandler
    Public Event CaricamentoCompletato As EventHandler

#Region "followpanelwidth"

    ''' <summary>
    ''' Sizes the columns and the preview image. When the OCR supplied column positions, widths
    ''' follow their spacing. Otherwise each data column gets 60 pixels and the spare width goes to
    ''' the name column, or to column 2. The last column is always 30 pixels wide for the icons.
    ''' </summary>
    Private Sub ctrWizard_OCRColonne_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize

        Me.GridControl1.SuspendLayout()

        Me.GridControl1.Height = Me.Height - Me.PanelGriglia.Height

        Me.PictureBoxRiga.Width = Me.panelRiga.Width - 30 - SystemInformation.VerticalScrollBarWidth

        If Not IsNothing(Me.colonne) AndAlso Me.colonne.Count > 0 Then
            ' Each entry of colonne is a position. A column's width is the gap to the previous
            ' entry, scaled so that the total span fills the usable grid width.
            Dim distTotCol As Integer = Me.colonne.Last - Me.colonne.First
            Dim propoWidth As Double = (Me.GridControl1.Width - 30 - SystemInformation.VerticalScrollBarWidth) / distTotCol

            For i As Integer = 1 To Me.colonne.Count - 1
                If i > Me.GridControl1.ColCount Then Exit For
                ' Example: positions {0, 100, 300} with 400 usable pixels give a scale of 400/300,
                ' so column 1 is 133 wide and column 2 is 267 wide. Entries beyond ColCount are
                ' ignored.
                Me.GridControl1.ColWidths(i) = CInt((Me.colonne(i) - Me.colonne(i - 1)) * propoWidth)
            Next

            Me.GridControl1.ColWidths(Me.GridControl1.ColCount) = 30

        Else

            ' The scrollbar width is subtracted only while the vertical scrollbar is enabled.
            Dim widthDisponibile As Integer = Me.GridControl1.Width - IIf(Me.GridControl1.VScrollBar.Enabled, SystemInformation.VerticalScrollBarWidth, 0)

            Dim currWidth As Integer = 0
            For i As Integer = 1 To Me.GridControl1.ColCount - 1
                Me.GridControl1.ColWidths(i) = 60
                currWidth += Me.GridControl1.ColWidths(i)
            Next
            Me.GridControl1.ColWidths(Me.GridControl1.ColCount) = 30
            currWidth += Me.GridControl1.ColWidths(Me.GridControl1.ColCount)

            Dim difference As Integer = widthDisponibile - currWidth
            If difference > 0 Then
                ' Example: 500 available pixels with four data columns use 4 × 60 + 30 = 270, so
                ' 230 pixels are added to the text column. A negative difference leaves the widths
                ' at 60.
                If Me.colonnaTesto <> -1 Then
                    Me.GridControl1.ColWidths(Me.colonnaTesto) += difference
                Else
                    Me.GridControl1.ColWidths(2) += difference
                End If
            End If
        End If

        If Me.GridControl1.RowCount >= 1 Then
            ' Row 1 is drawn twice the default height so that the type combos stand out from the
            ' data rows.
            Me.GridControl1.RowHeights(1) = Me.GridControl1.DefaultRowHeight * 2

        End If
        Me.GridControl1.ResumeLayout()

    End Sub

#End Region

#Region "comportamenti griglia"

    ''' <summary>
    ''' Runs when a header combo closes. Only a confirmed choice (PopupCloseType.Done) is applied;
    ''' other closes change nothing.
    ''' </summary>
    Private Sub GridControl1_CurrentCellCloseDropDown(sender As System.Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles GridControl1.CurrentCellCloseDropDown
        On Error Resume Next
        If e.PopupCloseType <> Syncfusion.Windows.Forms.PopupCloseType.Done Then

        Else

            Dim rig As Integer = Me.GridControl1.CurrentCell.RowIndex
            Dim col As Integer = Me.GridControl1.CurrentCell.ColIndex

            Dim valore As String = Me.GridControl1.CurrentCell.Renderer.ControlText


            ' Renderer.ControlText holds the text just chosen in the editing control, because the
            ' cell value may not be committed yet when the popup closes.
            Me.applicaTipoColonna(rig, col, valore)

            Me.ctrWizard_OCRColonne_Resize(Nothing, EventArgs.Empty)

        End If
    End Sub

    ''' <summary>
    ''' Keeps each type unique in row riga: any other column showing the same type is reset to "-".
    ''' The three thickness units form one group, and the two specific-heat units form another. The
    ''' chosen column is then rendered as text for a name type, or as decimal numbers for anything
    ''' else.
    ''' </summary>
    Private Sub applicaTipoColonna(riga As Integer, colonna As Integer, valore As String)
        For c As Integer = 1 To Me.GridControl1.ColCount
            If c = colonna Then Continue For

            ' Example: choosing "Spessore (cm)" resets another column that shows "Spessore (mm)".
            ' Choosing "-" resets only other "-" columns, which leaves them unchanged.
            Select Case valore.ToLower
                Case _
                    GetEnumDescription(E_COLONNA_OCR.SPESSORE_M).ToLower,
                    GetEnumDescription(E_COLONNA_OCR.SPESSORE_CM).ToLower,
                    GetEnumDescription(E_COLONNA_OCR.SPESSORE_MM).ToLower:
                    If Me.GridControl1(riga, c).CellValue.ToString.ToLower = GetEnumDescription(E_COLONNA_OCR.SPESSORE_M).ToLower OrElse
                            Me.GridControl1(riga, c).CellValue.ToString.ToLower = GetEnumDescription(E_COLONNA_OCR.SPESSORE_CM).ToLower OrElse
                            Me.GridControl1(riga, c).CellValue.ToString.ToLower = GetEnumDescription(E_COLONNA_OCR.SPESSORE_MM).ToLower Then
                        Me.GridControl1(riga, c).CellValue = Me.GridControl1(riga, c).ChoiceList(0).ToString
                    End If
                Case _
                    GetEnumDescription(E_COLONNA_OCR.CAPACITA_KJ).ToLower,
                    GetEnumDescription(E_COLONNA_OCR.CAPACITA_J).ToLower:
                    If Me.GridControl1(riga, c).CellValue.ToString.ToLower = GetEnumDescription(E_COLONNA_OCR.CAPACITA_KJ).ToLower OrElse
                            Me.GridControl1(riga, c).CellValue.ToString.ToLower = GetEnumDescription(E_COLONNA_OCR.CAPACITA_J).ToLower Then
                        Me.GridControl1(riga, c).CellValue = Me.GridControl1(riga, c).ChoiceList(0).ToString
                    End If
                Case Else
                    If Me.GridControl1(riga, c).CellValue.ToString.ToLower = valore.ToLower Then
                        Me.GridControl1(riga, c).CellValue = Me.GridControl1(riga, c).ChoiceList(0).ToString
                    End If
            End Select

        Next

        ' ChoiceList(2) is the NOME description, so choosing "Nome strato" makes this the text
        ' column, and leaving it clears colonnaTesto.
        If valore = Me.GridControl1(riga, colonna).ChoiceList(2).ToString Then Me.colonnaTesto = colonna
        If valore <> Me.GridControl1(riga, colonna).ChoiceList(2).ToString AndAlso Me.colonnaTesto = colonna Then Me.colonnaTesto = -1

        If Me.colonnaTesto = colonna Then
            ' Name cells become text with their leading non-alphanumeric characters stripped by
            ' filtraCaratteri.
            For r As Integer = 2 To Me.GridControl1.RowCount
                Me.GridControl1(r, colonna).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                Me.GridControl1(r, colonna).Text = Me.filtraCaratteri(Me.GridControl1(r, colonna).Text)
            Next
        Else
            ' Every other type converts its cells in place. For example, "0,035 W/mK" becomes
            ' 0.035 through sitemaStringaNumerica and Val. The original text is not kept, so
            ' picking another type later works on the converted values.
            For r As Integer = 2 To Me.GridControl1.RowCount
                Me.GridControl1(r, colonna).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.Decimal.ToString
                Me.GridControl1(r, colonna).CellValue = Val(sitemaStringaNumerica(Me.GridControl1(r, colonna).Text))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handles the icon column and the row preview. A click on the last column deletes a data row
    ''' or, in row 1, saves the header as a template. A click elsewhere shows the preview image of
    ''' that row.
    ''' </summary>
    Private Sub GridControl1_CellClick(sender As System.Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridControl1.CellClick
        'permette la cancellazione della riga tramite il bottoncino con delete
        On Error Resume Next
        Dim rig As Integer = Me.GridControl1.CurrentCell.RowIndex
        Dim col As Integer = Me.GridControl1.CurrentCell.ColIndex

        If rig > 1 AndAlso col = Me.GridControl1.ColCount Then
            ' RemoveRange(rig, rig) removes a single row. The Tag values of the remaining rows are
            ' unchanged, so their previews still match.
            Me.GridControl1.Rows.RemoveRange(rig, rig)
        Else
            If rig = 1 AndAlso col = Me.GridControl1.ColCount Then
                Dim dlg As New Ookii.Dialogs.InputDialog()
                dlg.WindowTitle = "Inserisci il nome del modello"

                If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    salvaConfigurazioneHeader(dlg.Input)
                    caricaComboModelli(dlg.Input)
                End If
            Else
                ' The Tag holds the original grid row, and subtracting 2 gives the DT row index
                ' used into immaginiRighe. The bounds check skips rows without an image, such as
                ' row 1.
                rig = CInt(Me.GridControl1(rig, 1).Tag)
                rig -= 2
                If Not IsNothing(Me.immaginiRighe) AndAlso rig < Me.immaginiRighe.Count AndAlso rig >= 0 Then
                    Me.PictureBoxRiga.Image = Me.immaginiRighe(rig)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing analizzato lets new_load run the OCR again on the same image.
    ''' </summary>
    Private Sub btnAggiorna_Click(sender As System.Object, e As System.EventArgs) Handles btnAggiorna.Click
        Me.analizzato = False
        Me.new_load(Me.immagineSrc)
    End Sub

#End Region

#Region "ocr"
    ''' <summary>
    ''' Row images and column positions returned by the OCR. They are assigned on the worker thread
    ''' and read only after it completes, by GridControl1_CellClick and the Resize handler.
    ''' </summary>
    Dim immaginiRighe As List(Of Image)
    Dim colonne As List(Of Integer)

    ''' <summary>
    ''' Runs on the worker thread. It writes DT, immaginiRighe, colonne and analizzato but does not
    ''' touch any control, and any exception becomes Result = False.
    ''' </summary>
    Private Sub WorkerImportazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerImportazione.DoWork
        Try
            Dim OC As New TermologOCR.ocr
            OC.debug1 = False
            OC.maxLineGap = 6
            OC.estraiImgRighe = True
            OC.prefiltroThreshold = True
            OC.thresh = 220
            OC.maxVal = 255
            ' TermologOCR.ocr is configured above and returns the table that inferisciColonne and
            ' mostra later read.
            DT = OC.eseguiOCR(Me.immagineSrc)
            Me.immaginiRighe = OC.imgRighe
            Me.colonne = OC.colonne
            ' analizzato is set only on success, so a failed pass can be retried through new_load
            ' without a reset.
            analizzato = True

            e.Result = True

        Catch ex As Exception
            e.Result = False

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. A pending restart takes precedence over the result. On failure it
    ''' hides the progress view and warns the user. On success it guesses the column types, lets a
    ''' selected template override them, and renders the grid.
    ''' </summary>
    Private Sub WorkerImportazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerImportazione.RunWorkerCompleted
        On Error Resume Next
        If Me.riavviaOCR Then
            Me.riavviaOCR = False
            Me.WorkerImportazione.RunWorkerAsync()
            Exit Sub
        End If
        ' A cancelled pass with no restart pending does nothing here.
        If e.Cancelled Then

        ElseIf Not CBool(e.Result) Then
            Me.ProgressImporta.IsRunning = False
            Me.tblImporta.Visible = False
            Me.btnAggiorna.Enabled = True
            MessageBox.Show("Non è stato possibile analizzare l'immagine selezionata.", "Importazione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            RaiseEvent CaricamentoCompletato(Me, EventArgs.Empty)
        Else
            ' The types guessed from the header are the default. A template chosen in cmbModelli
            ' replaces them when its name is found in the file.
            Me.configColonne = inferisciColonne(Me.DT)
            If Me.cmbModelli.Text <> "-" Then
                Me.caricaConfigurazioneHeader(Me.cmbModelli.Text)
            End If
            mostra()

            Me.ProgressImporta.IsRunning = False

            Me.tblImporta.Visible = False
            Me.PanelGriglia.Visible = True

            Me.btnAggiorna.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the template chosen by the user to the grid currently shown. "-" is never saved as a
    ''' template name, so choosing it leaves the grid unchanged.
    ''' </summary>
    Private Sub cmbModelli_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbModelli.SelectionChangeCommitted
        On Error Resume Next
        Me.caricaConfigurazioneHeader(DirectCast(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).Text)
    End Sub

#End Region


End Class
