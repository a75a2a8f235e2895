' Lets the user view and edit how one apartment's heating, hot water, cooling and ventilation
' costs are metered and shared. It holds the metering type per service, the meter codes, a grid of
' energy needs with derived percentages and a grid of thousandths. The constructor builds the
' controls once through initForm. The host then assigns Appartamento and calls New_Load, which
' adapts the labels to the norm in force and calls Mostra to copy the model into the controls.
' Registra validates through Controlla, writes the controls back into Appartamento and raises
' Registrato. A DataChangeListener is suspended while code fills the controls, so Modificato
' reflects only user edits.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrContabilizzazione_UI
    ''' <summary>
    ''' Raised with an empty string at the end of a successful Registra, after the change baseline
    ''' has been reset.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
    ''' <summary>
    ''' Set by any key press inside either grid and cleared by Mostra and Registra; Modificato
    ''' combines it with what the listener detects.
    ''' </summary>
    Dim pModificato As Boolean

    ''' <summary>
    ''' Registered on the whole control in the constructor; SospendiListener/AttivaListener bracket
    ''' programmatic filling, and ResetListener makes the current values the new unchanged baseline.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' Returns False while the listener does not exist yet; otherwise True if a registered control
    ''' changed or a grid key press was seen since the last Mostra or Registra.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    Private pAppartamento As Archivi.Contabilizzazione.Appartamento
    ''' <summary>
    ''' Must be assigned before New_Load, Mostra or Registra are called, because those read and
    ''' write through it directly.
    ''' </summary>
    Public Property Appartamento() As Archivi.Contabilizzazione.Appartamento
        Get
            Return pAppartamento
        End Get
        Set(ByVal value As Archivi.Contabilizzazione.Appartamento)
            pAppartamento = value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run first so the child controls exist when RegistraControllo walks
    ''' them, and the listener must exist before initForm because initForm suspends and reactivates
    ''' it.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        dataListener = New RensaTra.Controlli.DataChangeListener
        dataListener.RegistraControllo(Me)

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub



    ''' <summary>
    ''' Draws a 2-pixel green frame (top, left, right and bottom strips of the cell bounds) around
    ''' editable TextBox cells below the header row; Static cells and row 0 keep the grid's normal
    ''' look.
    ''' </summary>
    Private Sub gridK_DrawCellFrameAppearance(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs) Handles gridFabbisogno.DrawCellFrameAppearance, _
        gridMillesimi.DrawCellFrameAppearance
        On Error Resume Next

        Dim RowIndex As Integer = e.Style.CellIdentity.RowIndex
        Dim ColIndex As Integer = e.Style.CellIdentity.ColIndex

        If RowIndex > 0 AndAlso e.Style.CellType = "TextBox" Then
            e.Graphics.FillRectangles(Brushes.Green, New Rectangle() { _
                            New Rectangle(e.TargetBounds.X, e.TargetBounds.Y, e.TargetBounds.Width, 2), _
                            New Rectangle(e.TargetBounds.X, e.TargetBounds.Y, 2, e.TargetBounds.Height), _
                            New Rectangle(e.TargetBounds.Right - 2, e.TargetBounds.Y, 2, e.TargetBounds.Height), _
                            New Rectangle(e.TargetBounds.X, e.TargetBounds.Bottom - 2, e.TargetBounds.Width, 2)})
            'Annulliamo lo sfondo predefinito primano che venga disegnato.
            e.Cancel = True
        End If

    End Sub

    Private Sub gridK_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridFabbisogno.CurrentCellActivating, _
        gridMillesimi.CurrentCellActivating
        ' Column 1 holds only the fixed service names, so activation is moved to column 2 of the
        ' same row, the value cell.
        If e.ColIndex = 1 Then e.ColIndex = 2
    End Sub

    ''' <summary>
    ''' Shared by the four service combos: each combo is hidden whenever it is disabled, then the
    ''' service labels and code fields follow the enabled state of their own combo. Disabling a
    ''' combo in Mostra therefore also hides it. The sender is used late-bound.
    ''' </summary>
    Private Sub cmbServizio_W_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServizio_C.EnabledChanged, _
        cmbServizio_H.EnabledChanged, cmbServizio_W.EnabledChanged, cmbServizio_V.EnabledChanged

        On Error Resume Next
        sender.visible = sender.enabled

        lblACS.Visible = cmbServizio_W.Enabled
        lblCodiceContatore_W.Visible = cmbServizio_W.Enabled
        txtCodiceContatore_W.Visible = cmbServizio_W.Enabled

        lblC.Visible = cmbServizio_C.Enabled
        lblCodiceContatore_C.Visible = cmbServizio_C.Enabled
        txtCodiceContatore_C.Visible = cmbServizio_C.Enabled

        lblH.Visible = cmbServizio_H.Enabled
        lblCodiceContatore_H.Visible = cmbServizio_H.Enabled

        lblV.Visible = cmbServizio_V.Enabled
    End Sub

    Private Sub cmbServizio_C_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServizio_C.SelectedIndexChanged, _
        cmbServizio_W.SelectedIndexChanged, cmbServizio_H.SelectedIndexChanged
        ' Skipped while the listener is suspended; Mostra applies the same visibility rules itself
        ' at its end.
        If dataListener.IsSospeso Then Return
        ' A meter code is asked for H and C only at index 1 and for W at any index from 1 up, so H
        ' at index 2 hides its code field while W at index 2 shows it.
        lblCodiceContatore_H.Visible = cmbServizio_H.SelectedIndex = 1
        txtCodiceContatore_H.Visible = cmbServizio_H.SelectedIndex = 1
        lblCodiceContatore_W.Visible = cmbServizio_W.SelectedIndex >= 1
        txtCodiceContatore_W.Visible = cmbServizio_W.SelectedIndex >= 1
        lblCodiceContatore_C.Visible = cmbServizio_C.SelectedIndex = 1
        txtCodiceContatore_C.Visible = cmbServizio_C.SelectedIndex = 1
    End Sub

    Private Sub gridK_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridFabbisogno.CurrentCellEditingComplete
        ' Recomputes the percentage column from the energy column after every edit in the needs
        ' grid.
        CalcolaK()
    End Sub
    Private Sub gridMill_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMillesimi.CurrentCellEditingComplete
        ' Pushes the thousandths grid into the model immediately and recalculates for the whole
        ' building complex, so these edits reach Appartamento even before Registra.
        CalcolaMillesimi()
    End Sub
    Private Sub gridContCent_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridFabbisogno.CurrentCellKeyPress, _
    gridMillesimi.CurrentCellKeyPress

        ' Either '.' or ',' typed: if it differs from the configured decimal separator, the key is
        ' swallowed and the separator is appended to the end of the text instead. With Sep_Dec ","
        ' and text "12", typing "." gives "12,".
        If e.KeyChar.Equals(Convert.ToChar("."c)) Or e.KeyChar.Equals(Convert.ToChar(","c)) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                ' sender is late-bound and the current cell's renderer is treated as a text-box
                ' renderer.
                Dim txt As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                txt.ControlText = txt.ControlText & Programma.Sep_Dec
                ' The caret goes to the end of the text so typing continues after the separator
                ' just appended.
                txt.TextBox.SelectionStart = txt.TextBox.TextLength
                txt.TextBox.SelectionLength = 1
            End If
        End If
        ' Any key press in either grid, not just a separator, marks the control as modified.
        pModificato = True
    End Sub



#Region "Form"
    ''' <summary>
    ''' One-time setup run by the constructor: fills the four combos from Appartamento, prepares the
    ''' numeric pipe-loss box and the expandable panels, and lays out both grids. Each grid uses row
    ''' 0 for headers, rows 1 to 4 for services H, W, C and V, column 1 for the name, column 2 for
    ''' the energy value and column 3 for the derived or known share.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ' Suspended so the setup values are not counted as user changes; it is reactivated at the
        ' end of this method.
        dataListener.SospendiListener()

        Me.BackColor = Color.White


        Archivi.Contabilizzazione.Appartamento.RiempiCombo_TIPO_CONTABILIZZAZIONE_H(cmbServizio_H)
        Archivi.Contabilizzazione.Appartamento.RiempiCombo_TIPO_CONTABILIZZAZIONE_W(cmbServizio_W)
        Archivi.Contabilizzazione.Appartamento.RiempiCombo_TIPO_CONTABILIZZAZIONE_C(cmbServizio_C)
        Archivi.Contabilizzazione.Appartamento.RiempiCombo_TIPO_CONTABILIZZAZIONE_V(cmbServizio_V)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPtub, 100000, 2, 0)


        RibbonControl.initExpandable(ExpandablePanelDati, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelMillesimi, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelFabbisogni, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelMillesimi, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelPerdite, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelRipartizione, True, False, True)


        ' In the needs grid both the name column and the percentage column are Static: percentages
        ' come only from CalcolaK.
        Griglia.initGriglia(gridFabbisogno, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        gridFabbisogno.Properties.RowHeaders = False

        gridFabbisogno(0, 1).Text = "Servizio"
        gridFabbisogno(0, 2).Text = "Qh [kWh]"
        gridFabbisogno(0, 3).Text = "%"

        gridFabbisogno(1, 1).Text = "Servizio H"
        gridFabbisogno(2, 1).Text = "Servizio W"
        gridFabbisogno(3, 1).Text = "Servizio C"
        gridFabbisogno(4, 1).Text = "Servizio V"

        gridFabbisogno.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridFabbisogno.ColStyles(3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        ' Header and name texts are written before the size is fixed at 4 data rows and 3 columns;
        ' the layout depends on exactly these indices.
        gridFabbisogno.RowCount = 4
        gridFabbisogno.ColCount = 3

        gridFabbisogno.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridFabbisogno.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridFabbisogno.ColStyles(3).BackColor = Color.WhiteSmoke
        '############ToolTip cella###############################
        gridFabbisogno.ColStyles(1).CellTipText = "Nome del servizio"
        gridFabbisogno.ColStyles(2).CellTipText = "Fabbisogno di energia utile"
        gridFabbisogno.ColStyles(3).CellTipText = "Percentuale di ripartizione per servizio"

        gridFabbisogno.ColWidths(1) = 100
        gridFabbisogno.ColWidths(2) = 130
        gridFabbisogno.ColWidths(3) = 70


        ' A single click opens the clicked cell for editing.
        gridFabbisogno.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell


        ' The thousandths grid sets only the name column Static here; which of columns 2 and 3 are
        ' editable is decided per row in Mostra.
        Griglia.initGriglia(gridMillesimi, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        gridMillesimi.Properties.RowHeaders = False

        gridMillesimi(0, 1).Text = "Servizio"
        gridMillesimi(0, 2).Text = "Qh,ui [kWh]"
        gridMillesimi(0, 3).Text = "Millesimi"

        gridMillesimi(1, 1).Text = "Servizio H"
        gridMillesimi(2, 1).Text = "Servizio W"
        gridMillesimi(3, 1).Text = "Servizio C"
        gridMillesimi(4, 1).Text = "Servizio V"

        gridMillesimi.RowCount = 4
        gridMillesimi.ColCount = 3
        gridMillesimi.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridMillesimi.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridMillesimi.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        '############ToolTip cella###############################
        gridMillesimi.ColStyles(1).CellTipText = "Nome del servizio"
        gridMillesimi.ColStyles(2).CellTipText = "Fabbisogno di energia per il servizio"
        gridMillesimi.ColStyles(3).CellTipText = "Millesimi dell'unità immobiliare"

        gridMillesimi.ColWidths(1) = 100
        gridMillesimi.ColWidths(2) = 130
        gridMillesimi.ColWidths(3) = 100

        gridMillesimi.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell

        ' Both grids disable list-style row selection, use a 20-pixel row height, move to the next
        ' cell on Enter and wrap cell navigation through the control text.
        gridFabbisogno.ListBoxSelectionMode = SelectionMode.None
        gridFabbisogno.DefaultRowHeight = 20
        gridFabbisogno.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Next
        gridFabbisogno.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.ControlText

        gridMillesimi.ListBoxSelectionMode = SelectionMode.None
        gridMillesimi.DefaultRowHeight = 20
        gridMillesimi.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Next
        gridMillesimi.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.ControlText

        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Entry point for the host once Appartamento is set: picks the pipe-loss label and panel title
    ''' according to NuovaNorma, expands the data and thousandths panels, then loads the values
    ''' through Mostra.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        Label1.Visible = Globale.ilCondo.NuovaNorma
        If Not Globale.ilCondo.NuovaNorma Then
            Label2.Text = "Perdite Ptub"
            ExpandablePanelPerdite.TitleText = "Perdite tubazioni a vista"
        Else
            Label2.Text = "Consumi obbligati QH,tub,ls"
            ExpandablePanelPerdite.TitleText = "Consumi obbligati"
        End If
        ExpandablePanelDati.Expanded = True
        ExpandablePanelMillesimi.Expanded = True
        Mostra()
    End Sub

    ''' <summary>
    ''' Copies Appartamento and the building-wide settings into the controls and decides which cells
    ''' are editable. It runs with the listener suspended and ends by resetting the change baseline,
    ''' so loading never counts as a modification.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()

        'verifico se gestire PTub in base all'applicabilità della norma
        If Globale.ilCondo.NuovaNorma Then
            gridMillesimi(0, 2).Text = "QX,sys,out [kWh]"
            gridFabbisogno(0, 2).Text = "QX,sys,out [kWh]"
        Else
            gridMillesimi(0, 2).Text = "Qh,ui [kWh]"
            gridFabbisogno(0, 2).Text = "Qh [kWh]"
        End If

        txtCodiceContatore_H.Text = Appartamento.CodiceContatore_H
        txtCodiceContatore_W.Text = Appartamento.CodiceContatore_W
        txtCodiceContatore_C.Text = Appartamento.CodiceContatore_C


        ' With shared reading or no metering, every combo is forced to its first entry and
        ' disabled (which also hides it through the EnabledChanged handler), and the all-equal
        ' option is cleared and locked. Otherwise each combo is enabled only if its service is
        ' active in the general data and shows the apartment's stored type.
        If Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Lettura_In_comune OrElse Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Nessuna Then
            cmbServizio_H.SelectedIndex = 0
            cmbServizio_H.Enabled = False

            cmbServizio_W.SelectedIndex = 0
            cmbServizio_W.Enabled = False

            cmbServizio_C.SelectedIndex = 0
            cmbServizio_C.Enabled = False

            cmbServizio_V.SelectedIndex = 0
            cmbServizio_V.Enabled = False

            chkTuttiUguali.Checked = False
            chkTuttiUguali.Enabled = False
        Else
            cmbServizio_H.Enabled = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH
            cmbServizio_H.SelectedIndex = Appartamento.TipoContabilizzazioneH

            cmbServizio_W.Enabled = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW
            cmbServizio_W.SelectedIndex = Appartamento.TipoContabilizzazioneW

            cmbServizio_C.Enabled = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC
            cmbServizio_C.SelectedIndex = Appartamento.TipoContabilizzazioneC

            cmbServizio_V.Enabled = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioV
            cmbServizio_V.SelectedIndex = Appartamento.TipoContabilizzazioneV

            chkTuttiUguali.Enabled = True
            chkTuttiUguali.Checked = Globale.ilCondo.AppartamentiContabilizzatiAllaStessaManiera
        End If


        ' Energy needs are shown with two decimals; the k factors are stored as fractions and
        ' shown as whole percentages, so k_cli 0.35 is shown as "35".
        gridFabbisogno(1, 2).Text = Appartamento.Q_ui_cli.ToString("N2")
        gridFabbisogno(2, 2).Text = Appartamento.Q_ui_acs.ToString("N2")
        gridFabbisogno(3, 2).Text = Appartamento.Q_ui_cle.ToString("N2")
        gridFabbisogno(4, 2).Text = Appartamento.Q_ui_ve.ToString("N2")

        gridFabbisogno(1, 3).Text = (Appartamento.k_cli * 100).ToString("N0")
        gridFabbisogno(2, 3).Text = (Appartamento.k_acs * 100).ToString("N0")
        gridFabbisogno(3, 3).Text = (Appartamento.k_cle * 100).ToString("N0")
        gridFabbisogno(4, 3).Text = (Appartamento.k_ve * 100).ToString("N0")

        ' Rows of inactive services are hidden; the ventilation row is also hidden unless UNI
        ' 10200:2017 is in use. CalcolaK ignores hidden rows.
        gridFabbisogno.HideRows(1) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH
        gridFabbisogno.HideRows(2) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW
        gridFabbisogno.HideRows(3) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC
        gridFabbisogno.HideRows(4) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioV OrElse Not Programma.InUso_UNI_10200_2017

        ' For shared reading or no metering the energy column is locked and every row shows "-"
        ' and "0"; Registra then reads these non-numeric or zero texts and stores 0 for all Q and
        ' k values.
        If Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Lettura_In_comune OrElse Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Nessuna Then
            gridFabbisogno.ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridFabbisogno.ColStyles(2).BackColor = Color.WhiteSmoke
            For IndiceRighe As Integer = 1 To gridFabbisogno.RowCount
                gridFabbisogno(IndiceRighe, 2).Text = "-"
                gridFabbisogno(IndiceRighe, 3).Text = "0"
            Next
        Else
            gridFabbisogno.ColStyles(2).CellType = "TextBox"
            gridFabbisogno.ColStyles(2).BackColor = Color.White

        End If


        ' The thousandths grid shows energy with two decimals and thousandths with three.
        gridMillesimi(1, 2).Text = Appartamento.Qh_ui_cli.ToString("N2")
        gridMillesimi(2, 2).Text = Appartamento.Qh_ui_acs.ToString("N2")
        gridMillesimi(3, 2).Text = Appartamento.Qh_ui_cle.ToString("N2")
        gridMillesimi(4, 2).Text = Appartamento.Qh_ui_ve.ToString("N2")

        gridMillesimi(1, 3).Text = Appartamento.Mill_cli.ToString("N3")
        gridMillesimi(2, 3).Text = Appartamento.Mill_acs.ToString("N3")
        gridMillesimi(3, 3).Text = Appartamento.Mill_cle.ToString("N3")
        gridMillesimi(4, 3).Text = Appartamento.Mill_ve.ToString("N3")

        gridMillesimi.HideRows(1) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH
        gridMillesimi.HideRows(2) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW
        gridMillesimi.HideRows(3) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC
        gridMillesimi.HideRows(4) = Not Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioV OrElse Not Programma.InUso_UNI_10200_2017

        ' Only shared reading, not Nessuna, locks the thousandths grid; every row then shows "-"
        ' and the apartment's overall Millesimi. The loop bound is the needs grid's row count,
        ' which is also 4.
        If Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Lettura_In_comune Then
            gridMillesimi.ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridMillesimi.ColStyles(2).BackColor = Color.WhiteSmoke
            gridMillesimi.ColStyles(3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridMillesimi.ColStyles(3).BackColor = Color.WhiteSmoke
            For IndiceRighe As Integer = 1 To gridFabbisogno.RowCount
                gridMillesimi(IndiceRighe, 2).Text = "-"
                gridMillesimi(IndiceRighe, 3).Text = Appartamento.Millesimi
            Next
        Else
            'Riscaldamento Invernale
            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.Criterio_ServizioH
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                    gridMillesimi(1, 2).CellType = "TextBox"
                    gridMillesimi(1, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
                    gridMillesimi(1, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    gridMillesimi(1, 3).CellType = "TextBox"
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA
                    gridMillesimi(1, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    gridMillesimi(1, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            End Select

            'ACS
            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.Criterio_ServizioW
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                    gridMillesimi(2, 2).CellType = "TextBox"
                    gridMillesimi(2, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
                    gridMillesimi(2, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    gridMillesimi(2, 3).CellType = "TextBox"
            End Select

            'Raffrescamento
            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.Criterio_ServizioC
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                    gridMillesimi(3, 2).CellType = "TextBox"
                    gridMillesimi(3, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
                    gridMillesimi(3, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    gridMillesimi(3, 3).CellType = "TextBox"
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA
                    gridMillesimi(3, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    gridMillesimi(3, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            End Select

            'Ventilazione
            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.Criterio_ServizioV
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO, Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_PORTATA
                    gridMillesimi(4, 2).CellType = "TextBox"
                    gridMillesimi(4, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
                    gridMillesimi(4, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    gridMillesimi(4, 3).CellType = "TextBox"
            End Select

            ' After the types are set, every Static value cell has its just-loaded number replaced
            ' by "-" on a grey background and editable cells get white. Because Registra skips
            ' non-numeric thousandths cells, the model values behind a "-" stay unchanged.
            For IndiceRighe As Integer = 1 To gridMillesimi.RowCount
                For IndiceColonne As Integer = 2 To gridMillesimi.ColCount
                    If gridMillesimi(IndiceRighe, IndiceColonne).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static Then
                        gridMillesimi(IndiceRighe, IndiceColonne).Text = "-"
                        gridMillesimi(IndiceRighe, IndiceColonne).BackColor = Color.WhiteSmoke
                    Else
                        gridMillesimi(IndiceRighe, IndiceColonne).BackColor = Color.White
                    End If
                Next
            Next
        End If

        ' Under UNI 10200:2017 the ventilation combo is shown and the pipe-loss panel hidden;
        ' otherwise ventilation is switched off and the stored PTub is loaded into its box.
        If Programma.InUso_UNI_10200_2017 Then
            cmbServizio_V.Enabled = True
            cmbServizio_V.Visible = True
            lblV.Visible = True

            PanelTub.Visible = False
        Else
            cmbServizio_V.Enabled = False
            cmbServizio_V.Visible = False
            lblV.Visible = False

            PanelTub.Visible = True
            txtPtub.Value = Appartamento.PTub
        End If


        ' Same rules as the SelectedIndexChanged handler, repeated here because that handler
        ' returns while the listener is suspended.
        lblCodiceContatore_H.Visible = cmbServizio_H.SelectedIndex = 1
        txtCodiceContatore_H.Visible = cmbServizio_H.SelectedIndex = 1
        lblCodiceContatore_W.Visible = cmbServizio_W.SelectedIndex >= 1
        txtCodiceContatore_W.Visible = cmbServizio_W.SelectedIndex >= 1
        lblCodiceContatore_C.Visible = cmbServizio_C.SelectedIndex = 1
        txtCodiceContatore_C.Visible = cmbServizio_C.SelectedIndex = 1

        ' The involuntary-quota panel appears only when distribution is not UNI 10200 and an
        ' involuntary-quota criterion other than Nessuna is chosen; SetMetodoRipartizione sets the
        ' label, unit and number format before the value is assigned.
        If Not Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 AndAlso
            Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria > Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.Nessuna Then
            ExpandablePanelRipartizione.Visible = True
            SetMetodoRipartizione()
            txtRipartizione.Value = Appartamento.QuotaRipartizioneInvolontaria
        Else
            ExpandablePanelRipartizione.Visible = False
        End If

        ' The data panel is shrunk to end at the bottom of the needs panel.
        If ExpandablePanelDati.Expanded Then ExpandablePanelDati.Height = PanelFabbisogno.Bottom


        ' Grid heights are recomputed after rows were hidden or shown.
        Griglia.SettaHGriglia(gridMillesimi, True, -1)
        Griglia.SettaHGriglia(gridFabbisogno, True, -1)

        ' Reactivated and then reset so the values just loaded become the unchanged baseline.
        dataListener.AttivaListener()
        dataListener.ResetListener()
        pModificato = False
    End Sub
#End Region

#Region "Registra - Elimina"

    ''' <summary>
    ''' Returns False without touching the model when Controlla rejects the input; otherwise writes
    ''' every control back into Appartamento, resets the change state, raises Registrato and returns
    ''' True.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If Controlla() = False Then Return False

        Appartamento.CodiceContatore_H = txtCodiceContatore_H.Text
        Appartamento.CodiceContatore_W = txtCodiceContatore_W.Text
        Appartamento.CodiceContatore_C = txtCodiceContatore_C.Text

        ' Metering types are stored as the combos' selected indices, so the combo item order must
        ' match the stored codes.
        Appartamento.TipoContabilizzazioneH = cmbServizio_H.SelectedIndex
        Appartamento.TipoContabilizzazioneW = cmbServizio_W.SelectedIndex
        Appartamento.TipoContabilizzazioneC = cmbServizio_C.SelectedIndex
        Appartamento.TipoContabilizzazioneV = cmbServizio_V.SelectedIndex

        ' For an individually metered apartment with all-equal checked, the four metering types
        ' are copied to every apartment of every building that is not shared reading or unmetered.
        ' The checkbox state is saved on the building complex in either case.
        If Not (Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Lettura_In_comune OrElse
            Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Nessuna) Then
            If chkTuttiUguali.Checked Then
                For Each edif As Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
                    For Each appa As Archivi.Contabilizzazione.Appartamento In edif.Appartamenti
                        If Not (appa.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Lettura_In_comune OrElse appa.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Nessuna) Then
                            appa.TipoContabilizzazioneH = cmbServizio_H.SelectedIndex
                            appa.TipoContabilizzazioneW = cmbServizio_W.SelectedIndex
                            appa.TipoContabilizzazioneC = cmbServizio_C.SelectedIndex
                            appa.TipoContabilizzazioneV = cmbServizio_V.SelectedIndex
                        End If
                    Next
                Next
            End If
            Globale.ilCondo.AppartamentiContabilizzatiAllaStessaManiera = chkTuttiUguali.Checked
        End If

        ' A non-numeric energy cell, such as the "-" written by Mostra, stores 0.
        If (IsNumeric(gridFabbisogno(1, 2).Text)) Then
            Appartamento.Q_ui_cli = gridFabbisogno(1, 2).Text
        Else
            Appartamento.Q_ui_cli = 0
        End If
        If (IsNumeric(gridFabbisogno(2, 2).Text)) Then
            Appartamento.Q_ui_acs = gridFabbisogno(2, 2).Text
        Else
            Appartamento.Q_ui_acs = 0
        End If
        If (IsNumeric(gridFabbisogno(3, 2).Text)) Then
            Appartamento.Q_ui_cle = gridFabbisogno(3, 2).Text
        Else
            Appartamento.Q_ui_cle = 0
        End If
        If (IsNumeric(gridFabbisogno(4, 2).Text)) Then
            Appartamento.Q_ui_ve = gridFabbisogno(4, 2).Text
        Else
            Appartamento.Q_ui_ve = 0
        End If

        ' Percent texts are converted back to fractions: "35" becomes 0.35, and non-numeric text
        ' stores 0.
        If (IsNumeric(gridFabbisogno(1, 3).Text)) Then
            Appartamento.k_cli = gridFabbisogno(1, 3).Text / 100
        Else
            Appartamento.k_cli = 0
        End If
        If (IsNumeric(gridFabbisogno(2, 3).Text)) Then
            Appartamento.k_acs = gridFabbisogno(2, 3).Text / 100
        Else
            Appartamento.k_acs = 0
        End If
        If (IsNumeric(gridFabbisogno(3, 3).Text)) Then
            Appartamento.k_cle = gridFabbisogno(3, 3).Text / 100
        Else
            Appartamento.k_cle = 0
        End If
        If (IsNumeric(gridFabbisogno(4, 3).Text)) Then
            Appartamento.k_ve = gridFabbisogno(4, 3).Text / 100
        Else
            Appartamento.k_ve = 0
        End If

        ' Unlike the needs grid, a non-numeric thousandths cell leaves the model value untouched,
        ' which preserves computed values behind the "-" shown in read-only cells.
        If (IsNumeric(gridMillesimi(1, 2).Text)) Then
            Appartamento.Qh_ui_cli = gridMillesimi(1, 2).Text
        End If
        If (IsNumeric(gridMillesimi(2, 2).Text)) Then
            Appartamento.Qh_ui_acs = gridMillesimi(2, 2).Text
        End If
        If (IsNumeric(gridMillesimi(3, 2).Text)) Then
            Appartamento.Qh_ui_cle = gridMillesimi(3, 2).Text
        End If
        If (IsNumeric(gridMillesimi(4, 2).Text)) Then
            Appartamento.Qh_ui_ve = gridMillesimi(4, 2).Text
        End If

        If (IsNumeric(gridMillesimi(1, 3).Text)) Then
            Appartamento.Mill_cli = gridMillesimi(1, 3).Text
        End If
        If (IsNumeric(gridMillesimi(2, 3).Text)) Then
            Appartamento.Mill_acs = gridMillesimi(2, 3).Text
        End If
        If (IsNumeric(gridMillesimi(3, 3).Text)) Then
            Appartamento.Mill_cle = gridMillesimi(3, 3).Text
        End If
        If (IsNumeric(gridMillesimi(4, 3).Text)) Then
            Appartamento.Mill_ve = gridMillesimi(4, 3).Text
        End If


        ' KAuto is set to True on every save, whatever was edited.
        Appartamento.KAuto = True

        ' PTub is saved only when its panel is visible, that is when UNI 10200:2017 is not in use.
        If Not Programma.InUso_UNI_10200_2017 Then
            Appartamento.PTub = txtPtub.Value
        End If


        ' Same condition Mostra uses to show the involuntary-quota panel.
        If Not Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 AndAlso Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria > Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.Nessuna Then
            Appartamento.QuotaRipartizioneInvolontaria = txtRipartizione.Value
        End If

        ' The saved values become the new baseline before the event fires, so handlers of
        ' Registrato already see Modificato as False.
        dataListener.ResetListener()
        pModificato = False
        RaiseEvent Registrato(String.Empty)
        Return True
    End Function

    ''' <summary>
    ''' Rejects a zero or negative involuntary quota while PanelRipartizione is visible, shows a
    ''' message naming the quantity from its label, focuses the field and returns False; otherwise
    ''' returns True.
    ''' </summary>
    Private Function Controlla()

        On Error Resume Next
        If PanelRipartizione.Visible Then
            If Not txtRipartizione.Value > 0 Then
                MsgBox("Il valore di " & lblRipartizione.Text.ToLower & " non può essere nullo.", MsgBoxStyle.Information, "TERMOLOG")
                txtRipartizione.Focus()
                Return False
            End If
        End If

        Return True

    End Function

#End Region

    ''' <summary>
    ''' Derives each visible service's share of the total energy need as a whole percentage. Somma
    ''' holds the total divided by 100, so each value divided by Somma gives its percentage: H 600
    ''' and W 400 give Somma 10, so 60 and 40. Hidden or non-numeric rows count as 0, and a total of
    ''' 0 or less sets every share to 0. Rounding to whole numbers can leave a sum other than 100,
    ''' as 1, 1, 1 gives 33 each.
    ''' </summary>
    Private Sub CalcolaK()
        On Error Resume Next

        Dim H As Double
        If Not gridFabbisogno.HideRows(1) AndAlso IsNumeric(gridFabbisogno(1, 2).Text) Then
            H = gridFabbisogno(1, 2).Text
        End If
        Dim W As Double
        If Not gridFabbisogno.HideRows(2) AndAlso IsNumeric(gridFabbisogno(2, 2).Text) Then
            W = gridFabbisogno(2, 2).Text
        End If
        Dim C As Double
        If Not gridFabbisogno.HideRows(3) AndAlso IsNumeric(gridFabbisogno(3, 2).Text) Then
            C = gridFabbisogno(3, 2).Text
        End If
        Dim V As Double
        If Not gridFabbisogno.HideRows(4) AndAlso IsNumeric(gridFabbisogno(4, 2).Text) Then
            V = gridFabbisogno(4, 2).Text
        End If

        Dim Somma As Double = (H + W + C + V) / 100

        gridFabbisogno(1, 3).Text = IIf(Somma > 0, (H / Somma).ToString("N0"), 0)
        gridFabbisogno(2, 3).Text = IIf(Somma > 0, (W / Somma).ToString("N0"), 0)
        gridFabbisogno(3, 3).Text = IIf(Somma > 0, (C / Somma).ToString("N0"), 0)
        gridFabbisogno(4, 3).Text = IIf(Somma > 0, (V / Somma).ToString("N0"), 0)
    End Sub
    ''' <summary>
    ''' Copies every numeric cell of the thousandths grid into Appartamento, then runs the
    ''' building-wide thousandths calculation over all buildings with the general distribution data.
    ''' The grid itself is not refreshed here.
    ''' </summary>
    Private Sub CalcolaMillesimi()
        On Error Resume Next
        If (IsNumeric(gridMillesimi(1, 2).Text)) Then
            Appartamento.Qh_ui_cli = gridMillesimi(1, 2).Text
        End If
        If (IsNumeric(gridMillesimi(2, 2).Text)) Then
            Appartamento.Qh_ui_acs = gridMillesimi(2, 2).Text
        End If
        If (IsNumeric(gridMillesimi(3, 2).Text)) Then
            Appartamento.Qh_ui_cle = gridMillesimi(3, 2).Text
        End If
        If (IsNumeric(gridMillesimi(4, 2).Text)) Then
            Appartamento.Qh_ui_ve = gridMillesimi(4, 2).Text
        End If
        If (IsNumeric(gridMillesimi(1, 3).Text)) Then
            Appartamento.Mill_cli = gridMillesimi(1, 3).Text
        End If
        If (IsNumeric(gridMillesimi(2, 3).Text)) Then
            Appartamento.Mill_acs = gridMillesimi(2, 3).Text
        End If
        If (IsNumeric(gridMillesimi(3, 3).Text)) Then
            Appartamento.Mill_cle = gridMillesimi(3, 3).Text
        End If
        If (IsNumeric(gridMillesimi(4, 3).Text)) Then
            Appartamento.Mill_ve = gridMillesimi(4, 3).Text
        End If
        With Globale.ilCondo
            Archivi.Contabilizzazione.Condominio.Calcola_Millesimi(.Edifici, .Contabilizzazione.DatiGenerali)
        End With
    End Sub

#Region "Gestisce Ripartizione Quota Invoulontaria"
    ' La ripartizione può avvenire su base:
    '   Superficie calpestabile (m²)
    '   Volume calpestabile (m³)
    '   Di proprietà (%)


    Private Sub SetMetodoRipartizione()
        On Error Resume Next

        ' Sets the label from the criterion's enum description, the unit symbol and the numeric
        ' format of the quota box: area and volume take their decimals from Formattazione with
        ' 100000 as the first limit, while percentages use 100 and one decimal. Any other
        ' criterion leaves the label, unit and format unchanged.
        Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria
            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.SUPERFICIE
                lblRipartizione.Text = Globale.GetEnumDescription(Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria)
                lblRipartizioneUM.Text = "m²"
                RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtRipartizione, 100000, Formattazione.DecimaliArea, 0)
            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.Volume
                lblRipartizione.Text = Globale.GetEnumDescription(Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria)
                lblRipartizioneUM.Text = "m³"
                RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtRipartizione, 100000, Formattazione.DecimaliVolume, 0)
            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.MILLESIMI_PROP
                lblRipartizione.Text = Globale.GetEnumDescription(Globale.ilCondo.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria)
                lblRipartizioneUM.Text = "%"
                RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtRipartizione, 100, 1, 0)
        End Select

    End Sub


#End Region

End Class
End Namespace
