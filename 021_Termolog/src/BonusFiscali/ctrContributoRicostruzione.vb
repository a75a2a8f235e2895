' Edits the reconstruction-contribution flag and amount kept on ClGlobal.prog through a checkbox
' and a numeric textbox. New_Load copies the stored values into the controls with the change
' listener suspended, so loading is not counted as an edit. Registra writes them back and resets
' the listener; Modificato reports the listener's change flag.
Imports RensaTra
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Archivi

Namespace BonusFiscali
Public Class ctrContributoRicostruzione

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call InitForm()

    End Sub

    Private dataListener As Controlli.DataChangeListener

    Public ReadOnly Property Modificato As Boolean
        Get
            ' Before the listener exists, the control reports no changes.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

    Private Sub InitForm()

        On Error Resume Next

        Me.chkContributo.FocusCuesEnabled = False
        ' Label and textbox start disabled; chkContributo_CheckedChanged enables them only while
        ' the box is checked.
        Me.lblContributo.Enabled = False
        Me.txtContributo.Enabled = False
        HelperTextBox.InitNumericTextbox(Me.txtContributo)

        dataListener = New Controlli.DataChangeListener
        Call dataListener.RegistraControllo(Me)

    End Sub

    Public Sub New_Load()

        On Error Resume Next

        Call dataListener.SospendiListener()

        chkContributo.Checked = ClGlobal.prog.ContributoRicostruzioneRichiesto
        txtContributo.Value = ClGlobal.prog.ContributoRicostruzioneErogato

        Call dataListener.AttivaListener()

    End Sub

    Public Sub Registra()

        On Error Resume Next

        ClGlobal.prog.ContributoRicostruzioneRichiesto = chkContributo.Checked
        ' When the box is unchecked, 0 is stored whatever the textbox holds; for example, 500
        ' typed with the box unchecked is saved as 0.
        ClGlobal.prog.ContributoRicostruzioneErogato = IIf(chkContributo.Checked, txtContributo.Value, 0)

        Call dataListener.ResetListener()

    End Sub

    Private Sub chkContributo_CheckedChanged(sender As Object, e As EventArgs) Handles chkContributo.CheckedChanged

        On Error Resume Next

        Me.lblContributo.Enabled = chkContributo.Checked
        Me.txtContributo.Enabled = chkContributo.Checked

    End Sub

End Class
End Namespace
