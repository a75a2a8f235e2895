' Sets up and runs the dialog for a thermal bridge's boundary conditions: external, internal,
' ground and unheated-zone temperatures, the mould-check settings and the linear transmittance
' data. initForm prepares labels, tooltips and the unheated-zone list, and starts a background
' load of town names for autocomplete. The Shown handler then fills the controls through Mostra
' and picks the section panel to open. Value-changed and key handlers set the shared Modificato
' flag, and FormClosing reads it to ask before discarding edits. OK calls Registra before closing,
' while Cancel closes without it.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.ComponentModel

Partial Public Class frmCC
    Inherits RensaTra.LogicalForm

    Private Sub initForm()
        ' With On Error Resume Next, a statement that throws is skipped and the rest of the setup
        ' still runs, so one missing resource or label does not stop tooltips and combos from
        ' being set.
        On Error Resume Next

        Label19.Text = Label19.Text.Replace("Fi", "φ")
        Label55.Text = Label55.Text.Replace("Fi", "φ")
        Label13.Text = Replace(Label13.Text, "psi", "Ψ")
        Label58.Text = "Ψ"
        ' ChrW(8321) to ChrW(8323) are the Unicode subscript digits one to three, so the label
        ' reads as L2D minus the sum of U₁·L₁, U₂·L₂ and U₃·L₃, matching the three U/L pairs whose
        ' boxes the txtU handlers enable.
        Label58.Text &= String.Format(" = L2D - (U{0}·L{0}+U{1}·L{1}+U{2}·L{2})", ChrW(8321), ChrW(8322), ChrW(8323))
        Label58.Text = Replace(Label58.Text, "psi", "Ψ")

        'Riempimento Autocomplete
        BackgroundWorker1.RunWorkerAsync()
        ' Refilling the list ends with SelectedIndex = 0, which can raise SelectedIndexChanged and
        ' so run calcolaTznr before Mostra has filled the other fields.
        RiempiCombobtrx(cmbAmbienteEsterno)
        chkTZNRLock.CheckBoxImageChecked = My.Resources.Resources.lock_16
        chkTZNRLock.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        ' Starting locked keeps txtTZnr disabled through chkTZNRLock_CheckedChanged, so the
        ' unheated-zone temperature is computed rather than typed.
        chkTZNRLock.Checked = True
        ' The mould-check box is offered only when the bridge has DoppioCalcolo set.
        chkMuffa.Visible = ilPonte.DoppioCalcolo

        ' A new tooltip component is created here, and every Tooltip_CreaSuper call below attaches
        ' to it; each string holds a short title, a vertical bar, then the help text.
        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        SuperTooltip1.DefaultFont = New Font("segoe ui", 10)

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtComune, "Comune|Digita il comune nel quale vuoi eseguire il calcolo. Il comune non è modificabile in caso di ponte termico calcolato all'interno di una relazione")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtTEst, "Temperatura esterna|Il valore di default è il valore minimo tra le temperature esterne medie mensili previste dalla norma UNI 10349:2016. Il progettista è libero di modificare la temperatura esterna con un valore personalizzato, ad esempio la temperatura di progetto UNI 12831, 0°C, la temperatura di picco rivalutata in funzione dell’altitudine reale dell’edificio")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtTInt, "Temperatura interna|Temperatura da attribuire a tutti i punti con condizione di calcolo interna. I valori consigliati sono i setpoint previsti dalla norma per la tipologia di edificio oppure i valori di temperatura interna stimati in condizioni di progetto o diagnosi energetica")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtTTerra, "Temperatura terreno|Il valore di default è il valore minimo tra le temperature esterne medie mensili del terreno ricavate in base alla procedura descritta dalla UNI 13788:2013 per la verifica di assenza di formazione di muffa. Il progettista è libero di modificare la temperatura esterna con un valore personalizzato")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtTZnr, "Temperatura ZNR|Se la cella è bloccata, il valore è ricavato dal fattore di correzione della zona non riscaldata. Per personalizzare il valore sganciare il lucchetto e digitare la temperatura desiderata")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, cmbAmbienteEsterno, "Tipo ZNR|Tipologia di zona non riscaldata da norma UNI 11300-1:2014. Il dato è utilizzato per ricavare la temperatura della ZNR e per le verifiche di formazione di muffa")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, cmbPeso, "Direzione Peso|Selezionare la direzione del peso: perpendicolare al piano del disegno per i nodi di parete, verso il basso per nodi con solaio e copertura. Il dato viene utilizzato per l'inserimento delle resistenze superficiali")

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, LinkLabelFlusso, "Flusso di calore|In questa sezione trovi le condizioni al contorno per il calcolo del flusso di calore")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, LinkLabelMuffa, "Verifica muffa|In questa sezione trovi le condizioni al contorno per la verifica di formazione di muffa ai sensi della UNI 13788:2013")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, LinkLabelPSI, "Trasmittanza del ponte|In questa sezione trovi i dati per la valutazione della trasmittanza lineica del ponte termico")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, cmbTipoInterpolazione, "Classe di umidità dell'edificio|Il valore è utilizzato per il calcolo secondo le classi di concentrazione [cfr Appendice A UNI 13788:2013]")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, cmbTipoCalcolo, "Tipo di calcolo|Per le verifiche di legge è richiesto il metodo per Classi di concentrazione. Per lavorare ad umidità relativa costante selezionare la seconda voce del menù")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtG, "Produzione di vapore|Vapore prodotto in un'ora. Il dato è utilizzato per ambienti fortemente umidi")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtV, "Volume interno|Volume netto della stanza adiacente al nodo. Il dato non è utilizzato per il metodo con classi di concentrazione")

    End Sub

    ''' <summary>
    ''' Shared so that any ComboBoxEx can get the same list. Item position is the index other code
    ''' reads, and the inline comments mark indices 0, 1, 3 and 6, so new entries belong at the end.
    ''' </summary>
    Public Shared Sub RiempiCombobtrx(combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        ' BeginUpdate and EndUpdate stop the combo from repainting after each of the eleven Add
        ' calls.
        combo.BeginUpdate()
        combo.Items.Clear()

        ' 0
        combo.Items.Add("Ambiente con una parete esterna")
        ' 1
        combo.Items.Add("Ambiente senza serramenti esterni e con almeno due pareti esterne")
        'Ambiente con serramenti
        combo.Items.Add("Ambiente con serramenti esterni e con almeno due pareti esterne")
        ' 3
        combo.Items.Add("Ambiente con tre pareti esterne")
        'Piano interrato o seminterrato
        combo.Items.Add("Piano interrato o seminterrato senza finestre o serramenti esterni")
        combo.Items.Add("Piano interrato o seminterrato con finestre o serramenti esterni")
        ' sottotetto 
        ' 6
        combo.Items.Add("Sottotetto con tasso di ventilazione elevato senza rivestimento con feltro o assito")
        combo.Items.Add("Sottotetto con tetto di altro tipo non isolato")
        combo.Items.Add("Sottotetto con tetto isolato")

        combo.Items.Add("Aree interne di circolazione senza muri esterni e con tasso di ricambio d'aria")
        combo.Items.Add("Aree interne di circolazione liberamente ventilate (rapporto tra l'area delle aperture e volume dell'ambiente maggiore di 0,005 m²/m³)")

        combo.EndUpdate()
        ' Index 0 is selected after EndUpdate, so the combo never stays empty after a refill.
        combo.SelectedIndex = 0
    End Sub


    Private Sub me_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        ' Any key reaching the form marks it changed, even in txtComune, because the flag is set
        ' before the early exit.
        Modificato = True
        ' The town box is left out of the swap below so that a period or comma typed in a name
        ' stays as typed.
        If txtComune.Focused Then Exit Sub

        'sostituisco il punto e la virgola col separatore decimale
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Key codes 46 and 44 are the period and the comma. For example, with ',' as the
            ' program's separator, typing '.' sends ',' to the control, while typing ',' passes
            ' unchanged.
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub
    Private Sub frmCC_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Only a form flagged as changed asks for confirmation. Answering No cancels the close,
        ' and Yes lets it finish without saving.
        If Modificato Then
            If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then

                e.Cancel = True
            Else

            End If

        Else

        End If
    End Sub

    Private Sub frmCC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Mostra runs before the focus and panel choices so those act on controls that already
        ' hold the bridge's data.
        Mostra()
        ' When opened from TERMOLOG, the town is fixed by the caller, as the txtComune tooltip
        ' also says.
        If AvviatoDaTERMOLOG Then txtComune.Enabled = False
        txtComune.Focus()

        If MostraMesh Then
            ' The link handler reads only sender, so Nothing is a valid event argument here.
            ' MostraMesh then clicks ButtonX2 once the flow panel is in front.
            LinkLabel1_LinkClicked(LinkLabelFlusso, Nothing)
            ButtonX2.PerformClick()
        Else
            If MostraPSI Then
                LinkLabel1_LinkClicked(LinkLabelPSI, Nothing)
            End If
        End If
    End Sub


    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        On Error Resume Next
        ' Starting at Double.MaxValue makes the first month always replace it. For example,
        ' monthly values 3.2, -1.5 and 0.8 leave -1.5 as the external temperature.
        Dim lTEst As Double = Double.MaxValue
        For i As Integer = 0 To 11
            lTEst = Math.Min(lTEst, ilPonte.VerificaSuperficiale.DatiClimatici(i).Te)
        Next
        txtTEst.Value = lTEst
    End Sub

    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        On Error Resume Next
        Dim lComune As Elementi.Comune = getComune()
        ' An ID of zero or less is taken as no town found, and txtTEst then keeps its value.
        If lComune.ID > 0 Then
            txtTEst.Value = lComune.TRif
        End If
    End Sub

    Private Sub ButtonItem3_Click(sender As Object, e As EventArgs) Handles ButtonItem3.Click
        txtTEst.Value = 0
    End Sub

    Private Sub ButtonItem4_Click(sender As Object, e As EventArgs) Handles ButtonItem4.Click
        On Error Resume Next
        Dim lComune As Elementi.Comune = getComune()
        If lComune.ID > 0 Then
            ' The dialog gets the town's altitude and its reference temperature, looked up by the
            ' typed name in the program database.
            Dim lfrmTRif As New ArchiviUI.Comune.frmTrif(lComune.Altezza, Elementi.Comune.dammi_TRif_Comune_SqlCE(txtComune.Text, TERMOLOG.Strumenti.Programma.Nome_db))
            If lfrmTRif.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The new value is formatted to one decimal and then assigned back to the numeric
                ' box. For example, 2.46 becomes "2.5".
                txtTEst.Value = Format(lfrmTRif.TRif_Nuova, "#,##0.0")
            End If
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelFlusso.LinkClicked, LinkLabelMuffa.LinkClicked, LinkLabelPSI.LinkClicked
        On Error Resume Next
        ' Suspending layout stops the panel from reflowing on each of the visibility changes
        ' below.
        PanelMain.SuspendLayout()
        LinkLabelFlusso.LinkColor = Color.Gray
        LinkLabelMuffa.LinkColor = Color.Gray
        LinkLabelPSI.LinkColor = Color.Gray

        ' Select Case True runs the first branch whose sender test holds. All links are first
        ' reset to gray, so only the chosen link turns black and only its panel is shown.
        Select Case True

            Case sender Is LinkLabelFlusso

                LinkLabelFlusso.LinkColor = Color.Black
                PanelFlusso.Visible = True
                PanelMuffa.Visible = False
                PanelTrasmittanzaPSI.Visible = False

            Case sender Is LinkLabelMuffa

                LinkLabelMuffa.LinkColor = Color.Black
                PanelFlusso.Visible = False
                PanelMuffa.Visible = True
                PanelTrasmittanzaPSI.Visible = False

            Case sender Is LinkLabelPSI

                LinkLabelPSI.LinkColor = Color.Black
                PanelFlusso.Visible = False
                PanelMuffa.Visible = False
                PanelTrasmittanzaPSI.Visible = True

        End Select

        PanelMain.ResumeLayout()
    End Sub

    Private Sub cmbAmbienteEsterno_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAmbienteEsterno.SelectedIndexChanged
        calcolaTznr()
    End Sub

    Private Sub chkTZNRLock_CheckedChanged(sender As Object, e As EventArgs) Handles chkTZNRLock.CheckedChanged
        On Error Resume Next
        ' Locked means computed: the box is disabled and calcolaTznr refills it. Unlocking enables
        ' typing, and calcolaTznr still runs on each change.
        txtTZnr.Enabled = Not chkTZNRLock.Checked
        calcolaTznr()
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        MostraAiutoCalcoloPsi()
    End Sub
    Public Shared Sub MostraAiutoCalcoloPsi()
        On Error Resume Next
        System.Diagnostics.Process.Start("https://www.produttore.example/download/Tutorial/03%20-%20INVOLUCRO%20DISPERDENTE/Impostazioni_calcolo_ponti_fem.pdf")
    End Sub

    Private Sub chkPersonalizza_CheckedChanged(sender As Object, e As EventArgs) Handles chkPersonalizza.CheckedChanged
        ' Ticking enables the custom-conditions table. CalcolaCC recomputes the conditions only
        ' when no measuring segment is Numerico, so segments marked Numerico are not recomputed.
        TableLayoutPanel3.Enabled = chkPersonalizza.Checked
        If chkPersonalizza.Checked Then
            Dim hoSegNumerici As Boolean
            For iSeg As Integer = 0 To ilPonte.SegmentiDiMisura.Count - 1
                If ilPonte.SegmentiDiMisura(iSeg).Numerico Then
                    hoSegNumerici = True
                    Exit For
                End If
            Next
            If Not hoSegNumerici Then CalcolaCC()
        End If
    End Sub

    Private Sub txtUPrimaria_ValueChanged(sender As Object, e As EventArgs) Handles txtUPrimaria.ValueChanged
        ' A zero transmittance makes the paired lengths irrelevant, so both boxes are disabled.
        ' Any non-zero value, negative included, enables them.
        txtLInternaPrimaria.Enabled = Not txtUPrimaria.Value = 0
        txtLEsternaPrimaria.Enabled = Not txtUPrimaria.Value = 0

    End Sub

    Private Sub txtUSecondaria_ValueChanged(sender As Object, e As EventArgs) Handles txtUSecondaria.ValueChanged
        txtLInternaSecondaria.Enabled = Not txtUSecondaria.Value = 0
        txtLEsternaSecondaria.Enabled = Not txtUSecondaria.Value = 0
    End Sub

    Private Sub txtLEsterna3_ValueChanged(sender As Object, e As EventArgs) Handles txtU3.ValueChanged
        ' Same rule for the third U/L pair used in the Ψ formula label.
        txtLinterna3.Enabled = Not txtU3.Value = 0
        txtLEsterna3.Enabled = Not txtU3.Value = 0
    End Sub


    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on a worker thread, so it only stores the list and touches no control. The list is
        ' assigned to txtComune in RunWorkerCompleted, which runs after DoWork.
        pListaAutoComplete = Elementi.Comune.elencaComuniAutoComplete_SqlCE(False)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' The source list is set before the mode and the source type, so suggestions come from the
        ' loaded towns as soon as they are switched on.
        txtComune.AutoCompleteCustomSource = pListaAutoComplete
        txtComune.AutoCompleteMode = AutoCompleteMode.Suggest
        txtComune.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub


    Private Sub f1bookCondCont_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles f1bookCondCont.CurrentCellKeyPress
        On Error Resume Next
        ' Converting 1.1 to text uses the current culture, and its second character is the
        ' culture's decimal separator. For example, "1,1" gives ",".
        Dim lValue As String = Mid(1.1, 2, 1)
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' A period or comma that differs from the culture separator is suppressed, and the
            ' separator is appended to the cell's text instead. For example, '.' typed after "12"
            ' under a comma culture gives "12,".
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(lValue)) Then
                e.Handled = True
                Dim lRenderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = f1bookCondCont.CurrentCell.Renderer
                lRenderer.ControlText = lRenderer.ControlText & lValue
                lRenderer.TextBox.SelectionStart = lRenderer.TextBox.TextLength
                lRenderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    Private Sub f1bookCondCont_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles f1bookCondCont.CurrentCellEditingComplete
        On Error Resume Next
        Dim fbook As Syncfusion.Windows.Forms.Grid.GridControl = CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)
        ' Copies the value just edited to every row of the active selection in the same column.
        ' For example, selecting rows 2 to 5 and editing row 2 writes the same value to rows 2, 3,
        ' 4 and 5.
        If fbook.Selections.Count > 0 Then
            Dim curCell As Syncfusion.Windows.Forms.Grid.GridCurrentCell = fbook.CurrentCell
            Dim rTop As Integer = fbook.Selections.Ranges.ActiveRange.Top
            Dim rBottom As Integer = fbook.Selections.Ranges.ActiveRange.Bottom
            For r As Integer = rTop To rBottom
                CType(sender, Syncfusion.Windows.Forms.Grid.GridControl).Item(r, curCell.ColIndex).CellValue = curCell.Renderer.ControlValue
            Next
        End If
    End Sub


    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtV.KeyPress, txtG.KeyPress, txtAreaMin.KeyPress
        ' The helper's result becomes Handled, so the keystroke is suppressed when it returns True
        ' and kept when it returns False.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub
    Private Sub KeyPress_NumericTextBox2(sender As Object, e As KeyPressEventArgs) Handles txtnumMaxTri.KeyPress
        ' For txtnumMaxTri, txtNumbersWithoutDecimalOnly is used instead of the decimal variant
        ' used above.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithoutDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCalcolo.SelectedIndexChanged
        On Error Resume Next
        ' Vapour production and room volume are enabled only for the third calculation type and
        ' later ones, at index 2 or above.
        txtG.Enabled = cmbTipoCalcolo.SelectedIndex >= 2
        txtV.Enabled = cmbTipoCalcolo.SelectedIndex >= 2
        ' Index 0 hides grid columns 3 and 6 and the two labels tied to them. Any other index
        ' shows them again.
        Dim hideClassi As Boolean = cmbTipoCalcolo.SelectedIndex = 0
        f1bookCondCont.SetColHidden(3, 3, hideClassi)
        f1bookCondCont.SetColHidden(6, 6, hideClassi)
        TableLayoutPanel2.SuspendLayout()
        Label19.Visible = Not hideClassi
        Label56.Visible = Not hideClassi
        TableLayoutPanel2.ResumeLayout()
    End Sub

    Private Sub txtComune_KeyDown(sender As Object, e As KeyEventArgs) Handles txtComune.KeyDown
        On Error Resume Next
        ' Enter in the town box looks up the town and does not press OK, because AcceptButton is
        ' cleared while this box has focus.
        If (e.KeyCode = Keys.Enter) Then
            Mostra_Comune()
        End If
    End Sub

    Private Sub txtComune_GotFocus(sender As Object, e As EventArgs) Handles txtComune.GotFocus
        ' Clearing AcceptButton lets Enter reach txtComune_KeyDown and not close the dialog.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtComune_LostFocus(sender As Object, e As EventArgs) Handles txtComune.LostFocus
        ' Restoring AcceptButton makes Enter confirm the dialog again once focus leaves the town
        ' box.
        Me.AcceptButton = OK_Button
    End Sub


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Registra runs before the result is set and the form closed. Closing still raises
        ' FormClosing, so the Modificato prompt can appear after saving unless Registra clears the
        ' flag.
        Registra()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub txtTInt_ValueChanged(sender As Object, e As EventArgs) Handles txtTInt.ValueChanged, txtTEst.ValueChanged, txtTTerra.ValueChanged, txtTZnr.ValueChanged
        ' A change to any of the four temperature boxes marks the form as changed, which
        ' FormClosing then checks.
        Modificato = True
    End Sub



End Class
