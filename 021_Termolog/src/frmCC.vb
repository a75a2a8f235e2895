' Edits twelve monthly rows of boundary data for a `CondizioniAlContorno` object: internal
' temperature, internal humidity, external temperature, external humidity and air change rate. The
' form also charts one of these columns. The constructor stores the object in `Cc`. `Load` lays
' out the grid and fills it from `Cc` through `MostraCC_Comune` and `MostraCC_Altro`. Picking an
' external environment reloads the archive data through `CaricaComune` and rescales the external
' temperatures. OK runs `RegistraCC`, which validates the grid and rebuilds `Cc.DatiMesiVerifica`
' from it. `pEsci` mutes the change handlers while the code fills controls itself, and `pCercato`
' lets the archive reload run once until an input resets it.
Imports RensaTra
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Chart
Imports TERMOLOG.Strumenti

Public Class frmCC
    Inherits LogicalForm

    ''' <summary>
    ''' Archive name passed to `Cc.CaricaDatiComune` together with the text of `txtComune`.
    ''' </summary>
    Public Property nomeArchivio As String
    Public Property NomeDb As String
    ''' <summary>
    ''' Copied into `Cc.idStruttura` by `RegistraCC`.
    ''' </summary>
    Public Property idStruttura As Long

    ''' <summary>
    ''' When True, `MostraCC_Comune` fills the external columns with the annual mean temperature and
    ''' 100 % humidity instead of the monthly values.
    ''' </summary>
    Public Property DisperdeVersoTerreno As Boolean

    ''' <summary>
    ''' The dialog closes with OK only when `RegistraCC` returns True; after a validation failure it
    ''' stays open with the offending cell shown in orange.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If Not RegistraCC() Then
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCalcolo.SelectedIndexChanged

        ' `txtG` and `txtV` are editable only for calculation type index 2 or higher, although
        ' `RegistraCC` saves their text in every case.
        txtG.Enabled = cmbTipoCalcolo.SelectedIndex >= 2

        txtV.Enabled = cmbTipoCalcolo.SelectedIndex >= 2

    End Sub

    Private Sub frmCC_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Handlers start reacting to the user only once the form is visible.
        pEsci = False
    End Sub

    Private Sub frmCC_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With `On Error Resume Next`, any statement that fails is skipped and the method carries
        ' on with the next one.
        On Error Resume Next
        f1bookCondCont.SuspendLayout()
        f1bookCondCont.BeginUpdate()
        Dim s As Single
        Griglia.initGriglia(f1bookCondCont, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.PulisciGriglia(f1bookCondCont)
        Griglia.GrigliaDefaultAlignRight(f1bookCondCont)

        f1bookCondCont.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        f1bookCondCont.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        f1bookCondCont.ColStyles(0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        f1bookCondCont(0, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' Column 0 gets 50 pixels and the rest of the width is split into five equal shares; for
        ' example, a grid 550 wide gives (550 - 50) / 5 = 100 per column.
        f1bookCondCont.ColWidths.SetSize(0, 50)
        s = (f1bookCondCont.GridBounds.Width - 50) / 5
        For i As Integer = 1 To f1bookCondCont.ColCount
            f1bookCondCont.ColWidths.SetSize(i, CInt(s))
        Next
        f1bookCondCont.ColWidths.SetSize(0, 48)

        ' Grid values first, then combo and text fields; each fill sets `pEsci` while it runs so
        ' that its own changes trigger no handler logic.
        MostraCC_Comune(Me.DisperdeVersoTerreno)
        MostraCC_Altro()

        f1bookCondCont.EndUpdate()
        f1bookCondCont.ResumeLayout()

        ' The external environment factor controls are usable only when `VersoZNR` was True;
        ' `CaricaComune` applies the factor only while `cmbAmbienteEsterno` is enabled.
        txtBtr_x.Enabled = VersoZNR
        Label9.Enabled = VersoZNR
        Label10.Enabled = VersoZNR
        cmbAmbienteEsterno.Enabled = VersoZNR

        pEsci = False
    End Sub

    ''' <summary>
    ''' Validates every month in the grid, writes the results into `Cc` and returns False at the
    ''' first invalid cell, so that `OK_Button_Click` keeps the form open.
    ''' </summary>
    Private Function RegistraCC() As Boolean
        On Error Resume Next
        ' With automatic mode on, the grid is first refilled from the archive (only if `pCercato`
        ' is still False), so the values saved are the archive ones.
        If chkGlaserAuto.Checked Then CaricaComune()
        ' Grid row `i1` is the month (1 = January); columns 1 to 5 hold Ti, Fi int, Te, Fi ext and
        ' n.
        For i1 As Integer = 1 To 12
            Dim DM As New Archivi.Glaser.CondizioniAlContorno.DatiMese
            DM.Ti = f1bookCondCont(i1, 1).CellValue
            DM.Fii = f1bookCondCont(i1, 2).CellValue
            DM.Te = f1bookCondCont(i1, 3).CellValue
            DM.Fie = f1bookCondCont(i1, 4).CellValue
            DM.n = f1bookCondCont(i1, 5).CellValue

            ' Clears earlier highlighting so that a cell corrected since the last attempt no
            ' longer shows orange.
            f1bookCondCont(i1, 2).BackColor = Color.White
            f1bookCondCont(i1, 4).BackColor = Color.White
            f1bookCondCont(i1, 5).BackColor = Color.White

            ' Accepted ranges are humidity above 0 and up to 100, and n above 0 and up to 5. For
            ' example, n = 0.5 passes, while n = 6 fails the check at 119 and stops the loop at
            ' that month.
            If DM.Fii <= 0 Or DM.Fii > 100 Then
                f1bookCondCont(i1, 2).BackColor = Color.Orange
                MsgBox(My.Resources.Attenzione_l_umidità_percentua, vbOKOnly + vbExclamation, My.Resources.Attenzione)

                Return False 'Se le condizioni al contorno sono sbagliate non si va avanti

            End If

            If DM.Fie <= 0 Or DM.Fie > 100 Then
                f1bookCondCont(i1, 4).BackColor = Color.Orange
                MsgBox(My.Resources.Attenzione_l_umidità_percentua0, vbOKOnly + vbExclamation, My.Resources.Attenzione)

                Return False 'Se le condizioni al contorno sono sbagliate non si va avanti

            End If

            If DM.n <= 0 Then
                f1bookCondCont(i1, 5).BackColor = Color.Orange
                MsgBox(My.Resources.Attenzione_il_ricambio_d_aria_, vbOKOnly + vbExclamation, My.Resources.Attenzione)

                Return False 'Se le condizioni al contorno sono sbagliate non si va avanti

            End If

            If DM.n > 5 Then
                f1bookCondCont(i1, 5).BackColor = Color.Orange
                MsgBox(My.Resources.Attenzione_il_ricambio_d_aria_0, vbOKOnly + vbExclamation, My.Resources.Attenzione)

                Return False 'Se le condizioni al contorno sono sbagliate non si va avanti

            End If

            Cc.DatiMesiVerifica.Add(DM)
        Next

        ' Applies the same Ti rule as `MostraCC_Comune`: a month with Te above 18 takes Te as Ti,
        ' and a month with Te below 18 whose zero-based index lies strictly between `MeseFineRisc`
        ' and `MeseInizioRisc` takes 18.
        For i1 As Integer = 1 To 12
            If Cc.DatiMesiVerifica(i1 - 1).Te > 18 Then
                Cc.DatiMesiVerifica(i1).Ti = Format(Cc.DatiMesiVerifica(i1 - 1).Te, "#,##0.0")
            End If


            If Cc.DatiMesiVerifica(i1 - 1).Te < 18 And (i1 - 1) > Cc.MeseFineRisc And (i1 - 1) < Cc.MeseInizioRisc Then
                Cc.DatiMesiVerifica(i1).Ti = Format(18, "#,##0.0")
            End If
        Next

        Cc.idStruttura = idStruttura
        Cc.Nome = "Condizione"
        ' `TipoCalcolo` and `ClasseEdificio` are stored as combo indices, matching how
        ' `MostraCC_Altro` restores them.
        Cc.TipoCalcolo = cmbTipoCalcolo.SelectedIndex
        Cc.ClasseEdificio = cmbTipoInterpolazione.SelectedIndex
        Cc.ProduzioneVapore = txtG.Text
        Cc.VolInterno = txtV.Text
        Cc.Altro = 0
        ' The monthly list is replaced and rebuilt from the grid as it stands now, so `Cc` ends up
        ' with twelve entries in month order.
        Cc.DatiMesiVerifica = New List(Of Archivi.Glaser.CondizioniAlContorno.DatiMese)
        For i1 As Integer = 1 To 12
            Dim DM As New Archivi.Glaser.CondizioniAlContorno.DatiMese
            DM.Ti = f1bookCondCont(i1, 1).CellValue
            DM.Fii = f1bookCondCont(i1, 2).CellValue
            DM.Te = f1bookCondCont(i1, 3).CellValue
            DM.Fie = f1bookCondCont(i1, 4).CellValue
            DM.n = f1bookCondCont(i1, 5).CellValue


            If DM.Fii < 0 Then
                MsgBox(My.Resources.Attenzione_l_umidità_percentua1, vbOKOnly + vbExclamation, My.Resources.Attenzione)
            End If

            Cc.DatiMesiVerifica.Add(DM)
        Next
        Return True
    End Function

    ''' <summary>
    ''' While True, the `cmbAmbienteEsterno` and `txtBtr_x` handlers return at once; it is set in
    ''' the constructor and during `MostraCC_Comune` and `MostraCC_Altro`.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' True once `CaricaComune` has run; it is reset by a new environment choice, or by editing the
    ''' factor when the custom entry (index 12) is selected.
    ''' </summary>
    Private pCercato As Boolean
    Private Sub CaricaComune()
        On Error Resume Next
        If pCercato Then
            Exit Sub
        End If

        ' The archive is loaded into `Cc` and shown before scaling, so the formula below works on
        ' freshly loaded Te values and never rescales an already scaled one.
        Cc.CaricaDatiComune(nomeArchivio, txtComune.Text)
        MostraCC_Comune(Me.DisperdeVersoTerreno)

        f1bookCondCont.BeginUpdate()

        ' Each month's Te becomes 20 - c * (20 - Te). For example, c = 0.5 and Te = 4 give 20 -
        ' 0.5 * 16 = 12.0; c = 1 leaves Te unchanged and c = 0 gives 20 every month. Only the grid
        ' changes; `Cc` is updated later by `RegistraCC`.
        If cmbAmbienteEsterno.Enabled Then
            Dim b As Double = 1
            Dim c As Double = txtBtr_x.Text
            Dim dispari As Boolean
            Dim te As Double

            For i1 As Integer = 1 To 12
                te = f1bookCondCont(i1, 3).CellValue

                b = te
                f1bookCondCont(i1, 3).CellValue = Format(20 - (c * (20 - b)), "0.0")
                ' Here `dispari` starts False, so rows 2, 4, 6 and so on get the shading.
                If dispari Then
                    f1bookCondCont.RowStyles(i1).BackColor = Color.WhiteSmoke
                End If
                dispari = Not dispari
            Next
        End If

        f1bookCondCont.EndUpdate()
        f1bookCondCont.Refresh()

        pCercato = True
    End Sub

    ''' <summary>
    ''' Writes headers, month names and values from `Cc.DatiMesiVerifica`, where index 0 is January,
    ''' then redraws the chart from the grid.
    ''' </summary>
    Private Sub MostraCC_Comune(ByVal skipTe As Boolean)
        On Error Resume Next
        pEsci = True

        f1bookCondCont.BeginUpdate()
        ' A fixed 12 x 5 grid keeps the row and column indices used by every other method valid.
        f1bookCondCont.RowCount = 12
        f1bookCondCont.ColCount = 5

        f1bookCondCont(0, 0).Text = My.Resources.Mese
        f1bookCondCont(0, 1).Text = "Ti [°C]"
        f1bookCondCont(0, 2).Text = "Fi int [%]"
        f1bookCondCont(0, 3).Text = "Te [°C]"
        f1bookCondCont(0, 4).Text = "Fi ext [%]"
        f1bookCondCont(0, 5).Text = "n [1/h]"

        f1bookCondCont(1, 0).Text = My.Resources._Gen
        f1bookCondCont(2, 0).Text = My.Resources._Feb
        f1bookCondCont(3, 0).Text = My.Resources._Mar
        f1bookCondCont(4, 0).Text = My.Resources._Apr
        f1bookCondCont(5, 0).Text = My.Resources._Mag
        f1bookCondCont(6, 0).Text = My.Resources._Giu
        f1bookCondCont(7, 0).Text = My.Resources._Lug
        f1bookCondCont(8, 0).Text = My.Resources._Ago
        f1bookCondCont(9, 0).Text = My.Resources._Set
        f1bookCondCont(10, 0).Text = My.Resources._Ott
        f1bookCondCont(11, 0).Text = My.Resources._Nov
        f1bookCondCont(12, 0).Text = My.Resources._Dic

        ' Starting at True shades rows 1, 3, 5 and so on.
        Dim dispari As Boolean = True

        For i1 As Integer = 1 To 12
            f1bookCondCont(i1, 1).CellValue = Format(Cc.DatiMesiVerifica(i1 - 1).Ti, "#,##0.0")
            f1bookCondCont(i1, 2).CellValue = Format(Cc.DatiMesiVerifica(i1 - 1).Fii, "#,##0.0")
            ' When `skipTe` is True, every month shows `Cc.TmediaAnnuale` as Te and 100 as Fi ext.
            If Not skipTe Then
                f1bookCondCont(i1, 3).CellValue = Format(Cc.DatiMesiVerifica(i1 - 1).Te, "#,##0.0")
                f1bookCondCont(i1, 4).CellValue = Format(Cc.DatiMesiVerifica(i1 - 1).Fie, "#,##0.0")
            Else
                f1bookCondCont(i1, 3).CellValue = Format(Cc.TmediaAnnuale, "#,##0.0")
                f1bookCondCont(i1, 4).CellValue = 100
            End If
            f1bookCondCont(i1, 5).CellValue = Format(Cc.DatiMesiVerifica(i1 - 1).n, "#,##0.00")

            ' Ti display rule, based on the monthly Te in `Cc`: above 18 shows Te, and below 18
            ' inside the index window shows 18. For example, with `MeseFineRisc` 3 and
            ' `MeseInizioRisc` 9, months with indices 4 to 8 and Te 15 show 18.0. A Te of exactly
            ' 18 keeps the stored Ti.
            If Cc.DatiMesiVerifica(i1 - 1).Te > 18 Then
                f1bookCondCont(i1, 1).CellValue = Format(Cc.DatiMesiVerifica(i1 - 1).Te, "#,##0.0")
            End If

            If (Cc.DatiMesiVerifica(i1 - 1).Te < 18 And ((i1 - 1) > Cc.MeseFineRisc And (i1 - 1) < Cc.MeseInizioRisc)) Then
                f1bookCondCont(i1, 1).CellValue = Format(18, "#,##0.0")
            End If

            If dispari Then
                f1bookCondCont.RowStyles(i1).BackColor = Color.WhiteSmoke
            End If

            dispari = Not dispari
        Next

        Diagramma()
        f1bookCondCont.EndUpdate()
        f1bookCondCont.Refresh()

        pEsci = False
    End Sub

    ''' <summary>
    ''' Restores the combo selections and the two text fields from `Cc` without triggering the
    ''' guarded handlers.
    ''' </summary>
    Private Sub MostraCC_Altro()
        On Error Resume Next
        pEsci = True

        cmbTipoCalcolo.SelectedIndex = Cc.TipoCalcolo
        cmbTipoInterpolazione.SelectedIndex = Cc.ClasseEdificio
        txtG.Text = Cc.ProduzioneVapore
        txtV.Text = Cc.VolInterno

        pEsci = False
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Converting 1.1 to text follows the current culture, so the second character is its
        ' decimal separator, for example "," under an Italian culture.
        Dim s As String = Mid(1.1, 2, 1)
        ' Codes 46 and 44 are "." and ","; either key is replaced by the culture's separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(s) = False Then e.KeyChar = s
        End If
    End Sub

    Private Sub f1bookCondCont_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles f1bookCondCont.CurrentCellKeyPress
        On Error Resume Next
        Dim s As String = Mid(1.1, 2, 1)
        ' In the grid editor a wrong separator is swallowed and the right one is appended to the
        ' end of the text, wherever the caret was; the caret then moves to the end.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(s)) Then
                e.Handled = True
                Dim Box As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = f1bookCondCont.CurrentCell.Renderer
                Box.ControlText = Box.ControlText + s
                Box.TextBox.SelectionStart = Box.TextBox.TextLength
                Box.TextBox.SelectionLength = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Set from the constructor; `Load` uses it to enable the external environment factor controls.
    ''' </summary>
    Public VersoZNR As Boolean

    Dim folderTemp As String
    Public Cc As Archivi.Glaser.CondizioniAlContorno
    Public Sub New(ByVal nomeComuneRelazione As String, ByVal _progettoCorrente As Archivi.clProgetto, ByVal folder As String, ByVal LeCC As Archivi.Glaser.CondizioniAlContorno, ByVal _VersoZNR As Boolean, ByVal _Comune As String)
        ' Set before `InitializeComponent` so that events raised while the controls are built are
        ' ignored.
        pEsci = True
        On Error Resume Next
        InitializeComponent()
        VersoZNR = _VersoZNR

        folderTemp = folder
        ' `RegistraCC` writes its results into this object, which the caller reads after OK.
        Cc = LeCC
        p_ComuneRelazione = nomeComuneRelazione
        progettoCorrente = _progettoCorrente
        ' Tag "A" makes the `cmbGrafico` handler skip `Diagramma` while the initial index is set,
        ' before the grid is filled.
        cmbGrafico.Tag = "A"
        cmbGrafico.SelectedIndex = 0
        cmbGrafico.Tag = ""
        txtComune.Text = _Comune
    End Sub

    Dim p_ComuneRelazione As String
    Private progettoCorrente As Archivi.clProgetto
    Dim p_NomeArchivio As String
    Private Sub cmbAmbienteEsterno_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAmbienteEsterno.SelectedIndexChanged

        On Error Resume Next
        If pEsci Then
            Exit Sub
        End If

        Dim beta As Double
        ' Maps each environment choice to a factor; an index outside 0 to 12 leaves beta at 0.
        ' Index 12 also moves the focus to `txtBtr_x` so the user can type their own factor.
        Select Case cmbAmbienteEsterno.SelectedIndex
            Case 0
                beta = 0
            Case 1
                beta = 0.4
            Case 2
                beta = 0.5
            Case 3
                beta = 0.6
            Case 4
                beta = 0.8
            Case 5
                beta = 0.5
            Case 6
                beta = 0.8
            Case 7
                beta = 1
            Case 8
                beta = 0.9
            Case 9
                beta = 0.7
            Case 10
                beta = 0
            Case 11
                beta = 1
            Case 12
                beta = 1
        End Select

        txtBtr_x.Text = Format(beta, "0.0")

        ' Resetting `pCercato` forces `CaricaComune` to reload the archive and apply the new
        ' factor.
        pCercato = False
        CaricaComune()
        Diagramma()

        If cmbAmbienteEsterno.SelectedIndex = 12 Then
            txtBtr_x.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds a single column series from the grid column chosen in `cmbGrafico` and sizes the Y
    ''' axis to its values.
    ''' </summary>
    Private Sub Diagramma()
        On Error Resume Next

        'Carica il grafico con la piattaforma di questo programma.

        ChartControl1.Series.Clear()

        'Impostazioni degli assi

        ChartControl1.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.UserMode

        ChartControl1.PrimaryXAxis.Labels.Clear()

        'Rotazione delle stringhe sull'asse delle ascisse
        ChartControl1.PrimaryXAxis.LabelRotate = True

        'Angolo di rotazione delle stringhe
        ChartControl1.PrimaryXAxis.LabelRotateAngle = -90

        'Tipo valore sull'asse delle ascisse: è numerico
        ChartControl1.PrimaryXAxis.ValueType = ChartValueType.Double

        'Inizio ascisse
        ChartControl1.PrimaryXAxis.Range.Min = 0

        'Titolo asse delle ascisse
        ChartControl1.PrimaryXAxis.Title = ""

        'Colore griglia Assi
        ChartControl1.PrimaryXAxis.GridLineType.ForeColor = Color.Transparent
        ChartControl1.PrimaryYAxis.GridLineType.ForeColor = Color.Silver

        ChartControl1.ShowToolTips = True

        ChartControl1.BackColor = Color.White
        ChartControl1.ChartInterior = New Syncfusion.Drawing.BrushInfo(Color.Transparent)

        ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
        ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)

        ChartControl1.ColumnWidthMode = ChartColumnWidthMode.DefaultWidthMode

        ChartControl1.Spacing = 50

        ChartControl1.ShowLegend = False

        ChartControl1.Title.Visible = False

        For f As Integer = 1 To 12
            ' X labels are the first three letters of each month name in the current culture,
            ' placed at positions 1 to 12.
            ChartControl1.PrimaryXAxis.Labels.Add(New ChartAxisLabel(Strings.Left(MonthName(f, False), 3), Color.Black, Programma.fontNuovoPiccolo, f, "", ChartValueType.Category))
        Next

        Dim maxset As Single = System.Single.MinValue
        Dim minset As Single = System.Single.MaxValue

        Dim s1 As New ChartSeries(My.Resources.Temperatura_C)
        Dim colore As Integer

        ' Index 0 charts column 3 (Te), 1 charts column 2 (Fi int) and 2 charts column 4 (Fi ext).
        Select Case cmbGrafico.SelectedIndex
            Case 0
                colore = 3
            Case 1
                colore = 2
            Case 2
                colore = 4
        End Select

        For m As Integer = 1 To 12
            s1.Points.Add(m, f1bookCondCont(m, colore).CellValue)

            s1.Styles(m - 1).DisplayText = True
            s1.Styles(m - 1).ToolTip = f1bookCondCont(m, colore).CellValue
            s1.Styles(m - 1).TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.Up
            s1.Styles(m - 1).Border.Color = Color.FromArgb(60, 60, 60)
            s1.Styles(m - 1).Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(69, 130, 187))

            s1.Styles(m - 1).Text = s1.Points((m) - 1).YValues(0).ToString("#,##0.0")

            maxset = Math.Max(f1bookCondCont(m, colore).CellValue, maxset)
            minset = Math.Min(f1bookCondCont(m, colore).CellValue, minset)
        Next

        ' When all twelve values are equal, the minimum becomes 0 in both branches, since `maxset
        ' - maxset` is 0.
        If maxset = minset Then
            If maxset > 0 Then
                minset = 0
            End If
            If maxset < 0 Then
                minset = maxset - maxset
            End If
        End If

        ' Humidity always uses 0 to 100 in steps of 10. For temperature, 23.4 as the maximum gives
        ' CInt(4.68) * 5 + 5 = 30, and -2.3 as the minimum gives CInt(-2.3) - 5 = -7. A positive
        ' minimum drops to 0. CInt rounds to nearest, with halves going to even.
        If cmbGrafico.SelectedIndex > 0 Then
            minset = 0
            maxset = 100
            ChartControl1.PrimaryYAxis.Range.Interval = 10
        Else
            maxset = CInt(maxset / 5) * 5 + 5
            If minset > 0 Then
                minset = 0
            Else
                minset = CInt(minset) - 5
            End If

            ChartControl1.PrimaryYAxis.Range.Interval = 5
        End If

        ChartControl1.PrimaryYAxis.Range.Max = maxset
        ChartControl1.PrimaryYAxis.Range.Min = minset

        'Fine ascisse
        ChartControl1.PrimaryXAxis.Range.Min = 0

        ' With the X range 0 to 13, the points at 1 to 12 keep a margin on both sides.
        ChartControl1.PrimaryXAxis.Range.Max = s1.Points.Count + 1

        For i As Integer = 0 To 11
            ' Replaces each point label set earlier with the plain unformatted value.
            s1.Styles(i).Text = String.Format("{0}", s1.Points(i).YValues(0))
        Next

        s1.Text = s1.Name

        'Aggiunta al grafico della serie corrente

        s1.Type = ChartSeriesType.Column

        ChartControl1.Series.Add(s1)

        For Each serie As ChartSeries In ChartControl1.Series

            'Etichette relative alle barre
            ChartControl1.Series(serie.Name).Style.DisplayText = False

            'Orientamento delle etichette 
            ChartControl1.Series(serie.Name).Style.TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.Up

            'Riempimento delle barre 
            ChartControl1.Series(serie.Name).Style.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, Color.FromArgb(74, 157, 225), Color.FromArgb(147, 197, 238))

            'Colore del bordo delle barre
            ChartControl1.Series(serie.Name).Style.Border.Color = Color.White

            'Visualizza l'ombra per le barre
            ChartControl1.Series(serie.Name).Style.DisplayShadow = True

        Next

        'Titolo sopra il grafico 
        ChartControl1.Text = ""

        'TITOLO ASSE DELLE ASCISSE
        ChartControl1.PrimaryXAxis.Title = "mesi"

        'TITOLO ASSE DELLE ORDINATE
        Select Case cmbGrafico.SelectedIndex
            Case 0
                ChartControl1.PrimaryYAxis.Title = My.Resources.T_media_mensile_C

            Case 1
                ChartControl1.PrimaryYAxis.Title = My.Resources._umidità_interna

            Case 2
                ChartControl1.PrimaryYAxis.Title = My.Resources._umidità_esterna

        End Select

        'DECORAZIONE
        ChartControl1.Series(0).Style.Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(255, 204, 0))
        ChartControl1.Series(0).Style.Border.Color = Color.FromArgb(255, 204, 0)


        'Imposta i caratteri delle etichette al font di sistema

        ChartControl1.PrimaryYAxis.Font = Strumenti.Programma.fontNuovoPiccolo7
        ChartControl1.PrimaryXAxis.Font = Strumenti.Programma.fontNuovoPiccolo7

        ChartControl1.Redraw(True)
        ChartControl1.Refresh()

        ChartControl1.ShowLegend = False

        ChartControl1.Visible = True

    End Sub

    Private Sub f1bookCondCont_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles f1bookCondCont.CurrentCellEditingComplete
        ' Redrawing after each cell edit keeps the chart in step with the grid.
        Diagramma()

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cmbGrafico.SelectedIndexChanged
        ' Skips the redraw while the constructor sets the initial index.
        If cmbGrafico.Tag = "A" Then Exit Sub
        Diagramma()
    End Sub

    Private Sub txtBtr_x_TextChanged(sender As Object, e As EventArgs) Handles txtBtr_x.TextChanged
        If pEsci Then
            Exit Sub
        End If

        ' With a custom factor, typing marks the archive data as stale, so the next `CaricaComune`
        ' reapplies the new value.
        If cmbAmbienteEsterno.SelectedIndex = 12 Then
            pCercato = False
        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel1.Width - 1, Panel1.Height - 1)
    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtG.KeyPress, txtV.KeyPress
        ' The key is blocked whenever the helper returns True; the culture's decimal separator
        ' from `Programma.Sep_Dec` is passed to it.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))
    End Sub

    Private Sub f1bookCondCont_Paint(sender As Object, e As PaintEventArgs) Handles f1bookCondCont.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, f1bookCondCont.Width - 1, f1bookCondCont.Height - 1)
    End Sub

    Private Sub chkGlaserAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkGlaserAuto.CheckedChanged
        ' The grid is locked in automatic mode because `RegistraCC` then refills it from the
        ' archive before saving.
        f1bookCondCont.Enabled = Not (chkGlaserAuto.Checked)
    End Sub

End Class
