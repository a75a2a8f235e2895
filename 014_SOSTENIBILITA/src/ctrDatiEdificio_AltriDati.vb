' Edits the sustainability inputs of the project held in frmMain.ilProgetto: transmittance values,
' heating and cooling set points and hour ranges, shading type, daily lighting and hot-water
' hours, heating-day reductions and the tree type. New_Load copies the project values into the
' controls, then clears pEsci so that Registra, which copies the controls back into the project,
' starts to act. Each control's change handler refreshes its caption where it has one and calls
' Registra, so the project follows every edit. The close button hides the control and raises
' Chiudi for the host to react.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Tooltip

Public Class ctrDatiEdificio_AltriDati



    ''' <summary>
    ''' Raised by the close button after the control has hidden itself; sender is this control and
    ''' the click's EventArgs are passed on.
    ''' </summary>
    Public Event Chiudi(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Cleared to False at the end of both Registra and New_Load.
    ''' </summary>
    Public Modificato As Boolean

    ''' <summary>
    ''' Starts True so Registra returns at once. While New_Load fills the controls one by one, their
    ''' change handlers call Registra, and without this guard they would write half-loaded values
    ''' back into the project, such as a new UZnr next to old set points. Only New_Load sets it to
    ''' False, after every control is filled.
    ''' </summary>
    Private pEsci As Boolean = True


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub


    ''' <summary>
    ''' Attaches tooltips to the two reduction check boxes and the tree combo. It runs from the
    ''' constructor after InitializeComponent because the controls must exist first.
    ''' </summary>
    Private Sub initForm()

        Tooltip_CreaSuper(chkENEA,
                   "RIDUZIONE GIORNI RISCALDAMENTO",
                   "Attivalo per ridurre il numero di giorni del mese di accensione e del mese di spegnimento del riscaldamento.",
                   Nothing)

        Tooltip_CreaSuper(chkSERVIZI,
                 "RIDUZIONE GIORNI SINGOLI SERVIZI",
                 "Attivalo per ridurre il numero di giorni per i mesi che vuoi di un singolo servizio (riscaldamento, acqua calda sanitaria, raffrescamento)",
                 Nothing)

        Tooltip_CreaSuper(cmbTipoDIAlbero,
               "TIPO DI ALBERO",
               "Seleziona il tipo di albero per la carbon compensation",
               Nothing)

    End Sub


    Public Sub Registra()

        On Error Resume Next
        ' Does nothing until New_Load has finished.
        If pEsci Then Exit Sub


        ' Under On Error Resume Next, text that CSng cannot parse skips the assignment and the old
        ' value stays. The check below then turns zero or a negative value into a default, so "0"
        ' or "-1" becomes 0.8.
        frmMain.ilProgetto.UZnr = CSng(txtUZnr.Text)
        If frmMain.ilProgetto.UZnr <= 0 Then frmMain.ilProgetto.UZnr = 0.8
        frmMain.ilProgetto.Uopache = CSng(txtUpareti.Text)
        If frmMain.ilProgetto.Uopache <= 0 Then frmMain.ilProgetto.Uopache = 0.2
        frmMain.ilProgetto.UFinestre = CSng(txtUFinestre.Text)
        If frmMain.ilProgetto.UFinestre <= 0 Then frmMain.ilProgetto.UFinestre = 1
        frmMain.ilProgetto.Sostenibilita_SetPointH = CInt(TrackBarH.Value)
        frmMain.ilProgetto.Sostenibilita_SetPointC = CInt(TrackBarC.Value)
        frmMain.ilProgetto.Sostenibilita_Schermature = CInt(TrackBarSchermature.Value)
        ' Each range slider gives a start hour from Min and an end hour from Max.
        frmMain.ilProgetto.Sostenibilita_H1_start = TrackBarH1.Value.Min
        frmMain.ilProgetto.Sostenibilita_H1_end = TrackBarH1.Value.Max
        frmMain.ilProgetto.Sostenibilita_H2_start = TrackBarH2.Value.Min
        frmMain.ilProgetto.Sostenibilita_H2_end = TrackBarH2.Value.Max
        frmMain.ilProgetto.Sostenibilita_RiduzioneH = chkENEA.Checked
        frmMain.ilProgetto.Sostenibilita_RiduzioneHC = chkSERVIZI.Checked
        frmMain.ilProgetto.Sostenibilita_C_start = TrackBarC1.Value.Min
        frmMain.ilProgetto.Sostenibilita_C_end = TrackBarC1.Value.Max
        ' CByte only accepts 0 to 255. A value outside that range raises an error, the line is
        ' skipped, and the previously stored day is kept.
        frmMain.ilProgetto.Sostenibilita_RiduzioneH_start = CByte(txtHStart.Value)
        frmMain.ilProgetto.Sostenibilita_RiduzioneH_end = CByte(txtHEnd.Value)

        frmMain.ilProgetto.Sostenibilita_OreLuci = SliderLuci.Value

        frmMain.ilProgetto.Sostenibilita_OreACS1 = RangeSlider1.Value.Min
        frmMain.ilProgetto.Sostenibilita_OreACS2 = RangeSlider1.Value.Max
        frmMain.ilProgetto.Sostenibilita_OreACS3 = RangeSlider2.Value.Min
        frmMain.ilProgetto.Sostenibilita_OreACS4 = RangeSlider2.Value.Max

        ' The total hot-water hours are the lengths of the two ranges added together. For example,
        ' 6–8 and 18–21 give (8−6)+(21−18)=5.
        frmMain.ilProgetto.Sostenibilita_OreACS = frmMain.ilProgetto.Sostenibilita_OreACS2 - frmMain.ilProgetto.Sostenibilita_OreACS1 + _
                                          frmMain.ilProgetto.Sostenibilita_OreACS4 - frmMain.ilProgetto.Sostenibilita_OreACS3

        frmMain.ilProgetto.Sostenibilita_Ombre = chkOmbreggiamenti.Checked

        ' The index is stored as it is, so it is -1 when no tree is selected.
        frmMain.ilProgetto.Sostenibilita_Albero = cmbTipoDIAlbero.SelectedIndex

        Modificato = False
    End Sub

    Public Sub New_Load()

        On Error Resume Next

        ' pEsci is still True here, so the change events these assignments fire do not save
        ' anything.
        RangeSlider1.Value = New DevComponents.DotNetBar.RangeValue(frmMain.ilProgetto.Sostenibilita_OreACS1, frmMain.ilProgetto.Sostenibilita_OreACS2)
        RangeSlider2.Value = New DevComponents.DotNetBar.RangeValue(frmMain.ilProgetto.Sostenibilita_OreACS3, frmMain.ilProgetto.Sostenibilita_OreACS4)

        txtUZnr.Text = frmMain.ilProgetto.UZnr
        txtUpareti.Text = frmMain.ilProgetto.Uopache
        txtUFinestre.Text = frmMain.ilProgetto.UFinestre

        TrackBarH.Value = frmMain.ilProgetto.Sostenibilita_SetPointH
        TrackBarC.Value = frmMain.ilProgetto.Sostenibilita_SetPointC
        TrackBarSchermature.Value = frmMain.ilProgetto.Sostenibilita_Schermature
        TrackBarH1.Value = New DevComponents.DotNetBar.RangeValue(frmMain.ilProgetto.Sostenibilita_H1_start, frmMain.ilProgetto.Sostenibilita_H1_end)
        TrackBarH2.Value = New DevComponents.DotNetBar.RangeValue(frmMain.ilProgetto.Sostenibilita_H2_start, frmMain.ilProgetto.Sostenibilita_H2_end)
        TrackBarC1.Value = New DevComponents.DotNetBar.RangeValue(frmMain.ilProgetto.Sostenibilita_C_start, frmMain.ilProgetto.Sostenibilita_C_end)
        txtHStart.Value = frmMain.ilProgetto.Sostenibilita_RiduzioneH_start
        txtHEnd.Value = frmMain.ilProgetto.Sostenibilita_RiduzioneH_end
        ' The grid is bound directly to the project's per-month day collection. Registra never
        ' reads the grid, so grid edits reach the project only through the binding.
        DataGridView1.DataSource = frmMain.ilProgetto.Sostenibilita_RiduzioneHC_gg
        chkENEA.Checked = frmMain.ilProgetto.Sostenibilita_RiduzioneH
        chkSERVIZI.Checked = frmMain.ilProgetto.Sostenibilita_RiduzioneHC
        SliderLuci.Value = CInt(frmMain.ilProgetto.Sostenibilita_OreLuci)

        chkOmbreggiamenti.Checked = frmMain.ilProgetto.Sostenibilita_Ombre
        ' Column 0 holds the months and is made read-only. The three other columns are per-service
        ' day counts, and the headers H, W and C set further down are the ones finally shown.
        DataGridView1.Columns(0).HeaderText = "Mese"
        DataGridView1.Columns(1).HeaderText = "Giorni"

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(0).ReadOnly = True

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Refresh()

        ' Fits twelve rows, one per month, plus the header and a 20-pixel margin. For example,
        ' rows of 22 and a header of 23 give 12*22+23+20=307 pixels.
        DataGridView1.Height = 12 * DataGridView1.RowTemplate.Height + DataGridView1.ColumnHeadersHeight + 20

        DataGridView1.Columns(1).HeaderText = "H"
        DataGridView1.Columns(2).HeaderText = "W"
        DataGridView1.Columns(3).HeaderText = "C"


        cmbTipoDIAlbero.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Albero

        Dim oComune As New Comune
        ' Loads the project's municipality record from the program database. Its heating season's
        ' first and last months are shown beside the day-reduction inputs.
        oComune.RetrieveFromDb(frmMain.ilProgetto.Comune, TERMOLOG.Strumenti.Programma.Nome_db, Nothing)

        lblMeseIniziale.Text = MonthName(oComune.MeseINIZIALE_RISC)
        lblMeseFinale.Text = MonthName(oComune.MeseFINALE_RISC)

        Modificato = False

        ' From here on, Registra saves edits. The captions are then refreshed explicitly, so they
        ' match the loaded values even where no change event fired.
        pEsci = False

        aggiornaLabel4()
        aggiornaLabel5()
        aggiornaLabel6()
        aggiornaLabel7()


    End Sub

    ''' <summary>
    ''' True when a set-point, schedule, shading, day-reduction or grid control has focus. The
    ''' transmittance text boxes and the lighting and hot-water sliders are not checked.
    ''' </summary>
    Public Function hafocus() As Boolean

        On Error Resume Next
        If TrackBarH.Focused Then Return True
        If TrackBarC.Focused Then Return True
        If TrackBarC1.Focused Then Return True
        If TrackBarH1.Focused Then Return True
        If TrackBarH2.Focused Then Return True
        If TrackBarSchermature.Focused Then Return True
        If txtHStart.Focused Then Return True
        If txtHEnd.Focused Then Return True
        If DataGridView1.Focused Then Return True

        Return False
    End Function

    Private Sub aggiornaLabel6()
        Dim s As String
        ' Both heating ranges go into one caption. For example, 6–9 and 17–22 give "Riscaldo:
        ' dalle 6 alle 9, poi dalle 17 alle 22".
        s = String.Format("Riscaldo: dalle {0} alle {1}, poi dalle {2} alle {3}", TrackBarH1.Value.Min.ToString, TrackBarH1.Value.Max.ToString, TrackBarH2.Value.Min.ToString, TrackBarH2.Value.Max.ToString)
        Label6.Text = s
        centraLabel(Label6)
    End Sub

    Private Sub aggiornaLabel4()
        ' The caption is the trackbar value with a degree sign, so 20 shows "20°".
        Label4.Text = String.Format(TrackBarH.Value, "N0") + "°"
    End Sub
    Private Sub aggiornaLabel5()
        Label5.Text = String.Format(TrackBarC.Value, "N0") + "°"
    End Sub
    Private Sub aggiornaLabel7()
        Dim s As String
        ' Follows the same pattern as the heating caption, with the single cooling range.
        s = String.Format("Raffresco: dalle {0} alle {1}", TrackBarC1.Value.Min.ToString, TrackBarC1.Value.Max.ToString)
        Label7.Text = s
        centraLabel(Label7)
    End Sub
    Private Sub centraLabel(ByVal labella As Label)

        On Error Resume Next

    End Sub

    ''' <summary>
    ''' This handler updates the label and calls Registra, so the shading value is stored at once.
    ''' </summary>
    Private Sub TrackBarSchermature_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarSchermature.ValueChanged
        ' A value outside 0–6 leaves the label with its previous text.
        Select Case TrackBarSchermature.Value
            Case 0
                Label1.Text = "Schermature assenti"
            Case 1
                Label1.Text = "Persiane"
            Case 2
                Label1.Text = "Tapparelle"
            Case 3
                Label1.Text = "Frangisole"
            Case 4
                Label1.Text = "Tenda veneziana"
            Case 5
                Label1.Text = "Tenda avvolgibile"
            Case 6
                Label1.Text = "Tenda interna"
        End Select
        centraLabel(Label1)
        Registra()

    End Sub

    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarH.ValueChanged
        aggiornaLabel4()
        Registra()

    End Sub

    Private Sub TrackBar2_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarC.ValueChanged
        aggiornaLabel5()
        Registra()
    End Sub

    Private Sub CheckBoxX2_CheckedChanged(sender As Object, e As EventArgs) Handles chkSERVIZI.CheckedChanged
        ' The grid and its label are shown only while per-service reduction is on.
        Label16.Visible = chkSERVIZI.Checked
        DataGridView1.Visible = chkSERVIZI.Checked
        Registra()

    End Sub

    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles chkENEA.CheckedChanged
        ' The month labels and day inputs are usable only while the heating-season reduction is
        ' on.
        Label17.Enabled = chkENEA.Checked
        lblMeseIniziale.Enabled = chkENEA.Checked
        lblMeseFinale.Enabled = chkENEA.Checked
        txtHStart.Enabled = chkENEA.Checked
        txtHEnd.Enabled = chkENEA.Checked
        Registra()
    End Sub
    ''' <summary>
    ''' One handler serves both heating ranges because a single caption describes both.
    ''' </summary>
    Private Sub RangeSlider1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarH1.ValueChanged, TrackBarH2.ValueChanged
        aggiornaLabel6()
        Registra()
    End Sub
    ''' <summary>
    ''' Refreshes the cooling caption before saving.
    ''' </summary>
    Private Sub RangeSlider4_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarC1.ValueChanged
        aggiornaLabel7()
        Registra()

    End Sub

    ''' <summary>
    ''' Hiding comes before the event, so the host sees the control already hidden when it handles
    ''' Chiudi.
    ''' </summary>
    Private Sub btnAltriDati_Click(sender As Object, e As EventArgs) Handles btnAltriDati.Click
        Visible = False
        RaiseEvent Chiudi(Me, e)
    End Sub


    Private Sub ctrDatiEdificio_AltriDati_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged

        ' Keeps the grid's empty area the same colour as the control.
        DataGridView1.BackgroundColor = BackColor

    End Sub


    Private Sub Slider1_ValueChanged(sender As Object, e As EventArgs) Handles SliderLuci.ValueChanged
        ' For example, a slider value of 8 shows "Accensione giornaliera luci per 8 h".
        lblLuci.Text = "Accensione giornaliera luci per " + String.Format(SliderLuci.Value, "N0") + " h"
        centraLabel(lblLuci)
        Registra()
    End Sub


    ''' <summary>
    ''' The three transmittance boxes save only when the user leaves the field, not on each
    ''' keystroke, so the text is parsed once it is complete.
    ''' </summary>
    Private Sub txtUFinestre_LostFocus(sender As Object, e As EventArgs) Handles txtUFinestre.LostFocus, txtUZnr.LostFocus, txtUpareti.LostFocus
        Registra()
    End Sub

    ''' <summary>
    ''' Both day inputs save on every change, while they are enabled by chkENEA.
    ''' </summary>
    Private Sub txtHStart_ValueChanged(sender As Object, e As EventArgs) Handles txtHStart.ValueChanged, txtHEnd.ValueChanged
        Registra()
    End Sub

    Private Sub RangeSlider1_ValueChanged_1(sender As Object, e As EventArgs) Handles RangeSlider1.ValueChanged, RangeSlider2.ValueChanged

        Dim s As String
        ' For example, ranges 6–8 and 18–21 show "ACS: dalle 6 alle 8, poi dalle 18 alle 21".
        ' Registra then stores 5 total hours.
        s = String.Format("ACS: dalle {0} alle {1}, poi dalle {2} alle {3}", RangeSlider1.Value.Min.ToString, RangeSlider1.Value.Max.ToString, RangeSlider2.Value.Min.ToString, RangeSlider2.Value.Max.ToString)
        lblACS.Text = s
        centraLabel(lblACS)

        Registra()
    End Sub

    ''' <summary>
    ''' The shading check box has no caption, so it only saves.
    ''' </summary>
    Private Sub chkOmbreggiamenti_CheckedChanged(sender As Object, e As EventArgs) Handles chkOmbreggiamenti.CheckedChanged
        Registra()
    End Sub

    ''' <summary>
    ''' Saving stores the new SelectedIndex as the project's tree type.
    ''' </summary>
    Private Sub cmbTipoDIAlbero_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoDIAlbero.SelectedIndexChanged
        Registra()
    End Sub
End Class
