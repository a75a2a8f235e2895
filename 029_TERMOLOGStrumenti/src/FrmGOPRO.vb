' Form shown when a feature is not enabled, offering to request a personalised quote for it. The
' constructor turns the E_BUNDLE value into the module name that Load puts in the label text.
' Clicking Button2 sends a callback request to the web service, with encrypted email, phone,
' subject, customer code and program name plus a fingerprint. It then shows a thank-you message
' and closes the form.
Imports Abilitazione
Public Class frmGOPRO
    Private nomeModulo As String
    Private chiamante As String = ""
    Public Sub New(ByVal cosa As Abilitazione.E_BUNDLE, ByVal _chiamante As String)
        InitializeComponent()
        Me.Text = My.Resources.Funzione_non_abilitata
        Me.chiamante = _chiamante
        nomeModulo = E_BUNDLE_ToString(cosa)
    End Sub
    Private Sub frmGOPRO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Button2.Text = "Richiedi offerta"
        Me.lblTesto.Text = "Cliccando su 'Richiedi l'offerta' verrai ricontattato" & _
        " e riceverai la tua offerta personalizzata per " & nomeModulo
    End Sub
    Private Sub frmGOPRO_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        On Error Resume Next
        ' Centring is done on Shown, once the form and label have their final widths.
        Me.lblTesto.Left = CInt((Me.Width / 2) - (Me.lblTesto.Width / 2))
    End Sub
    Private Sub AggiungiRichiestaCommerciale()
        On Error Resume Next
        Dim internet As Boolean = True
        Dim st As String = ""
        ' Only when Programma.ConnessoInternet returns True; otherwise the click has no visible
        ' effect and the form stays open.
        If Programma.ConnessoInternet(internet, st) Then
            Dim ws As New it.logical.www2.ServiceLogical
            Dim valoreFingerPrint As String = FingerPrint.Value
            Dim oggetto As String = "Commerciale operativo"
            Dim inCarico As String = CodiceClienteStrong.ToString()
            Call ws.AggiungiRichiama(WebServiceRalvaLin.clWS.Crittografa(EmailCliente), _
                                     WebServiceRalvaLin.clWS.Crittografa(NumeroTelefono), _
                                     WebServiceRalvaLin.clWS.Crittografa(oggetto), _
                                     WebServiceRalvaLin.clWS.Crittografa(inCarico), _
                                     WebServiceRalvaLin.clWS.Crittografa(Programma.NomeProgramma(Me.nomeModulo)), _
                                     valoreFingerPrint)
            MsgBox(Messaggio(True), MsgBoxStyle.Information, "Attenzione")
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        AggiungiRichiestaCommerciale()
    End Sub
    ''' <summary>
    ''' Builds the thank-you text and adapts it to office hours. Commercial requests count as in
    ''' hours Monday to Friday with the hour from 9 to 17, support requests with the hour from 9 to
    ''' 11. For example, Friday at 18:30 gives the "appena riapre" wording. The "{0}" prefix is
    ''' finally replaced with the greeting.
    ''' </summary>
    Private Function Messaggio(ByVal commerciale As Boolean) As String
        On Error Resume Next
        Dim s As String = "{0}"
        Dim cond As Boolean = (Today.DayOfWeek >= DayOfWeek.Monday And Today.DayOfWeek <= DayOfWeek.Friday) And Now.Hour >= 9
        If commerciale Then
            cond = cond And Now.Hour <= 17
            s = s & "ti ricontatteremo "
            If cond Then
                s = s & "al più presto."
            Else
                s = s & "appena riapre l’ufficio RalvaLin."
            End If
        Else
            cond = cond And Now.Hour <= 11
            s = s & "sarai contattato "
            If cond Then
                s = s & "al più presto da un tecnico del Servizio Assistenza."
            Else
                s = s & "da un tecnico appena riapre il Servizio Assistenza RalvaLin."
            End If
        End If
        Return String.Format(s, "Grazie per la tua richiesta, ")
    End Function
End Class
