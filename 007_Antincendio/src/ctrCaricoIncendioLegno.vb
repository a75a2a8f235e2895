' A wizard page that records whether wooden structures add to the fire load and, if so, their
' exposed surface, wood type and density, writing these into the shared CaricoIncendio. Init
' labels the controls, fills the two combos and starts the inputs disabled. New_Load reloads the
' child controls and copies the model values into them. Registra runs Controlla and copies the
' control values back into the model only if every enabled field is filled, so a False result
' leaves the model untouched. The checkbox handler enables or disables the three inputs together,
' which also decides whether Controlla requires them.
Imports System.ComponentModel

Public Class ctrCaricoIncendioLegno
    Implements RensaTra.Wizard.IWizardable

#Region " Inizializzazioni "

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

#End Region

#Region " Variabili Locali "

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property CaricoIncendio As TERMOLOG.Archivi.Antincendio.CaricoIncendio = Nothing

#End Region

#Region " Funzionalità specifiche "

    ''' <summary>
    ''' Density choices run from 300 to 1100 in steps of 50, giving 17 values; each Description
    ''' matches its number, and the chosen value is stored as DensitàLegno.
    ''' </summary>
    Private Enum DENSITA_LEGNO

        <Description("300")> _
        _300 = 300
        <Description("350")> _
        _350 = 350
        <Description("400")> _
        _400 = 400
        <Description("450")> _
        _450 = 450
        <Description("500")> _
        _500 = 500
        <Description("550")> _
        _550 = 550
        <Description("600")> _
        _600 = 600
        <Description("650")> _
        _650 = 650
        <Description("700")> _
        _700 = 700
        <Description("750")> _
        _750 = 750
        <Description("800")> _
        _800 = 800
        <Description("850")> _
        _850 = 850
        <Description("900")> _
        _900 = 900
        <Description("950")> _
        _950 = 950
        <Description("1000")> _
        _1000 = 1000
        <Description("1050")> _
        _1050 = 1050
        <Description("1100")> _
        _1100 = 1100

    End Enum

#End Region

#Region " Implementazione interfaccia IWizardable "

    Public ReadOnly Property Descrizione() As String Implements RensaTra.Wizard.IWizardable.Descrizione
        Get
            Return "Determina l’incremento di carico d’incendio specifico corrispondente alla carbonizzazione delle strutture lignee"
        End Get
    End Property

    ''' <summary>
    ''' Auto-implemented; nothing in this page reads or sets it.
    ''' </summary>
    Public Property Skip() As Boolean Implements RensaTra.Wizard.IWizardable.Skip


    Public ReadOnly Property Titolo() As String Implements RensaTra.Wizard.IWizardable.Titolo
        Get
            Return "Contributo al carico di incendio di strutture in legno"
        End Get
    End Property

    Public Sub Init() Implements RensaTra.Wizard.IWizardable.Init

        chkLegno.Testo = "Strutture in legno"

        txtSuperficie.Testo = "Superficie lignea esposta al fuoco"
        txtSuperficie.UnitàDiMisura = "mq"
        txtSuperficie.Enabled = False

        cmbTipo.Testo = "Tipo di legno"
        cmbTipo.FillCombo(GetType(TERMOLOG.Archivi.Antincendio.CaricoIncendio.TIPO_LEGNO))
        cmbTipo.Enabled = False

        cmbDensità.Testo = "Densità del legno"
        cmbDensità.FillCombo(GetType(DENSITA_LEGNO))
        ' Drops the first item that FillCombo placed in the density list, before the combo is
        ' shown.
        cmbDensità.Items.RemoveAt(0)
        cmbDensità.Enabled = False

    End Sub

    Public Sub New_Load() Implements RensaTra.Wizard.IWizardable.New_Load

        chkLegno.New_Load()
        txtSuperficie.New_Load()
        cmbTipo.New_Load()
        cmbDensità.New_Load()

        ScriviCampiNelControllo()

    End Sub

    Public Function Registra() As Boolean Implements RensaTra.Wizard.IWizardable.Registra

        If Controlla() = False Then Return False
        LeggiCampiDalControllo()

        Return True

    End Function

    Public Sub Help() Implements RensaTra.Wizard.IWizardable.Help

    End Sub

#End Region

#Region " Procedure "

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        ' Each assignment that fails is skipped, and the next one still runs.
        With CaricoIncendio
            chkLegno.Checked = .Legno
            txtSuperficie.Value = .SuperficieLegno
            cmbTipo.SelectedValue = .TipoLegno
            cmbDensità.SelectedValue = .DensitàLegno
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()

        On Error Resume Next
        With CaricoIncendio

            .Legno = chkLegno.Checked

            ' With the box unchecked only the flag is cleared; surface, type and density keep
            ' whatever values the model already had.
            If .Legno Then
                .SuperficieLegno = txtSuperficie.Value
                .TipoLegno = cmbTipo.SelectedValue

                .DensitàLegno = cmbDensità.SelectedValue

            End If


        End With
    End Sub
    ''' <summary>
    ''' Checks only enabled fields and stops at the first gap: with the box ticked and no surface
    ''' entered, it warns, focuses txtSuperficie and returns False, so Registra writes nothing.
    ''' </summary>
    Private Function Controlla() As Boolean

        On Error Resume Next
        If txtSuperficie.Enabled AndAlso txtSuperficie.Value Is Nothing Then
            LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning("Inserisci la superficie lignea")
            txtSuperficie.Focus()
            Return False
        End If

        If cmbTipo.Enabled AndAlso cmbTipo.SelectedValue Is Nothing Then
            LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning("Seleziona una tipologia di legno")
            cmbTipo.Focus()
            Return False
        End If

        ' The density list has no empty entry, so no choice reads as 0 rather than Nothing.
        If cmbDensità.Enabled AndAlso cmbDensità.SelectedValue.GetValueOrDefault() = 0 Then
            LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning("Seleziona una densità del legno")
            cmbDensità.Focus()
            Return False
        End If

        Return True

    End Function
#End Region

#Region " Gestione Eventi "

    ''' <summary>
    ''' Ticking enables all three inputs and unticking disables them, so Controlla skips their
    ''' checks whenever the box is clear.
    ''' </summary>
    Private Sub chkLegno_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLegno.CheckedChanged
        If chkLegno.Checked Then

            txtSuperficie.Enabled = True

            cmbTipo.Enabled = True
            cmbDensità.Enabled = True
        Else
            txtSuperficie.Enabled = False
            cmbTipo.Enabled = False
            cmbDensità.Enabled = False
        End If
    End Sub

#End Region

End Class
