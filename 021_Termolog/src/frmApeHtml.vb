' Hosts a docked ctrApeHtml control and hands its edited istanzaAPE back to the caller through the
' public field, nonSalvare and DialogResult. On Load the form awaits initwv2, and on Shown it
' picks the model passed to new_load from the aqe flag and the project region. The control's
' chiudiEEsporta event ends the form directly. A close by the user asks for confirmation first,
' and OK cancels that close, awaits leggiJson in salva, then closes again with forzaChiudi set so
' the prompt is skipped.
Imports System.ComponentModel
Public Class frmApeHtml
    Inherits RensaTra.LogicalForm
    Dim WithEvents ctrapehtml1 As ctrApeHtml
    Public istanzaAPE As clApeHtml
    ''' <summary>
    ''' True once istanzaAPE has been copied back from the control.
    ''' </summary>
    Private salvato As Boolean = False
    Private mAQE As Boolean = False
    ''' <summary>
    ''' Set just before each programmatic Close so Closing does not prompt a second time.
    ''' </summary>
    Private forzaChiudi As Boolean = False
    Public nonSalvare As Boolean = True
    Public Sub New(istanzaAPE As clApeHtml, aqe As Boolean, GUID As String)
        MyBase.New()
        InitializeComponent()
        Me.istanzaAPE = istanzaAPE
        mAQE = aqe
        ' Cancel stays the result unless chiudiEEsporta replaces it.
        Me.DialogResult = DialogResult.Cancel
        ctrapehtml1 = New ctrApeHtml
        ctrapehtml1.GUID = GUID
        Me.Controls.Add(ctrapehtml1)
        ctrapehtml1.Dock = DockStyle.Fill
        ctrapehtml1.BringToFront()
    End Sub
    Private Sub frmApeHtml_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If mAQE Then
            If Archivi.ClGlobal.prog.IsEmiliaRomagna Then
                ctrapehtml1.new_load(0, ctrApeHtml.E_QUALEMODELLO.AQE_ER, istanzaAPE)
            Else
                ctrapehtml1.new_load(0, ctrApeHtml.E_QUALEMODELLO.AQE, istanzaAPE)
            End If
        Else
            If Archivi.ClGlobal.prog.IsTrento Then
                ' Only the E_1_1 and E_3 classifications load APE_TRENTO; every other Trento
                ' classification loads APE_TRENTO_NR.
                If Archivi.ClGlobal.prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1 OrElse
                            Archivi.ClGlobal.prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_3 OrElse
                            Archivi.ClGlobal.prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1 Then
                    ctrapehtml1.new_load(0, ctrApeHtml.E_QUALEMODELLO.APE_TRENTO, istanzaAPE)
                Else
                    ctrapehtml1.new_load(0, ctrApeHtml.E_QUALEMODELLO.APE_TRENTO_NR, istanzaAPE)
                End If
            Else
                ctrapehtml1.new_load(0, ctrApeHtml.E_QUALEMODELLO.APE, istanzaAPE)
            End If
        End If

    End Sub

    Private Sub ctrApeHtml_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F6 Then
        End If
    End Sub

    ''' <summary>
    ''' xml True gives DialogResult OK and False gives Yes, so the caller can tell the two exports
    ''' apart.
    ''' </summary>
    Private Sub chiudiEEsporta(xml As Boolean) Handles ctrapehtml1.chiudiEEsporta
        salvato = True
        If xml Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Yes
        End If
        istanzaAPE = ctrapehtml1.istanzaAPE
        nonSalvare = False
        forzaChiudi = True
        Me.Close()

    End Sub

    Private Sub frmApeHtml_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If Not forzaChiudi Then
            Dim msgbox As New RensaTra.Controlli.LogicalMsgBox("Le modifiche verranno salvate anche nel progetto di TERMOLOG", "OK", "ESCI SENZA SALVARE", 0)
            Select Case msgbox.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    nonSalvare = False
                    If Not salvato Then
                        ' The close is cancelled because salva is asynchronous; salva closes the
                        ' form itself once the data has been read.
                        e.Cancel = True
                        salva()
                    End If
                Case Else
                    nonSalvare = True

            End Select
        End If

    End Sub

    Private Sub mostraAnagrafica(ByVal id As Integer, ByRef modificato As Boolean) Handles ctrapehtml1.mostraAnagrafica
        ' Disabling the control blocks input to it while the record is being edited.
        ctrapehtml1.Enabled = False
        Archivi.Anagrafiche.helperPersone.ModificaAnagrafica(id)
        ctrapehtml1.Enabled = True
    End Sub
    Public Async Sub salva()
        ' This must finish before istanzaAPE is copied, or the copy would miss the latest edits.
        Await ctrapehtml1.leggiJson()

        istanzaAPE = ctrapehtml1.istanzaAPE
        salvato = True
        forzaChiudi = True
        Me.Close()

    End Sub

    Private Async Sub frmApeHtml_Load(sender As Object, e As EventArgs) Handles Me.Load
        Await ctrapehtml1.initwv2()
    End Sub
End Class
