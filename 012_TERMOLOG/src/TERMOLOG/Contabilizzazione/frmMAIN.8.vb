' Keeps a count badge on the self-service report buttons up to date through a repeating cycle. The
' ticket timer counts its ticks and, once enough have passed, stops itself and starts the
' background worker. When the worker completes, the count stored in the report button's Tag
' becomes that button's red badge, the ticket button copies it, and the timer starts again. The
' quick-ticket click checks that the program is not a trial, that there is an internet connection
' and that a customer code is known. It then opens the quick tickets and runs the same worker
' refresh.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Moduli

Imports System.Security.AccessControl
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar

Imports TERMOLOG.Archivi

Namespace TERMOLOG.Contabilizzazione
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm


    'Required by the Windows Form Designer

    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted

        On Error Resume Next

        '0228-2020
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            ' The count is read from the button's Tag; a Tag of Nothing converts to 0, and that
            ' clears the badge.
            Dim mBtn As ButtonItem = DizioPulsanti("btnHelp_SelfService_relazione")
            Dim mNTT As Integer = CInt(mBtn.Tag)
            If mNTT > 0 Then
                mBtn.NotificationMarkText = String.Format("{0}", mNTT.ToString)
                mBtn.NotificationMarkColor = Color.Red
                mBtn.NotificationMarkSize = 30
                mBtn.NotificationMarkPosition = eNotificationMarkPosition.TopRight
            Else
                mBtn.NotificationMarkText = ""
            End If

            ' The ticket button takes the report button's text and colour, so both show the same
            ' count, but its badge is drawn smaller.
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazioneTicket") Then
                Dim mBtnTicket As ButtonItem = DizioPulsanti("btnHelp_SelfService_relazioneTicket")
                mBtnTicket.NotificationMarkText = mBtn.NotificationMarkText
                mBtnTicket.NotificationMarkColor = mBtn.NotificationMarkColor
                mBtnTicket.NotificationMarkSize = 20
                mBtnTicket.NotificationMarkPosition = eNotificationMarkPosition.TopRight
            End If

        End If
        '0228-2020

        TimerTicketRapidi.Start()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerTicketRapidi.Tick

        On Error Resume Next

        ' The tick counter refreshes once every cMinutiUpdateTicketRapidi + 1 ticks. With a limit
        ' of 5, starting from 0, ticks one to five raise it to 5 and the sixth tick resets it and
        ' starts the worker.
        If pMinutiPerTicketRapidi < cMinutiUpdateTicketRapidi Then
            pMinutiPerTicketRapidi += 1
            Exit Sub
        End If

        'aggiorno lo stato dei miei ticket
        pMinutiPerTicketRapidi = 0

        ' The timer stays stopped while the worker runs, and the completion handler restarts it,
        ' so the counter does not advance during a refresh.
        TimerTicketRapidi.Stop()

        BackgroundWorker2.RunWorkerAsync()


    End Sub

    Private Sub btnTicketRapido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        On Error Resume Next

        If Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim flagWarning As Boolean = False
        Dim messWarning As String = ""
        If Programma.ConnessoInternet(flagWarning, messWarning) = False Then
            MsgBox("Connessione ad internet mancante", vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        'adesso controllo se posso aprire nuovi ticket (utenze strong)
        If Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        'ok posso aprire il ticket
        TimerTicketRapidi.Stop()
        ' The worker refresh runs after the tickets are opened. Its completion handler restarts
        ' the timer stopped just above.
        Supporto.TicketRapidi()


        'aggiorno 
        BackgroundWorker2.RunWorkerAsync()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
