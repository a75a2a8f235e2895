' Edits the general cost-allocation data of a building complex: the allocation method, the
' voluntary share, the enabled H, W, C and V services with their criteria, the management costs,
' the temperatures and the per-service allocation factors in gridK. Mostra copies values from
' Condominio into the controls and recomputes each service's energy demand by summing apartment
' values. Registra writes the controls back and raises Registrato. The DataChangeListener is
' suspended while the code fills controls and is reset after loading or saving; together with
' pModificato it drives Modificato. The checkbox handler, SettaGriglia and CalcolaK keep the
' grid's visibility, editability and factors in step with the service checkboxes and chkKAuto.
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.Contabilizzazione
Partial Public Class ctrContabilizzazione_DatiGenerali

    ''' <summary>
    ''' Raised at the end of a successful Registra, with an identifier chosen from the first visible
    ''' panel.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' Set by key presses in the grid and cleared at the end of Mostra and Registra; Modificato
    ''' combines it with the listener.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Chooses which expandable panels New_Load shows; Tutto shows all of them.
    ''' </summary>
    Public Enum E_MODO
        Tutto = 0
        Ripartizione = 1

        Spese = 2
        Servizi = 3
        Fabbisogni = 4
    End Enum


    ''' <summary>
    ''' Grid column that the current cell is forced into and that gets a green frame: 3 when factors
    ''' are entered by hand, 0 when chkKAuto computes them.
    ''' </summary>
    Private pColonnaValida As Integer = 0
    Private pCondominio As Archivi.Contabilizzazione.Condominio

    Public Property Condominio() As Archivi.Contabilizzazione.Condominio
        Set(ByVal value As Archivi.Contabilizzazione.Condominio)
            pCondominio = value
        End Set
        Get
            ' Falls back to Globale.ilCondo the first time it is read while unset, and keeps that
            ' object for later reads.
            If pCondominio Is Nothing Then
                pCondominio = Globale.ilCondo
            End If
            Return pCondominio
        End Get
    End Property
    ''' <summary>
    ''' Tracks edits in the controls registered in New; SospendiListener and AttivaListener bracket
    ''' programmatic filling so that it is not counted as a change.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Returns False whenever the listener has not been created, ignoring pModificato.
            If dataListener Is Nothing Then
                Return False
            Else
                Return dataListener.IsDataChanged OrElse pModificato
            End If
        End Get
    End Property


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dataListener = New RensaTra.Controlli.DataChangeListener()
        ' The control is registered before initForm runs, so initForm and Mostra can suspend and
        ' reactivate the listener around their own control writes.
        dataListener.RegistraControllo(Me)

        Call initForm()
    End Sub
    ''' <summary>
    ''' Loads Condominio's data into the controls when the control is first shown; New_Load does the
    ''' same after choosing panels.
    ''' </summary>
    Private Sub ctrCondominio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Call Mostra()

    End Sub
    ''' <summary>
    ''' Paints a 2-pixel green frame inside each data cell of column pColonnaValida and cancels the
    ''' grid's own frame drawing for that cell. The header row and column 0 are skipped, so no frame
    ''' appears in automatic mode.
    ''' </summary>
    Private Sub gridK_DrawCellFrameAppearance(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs) Handles gridK.DrawCellFrameAppearance
        On Error Resume Next
        Dim riga As Integer = e.Style.CellIdentity.RowIndex
        Dim colonna As Integer = e.Style.CellIdentity.ColIndex
        If colonna = pColonnaValida Then
            If riga > 0 AndAlso colonna > 0 Then
                Dim g As Graphics = e.Graphics
                Dim brush As Brush = New SolidBrush(Color.Green)
                Dim rect As Rectangle = e.TargetBounds
                ' Shrinks the cell by one pixel on each side, so a 100x20 cell gets its frame
                ' drawn in a 98x18 area.
                rect.Inflate(-1, -1)

                g.FillRectangles(brush, New Rectangle() {New Rectangle(rect.X, rect.Y, rect.Width, 2), _
                                                         New Rectangle(rect.X, rect.Y, 2, rect.Height), _
                                                         New Rectangle(rect.Right - 2, rect.Y, 2, rect.Height), _
                                                         New Rectangle(rect.X, rect.Bottom - 2, rect.Width, 2)})
                brush.Dispose()
                e.Cancel = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Keeps the current cell in the editable factor column: an activation in any other column is
    ''' redirected to pColonnaValida on the same row.
    ''' </summary>
    Private Sub gridK_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridK.CurrentCellActivating
        If e.ColIndex <> pColonnaValida Then
            e.ColIndex = pColonnaValida
        End If
    End Sub

    ''' <summary>
    ''' Shared by the four service checkboxes and chkKAuto, so any of them re-runs the whole
    ''' refresh. The order is labels, combo visibility, grid layout, then factors; CalcolaK reads
    ''' the checkbox states that SettaGriglia has just applied.
    ''' </summary>
    Private Sub chkServizio_H_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkServizio_H.CheckedChanged, chkServizio_C.CheckedChanged, chkServizio_W.CheckedChanged, chkServizio_V.CheckedChanged, chkKAuto.CheckedChanged
        On Error Resume Next
        SuspendLayout()
        MostraLabel()
        cmbServizio_H.Visible = chkServizio_H.Checked
        cmbTipoH.Enabled = chkServizio_H.Checked

        cmbServizio_W.Visible = chkServizio_W.Checked
        cmbTipoW.Enabled = chkServizio_W.Checked
        ' The W-only panel appears only when W is enabled, and an expanded costs panel is sized to
        ' end at it; otherwise it ends at PanelSpese.
        PanelACS.Visible = chkServizio_W.Checked

        cmbServizio_C.Visible = chkServizio_C.Checked
        cmbTipoC.Enabled = chkServizio_C.Checked

        cmbServizio_V.Visible = chkServizio_V.Checked

        Call SettaGriglia()
        Call CalcolaK()
        If ExpandablePanelSpese.Expanded Then
            ExpandablePanelSpese.Height = IIf(chkServizio_W.Checked, PanelACS.Bottom, PanelSpese.Bottom)
        End If

        ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Recomputes the factors after each cell edit; this has effect only in automatic mode.
    ''' </summary>
    Private Sub gridK_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridK.CurrentCellEditingComplete
        Call CalcolaK()
    End Sub
    ''' <summary>
    ''' A typed '.' or ',' that differs from the program's decimal separator is swallowed, and that
    ''' separator is appended to the text with the caret moved to the end. For example, with
    ''' separator ',' typing '.' in a cell holding 12 leaves 12, in the cell. Any key press marks
    ''' the data as modified.
    ''' </summary>
    Private Sub gridK_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridK.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                pModificato = True
                e.Handled = True
                Dim rn As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(Me.gridK.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                rn.ControlText += TERMOLOG.Strumenti.Programma.Sep_Dec
                rn.TextBox.SelectionStart = rn.TextBox.TextLength
                rn.TextBox.SelectionLength = 1
            End If
        End If
        pModificato = True
    End Sub
    ''' <summary>
    ''' Index 1, the imposed-percentage option, shows the bottom panel; the picture switches between
    ''' the two allocation diagrams.
    ''' </summary>
    Private Sub cmbComeRipartisco_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComeRipartisco.SelectedIndexChanged
        On Error Resume Next
        PanelRipartizioneBottom.Visible = cmbComeRipartisco.SelectedIndex = 1
        If cmbComeRipartisco.SelectedIndex = 0 Then
            PictureBox1.Image = My.Resources.flat_ripartizione
        Else
            PictureBox1.Image = My.Resources.flat_ripartizione2
        End If

    End Sub


    ''' <summary>
    ''' When checked, txtTf is locked and filled with the annual mean temperature of the building's
    ''' town, after computing the town's climate data if they are not yet calculated. With no town
    ''' id, or when the town cannot be read from the database, 15 is used. Unchecking only unlocks
    ''' the field and keeps its value.
    ''' </summary>
    Private Sub chkTfComune_CheckedChanged(sender As Object, e As EventArgs) Handles chkTfComune.CheckedChanged
        On Error Resume Next
        txtTf.Enabled = Not (chkTfComune.Checked)
        If chkTfComune.Checked Then
            If Me.Condominio.Città.Id > 0 Then
                Dim Citta2 As New Archivi.Elementi.Comune
                If Citta2.RetrieveFromDbSqlCE(Me.Condominio.Città.Id, TERMOLOG.Strumenti.Programma.Nome_db) Then
                    If Not Citta2.Calcolato_2013 Then
                        Archivi.Elementi.Comune.Calcola_DatiClimaticiCompleti_2013(Citta2, False)
                    End If
                    txtTf.Value = Citta2.Temperatura_MediaAnnuale_2013
                    Citta2 = Nothing
                    Exit Sub
                End If
                Citta2 = Nothing
            End If
            txtTf.Value = 15
        End If
    End Sub

    ''' <summary>
    ''' inizializza tutto il form 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initForm()
        ' Suspended for the whole setup so that filling combos and the grid does not count as a
        ' user change; AttivaListener at the end resumes it.
        dataListener.SospendiListener()
        Me.BackColor = Color.White

        'grafico
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtPrelievi, 99.9, 1, 70)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtSpese_Conduzione, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtSpese_Contab, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtSpese_Altre, 100000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTf, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTc, 100, 1, 0)

        RibbonControl.initExpandable(ExpandablePanelServizi, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelRipartizione, True, False, True)

        RibbonControl.initExpandable(ExpandablePanelSpese, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelEnergia, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelFabbisogni, True, False, True)

        'combo
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.RiempiCombo_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA(Me.cmbRipartizione)
        ' Criteria combos for the four services; W and V are filled with different flags from H
        ' and C.
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.RiempiCombo_CRITERI_RIPARTIZIONE_SPESE(Me.cmbServizio_H, True, True)
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.RiempiCombo_CRITERI_RIPARTIZIONE_SPESE(Me.cmbServizio_W, False, False)
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.RiempiCombo_CRITERI_RIPARTIZIONE_SPESE(Me.cmbServizio_C, True, True)
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.RiempiCombo_CRITERI_RIPARTIZIONE_SPESE(Me.cmbServizio_V, False, True)
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.RiempiCombo_TIPO_CONTAB_GENERAZIONE(Me.cmbTipoH)
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.RiempiCombo_TIPO_CONTAB_GENERAZIONE(Me.cmbTipoW)
        TERMOLOG.Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.RiempiCombo_TIPO_CONTAB_GENERAZIONE(Me.cmbTipoC)

        ' Default selection only; Mostra replaces these with stored values.
        Me.cmbServizio_H.SelectedIndex = 0
        Me.cmbServizio_W.SelectedIndex = 0
        Me.cmbServizio_C.SelectedIndex = 0
        Me.cmbServizio_V.SelectedIndex = 0

        Griglia.initGriglia(gridK, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
        gridK.Properties.RowHeaders = False

        ' Row 0 is the header; column 2's caption is set in Mostra because it depends on
        ' NuovaNorma. Rows 1 to 4 are H, W, C and V in that order, and every grid read and write
        ' in the file relies on it: row 2 is W, or Qh_acs, and row 3 is C, or Qh_cle.
        gridK.Item(0, 1).Text = "Servizio"
        gridK.Item(0, 3).Text = "fX,g"

        gridK.Item(1, 1).Text = "Servizio H"
        gridK.Item(2, 1).Text = "Servizio W"
        gridK.Item(3, 1).Text = "Servizio C"
        gridK.Item(4, 1).Text = "Servizio V"

        gridK.RowCount = 4
        gridK.ColCount = 3

        ' Runs from 0 to RowCount inclusive, so the header row gets the left border too.
        For z As Integer = 0 To gridK.RowCount
            gridK.Item(z, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), System.Drawing.Color.Silver)

        Next

        For i As Integer = 0 To gridK.ColCount
            gridK.ColStyles(i).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        Next

        gridK.ColStyles(1).CellTipText = "Nome del servizio"
        gridK.ColStyles(2).CellTipText = "Fabbisogno ideale di energia utile"
        gridK.ColStyles(3).CellTipText = "Coefficiente di ripartizione per servizio"
        gridK.ColWidths(1) = 100
        gridK.ColWidths(2) = 130
        gridK.ColWidths(3) = 70
        gridK.DefaultRowHeight = 20

        gridK.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)


        gridK.Model.Options.WrapCellBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior)

        gridK.ListBoxSelectionMode = SelectionMode.None

        ' Index 0 means UNI 10200 allocation, matching RipartizioneUNI10200 in Mostra and
        ' Registra.
        cmbComeRipartisco.Items.AddRange(New String() {"Ripartizione secondo UNI 10200", "Ripartizione con percentuale imposta"})
        cmbComeRipartisco.SelectedIndex = 0
        dataListener.AttivaListener()

    End Sub
    ''' <summary>
    ''' Shows the panels for the requested mode, expands them and reloads the data. Energia's
    ''' visibility depends only on NuovaNorma, not on the mode, and Fabbisogni is also shown in
    ''' Spese mode. Any error in these steps is skipped by On Error Resume Next.
    ''' </summary>
    Public Sub New_Load(ByVal come As E_MODO)
        On Error Resume Next
        ExpandablePanelRipartizione.Visible = come = E_MODO.Ripartizione OrElse come = E_MODO.Tutto
        ExpandablePanelSpese.Visible = come = E_MODO.Spese OrElse come = E_MODO.Tutto
        ExpandablePanelServizi.Visible = come = E_MODO.Servizi OrElse come = E_MODO.Tutto
        ExpandablePanelEnergia.Visible = Not Condominio.NuovaNorma
        ExpandablePanelFabbisogni.Visible = come = E_MODO.Spese OrElse come = E_MODO.Tutto OrElse come = E_MODO.Fabbisogni
        ExpandablePanelServizi.Expanded = True
        ExpandablePanelRipartizione.Expanded = True
        ExpandablePanelSpese.Expanded = True
        ExpandablePanelEnergia.Expanded = True
        Call Mostra()
    End Sub


    ''' <summary>
    ''' Copies stored data into the controls. The listener is suspended throughout and reset at the
    ''' end, with pModificato cleared, so the freshly loaded state reads as unmodified even though
    ''' setting checkboxes fires their handlers.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()
        Me.cmbComeRipartisco.SelectedIndex = IIf(Condominio.Contabilizzazione.DatiGenerali.RipartizioneUNI10200, 0, 1)

        Me.txtPrelievi.Value = Condominio.Contabilizzazione.DatiGenerali.PrelievoVolontario
        Me.cmbRipartizione.SelectedIndex = Condominio.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria

        Me.chkServizio_H.Checked = Condominio.Contabilizzazione.DatiGenerali.ServizioH
        Me.chkServizio_W.Checked = Condominio.Contabilizzazione.DatiGenerali.ServizioW
        Me.chkServizio_C.Checked = Condominio.Contabilizzazione.DatiGenerali.ServizioC
        Me.chkServizio_V.Checked = Condominio.Contabilizzazione.DatiGenerali.ServizioV
        Me.cmbServizio_H.SelectedIndex = Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioH
        Me.cmbServizio_W.SelectedIndex = Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioW
        Me.cmbServizio_C.SelectedIndex = Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioC
        ' A stored criterion of 3 is shown as combo index 2; other values map one to one. Registra
        ' applies the reverse mapping.
        Me.cmbServizio_V.SelectedIndex = IIf(Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioV = 3, 2, Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioV)

        Me.cmbTipoH.SelectedIndex = Condominio.Contabilizzazione.Contabilizzazione.TipoContab_ServizioH
        Me.cmbTipoW.SelectedIndex = Condominio.Contabilizzazione.Contabilizzazione.TipoContab_ServizioW
        Me.cmbTipoC.SelectedIndex = Condominio.Contabilizzazione.Contabilizzazione.TipoContab_ServizioC


        If Not Condominio Is Nothing AndAlso Condominio.NuovaNorma Then
            gridK.Item(0, 2).Text = "QX,sys,out [kWh]"

        Else
            gridK.Item(0, 2).Text = "QX,nd [kWh]"
        End If

        ' Demands are not read from storage: they are zeroed and then summed over every apartment
        ' of every building in Globale.ilCondo. For example, two apartments with Q_ui_cli 1200 and
        ' 800 give Qh_cli 2000.
        Condominio.Contabilizzazione.DatiGenerali.Qh_cli = 0
        Condominio.Contabilizzazione.DatiGenerali.Qh_cle = 0
        Condominio.Contabilizzazione.DatiGenerali.Qh_acs = 0
        Condominio.Contabilizzazione.DatiGenerali.Qh_v = 0
        For Each co As Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
            For Each ap As Archivi.Contabilizzazione.Appartamento In co.Appartamenti
                Condominio.Contabilizzazione.DatiGenerali.Qh_cli += ap.Q_ui_cli
                Condominio.Contabilizzazione.DatiGenerali.Qh_cle += ap.Q_ui_cle
                Condominio.Contabilizzazione.DatiGenerali.Qh_acs += ap.Q_ui_acs
                Condominio.Contabilizzazione.DatiGenerali.Qh_v += ap.Q_ui_ve
            Next
        Next

        gridK.Item(1, 2).Text = Condominio.Contabilizzazione.DatiGenerali.Qh_cli.ToString("N2")
        gridK.Item(2, 2).Text = Condominio.Contabilizzazione.DatiGenerali.Qh_acs.ToString("N2")
        gridK.Item(3, 2).Text = Condominio.Contabilizzazione.DatiGenerali.Qh_cle.ToString("N2")
        gridK.Item(4, 2).Text = Condominio.Contabilizzazione.DatiGenerali.Qh_v.ToString("N2")

        ' Shows the stored factors; CalcolaK below overwrites them when chkKAuto is checked and
        ' the total demand is positive.
        gridK.Item(1, 3).Text = Condominio.Contabilizzazione.DatiGenerali.k_cli.ToString("N3")
        gridK.Item(2, 3).Text = Condominio.Contabilizzazione.DatiGenerali.k_acs.ToString("N3")
        gridK.Item(3, 3).Text = Condominio.Contabilizzazione.DatiGenerali.k_cle.ToString("N3")
        gridK.Item(4, 3).Text = Condominio.Contabilizzazione.DatiGenerali.k_v.ToString("N3")

        gridK.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridK.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridK.ActivateCurrentCellBehavior = CType(10, Syncfusion.Windows.Forms.Grid.GridCellActivateAction)

        ' Lays out the grid for the loaded service states; if setting chkKAuto below changes its
        ' state, the checkbox handler runs this again.
        SettaGriglia()

        txtSpese_Conduzione.Value = Condominio.Contabilizzazione.DatiGenerali.S_Cm
        txtSpese_Contab.Value = Condominio.Contabilizzazione.DatiGenerali.S_cr
        txtSpese_Altre.Value = Condominio.Contabilizzazione.DatiGenerali.S_altre

        ' TetaC and TetaC2018 are separate fields chosen by NuovaNorma, and Registra writes back
        ' to the same field.
        If Condominio.NuovaNorma Then
            txtTc.Value = Condominio.Contabilizzazione.Contabilizzazione.TetaC2018
        Else
            txtTc.Value = Condominio.Contabilizzazione.Contabilizzazione.TetaC
        End If
        txtTf.Value = Condominio.Contabilizzazione.Contabilizzazione.Tetaf
        chkTfComune.Checked = Condominio.Contabilizzazione.Contabilizzazione.TetafComune

        chkKAuto.Checked = Condominio.Contabilizzazione.DatiGenerali.KAuto
        CalcolaK()
        MostraLabel()
        dataListener.AttivaListener()
        ' Reset after reactivation so that only later user edits count as changes.
        dataListener.ResetListener()
        pModificato = False
    End Sub


    ''' <summary>
    ''' Every column is static; column 3 becomes an editable text box only for enabled services in
    ''' manual mode, and disabled services are greyed and hidden. The method also sets
    ''' pColonnaValida for the activation and drawing handlers, and batches its grid changes between
    ''' BeginUpdate and EndUpdate.
    ''' </summary>
    Private Sub SettaGriglia()
        On Error Resume Next
        gridK.BeginUpdate()
        gridK.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridK.ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridK.ColStyles(3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridK.RowStyles(1).TextColor = IIf(chkServizio_H.Checked, Color.Black, Color.Gray)
        gridK.RowStyles(2).TextColor = IIf(chkServizio_W.Checked, Color.Black, Color.Gray)
        gridK.RowStyles(3).TextColor = IIf(chkServizio_C.Checked, Color.Black, Color.Gray)
        gridK.RowStyles(4).TextColor = IIf(chkServizio_V.Checked, Color.Black, Color.Gray)

        gridK.Item(1, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridK.Item(2, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridK.Item(3, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridK.Item(4, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static


        gridK.Item(1, 3).CellType = IIf(chkServizio_H.Checked And Not chkKAuto.Checked, "TextBox", Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static)
        gridK.Item(2, 3).CellType = IIf(chkServizio_W.Checked And Not chkKAuto.Checked, "TextBox", Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static)
        gridK.Item(3, 3).CellType = IIf(chkServizio_C.Checked And Not chkKAuto.Checked, "TextBox", Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static)
        gridK.Item(4, 3).CellType = IIf(chkServizio_V.Checked And Not chkKAuto.Checked, "TextBox", Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static)


        gridK.HideRows(1) = Not chkServizio_H.Checked
        gridK.HideRows(2) = Not chkServizio_W.Checked
        gridK.HideRows(3) = Not chkServizio_C.Checked
        gridK.HideRows(4) = Not chkServizio_V.Checked

        If chkKAuto.Checked Then
            pColonnaValida = 0
        Else
            pColonnaValida = 3
        End If

        Strumenti.Griglia.SettaHGriglia(gridK, True, -1)
        gridK.EndUpdate()
        gridK.Refresh()
    End Sub

    ''' <summary>
    ''' Writes the controls back to Condominio and raises Registrato. Returns False only when
    ''' Controlla fails, otherwise True. Under On Error Resume Next a failing assignment is skipped
    ''' and the following ones still run.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If Not Controlla() Then
            Return False
        End If
        Me.Condominio.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 = cmbComeRipartisco.SelectedIndex = 0
        Condominio.Contabilizzazione.DatiGenerali.PrelievoVolontario = Me.txtPrelievi.Value
        Condominio.Contabilizzazione.DatiGenerali.RipartizioneQuotaInvolontaria = Me.cmbRipartizione.SelectedIndex

        Condominio.Contabilizzazione.DatiGenerali.ServizioH = chkServizio_H.Checked
        Condominio.Contabilizzazione.DatiGenerali.ServizioW = chkServizio_W.Checked
        Condominio.Contabilizzazione.DatiGenerali.ServizioC = chkServizio_C.Checked
        Condominio.Contabilizzazione.DatiGenerali.ServizioV = chkServizio_V.Checked
        Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioH = Me.cmbServizio_H.SelectedIndex
        Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioW = Me.cmbServizio_W.SelectedIndex
        Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioC = Me.cmbServizio_C.SelectedIndex
        ' Reverse of the mapping in Mostra: combo index 2 is stored as 3.
        Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioV = IIf(Me.cmbServizio_V.SelectedIndex = 2, 3, Me.cmbServizio_V.SelectedIndex)

        Condominio.Contabilizzazione.Contabilizzazione.TipoContab_ServizioH = Me.cmbTipoH.SelectedIndex
        Condominio.Contabilizzazione.Contabilizzazione.TipoContab_ServizioW = Me.cmbTipoW.SelectedIndex
        Condominio.Contabilizzazione.Contabilizzazione.TipoContab_ServizioC = Me.cmbTipoC.SelectedIndex

        ' Disabled services get demand 0 in the grid, so 0 is what is stored for them below.
        If Not chkServizio_H.Checked Then
            gridK.Item(1, 2).Text = "0"
        End If
        If Not Me.chkServizio_W.Checked Then
            gridK.Item(2, 2).Text = "0"
        End If
        If Not Me.chkServizio_C.Checked Then
            gridK.Item(3, 2).Text = "0"
        End If
        If Not Me.chkServizio_V.Checked Then
            gridK.Item(4, 2).Text = "0"
        End If
        ' Refreshes automatic factors from the grid before they are read back; in manual mode the
        ' typed factors are kept.
        CalcolaK()

        ' Grid texts, formatted with N2 and N3, are converted implicitly to the numeric fields.
        Condominio.Contabilizzazione.DatiGenerali.Qh_cli = gridK.Item(1, 2).Text
        Condominio.Contabilizzazione.DatiGenerali.Qh_acs = gridK.Item(2, 2).Text
        Condominio.Contabilizzazione.DatiGenerali.Qh_cle = gridK.Item(3, 2).Text
        Condominio.Contabilizzazione.DatiGenerali.Qh_v = gridK.Item(4, 2).Text

        Condominio.Contabilizzazione.DatiGenerali.k_cli = gridK.Item(1, 3).Text
        Condominio.Contabilizzazione.DatiGenerali.k_acs = gridK.Item(2, 3).Text
        Condominio.Contabilizzazione.DatiGenerali.k_cle = gridK.Item(3, 3).Text
        Condominio.Contabilizzazione.DatiGenerali.k_v = gridK.Item(4, 3).Text

        Condominio.Contabilizzazione.DatiGenerali.S_Cm = Me.txtSpese_Conduzione.Value
        Condominio.Contabilizzazione.DatiGenerali.S_cr = Me.txtSpese_Contab.Value
        Condominio.Contabilizzazione.DatiGenerali.S_altre = Me.txtSpese_Altre.Value

        If Not Condominio.NuovaNorma Then
            Me.Condominio.Contabilizzazione.Contabilizzazione.TetaC = Me.txtTc.Value
        Else
            Me.Condominio.Contabilizzazione.Contabilizzazione.TetaC2018 = Me.txtTc.Value
        End If
        Me.Condominio.Contabilizzazione.Contabilizzazione.Tetaf = Me.txtTf.Value
        Me.Condominio.Contabilizzazione.Contabilizzazione.TetafComune = Me.chkTfComune.Checked
        Me.Condominio.Contabilizzazione.DatiGenerali.KAuto = chkKAuto.Checked

        ' The saved state becomes the new baseline for Modificato.
        dataListener.ResetListener()
        pModificato = False

        ' The identifier follows the first visible panel in the order Ripartizione, Spese,
        ' Servizi, Energia, Fabbisogni; Energia and Fabbisogni both give CONTAB_FABBISOGNI. For
        ' example, New_Load(E_MODO.Servizi) hides Ripartizione and Spese, so CONTAB_SERVIZI is
        ' raised. If no panel is visible, no event is raised.
        If ExpandablePanelRipartizione.Visible Then
            RaiseEvent Registrato("CONTAB_RIPARTIZIONE")
        Else
            If ExpandablePanelSpese.Visible Then
                RaiseEvent Registrato("CONTAB_DATIGEN")
            Else
                If ExpandablePanelServizi.Visible Then
                    RaiseEvent Registrato("CONTAB_SERVIZI")
                Else
                    If ExpandablePanelEnergia.Visible Then
                        RaiseEvent Registrato("CONTAB_FABBISOGNI")
                    Else
                        If ExpandablePanelFabbisogni.Visible Then
                            RaiseEvent Registrato("CONTAB_FABBISOGNI")
                        End If
                    End If
                End If
            End If
        End If


        Return True
    End Function

    Private Function Controlla()
        On Error Resume Next

        Return True
    End Function
    ''' <summary>
    ''' In automatic mode, sets each enabled service's factor to its share of the total column-2
    ''' demand of the enabled services. For example, H at 6000 and W at 2000, with C and V disabled,
    ''' give a total of 8000 and factors of 0.750 and 0.250. In manual mode, or with a total of zero
    ''' or less, the factors are left as they are.
    ''' </summary>
    Private Sub CalcolaK()
        On Error Resume Next
        If Not chkKAuto.Checked Then
            Exit Sub
        End If

        Dim Qh_cli As Double
        If chkServizio_H.Checked Then
            Qh_cli = gridK.Item(1, 2).Text
        End If
        Dim Qh_acs As Double
        If chkServizio_W.Checked Then
            Qh_acs = gridK.Item(2, 2).Text
        End If
        Dim Qh_cle As Double
        If chkServizio_C.Checked Then
            Qh_cle = gridK.Item(3, 2).Text
        End If
        Dim Qh_v As Double
        If chkServizio_V.Checked Then
            Qh_v = gridK.Item(4, 2).Text
        End If

        Dim tmp As Double = Qh_cli + Qh_acs + Qh_cle + Qh_v


        If tmp <= 0 Then
            Exit Sub
        End If
        If chkServizio_H.Checked Then
            gridK.Item(1, 3).Text = (Qh_cli / tmp).ToString("N3")
        End If
        If chkServizio_W.Checked Then
            gridK.Item(2, 3).Text = (Qh_acs / tmp).ToString("N3")
        End If
        If chkServizio_C.Checked Then
            gridK.Item(3, 3).Text = (Qh_cle / tmp).ToString("N3")
        End If
        If chkServizio_V.Checked Then
            gridK.Item(4, 3).Text = (Qh_v / tmp).ToString("N3")
        End If
    End Sub

    ''' <summary>
    ''' Switches the explanatory labels between the automatic and the manual wording for the
    ''' allocation factors.
    ''' </summary>
    Private Sub MostraLabel()
        If chkKAuto.Checked Then
            Label8.Text = "Il programma calcola automaticamente i fattori di ripartizione delle spese gestionali per ogni servizio a partire dai fabbisogni di ogni unità."
            Label21.Text = "I fabbisogni di ogni unità sono calcolati in modalità A3 (diagnosi energetica), considerando tutti gli interventi eseguiti nelle parti comuni e nelle singole unità."
        Else
            Label8.Text = "Inserire i fattori di ripartizione delle spese gestionali per ogni servizio"
            Label21.Text = "I fattori devono essere calcolati a partire da un calcolo energetico eseguito in modalità A3 (diagnosi energetica), considerando tutti gli interventi eseguiti nelle parti comuni e nelle singole unità."

        End If
    End Sub
End Class
End Namespace
