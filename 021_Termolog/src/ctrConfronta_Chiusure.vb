' A user control that edits a closure-substitution record. Init fills the two combo boxes with
' fixed lists and sets up two numeric text boxes. Changing either combo recomputes DR from the two
' selected indices. New_Load binds a record and shows its values, and Registra writes the control
' values back into it, so New_Load must come first.
Imports TERMOLOG.Archivi

Public Class ctrConfronta_Chiusure
    Private chiusure As Archivi.Certificazione.SostituzioneChiusura

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not Me.DesignMode Then
            Init()

        End If

    End Sub

    Private Sub Init()

        On Error Resume Next


        Me.cmbTipoTapparella.BeginUpdate()

        cmbTipoTapparella.Items.Clear()

        ' Item order matters: Calcola_DR receives the selected index, not the text, and Registra
        ' stores that index.
        With cmbTipoTapparella.Items
            .Add(My.Resources.serr_Alluminio)
            .Add(My.Resources.serr_Legno_e_plastica_senza_schiuma)
            .Add(My.Resources.serr_Legno_e_plastica_con_schiuma)
            .Add(My.Resources.serr_Legno_da_25_a_30_mm)
        End With

        Me.cmbTipoTapparella.EndUpdate()

        Me.cmbTipoTapparella.SelectedIndex = 0

        Me.cmbPermeabilita.BeginUpdate()

        Me.cmbPermeabilita.Items.Clear()

        With Me.cmbPermeabilita.Items
            .Add(My.Resources.serr_Bassa_permeabilità_all_aria)
            .Add(My.Resources.serr_Media_permeabilità_all_aria)
            .Add(My.Resources.serr_Alta_permeabilità_all_aria)
        End With
        Me.cmbPermeabilita.EndUpdate()
        Me.cmbPermeabilita.SelectedIndex = 0

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtFshut, Single.MaxValue, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtDR, Single.MaxValue, 2, 0)


    End Sub

    Private Sub CalcolaDR()

        On Error Resume Next

        Me.txtDR.Value = Archivi.Elementi.Finestra.Calcola_DR(Me.cmbTipoTapparella.SelectedIndex, Me.cmbPermeabilita.SelectedIndex)

    End Sub

    Public Sub New_Load(ByRef chiusureScenario As Archivi.Certificazione.SostituzioneChiusura)

        chiusure = chiusureScenario

        With chiusure
            Me.cmbTipoTapparella.SelectedIndex = .TipoTapparella
            Me.cmbPermeabilita.SelectedIndex = .Permeabilita
            Me.txtFshut.Value = .Fshut
            ' DR is assigned last because setting either SelectedIndex above fires the change
            ' handler, which recomputes txtDR. Assigning it here keeps the saved value instead.
            Me.txtDR.Value = .DR
        End With
    End Sub

    Public Function Controlla() As Boolean

        On Error Resume Next

        Return True

    End Function

    Public Sub Registra()

        On Error Resume Next

        ' This updates the same object passed to New_Load in place.
        With chiusure

            .TipoTapparella = Me.cmbTipoTapparella.SelectedIndex
            .Permeabilita = Me.cmbPermeabilita.SelectedIndex
            .Fshut = Me.txtFshut.Value
            .DR = Me.txtDR.Value

        End With


    End Sub

    ''' <summary>
    ''' Any selection change in either combo overwrites a typed DR with the computed one.
    ''' </summary>
    Private Sub cmbTipoSchermaturaSolare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoTapparella.SelectedIndexChanged, cmbPermeabilita.SelectedIndexChanged

        On Error Resume Next

        Me.CalcolaDR()

    End Sub
End Class
