' Hosts a zone scheduling control: the caller sets guidzona and GuidDiagnosi and calls New_Load to
' pass them on, then the control loads when the form is shown, refreshes on resize and saves on
' closing.
Imports TERMOLOG.Archivi

Public Class frmMotoreOrario_Zone
    Public guidzona As String
    Public GuidDiagnosi As String
    Private Sub initForm()

    End Sub
    Public Sub New_Load()
        On Error Resume Next

        ' Should run before the form is shown, because the Shown handler then runs the control's
        ' own New_Load.
        CtrSchedulingZone1.GuidDiagnosi = GuidDiagnosi
        CtrSchedulingZone1.GuidZona = guidzona
    End Sub


    Private Sub frmMotoreOraio_Zone_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CtrSchedulingZone1.New_Load()
    End Sub

    Private Sub frmMotoreOrario_Zone_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        CtrSchedulingZone1.Salva()

    End Sub

    Private Sub frmMotoreOrario_Zone_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        CtrSchedulingZone1.Aggiorna()
    End Sub

    Private Sub CtrSchedulingZone1_ModificaSerramento(sender As Object, e As EventArgs) Handles CtrSchedulingZone1.ModificaSerramento
        Dim MiaFinestra As New frm_Finestra
    End Sub

    Private Sub CtrSchedulingZone1_Chiudi(sender As Object, e As EventArgs) Handles CtrSchedulingZone1.Chiudi
        ' Closing raises FormClosing, so the control also saves here.
        Me.Close()
    End Sub
End Class
