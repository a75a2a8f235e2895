' Dialog that collects report choices from three checkboxes and a two-item combo, then passes them
' to clXLS_CarichiEstivi, built from ClGlobal data, and runs Stampa. The constructor fills the
' combo, OK validates and prints, and Cancel closes with a Cancel result.
Imports TERMOLOG.Archivi

Public Class frmStampa_CarichiEstivi

    Dim GUID_EI As String = "" 'GUID per individuazione tabelle temporanee Access

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim ok As Boolean
        ' At least one checkbox must be ticked; otherwise a message is shown and the dialog stays
        ' open.
        ok = Me.chkStampa_CaricoTermicoGiornoOra.Checked Or Me.chkStampa_CaricoTermicoMax.Checked Or Me.chkStampa_Input.Checked
        If ok = False Then
            MsgBox(My.Resources.Non_hai_selezionato_alcun_elem, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If

        ' The form is hidden before printing, so it is off screen while Stampa runs with
        ' mostraStato set.
        Me.Hide()
        Dim Stampa_CarichiEstivi As New clXLS_CarichiEstivi(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)

        With Stampa_CarichiEstivi
            .boolStampa_Input = Me.chkStampa_Input.Checked
            .boolStampa_CaricoTermicoMax = Me.chkStampa_CaricoTermicoMax.Checked
            .boolStampa_CaricoTermicoGiornoOra = Me.chkStampa_CaricoTermicoGiornoOra.Checked
            .mostraStato = True
            ' Index 0 is "con accumulo", so picking "senza accumulo" (index 1) passes False.
            .Stampa(cmbConSenza.SelectedIndex = 0, True)
        End With
        Stampa_CarichiEstivi = Nothing

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub CaricaCombo()
        On Error Resume Next
        Me.cmbConSenza.Items.Clear()
        Me.cmbConSenza.Items.Add("con accumulo")
        Me.cmbConSenza.Items.Add("senza accumulo")
        ' Preselecting the first item means OK without touching the combo passes True.
        Me.cmbConSenza.SelectedIndex = 0
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CaricaCombo()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Unlike OK, this path does not call Dispose.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
