' Edits one season: its general data, the cost-distribution settings and a grid with one row per
' centralized meter service (H, W, C) holding readings, computed consumption and a meter-status
' combo. The constructor builds the change listener and the fixed controls. The caller then sets
' Stagione and calls New_Load, which shapes the grid and runs Mostra to copy the season into the
' controls. Registra validates through Controlla, recomputes consumption with Calcola, writes
' every field back into the same Stagione object and raises Registrato. Modificato combines the
' listener's change detection with pModificato, which the grid handlers set themselves.
Imports Syncfusion.Drawing
Imports TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali

Namespace TERMOLOG.Contabilizzazione
Public Class ctrStagione

#Region "Definizioni"

    ''' <summary>
    ''' Column indexes start at 1 and run to 9, so FuoriUso is 9. The literal 9 used for the status
    ''' cell in the handlers, MettiCombo and Registra is this column, and InitGriglie sets ColCount
    ''' from FuoriUso.
    ''' </summary>
    Private Enum E_COLONNA
        Edificio = 1
        Servizio
        Codice
        LetturaIni
        LetturaFin
        LetturaAgg
        Consumo
        Vicino
        FuoriUso
    End Enum

#End Region

#Region "Eventi"

    ''' <summary>
    ''' Raised only by Registra after validation passes and the season has been written, carrying
    ''' Stagione.GUID.
    ''' </summary>
    Public Event Registrato(guid As String)
    ''' <summary>
    ''' Status labels whose position is the stored meter state. Mostra indexes this list with
    ''' StatoContatore, and the dropdown handler stores IndexOf of the chosen label, so the order
    ''' here must line up with the values of E_STATO_CONTATORE.
    ''' </summary>
    Private listaStatiContatore As New System.Collections.Specialized.StringCollection
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Public ReadOnly Property Modificato As Boolean
        Get
            ' Before the constructor has created the listener the control reports no changes.
            If dataListener Is Nothing Then
                Return False
            End If
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

#End Region

#Region "Proprietà"
    ''' <summary>
    ''' Set by the grid key-press and dropdown handlers; cleared by Mostra and Registra together
    ''' with the listener reset.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Must be assigned before New_Load, because Mostra and Registra read and write this object
    ''' directly.
    ''' </summary>
    Public Property Stagione As Archivi.Contabilizzazione.Stagione

#End Region

#Region "Inizializzazione"

    Public Sub New()
        InitializeComponent()
        ' The listener is created and registered before initForm runs, because initForm suspends
        ' and reactivates it around its own assignments.
        dataListener = New RensaTra.Controlli.DataChangeListener
        dataListener.RegistraControllo(Me)
        initForm()
    End Sub

    Private Sub gridContCent_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridContCent.CurrentCellCloseDropDown
        On Error Resume Next
        ' Only the close type cast from 0 records a choice; any other way of closing the popup
        ' leaves the stored state untouched.
        If e.PopupCloseType = CType(0, Syncfusion.Windows.Forms.PopupCloseType) Then
            Dim y As Integer = gridContCent.CurrentCell.RowIndex
            Dim valore As String = gridContCent.CurrentCell.Renderer.ControlText
            Dim int As Integer = listaStatiContatore.IndexOf(valore)
            ' The status is kept as the list index in the cell Tag, not as text, because Registra
            ' casts the Tag to the meter-state enum. A label not in the list yields IndexOf -1.
            gridContCent.Item(y, 9).Tag = int
            pModificato = True
        End If
    End Sub
    Private Sub gridContCent_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContCent.CurrentCellEditingComplete
        ' Calcola recomputes the Consumo column so the read-only total follows the edited readings
        ' at once.
        Calcola(gridContCent, gridContCent.CurrentCell.RowIndex)
    End Sub
    Private Sub gridContCent_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridContCent.CurrentCellKeyPress
        ' Either separator key is turned into the program's decimal separator: with Sep_Dec ","
        ' typing "." on "12" swallows the key and makes the text "12,".
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True

                Dim r1 As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                r1.ControlText = r1.ControlText & Strumenti.Programma.Sep_Dec
                r1.TextBox.SelectionStart = r1.TextBox.TextLength
                r1.TextBox.SelectionLength = 1
            End If
        End If
        ' Any key press in the grid marks the control as modified, even one that changes nothing.
        pModificato = True
    End Sub

    Private Sub cmbComeRipartisco_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbComeRipartisco.SelectedIndexChanged
        ' Index 1 is the imposed-percentage entry, the only one that shows the bottom distribution
        ' panel.
        Me.PanelRipartizioneBottom.Visible = (cmbComeRipartisco.SelectedIndex = 1)
    End Sub

    Private Sub initForm()
        On Error Resume Next
        ' Suspended so the defaults assigned below do not count as user changes; AttivaListener at
        ' the end turns tracking back on.
        dataListener.SospendiListener()
        cmbComeRipartisco.Items.AddRange(New String() {"Ripartizione secondo UNI 10200", "Ripartizione con percentuale imposta"})
        cmbComeRipartisco.SelectedIndex = 0
        ' Added in this order so that indexes 0, 1 and 2 match the stored meter states.
        listaStatiContatore.Add("Funzionante")
        listaStatiContatore.Add("Guasto")
        listaStatiContatore.Add("Non installato")
        Me.BackColor = Color.White
        'controlli distribuzione spese
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPrelievi, 99.9, 1, 70)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtSpese_Conduzione, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtSpese_Contab, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtSpese_Au, 100000, 2, 0)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelRipartizione, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelSpese, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelDati, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelCondominio, True, False, True)
        Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.RiempiCombo_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA(cmbRipartizione)
        ' Defaults to a one-year season ending now, until Mostra loads the real dates.
        dataInizio.Value = Now.AddYears(-1)
        dataFine.Value = Now
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Lays out a meter grid. With centralizzato True it keeps three fixed rows and hides the
    ''' building column; otherwise it makes three rows per building of Globale.ilCondo. Under On
    ''' Error Resume Next a failing statement is skipped and the rest still runs.
    ''' </summary>
    Private Sub InitGriglie(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, centralizzato As Boolean)
        On Error Resume Next

        Strumenti.Griglia.initGriglia(griglia, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)
        With griglia
            .ColCount = E_COLONNA.FuoriUso
            .Properties.RowHeaders = False

            .Item(0, E_COLONNA.Edificio).Text = "Edificio"
            .ColStyles(E_COLONNA.Edificio).CellTipText = "Nome dell'edificio"
            .Item(0, E_COLONNA.Servizio).Text = "Servizio"
            .ColStyles(E_COLONNA.Servizio).CellTipText = "Servizio servito"
            .Item(0, E_COLONNA.Codice).Text = "Codice"
            .ColStyles(E_COLONNA.Codice).CellTipText = "Codice del contatore"
            .Item(0, E_COLONNA.LetturaIni).Text = "Lett. iniziale"
            .ColStyles(E_COLONNA.LetturaIni).CellTipText = "Lettura iniziale del contatore"
            .Item(0, E_COLONNA.LetturaFin).Text = "Lett. finale"
            .ColStyles(E_COLONNA.LetturaFin).CellTipText = "Lettura finale del contatore"
            .Item(0, E_COLONNA.LetturaAgg).Text = "Lett. agg."
            .ColStyles(E_COLONNA.LetturaAgg).CellTipText = "Lettura aggiuntiva di correzione"
            .Item(0, E_COLONNA.Consumo).Text = "Consumo"
            .ColStyles(E_COLONNA.Consumo).CellTipText = "Consumo totale"
            .Item(0, E_COLONNA.FuoriUso).Text = "Stato"
            .ColStyles(E_COLONNA.FuoriUso).CellTipText = "Stato del contatore"

            .ColStyles(E_COLONNA.Edificio).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .ColStyles(E_COLONNA.Servizio).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .ColStyles(E_COLONNA.Codice).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left


            .ColStyles(E_COLONNA.Edificio).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(E_COLONNA.Servizio).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(E_COLONNA.Consumo).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(E_COLONNA.Consumo).BackColor = Color.WhiteSmoke

            .ColWidths.Item(E_COLONNA.Edificio) = 150
            .ColWidths.Item(E_COLONNA.Servizio) = 60
            .ColWidths.Item(E_COLONNA.Codice) = 60
            .ColWidths.Item(E_COLONNA.LetturaIni) = 80
            .ColWidths.Item(E_COLONNA.LetturaFin) = 80
            .ColWidths.Item(E_COLONNA.LetturaAgg) = 80
            .ColWidths.Item(E_COLONNA.Consumo) = 80

            ' A centralized grid has no per-building rows, so the Edificio column is hidden.
            .HideCols.Item(E_COLONNA.Edificio) = centralizzato
            ' Column 8 (Vicino) has no header and nothing reads or writes it.
            .HideCols.Item(E_COLONNA.Vicino) = True

            .RowCount = 3
            If Not centralizzato Then
                ' Example: a condominium with 4 buildings gets 12 rows, three per building.
                .RowCount = (Globale.ilCondo.Edifici.Count * 3)
            End If
            ' Draws a left border on the first visible column: Servizio when Edificio is hidden,
            ' Edificio otherwise. The loop includes header row 0.
            For i As Integer = 0 To .RowCount
                .Item(i, IIf(centralizzato, E_COLONNA.Servizio, E_COLONNA.Edificio)).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Turns the status cell of row i into an exclusive drop-down over the status labels, so only
    ''' listed values can be chosen and the dropdown handler can map them back to an index.
    ''' </summary>
    Private Sub MettiCombo(i As Integer)

        On Error Resume Next

        With gridContCent
            .Item(i, 9).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
            .Item(i, 9).ExclusiveChoiceList = True
            .Item(i, 9).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
            .Item(i, 9).ChoiceList = listaStatiContatore
            .Item(i, 9).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        End With

    End Sub

#End Region

#Region "Metodi Pubblici"

    ''' <summary>
    ''' Entry point after Stagione is set: opens the panels, builds the centralized grid and loads
    ''' the data.
    ''' </summary>
    Public Sub New_Load()
        ExpandablePanelRipartizione.Expanded = True
        ExpandablePanelSpese.Expanded = True
        ExpandablePanelDati.Expanded = True
        InitGriglie(gridContCent, True)
        Mostra()
    End Sub

    ''' <summary>
    ''' Copies the season into the controls with the listener suspended, then re-arms and resets it
    ''' and clears pModificato, so a freshly loaded view reports no modification. A failing
    ''' statement is skipped, leaving that control as it was.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        'metto a video tutti i dati dell'oggetto
        dataListener.SospendiListener()
        'dati generali
        txtNome.Text = Stagione.Nome
        txtNote.Text = Stagione.Note
        dataInizio.Value = Stagione.DataInizio
        dataFine.Value = Stagione.DataFine

        ' Dati Ripartizione
        cmbComeRipartisco.SelectedIndex = IIf(Stagione.DatiGenerali.RipartizioneUNI10200, 0, 1)
        txtPrelievi.Value = Stagione.DatiGenerali.PrelievoVolontario
        cmbRipartizione.SelectedIndex = Stagione.DatiGenerali.RipartizioneQuotaInvolontaria
        txtSpese_Conduzione.Value = Stagione.DatiGenerali.S_Cm
        txtSpese_Contab.Value = Stagione.DatiGenerali.S_cr
        txtSpese_Au.Value = Stagione.DatiGenerali.S_altre

        'Ripartizione centralizzato H (riscaldamento)
        gridContCent.Item(1, E_COLONNA.Servizio).Text = "Servizio H"
        gridContCent.Item(1, E_COLONNA.LetturaIni).Text = Stagione.ContatoreCentralizzatoH.L1.ToString("N2")
        gridContCent.Item(1, E_COLONNA.LetturaFin).Text = Stagione.ContatoreCentralizzatoH.L2.ToString("N2")
        gridContCent.Item(1, E_COLONNA.LetturaAgg).Text = Stagione.ContatoreCentralizzatoH.L2N.ToString("N2")
        gridContCent.Item(1, E_COLONNA.Consumo).Text = Stagione.ContatoreCentralizzatoH.Qct.ToString("N2")
        ' The stored state is used as a list index: state 1 shows "Guasto". The Tag keeps the
        ' number for Registra.
        gridContCent.Item(1, E_COLONNA.FuoriUso).Text = listaStatiContatore(Stagione.ContatoreCentralizzatoH.StatoContatore)
        gridContCent.Item(1, E_COLONNA.FuoriUso).Tag = Stagione.ContatoreCentralizzatoH.StatoContatore
        MettiCombo(1)
        'Ripartizione centralizzato W (ACS)
        gridContCent.Item(2, E_COLONNA.Servizio).Text = "Servizio W"
        gridContCent.Item(2, E_COLONNA.LetturaIni).Text = Stagione.ContatoreCentralizzatoW.L1.ToString("N2")
        gridContCent.Item(2, E_COLONNA.LetturaFin).Text = Stagione.ContatoreCentralizzatoW.L2.ToString("N2")
        gridContCent.Item(2, E_COLONNA.LetturaAgg).Text = Stagione.ContatoreCentralizzatoW.L2N.ToString("N2")
        gridContCent.Item(2, E_COLONNA.Consumo).Text = Stagione.ContatoreCentralizzatoW.Qct.ToString("N2")

        gridContCent.Item(2, E_COLONNA.FuoriUso).Text = listaStatiContatore(Stagione.ContatoreCentralizzatoW.StatoContatore)
        gridContCent.Item(2, E_COLONNA.FuoriUso).Tag = Stagione.ContatoreCentralizzatoW.StatoContatore
        MettiCombo(2)

        'Ripartizione centralizzato C (acqua fredda)
        gridContCent.Item(3, E_COLONNA.Servizio).Text = "Servizio C"
        gridContCent.Item(3, E_COLONNA.LetturaIni).Text = Stagione.ContatoreCentralizzatoC.L1.ToString("N2")
        gridContCent.Item(3, E_COLONNA.LetturaFin).Text = Stagione.ContatoreCentralizzatoC.L2.ToString("N2")
        gridContCent.Item(3, E_COLONNA.LetturaAgg).Text = Stagione.ContatoreCentralizzatoC.L2N.ToString("N2")
        gridContCent.Item(3, E_COLONNA.Consumo).Text = Stagione.ContatoreCentralizzatoC.Qct.ToString("N2")
        gridContCent.Item(3, E_COLONNA.FuoriUso).Text = listaStatiContatore(Stagione.ContatoreCentralizzatoC.StatoContatore)
        gridContCent.Item(3, E_COLONNA.FuoriUso).Tag = Stagione.ContatoreCentralizzatoC.StatoContatore
        MettiCombo(3)

        ' Each service row stays visible only when that service's metering type is Diretta;
        ' otherwise it is hidden.
        gridContCent.HideRows.Item(1) = Not Stagione.Contabilizzazione.TipoContab_ServizioH = Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.E_TIPO_CONTAB_GENERAZIONE.Diretta
        gridContCent.HideRows.Item(2) = Not Stagione.Contabilizzazione.TipoContab_ServizioW = Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.E_TIPO_CONTAB_GENERAZIONE.Diretta
        gridContCent.HideRows.Item(3) = Not Stagione.Contabilizzazione.TipoContab_ServizioC = Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.E_TIPO_CONTAB_GENERAZIONE.Diretta

        ' Sizes the grid to the header plus visible rows plus 5 pixels. With a 20-pixel header,
        ' two visible 20-pixel rows and one hidden row, the height is 20 + 5 + 40 = 65.
        gridContCent.Height = gridContCent.RowHeights(0) + 5
        For i As Integer = 1 To gridContCent.RowCount
            If Not gridContCent.HideRows(i) Then
                gridContCent.Height += gridContCent.RowHeights(i)
            End If
        Next
        ' Recomputes Consumo from the displayed readings, replacing the loaded Qct values in the
        ' grid.
        Calcola(gridContCent)
        dataListener.AttivaListener()
        ' Reset after reactivation, so values written during loading are not reported as changes.
        dataListener.ResetListener()
        pModificato = False
    End Sub

    ''' <summary>
    ''' Returns False without touching Stagione when Controlla fails. Otherwise it writes every
    ''' field back, clears both change flags and raises Registrato before returning True.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If Not Controlla() Then
            Return False
        End If
        ' Recomputed first so that Qct saved below matches the readings currently in the grid.
        Calcola(gridContCent)
        'dati generali
        Stagione.Nome = txtNome.Text
        Stagione.Note = txtNote.Text
        Stagione.DataInizio = dataInizio.Value
        Stagione.DataFine = dataFine.Value
        Stagione.DatiGenerali.RipartizioneUNI10200 = (cmbComeRipartisco.SelectedIndex = 0)
        Stagione.DatiGenerali.PrelievoVolontario = txtPrelievi.Value
        Stagione.DatiGenerali.RipartizioneQuotaInvolontaria = cmbRipartizione.SelectedIndex
        Stagione.DatiGenerali.S_Cm = txtSpese_Conduzione.Value
        Stagione.DatiGenerali.S_cr = txtSpese_Contab.Value
        Stagione.DatiGenerali.S_altre = txtSpese_Au.Value
        'Ripartizione centralizzato H (riscaldamento)
        Stagione.ContatoreCentralizzatoH.L1 = gridContCent.Item(1, E_COLONNA.LetturaIni).Text
        Stagione.ContatoreCentralizzatoH.L2 = gridContCent.Item(1, E_COLONNA.LetturaFin).Text
        Stagione.ContatoreCentralizzatoH.L2N = gridContCent.Item(1, E_COLONNA.LetturaAgg).Text
        Stagione.ContatoreCentralizzatoH.Qct = gridContCent.Item(1, E_COLONNA.Consumo).Text
        ' The state comes from the Tag set by Mostra or by the dropdown handler, not from the
        ' displayed label.
        Stagione.ContatoreCentralizzatoH.StatoContatore = CType(gridContCent.Item(1, 9).Tag, Archivi.Contabilizzazione.LetturaContatoreCalore.E_STATO_CONTATORE)
        'Ripartizione centralizzato ACS
        Stagione.ContatoreCentralizzatoW.L1 = gridContCent.Item(2, E_COLONNA.LetturaIni).Text
        Stagione.ContatoreCentralizzatoW.L2 = gridContCent.Item(2, E_COLONNA.LetturaFin).Text
        Stagione.ContatoreCentralizzatoW.L2N = gridContCent.Item(2, E_COLONNA.LetturaAgg).Text
        Stagione.ContatoreCentralizzatoW.Qct = gridContCent.Item(2, E_COLONNA.Consumo).Text
        Stagione.ContatoreCentralizzatoW.StatoContatore = CType(gridContCent.Item(2, 9).Tag, Archivi.Contabilizzazione.LetturaContatoreCalore.E_STATO_CONTATORE)
        'Ripartizione centralizzato C (acqua fredda)
        Stagione.ContatoreCentralizzatoC.L1 = gridContCent.Item(3, E_COLONNA.LetturaIni).Text
        Stagione.ContatoreCentralizzatoC.L2 = gridContCent.Item(3, E_COLONNA.LetturaFin).Text
        Stagione.ContatoreCentralizzatoC.L2N = gridContCent.Item(3, E_COLONNA.LetturaAgg).Text
        Stagione.ContatoreCentralizzatoC.Qct = gridContCent.Item(3, E_COLONNA.Consumo).Text
        Stagione.ContatoreCentralizzatoC.StatoContatore = CType(gridContCent.Item(3, 9).Tag, Archivi.Contabilizzazione.LetturaContatoreCalore.E_STATO_CONTATORE)
        dataListener.ResetListener()
        pModificato = False
        ' Raised only after the change flags are cleared, so a handler reading Modificato sees
        ' False.
        RaiseEvent Registrato(Stagione.GUID)
        Return True
    End Function

    ''' <summary>
    ''' Requires a non-blank name and a start date not after the end date; equal dates pass. On
    ''' failure it shows a message and moves focus to the offending field.
    ''' </summary>
    Private Function Controlla()

        On Error Resume Next

        If txtNome.Text.Trim = "" Then
            MsgBox("Il nome della stagione è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            txtNome.Focus()
            Return False
        End If

        If dataInizio.Value > dataFine.Value Then
            MsgBox("La data di inizio della stagione deve essere precedente la data di fine", MsgBoxStyle.Information, "Attenzione")
            dataInizio.Focus()
            Return False
        End If

        Return True

    End Function

    Public Sub SetFocus()
        txtNome.Focus()
    End Sub

#End Region

#Region "Metodi Privati"

    ''' <summary>
    ''' Computes Consumo for the grid rows as final reading minus initial reading plus correction
    ''' reading, written with two decimals.
    ''' </summary>
    Public Sub Calcola(dove As Syncfusion.Windows.Forms.Grid.GridControl, Optional riga As Integer = 1)

        On Error Resume Next

        Dim L1, L2, L2n, Qc As Double
        Dim da, a As Integer

        If riga = -1 Then
            da = 1
            a = dove.RowCount
        Else
            da = riga
            a = riga
        End If

        For a = 1 To dove.RowCount

            L1 = dove.Item(a, E_COLONNA.LetturaIni).Text
            L2 = dove.Item(a, E_COLONNA.LetturaFin).Text
            L2n = dove.Item(a, E_COLONNA.LetturaAgg).Text

            ' Example: L1 100, L2 350, L2n 5 gives 255, shown as 255.00 in the current culture's
            ' N2 format.
            Qc = L2 - L1 + L2n

            dove.Item(a, E_COLONNA.Consumo).Text = Qc.ToString("N2")
        Next a

    End Sub

    ''' <summary>
    ''' Saves the current edits through Registra before opening frmStagione in SpeseGenerali mode on
    ''' Globale.ilCondo. When the dialog returns OK, Mostra reloads the controls from Stagione.
    ''' </summary>
    Private Sub ModificaCoefficientiK()
        On Error Resume Next
        Registra()
        Dim tabs As New frmStagione
        tabs.Come = frmStagione.E_COMe.SpeseGenerali
        tabs.Oggetto = Globale.ilCondo
        If tabs.ShowDialog() = DialogResult.OK Then
            Mostra()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The link is the only path to the coefficient editor in this control.
        ModificaCoefficientiK()
    End Sub

#End Region

End Class
End Namespace
