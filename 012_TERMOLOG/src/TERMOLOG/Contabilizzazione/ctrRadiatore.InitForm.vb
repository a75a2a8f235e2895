' Part of a WinForms user control that edits a radiator record. initForm fills every combo box,
' sets up the numeric text boxes and lays out the expandable panels. It does this between the data
' listener's SospendiListener and AttivaListener calls, so all default values are written before
' the listener is reactivated. Modificato reads that listener's change flag. The list of
' heating-body types depends on the normativa of ilCondo.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports RensaTra
Imports RensaTra.HelperUserControl

Namespace TERMOLOG.Contabilizzazione
Partial Public Class ctrRadiatore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Plain pass-through to _oldNorma, with no validation or side effects.
    ''' </summary>
    Private Property oldNorma() As Integer
        Get
            Return Me._oldNorma
        End Get
        Set(ByVal value As Integer)
            Me._oldNorma = value
        End Set
    End Property

#Region " Radiatore "

    ''' <summary>
    ''' Setting this only stores the reference in pRadiatore; nothing here copies its values into
    ''' the controls.
    ''' </summary>
    Public Property Radiatore() As Archivi.Contabilizzazione.Radiatore
        Get
            Return pRadiatore
        End Get
        Set(ByVal value As Archivi.Contabilizzazione.Radiatore)
            pRadiatore = value
        End Set
    End Property

#End Region

#Region " DataListener "

    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' With no listener attached, the control reports unchanged rather than failing.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

#End Region

#Region " Form "

    Public Sub SetFocus()
        ' Selecting before focusing means the user's first keystroke replaces the existing code.
        Me.txtCodice.SelectAll()
        Me.txtCodice.Focus()
    End Sub

    Private Sub initForm()
        ' Any failing step is skipped and execution continues with the next line. For example,
        ' SelectedIndex = 0 on a combo left empty would otherwise abort the whole setup.
        On Error Resume Next

        Me.dataListener.SospendiListener()

        Me.BackColor = System.Drawing.Color.White

        ' Only a condominium set to en10200_1998 gets the 10200 list. Any other normativa, or a
        ' missing ilCondo, gets the 10200_2018 list.
        If Not ilCondo Is Nothing AndAlso ilCondo.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.en10200_1998 Then
            Archivi.Contabilizzazione.Radiatore.RiempiCombo_TIPO_CORPO_SCALDANTE_10200(Me.cmbTipoRadiatoreDim)
        Else
            Archivi.Contabilizzazione.Radiatore.RiempiCombo_TIPO_CORPO_SCALDANTE_10200_2018(Me.cmbTipoRadiatoreDim)
        End If

        ' Index 0 is the first entry the fill call added, so each reset depends on that fill
        ' having produced at least one item.
        Me.cmbTipoRadiatoreDim.SelectedIndex = 0
        Archivi.Contabilizzazione.Radiatore.RiempiCombo_TIPO_CALCOLO(Me.cmbMetodoCalcolo)
        Me.cmbMetodoCalcolo.SelectedIndex = 0

        'valvola
        Archivi.Contabilizzazione.ValvolaDetentore.RiempiCombo_POSIZIONE(Me.cmbPosizioneValvola)
        Me.cmbPosizioneValvola.SelectedIndex = 0
        Archivi.Contabilizzazione.ValvolaDetentore.RiempiCombo_TIPOLOGIA(Me.cmbTipologiaValvola)
        Me.cmbTipologiaValvola.SelectedIndex = 0
        Archivi.Contabilizzazione.ValvolaDetentore.RiempiCombo_MATERIALE_TUBO(Me.cmbMaterialeTuboValvola)
        Me.cmbMaterialeTuboValvola.SelectedIndex = 0

        'detentore
        Archivi.Contabilizzazione.ValvolaDetentore.RiempiCombo_POSIZIONE(Me.cmbPosizioneDetentore)
        Me.cmbPosizioneDetentore.SelectedIndex = 0
        Archivi.Contabilizzazione.ValvolaDetentore.RiempiCombo_TIPOLOGIA(Me.cmbTipologiaDetentore)
        Me.cmbTipologiaDetentore.SelectedIndex = 0
        Archivi.Contabilizzazione.ValvolaDetentore.RiempiCombo_MATERIALE_TUBO(Me.cmbMaterialeTuboDetentore)
        Me.cmbMaterialeTuboDetentore.SelectedIndex = 0

        ' The integer 0 is implicitly converted, so both boxes show the text "0".
        Me.txtLunghezzaTuboDetentore.Text = 0
        Me.txtLunghezzaTuboValvola.Text = 0

        ' Unlike the valve and lockshield combos, these three and the testina combo get no
        ' SelectedIndex reset here.
        Archivi.Contabilizzazione.Ripartitore.RiempiCombo_INSTALLAZIONE(Me.cmbRip_Installazione)
        Archivi.Contabilizzazione.Ripartitore.RiempiCombo_TIPO_LETTURA(Me.cmbRip_Lettura)
        Archivi.Contabilizzazione.Ripartitore.RiempiCombo_SENSORI_TEMP(Me.cmbRip_Sensori)

        'Testina
        TERMOLOG.Archivi.Contabilizzazione.Radiatore.RiempiCombo_MONTAGGIO_TESTINA(Me.cmbTestina_Montaggio)


        ' All four panels receive the same three flags.
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelDetentore, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelValvola, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelRadiatore, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelRipartitore, True, False, True)

        HelperTextBox.InitNumericTextbox(Me.txta, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtb, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtc, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtEsp, 2, 3)
        HelperTextBox.InitNumericTextbox(Me.txtQn, 100000, 2)
        ' Only txtDeltaT is given a fourth argument.
        HelperTextBox.InitNumericTextbox(Me.txtDeltaT, 60, 0, 30)
        HelperTextBox.InitNumericTextbox(Me.txtCoeff442, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtaDim, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtbDim, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtcDim, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtCoeffDim, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtPrad, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtPTuboDetent, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtPTuboValvola, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtPtot, 100000, 0)

        HelperTextBox.InitNumericTextbox(Me.txtRip_Kc, 100, 2)
        HelperTextBox.InitNumericTextbox(Me.txtRip_Kq, 100, 2)
        HelperTextBox.InitNumericTextbox(Me.txtRip_Dis, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtRip_h, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtRip_Hmont, 100000, 0)
        HelperTextBox.InitNumericTextbox(Me.txtRip_Perc, 1000, 2)

        ' The radiator panel is sized to fit its three inner panels plus its title bar and 30
        ' pixels. For example, inner heights of 100, 80 and 40 with a 26-pixel title give 276.
        Me.ExpandablePanelRadiatore.Height = Me.PanelDimensionale.Height + Me.PanelMetodo.Height + Me.PanelBottom.Height + ExpandablePanelRadiatore.TitleHeight + 30

        ' The delta symbol is assigned in code rather than taken from the designer text.
        Me.Label50.Text = "∆T"

        ' Reactivation comes last, so every default written above precedes it.
        Me.dataListener.AttivaListener()

    End Sub


#End Region

End Class
End Namespace
