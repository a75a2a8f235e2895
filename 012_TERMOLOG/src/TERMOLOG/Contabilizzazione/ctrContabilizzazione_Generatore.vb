' Edits one heat generator of the current condominium's heat accounting, moving data between the
' Generatore object and a form with a type combo, fuel combo, service checkboxes and a four-row
' grid of per-service energy and split coefficients. Mostra loads the object into the controls and
' Registra writes them back, then raises Registrato with the generator's GUID. SettaGriglia makes
' only one grid column editable: energy when automatic k is on, coefficients otherwise. CalcolaK
' then derives each service's coefficient as its share of the total energy. A DataChangeListener,
' suspended during programmatic loads, tracks user edits together with the pModificato flag.
Imports TERMOLOG.Archivi
Imports RensaTra
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Contabilizzazione
Public Class ctrContabilizzazione_Generatore
    ''' <summary>
    ''' Raised only at the end of a successful Registra, carrying the saved generator's GUID.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    Private pModificato As Boolean
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Before the listener exists nothing is reported as changed; after that, either a
            ' listener-detected change or a grid keypress counts.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

#Region "Dati"
    ''' <summary>
    ''' Must be assigned before Load or New_Load runs, because Mostra reads every displayed value
    ''' from it.
    ''' </summary>
    Private pGeneratore As Archivi.Contabilizzazione.Generatore
    Public Property Generatore() As Archivi.Contabilizzazione.Generatore
        Get
            Return pGeneratore
        End Get
        Set(ByVal value As Archivi.Contabilizzazione.Generatore)
            pGeneratore = value
        End Set
    End Property
#End Region

#Region "Listener"
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
#End Region

#Region "variabili"
    ''' <summary>
    ''' Grid column the user may edit: 2 with automatic k, 3 with manual k, 0 until SettaGriglia
    ''' first runs, which disables the framing and redirection below.
    ''' </summary>
    Private pColonnaValida As Integer
#End Region

#Region "New"
    Public Sub New()

        ' Chiamata obbligatoria da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        dataListener = New Controlli.DataChangeListener
        ' The control is registered with the listener before initForm, which suspends and
        ' reactivates the listener around its own setup.
        dataListener.RegistraControllo(Me)
        initForm()

    End Sub
#End Region

#Region "Load"
    Private Sub ctrCondominio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Mostra()
    End Sub
#End Region

#Region "Controllo Griglia"
    Private Sub gridK_DrawCellFrameAppearance(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs) Handles gridK.DrawCellFrameAppearance

        On Error Resume Next

        ' Draws a green frame on every data cell of the editable column so the user sees which
        ' values are input.
        If pColonnaValida = 0 Then Exit Sub
        Dim r As Integer = e.Style.CellIdentity.RowIndex
        Dim c As Integer = e.Style.CellIdentity.ColIndex
        If c <> pColonnaValida Then Exit Sub

        ' Row 0 is the header row and is skipped. The frame is four 2-pixel bars inside bounds
        ' shrunk by one pixel per side; a 100x20 cell at (0,0) gives r1 = (1,1,98,18), top bar
        ' (1,1,98,2) and bottom bar (1,17,98,2).
        If r > 0 AndAlso c > 0 Then
            Dim g As System.Drawing.Graphics = e.Graphics
            Dim b As System.Drawing.Brush = System.Drawing.Brushes.Green
            Dim r1 As Rectangle = e.TargetBounds
            r1.Inflate(-1, -1)
            Dim rects() As Rectangle = {New Rectangle(r1.X, r1.Y, r1.Width, 2), _
                                       New Rectangle(r1.X, r1.Y, 2, r1.Height), _
                                       New Rectangle(r1.Right - 2, r1.Y, 2, r1.Height), _
                                       New Rectangle(r1.X, r1.Bottom - 2, r1.Width, 2)}
            g.FillRectangles(b, rects)

            ' Cancelling suppresses the grid's default frame for this cell so only the green one
            ' shows.
            e.Cancel = True
        End If


    End Sub

    Private Sub gridK_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles gridK.CurrentCellActivating

        If pColonnaValida = 0 Then Exit Sub

        ' Any click or move into another column is redirected to the editable column of the same
        ' row.
        If Not e.ColIndex = pColonnaValida Then e.ColIndex = pColonnaValida

    End Sub


    ''' <summary>
    ''' Toggling a service or automatic k changes which rows are shown and which column is editable,
    ''' so the grid is rebuilt and resized before k is recomputed.
    ''' </summary>
    Private Sub chkKAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkServizio_V.CheckedChanged, chkServizio_W.CheckedChanged, chkServizio_H.CheckedChanged, chkServizio_C.CheckedChanged, chkKAuto.CheckedChanged
        Call SettaGriglia()
        Call Strumenti.Griglia.SettaHGriglia(gridK, True, -1)

        '' CALCOLO K IN AUTOMATICO
        Call CalcolaK()

    End Sub
#End Region

#Region "Selezione Combo"

    Private Sub cmbTipoGeneratore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        On Error Resume Next
        ' While Mostra loads data the listener is suspended and this handler does nothing; Mostra
        ' applies the same label and fuel logic itself.
        If dataListener.IsSospeso Then Exit Sub

        Dim g As New Archivi.Contabilizzazione.Generatore
        ' Index 3 is the heat pump entry in the type order used by Mostra and Registra, so
        ' efficiency is shown as COP without the percentage hint.
        Select Case cmbTipoGeneratore.SelectedIndex
            Case 3
                Me.Label1.Text = "COP"
                Me.Label4.Visible = False
            Case Else
                Me.Label1.Text = "Rendimento"
                Me.Label4.Visible = True

        End Select
        ' Index 5, district cooling connection, takes no fuel choice.
        cmbCombustibile.Enabled = Not cmbTipoGeneratore.SelectedIndex = 5

    End Sub


#End Region

#Region "Editing in Griglia"
    Private Sub gridK_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridK.CurrentCellEditingComplete

        ' Only recomputes when automatic k is on; CalcolaK exits otherwise.
        CalcolaK()

    End Sub

    Private Sub gridK_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridK.CurrentCellKeyPress

        ' Either '.' or ',' typed in a grid cell is replaced by the program's decimal separator.
        ' For example, with separator ",", typing "." is swallowed, "," is appended to the cell
        ' text and the caret moves to the end.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                Dim s As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = gridK.CurrentCell.Renderer
                s.ControlText = s.ControlText & Strumenti.Programma.Sep_Dec

                ' sposto il cursore
                s.TextBox.SelectionStart = s.TextBox.TextLength
                s.TextBox.SelectionLength = 1
            End If

        End If
        ' Grid typing sets this flag, which Modificato reports alongside the listener's own change
        ' state.
        pModificato = True

    End Sub
#End Region

#Region "Init"

    Private Sub initForm()

        ' Listener is suspended so the combo selections and grid setup below are not recorded as
        ' user changes.
        dataListener.SospendiListener()

        Me.BackColor = Color.White
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' IMMAGINI PER I SERVIZI
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        PictureBox2.Image = Archivi.My.Resources.Resources.idronico_caldo_16
        PictureBox3.Image = Archivi.My.Resources.Resources.acs_16
        PictureBox4.Image = Archivi.My.Resources.Resources.raffrescamento16
        PictureBox5.Image = Archivi.My.Resources.Resources.aeraulico_ventilazione

        ' Concatenating 0.8 formats the number with the current culture, so the hint shows the
        ' same decimal separator the user must type.
        Me.Label4.Text = "(ad esempio, digita " & 0.8 & " per 80%)"
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtRendimento, 10, 3, 0)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelDati, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelServizi, True, False, True)

        '' combo tipo generatore
        Archivi.Contabilizzazione.Generatore.RiempiCombo_TIPO(cmbTipoGeneratore, True)
        Me.cmbTipoGeneratore.SelectedIndex = 0

        Archivi.Contabilizzazione.Generatore.RiempiCombo_TIPO_CONTABILIZZAZIONE(cmbContabilizzazione)
        cmbContabilizzazione.SelectedIndex = 0

        '' inizializzo la griglia
        Call Strumenti.Griglia.initGriglia(gridK, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
        gridK.Properties.RowHeaders = False

        '' nomi delle colonne e delle righe
        gridK(0, 1).Text = "Servizio"
        gridK(0, 2).Text = "QX,gn,out,k [kWh]"
        gridK(0, 3).Text = "fX,k"

        gridK(1, 1).Text = "Servizio H"
        gridK(2, 1).Text = "Servizio W"
        gridK(3, 1).Text = "Servizio C"
        gridK(4, 1).Text = "Servizio V"

        gridK.RowCount = 4
        gridK.ColCount = 3

        gridK.ColStyles(1).CellTipText = "Nome del servizio"
        gridK.ColStyles(2).CellTipText = "Fabbisogno di energia termica"
        gridK.ColStyles(3).CellTipText = "Coefficiente di ripartizione del servizio"

        '' dimensione delle colonne
        gridK.ColWidths(1) = 100
        gridK.ColWidths(2) = 130
        gridK.ColWidths(3) = 70
        gridK.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        gridK.DefaultRowHeight = 20
        gridK.EnterKeyBehavior = GridDirectionType.Same
        gridK.Model.Options.WrapCellBehavior = GridWrapCellBehavior.None

        dataListener.AttivaListener()

    End Sub

    Public Sub New_Load()

        Me.ExpandablePanelDati.Expanded = True
        Me.ExpandablePanelServizi.Expanded = True

        Call Mostra()

    End Sub
#End Region

#Region "Mostra"
    ''' <summary>
    ''' Fills every control from Generatore with the listener suspended, then activates and resets
    ''' it and clears pModificato, so a freshly shown generator reports no changes.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' DATI COMUNI
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.chkServizio_H.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH
        Me.chkServizio_W.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW
        Me.chkServizio_C.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC
        Me.chkServizio_V.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioV
        PictureBox2.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH
        PictureBox3.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW
        PictureBox4.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC
        PictureBox5.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioV

        '' lista dei combustibili
        Me.cmbCombustibile.Items.Clear()
        Dim i As Integer
        Dim combustibile As Archivi.Contabilizzazione.VettoreEnergetico
        ' The fuel combo is rebuilt in the same order as the condominium's energy carriers list,
        ' which Registra relies on when it indexes that list by the combo's SelectedIndex.
        For i = 0 To Globale.ilCondo.Contabilizzazione.VettoriEnergetici.Count - 1
            combustibile = Globale.ilCondo.Contabilizzazione.VettoriEnergetici(i)
            cmbCombustibile.Items.Add(combustibile.Nome)
            If combustibile.GUID = Generatore.Combustibile.GUID Then Me.cmbCombustibile.SelectedIndex = cmbCombustibile.Items.Count - 1
        Next
        ' If no carrier's GUID matches the generator's fuel, the first carrier is preselected.
        If cmbCombustibile.SelectedIndex = -1 Then cmbCombustibile.SelectedIndex = 0

        With Generatore
            ' This mapping from type to combo index must stay the exact inverse of the one in
            ' Registra.
            Select Case .Tipo
                Case Archivi.Contabilizzazione.Generatore.E_TIPO.CALDAIASTANDARD
                    Me.cmbTipoGeneratore.SelectedIndex = 0
                Case Archivi.Contabilizzazione.Generatore.E_TIPO.STUFA
                    Me.cmbTipoGeneratore.SelectedIndex = 1

                Case Archivi.Contabilizzazione.Generatore.E_TIPO.Camino
                    Me.cmbTipoGeneratore.SelectedIndex = 2

                Case Archivi.Contabilizzazione.Generatore.E_TIPO.POMPADICALORE
                    Me.cmbTipoGeneratore.SelectedIndex = 3

                Case Archivi.Contabilizzazione.Generatore.E_TIPO.TELERISCALDAMENTO
                    Me.cmbTipoGeneratore.SelectedIndex = 4

                Case Archivi.Contabilizzazione.Generatore.E_TIPO.ALLACCIAMENTO_TELERAFFREDDAMENTO
                    Me.cmbTipoGeneratore.SelectedIndex = 5

            End Select
            Me.txtNome.Text = .Nome
            Me.chkServizio_H.Checked = .ServizioH
            Me.chkServizio_W.Checked = .ServizioW
            Me.chkServizio_C.Checked = .ServizioC
            Me.chkServizio_V.Checked = .ServizioV
        End With
        ' Energies are shown with two decimals and coefficients with three, the same format
        ' CalcolaK writes.
        gridK(1, 2).Text = Generatore.Q_gn_cli.ToString("N2")
        gridK(2, 2).Text = Generatore.Q_gn_ACS.ToString("N2")
        gridK(3, 2).Text = Generatore.Q_gn_cle.ToString("N2")
        gridK(4, 2).Text = Generatore.Q_gn_ve.ToString("N2")
        gridK(1, 3).Text = Generatore.k_cli.ToString("N3")
        gridK(2, 3).Text = Generatore.k_acs.ToString("N3")
        gridK(3, 3).Text = Generatore.k_cle.ToString("N3")
        gridK(4, 3).Text = Generatore.k_v.ToString("N3")
        gridK.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        gridK.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        Call Strumenti.Griglia.SettaHGriglia(gridK, True, -1)
        Call Strumenti.Griglia.SettaLGriglia(gridK, -1)

        txtRendimento.Value = Generatore.RendimentoCOP
        chkKAuto.Checked = Generatore.KAuto
        '' CALCOLO K IN AUTOMATICO
        Call CalcolaK()
        ' The accounting type is stored as the combo index itself, mirrored in Registra.
        cmbContabilizzazione.SelectedIndex = Generatore.TipoContabilizzazione
        Select Case cmbTipoGeneratore.SelectedIndex
            Case 3
                Me.Label1.Text = "COP"
                Me.Label4.Visible = False
            Case Else
                Me.Label1.Text = "Rendimento"
                Me.Label4.Visible = True

        End Select

        Me.cmbCombustibile.Enabled = Not Me.cmbTipoGeneratore.SelectedIndex = 5

        Call SettaGriglia()
        Call Strumenti.Griglia.SettaHGriglia(gridK, True, -1)
        ' Placed after the final row-height adjustment so the warning box sits 10 pixels below the
        ' grid's resized height.
        Me.WarningBox1.Top = gridK.Top + gridK.Height + 10

        WarningBox1.Text = ""
        Me.WarningBox1.Visible = Not Generatore.isOK
        Me.WarningBox1.Text = Generatore.Warning
        dataListener.AttivaListener()
        dataListener.ResetListener()
        pModificato = False

    End Sub
#End Region

#Region "Registrazione"
    ''' <summary>
    ''' Returns False without touching Generatore when the name is empty. Otherwise copies controls
    ''' back into Generatore, returns False if a grid cell cannot be converted to a number, and on
    ''' success resets change tracking and raises Registrato.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If Not Controlla() Then Return False

        With Generatore
            Select Case cmbTipoGeneratore.SelectedIndex
                Case 0
                    .Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.CALDAIASTANDARD
                Case 1
                    .Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.STUFA
                Case 2
                    .Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.Camino
                Case 3
                    .Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.POMPADICALORE
                Case 4
                    .Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.TELERISCALDAMENTO
                Case 5
                    .Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.ALLACCIAMENTO_TELERAFFREDDAMENTO
            End Select
            .Nome = Me.txtNome.Text
            .ServizioH = Me.chkServizio_H.Checked
            .ServizioW = Me.chkServizio_W.Checked
            .ServizioC = Me.chkServizio_C.Checked
            .ServizioV = Me.chkServizio_V.Checked

        End With
        ' Clears any error left by the statements above so that only conversion failures of the
        ' grid cells below are detected.
        Err.Clear()
        ' Unchecked services are saved as zero energy and zero coefficient whatever their hidden
        ' cells contain; a non-numeric cell sets Err under On Error Resume Next.
        Generatore.Q_gn_cli = IIf(chkServizio_H.Checked, gridK(1, 2).Text, 0)
        Generatore.Q_gn_ACS = IIf(chkServizio_W.Checked, gridK(2, 2).Text, 0)
        Generatore.Q_gn_cle = IIf(chkServizio_C.Checked, gridK(3, 2).Text, 0)
        Generatore.Q_gn_ve = IIf(chkServizio_V.Checked, gridK(4, 2).Text, 0)
        Generatore.k_cli = IIf(chkServizio_H.Checked, gridK(1, 3).Text, 0)
        Generatore.k_acs = IIf(chkServizio_W.Checked, gridK(2, 3).Text, 0)
        Generatore.k_cle = IIf(chkServizio_C.Checked, gridK(3, 3).Text, 0)
        Generatore.k_v = IIf(chkServizio_V.Checked, gridK(4, 3).Text, 0)
        If Err.Number <> 0 Then
            MsgBox("Valore non numerico nella griglia", vbInformation, "Attenzione")
            Return False
        End If
        Generatore.RendimentoCOP = txtRendimento.Value
        Generatore.KAuto = chkKAuto.Checked
        ' Relies on the combo order matching VettoriEnergetici as built in Mostra.
        Generatore.Combustibile = Globale.ilCondo.Contabilizzazione.VettoriEnergetici(cmbCombustibile.SelectedIndex)
        Generatore.TipoContabilizzazione = cmbContabilizzazione.SelectedIndex
        dataListener.ResetListener()
        pModificato = False
        RaiseEvent Registrato(Generatore.GUID)
        Return True

    End Function
#End Region

#Region "setta pannelli"
    ''' <summary>
    ''' All columns default to static; for each checked service only the column chosen by automatic
    ''' k becomes a textbox, and unchecked services are grayed and hidden.
    ''' </summary>
    Private Sub SettaGriglia()
        On Error Resume Next
        gridK.ColStyles(1).CellType = GridCellTypeName.Static
        gridK.ColStyles(2).CellType = GridCellTypeName.Static
        gridK.ColStyles(3).CellType = GridCellTypeName.Static
        gridK.RowStyles(1).TextColor = IIf(chkServizio_H.Checked, Color.Black, Color.Gray)
        gridK.RowStyles(2).TextColor = IIf(chkServizio_W.Checked, Color.Black, Color.Gray)
        gridK.RowStyles(3).TextColor = IIf(chkServizio_C.Checked, Color.Black, Color.Gray)
        gridK.RowStyles(4).TextColor = IIf(chkServizio_V.Checked, Color.Black, Color.Gray)

        ' With automatic k the energies are input and coefficients are computed; without it the
        ' coefficients are typed directly.
        gridK(1, 2).CellType = IIf(chkServizio_H.Checked And chkKAuto.Checked, "TextBox", "Static")
        gridK(2, 2).CellType = IIf(chkServizio_W.Checked And chkKAuto.Checked, "TextBox", "Static")
        gridK(3, 2).CellType = IIf(chkServizio_C.Checked And chkKAuto.Checked, "TextBox", "Static")
        gridK(4, 2).CellType = IIf(chkServizio_V.Checked And chkKAuto.Checked, "TextBox", "Static")

        gridK(1, 3).CellType = IIf(chkServizio_H.Checked And Not chkKAuto.Checked, "TextBox", "Static")
        gridK(2, 3).CellType = IIf(chkServizio_W.Checked And Not chkKAuto.Checked, "TextBox", "Static")
        gridK(3, 3).CellType = IIf(chkServizio_C.Checked And Not chkKAuto.Checked, "TextBox", "Static")
        gridK(4, 3).CellType = IIf(chkServizio_V.Checked And Not chkKAuto.Checked, "TextBox", "Static")

        If Me.chkKAuto.Checked Then
            pColonnaValida = 2
        Else
            pColonnaValida = 3
        End If


        ' Hiding unchecked rows keeps them out of view, while CalcolaK and Registra ignore them
        ' through the same checkboxes.
        gridK.HideRows(1) = Not chkServizio_H.Checked
        gridK.HideRows(2) = Not chkServizio_W.Checked
        gridK.HideRows(3) = Not chkServizio_C.Checked
        gridK.HideRows(4) = Not chkServizio_V.Checked

    End Sub
#End Region

#Region "Controlla"
    ''' <summary>
    ''' Only validates that the name is not blank, focusing the name box when it is.
    ''' </summary>
    Private Function Controlla()

        On Error Resume Next

        If txtNome.Text.Trim = "" Then
            MsgBox("Il nome è obbligatorio", vbInformation, "Attenzione")
            txtNome.Focus()
            Return False
        End If
        Return True

    End Function
#End Region

#Region "Calcolo K"
    ''' <summary>
    ''' Each checked service's coefficient is its energy divided by the sum over checked services.
    ''' For example, H = 600 and W = 400 with C and V unchecked give a sum of 1000, so H gets 0.600
    ''' and W 0.400; the checked coefficients always add up to about 1.
    ''' </summary>
    Private Sub CalcolaK()
        On Error Resume Next
        If Not chkKAuto.Checked Then Exit Sub
        Dim QH_gn_out As Double
        ' Unchecked services stay at 0 and add nothing to the sum.
        If chkServizio_H.Checked Then QH_gn_out = gridK(1, 2).Text

        Dim QW_gn_out As Double
        If chkServizio_W.Checked Then QW_gn_out = gridK(2, 2).Text

        Dim QC_gn_out As Double
        If chkServizio_C.Checked Then QC_gn_out = gridK(3, 2).Text

        Dim QV_gn_out As Double
        If chkServizio_V.Checked Then QV_gn_out = gridK(4, 2).Text

        Dim somma As Double = QH_gn_out + QW_gn_out + QC_gn_out + QV_gn_out
        ' A zero or negative total leaves the existing coefficients unchanged instead of dividing
        ' by it.
        If somma <= 0 Then Exit Sub

        If chkServizio_H.Checked Then gridK(1, 3).Text = (QH_gn_out / somma).ToString("N3")
        If chkServizio_W.Checked Then gridK(2, 3).Text = (QW_gn_out / somma).ToString("N3")
        If chkServizio_C.Checked Then gridK(3, 3).Text = (QC_gn_out / somma).ToString("N3")
        If chkServizio_V.Checked Then gridK(4, 3).Text = (QV_gn_out / somma).ToString("N3")


    End Sub

#End Region

End Class
End Namespace
