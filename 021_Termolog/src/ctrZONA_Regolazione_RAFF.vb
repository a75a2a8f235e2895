' Shows and edits the control settings of one cl_Ramificazione_C in an expandable panel. Mostra
' loads the object into the combos and the efficiency box, and Registra writes the edited values
' back into whatever branch object it is given. The two combos are chained: picking a control
' system refills the type list, and picking a type puts a default efficiency into txtEtaRg. A
' DataChangeListener together with pModificato tracks unsaved edits. Navigation and copy buttons
' only raise events for the host to handle.
Option Strict Off
Option Explicit On

Imports Termolog.Archivi
Imports Termolog.Archivi.Database
Imports Termolog.Strumenti

Public Class ctrZONA_Regolazione_RAFF

    Public Event Copia_Regolazione(sender As System.Object, e As System.EventArgs)

    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Private Ramificazione_C As cl_Ramificazione_C
    Private pModificato As Boolean

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Reports a change if the listener saw user edits since its last reset or if a caller
            ' forced the flag with FlipModificato(True).
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    Private Sub CaricaCombo()

        On Error Resume Next

        ' Clearing first stops repeated Mostra calls from adding duplicate items. The item order
        ' sets the indices used by both SelectedIndexChanged handlers, and index 3 is the
        ' free-text "Altro" case.
        cmbSistemaControllo_REG.Items.Clear()

        cmbSistemaControllo_REG.Items.Add(My.Resources.Regolazione_centralizzata)
        cmbSistemaControllo_REG.Items.Add(My.Resources.Controllori_zona)
        cmbSistemaControllo_REG.Items.Add(My.Resources.Controllo_singolo_ambiente)
        cmbSistemaControllo_REG.Items.Add("Altro")

    End Sub

    Private Sub SettaForm()

        On Error Resume Next

        ' The efficiency box can be edited only when AbilitatoDiagnosi(True) returns true.
        txtEtaRg.ReadOnly = Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)

    End Sub

    Public Sub Mostra(_Ramificazione_C As cl_Ramificazione_C)

        On Error Resume Next

        ' The flag is cleared even when the argument is Nothing and the method exits without
        ' loading anything.
        FlipModificato(False)
        If _Ramificazione_C Is Nothing Then Exit Sub
        ' The listener is suspended so that filling the controls from code is not counted as a
        ' user edit.
        dataListener.SospendiListener()

        Ramificazione_C = _Ramificazione_C

        CaricaCombo()
        SettaForm()

        ' Setting this index fires cmbSistemaControllo_REG_SelectedIndexChanged, which refills
        ' cmbTipologia_REG. Setting the type index then fires the default-efficiency handler, so
        ' txtEtaRg must be assigned after both of them or the stored value would be replaced by a
        ' default.
        cmbSistemaControllo_REG.SelectedIndex = Ramificazione_C.cmbSistemaControllo
        txtAltroSistemaControllo_REG.Text = Ramificazione_C.AltroSistemaControllo
        cmbTipologia_REG.SelectedIndex = Ramificazione_C.cmbTipologia
        txtEtaRg.Value = Ramificazione_C.Eta_rg
        ' The apply-to-all option starts unchecked on each load and is shown only when there is
        ' more than one zone.
        chkRegolazione_Tutte.Checked = False
        chkRegolazione_Tutte.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)
        tipApplicaTutte.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)

        dataListener.AttivaListener()
        ' Resets the listener baseline so that the values just loaded are not reported by
        ' Modificato.
        FlipModificato(False)


    End Sub

    Public Function Registra(laRamificazione As cl_Ramificazione_C) As Boolean

        On Error Resume Next

        ' Under On Error Resume Next a failing assignment is skipped, and the function still
        ' returns True.
        laRamificazione.cmbSistemaControllo = cmbSistemaControllo_REG.SelectedIndex
        laRamificazione.AltroSistemaControllo = txtAltroSistemaControllo_REG.Text
        laRamificazione.cmbTipologia = cmbTipologia_REG.SelectedIndex
        laRamificazione.Eta_rg = txtEtaRg.Value
        FlipModificato(False)
        Return True

    End Function

    Public Sub FlipModificato(Valore As Boolean)
        pModificato = Valore
        If Valore = False Then dataListener.ResetListener()
    End Sub

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        RibbonControl.initExpandable(Me.ExpandablePanel_C, True, False, True)

        tipSistemaControllo.SetMsgTip(Programma.File_Tooltip, "000135_ClimaEst_TipoRegolazione", Programma.Folder_ImmaginiHelp)
        tipApplicaTutte.SetMsgTip(Programma.File_Tooltip, "000067_ClimaInv_Applicatutte", Programma.Folder_ImmaginiHelp)

        ' Sets up txtEtaRg as a numeric text box.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtEtaRg, 1, 3, 0)

        dataListener = New RensaTra.Controlli.DataChangeListener()
        ' Registering the panel lets the listener watch the controls inside it for Modificato.
        dataListener.RegistraControllo(Me.ExpandablePanel_C)

    End Sub


#Region "Evento Prossimo"

    Public Event Prossimo(sender As System.Object, e As System.EventArgs)

    ''' <summary>
    ''' The Previous button raises Precedente and the Next button raises Prossimo. The host chooses
    ''' which panel to show next.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        RaiseEvent Precedente(Me, e)

    End Sub
#End Region

#Region "Evento Precedente"

    Public Event Precedente(sender As System.Object, e As System.EventArgs)

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        RaiseEvent Prossimo(Me, e)

    End Sub
#End Region


    Private Sub btnCopia_Regolazione_Click(sender As Object, e As EventArgs) Handles btnCopia_Regolazione.Click

        RaiseEvent Copia_Regolazione(Me, e)

    End Sub

    Private Sub Panel7_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel8.Paint

        ' Draws a silver line along the top edge of Panel8. sender.width is late-bound, which
        ' Option Strict Off allows.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)

    End Sub

    Private Sub cmbSistemaControllo_REG_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSistemaControllo_REG.SelectedIndexChanged

        On Error Resume Next

        ' The free-text box is disabled by default and is enabled only for "Altro", which has no
        ' type list.
        txtAltroSistemaControllo_REG.Enabled = False
        cmbTipologia_REG.Items.Clear()

        Select Case cmbSistemaControllo_REG.SelectedIndex
            Case 0
                cmbTipologia_REG.Items.Add(My.Resources.Regolazione_ON_OFF)
                cmbTipologia_REG.Items.Add(My.Resources.Regolazione_modulante)
                ' Selecting index 0 fires the type handler, so changing the system also resets
                ' txtEtaRg to the ON/OFF default for that system.
                cmbTipologia_REG.SelectedIndex = 0
            Case 1, 2
                cmbTipologia_REG.Items.Add(My.Resources.Regolazione_ON_OFF)
                cmbTipologia_REG.Items.Add(My.Resources.Regolazione_modulante_banda_2_)
                cmbTipologia_REG.Items.Add(My.Resources.Regolazione_modulante_banda_1_)
                cmbTipologia_REG.SelectedIndex = 0
            Case 3
                cmbTipologia_REG.SelectedIndex = -1
                txtAltroSistemaControllo_REG.Enabled = True
                txtAltroSistemaControllo_REG.Focus()
        End Select

    End Sub

    Private Sub cmbTipologia_REG_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologia_REG.SelectedIndexChanged

        On Error Resume Next

        ' Gives default efficiencies for each system and type pair. For example, zone controllers
        ' (1) with type 2 give 0.97, and single-room control (2) with type 0 gives 0.94. Any pair
        ' not listed leaves txtEtaRg unchanged.
        Select Case cmbSistemaControllo_REG.SelectedIndex
            Case 0
                Select Case cmbTipologia_REG.SelectedIndex
                    Case 0
                        txtEtaRg.Value = 0.84
                    Case 1
                        txtEtaRg.Value = 0.9
                End Select
            Case 1
                Select Case cmbTipologia_REG.SelectedIndex
                    Case 0
                        txtEtaRg.Value = 0.93
                    Case 1
                        txtEtaRg.Value = 0.95
                    Case 2
                        txtEtaRg.Value = 0.97
                End Select
            Case 2
                Select Case cmbTipologia_REG.SelectedIndex
                    Case 0
                        txtEtaRg.Value = 0.94
                    Case 1
                        txtEtaRg.Value = 0.96
                    Case 2
                        txtEtaRg.Value = 0.98
                End Select
            Case 3
                cmbTipologia_REG.SelectedIndex = -1
                txtAltroSistemaControllo_REG.Enabled = True
        End Select

    End Sub

End Class
