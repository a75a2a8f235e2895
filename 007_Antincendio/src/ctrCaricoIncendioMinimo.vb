' A wizard step that edits a CaricoIncendio object: a plan area, a risk class, two fire-control
' levels and four yes/no measures. Init sets the captions and fills the three combos from enum
' types. New_Load then selects values in those combos and writes the object's fields into the
' controls. Registra validates the inputs and, only when they pass, copies the control values back
' into the same object. The host must assign CaricoIncendio before New_Load or Registra run,
' because both read or write it through With blocks.
Imports System.ComponentModel
Imports LOGICAL_ControlliBase
Imports LOGICAL_ControlliBase.Interfacce
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports LOGICAL_ControlliBase.Helper.LogicalMessageBox

Public Class ctrCaricoIncendioMinimo
    Implements IWizardable

    ''' <summary>
    ''' Hidden from the designer so it is never serialized into designer code; it is set at run time
    ''' by whoever hosts the step.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property CaricoIncendio As CaricoIncendio = Nothing

    Public ReadOnly Property Descrizione As String Implements IWizardable.Descrizione
        Get
            Return "Determina il carico d’incendio specifico di progetto qf,d"
        End Get
    End Property

    Public ReadOnly Property Titolo As String Implements IWizardable.Titolo
        Get
            Return "Misura antincendio minima"
        End Get
    End Property

    Public Property [Skip] As Boolean Implements IWizardable.Skip

    ''' <summary>
    ''' Only captions and combo item lists are set here; no data values are touched.
    ''' </summary>
    Public Sub Init() Implements IWizardable.Init
        Me.txtSuperficie.Testo = "Superficie in pianta del compartimento"
        Me.txtSuperficie.UnitàDiMisura = "mq"

        Me.cmbClasse.Testo = "Classe di rischio"
        Me.cmbClasse.FillCombo(GetType(CaricoIncendio.CLASSE_RISCHIO_AREE))

        Me.cmbControlloIII.Testo = "Controllo dell'incendio di livello di prestazione III  (Capitolo S.6)"
        Me.cmbControlloIII.FillCombo(GetType(CaricoIncendio.CONTROLLO_INCENDIO_III))

        Me.cmbControlloIV.Testo = "Controllo dell'incendio di livello di prestazione IV  (Capitolo S.6)"
        Me.cmbControlloIV.FillCombo(GetType(CaricoIncendio.CONTROLLO_INCENDIO_IV))

        Me.chkGestioneSicurezza.Testo = "Gestione della sicurezza antincendio di livello di prestazione II (Capitolo S.5)"
        Me.chkControlloFumi.Testo = "Controllo di fumi e calore di livello di prestazione III (Capitolo S.8)"
        Me.chkAllarme.Testo = "Rivelazione ed allarme di livello di prestazione III (Capitolo S.7)"
        Me.chkOperatività.Testo = "Operatività antincendio di livello di prestazione IV (Capitolo S.9)"
    End Sub

    ''' <summary>
    ''' Each child control is loaded before ScriviCampiNelControllo so the values written afterwards
    ''' go into ready controls.
    ''' </summary>
    Public Sub New_Load() Implements IWizardable.New_Load
        Me.txtSuperficie.New_Load()
        Me.cmbClasse.New_Load()
        Me.cmbControlloIII.New_Load()
        Me.cmbControlloIV.New_Load()
        Me.chkGestioneSicurezza.New_Load()
        Me.chkControlloFumi.New_Load()
        Me.chkAllarme.New_Load()
        Me.chkOperatività.New_Load()

        ScriviCampiNelControllo()
    End Sub

    ''' <summary>
    ''' When validation fails, CaricoIncendio is left unchanged and the step reports False.
    ''' </summary>
    Public Function Registra() As Boolean Implements IWizardable.Registra
        If Not Controlla() Then Return False
        LeggiCampiDalControllo()
        Return True
    End Function

    Public Sub Help() Implements IWizardable.Help

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Any assignment that raises an error is skipped, and the remaining fields are still
        ' written.
        On Error Resume Next
        With CaricoIncendio
            Me.txtSuperficie.Value = .Superficie
            Me.cmbClasse.SelectedValue = .Classe
            Me.cmbControlloIII.SelectedValue = .ControlloIncendioIII
            Me.cmbControlloIV.SelectedValue = .ControlloIncendioIV
            Me.chkGestioneSicurezza.Checked = .GestioneSicurezza
            Me.chkControlloFumi.Checked = .ControlloFumi
            Me.chkAllarme.Checked = .Allarme
            Me.chkOperatività.Checked = .Operatività
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With CaricoIncendio
            ' The .Value unwrap is safe for the area and the combos because Controlla has already
            ' required them to have values.
            .Superficie = Me.txtSuperficie.Value.Value
            ' The combo value is cast back to the enum type whose members Init used to fill the
            ' list.
            .Classe = CType(Me.cmbClasse.SelectedValue.Value, CaricoIncendio.CLASSE_RISCHIO_AREE)
            .ControlloIncendioIII = CType(Me.cmbControlloIII.SelectedValue.Value, CaricoIncendio.CONTROLLO_INCENDIO_III)
            .ControlloIncendioIV = CType(Me.cmbControlloIV.SelectedValue.Value, CaricoIncendio.CONTROLLO_INCENDIO_IV)
            ' Controlla does not check the checkboxes; if Checked has no value, this assignment
            ' errors and is skipped under Resume Next, so the field keeps its old value.
            .GestioneSicurezza = Me.chkGestioneSicurezza.Checked.Value
            .ControlloFumi = Me.chkControlloFumi.Checked.Value
            .Allarme = Me.chkAllarme.Checked.Value
            .Operatività = Me.chkOperatività.Checked.Value

        End With
    End Sub

    ''' <summary>
    ''' Checks run in screen order and stop at the first empty input, which gets a warning and the
    ''' focus.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next

        If Not Me.txtSuperficie.Value.HasValue Then
            LogicalMessageBox.Show_Warning("Inserisci la superficie del compartimento")
            Me.txtSuperficie.Focus()
            Return False
        End If
        If Not Me.cmbClasse.SelectedValue.HasValue Then
            LogicalMessageBox.Show_Warning("Seleziona una classe di rischio")
            Me.cmbClasse.Focus()
            Return False
        End If
        If Not Me.cmbControlloIII.SelectedValue.HasValue Then
            LogicalMessageBox.Show_Warning("Seleziona il tipo di controllo incendio")
            Me.cmbControlloIII.Focus()
            Return False
        End If
        ' The warning text is the same as for level III; the focus is what shows the user which
        ' combo is empty.
        If Not Me.cmbControlloIV.SelectedValue.HasValue Then
            LogicalMessageBox.Show_Warning("Seleziona il tipo di controllo incendio")
            Me.cmbControlloIV.Focus()
            Return False
        End If

        Return True
    End Function

End Class
