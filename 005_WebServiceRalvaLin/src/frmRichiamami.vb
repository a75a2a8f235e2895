' Shows a contact dialog for a trial program and turns the user's clicks into callback requests,
' discount coupons, offer requests or opened web pages. The constructor stores the customer data,
' fills placeholders in the designer label texts and shows the panel chosen by E_COME. A nonzero
' CodiceCliente makes the coupon and sales links set RichiestaOfferta and close with OK. A zero
' code sends those links to GeneraCoupon or AggiungiRichiamami instead, and both of these pass
' each field through clWS.Crittografa before calling the ServiceLogical web service. Most routines
' use On Error Resume Next, so a failing statement is skipped rather than raised.
Imports System.Reflection.Assembly

Public Class frmRichiamami
    ''' <summary>
    ''' Picks which panel the constructor shows and whether the title gets the email greeting.
    ''' </summary>
    Public Enum E_COME
        AVVIO
        CHIUSURA
        FINEPROVA
        NONPERMESSA
    End Enum

    ''' <summary>
    ''' Drives both the request text sent to the service and which office-hours rule Messaggio
    ''' applies.
    ''' </summary>
    Private Enum E_TIPO
        Commerciale
        Assistenza
    End Enum

    Private Property Versione As String
    Private Property CodiceCliente As Integer
    Private Property Email As String
    Private Property dataTermineTrial As Date
    Private Property Programma As String
    ''' <summary>
    ''' Set to True only by the offer links when CodiceCliente is nonzero, just before the dialog
    ''' closes with OK, so a reader of the dialog can tell an offer request from a plain close.
    ''' </summary>
    Public RichiestaOfferta As Boolean

    Sub New(come As E_COME, _email As String, _codiceCliente As Integer, _programma As String, _
            _dataTermineTrial As Date, _versione As String, Optional numgiorni As Integer = 0)
        ' Chiamata richiesta da Progettazione Windows Form.        
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().        
        dataTermineTrial = _dataTermineTrial
        Email = _email
        CodiceCliente = _codiceCliente
        Programma = _programma
        Versione = _versione
        ' The designer texts carry composite placeholders: LabelX1 takes the day count as {0} and
        ' the program name as {1}, so numgiorni = 10 puts "10" into {0}.
        LabelX1.Text = String.Format(LabelX1.Text, numgiorni.ToString, getProgramma)
        LabelX10.Text = String.Format(LabelX10.Text, getProgramma)
        LabelX13.Text = String.Format(LabelX13.Text, getProgramma)
        ' With a nonzero code, LabelX7 and LabelX11 get offer wording and the LabelX8/PictureBox7
        ' sales-call link is hidden. With a zero code, the LabelX7/PictureBox5 and
        ' LabelX16/PictureBox9 links are hidden instead.
        If CodiceCliente <> 0 Then
            LabelX7.Text = "Approfitta subito dell'offerta!"
            LabelX11.Text = "Approfitta subito dell'offerta!"
            LabelX8.Visible = False
            PictureBox7.Visible = False
        Else
            LabelX7.Visible = False
            PictureBox5.Visible = False
            LabelX16.Visible = False
            PictureBox9.Visible = False
        End If
        ' Only the matching panel is made visible; AVVIO, FINEPROVA and NONPERMESSA also set a
        ' greeting title that holds a placeholder.
        Select Case come

            Case E_COME.AVVIO
                LabelX1.Text = String.Format(LabelX1.Text, numgiorni.ToString)
                Me.Text = "Ciao {0}"
                PanelInProva.Visible = True
            Case E_COME.CHIUSURA
                PanelChiusura.Visible = True
            Case E_COME.FINEPROVA
                PanelProvaTerminata.Visible = True
                Me.Text = "Ciao {0}"
            Case E_COME.NONPERMESSA
                LabelX15.Text = String.Format(LabelX15.Text, getProgramma)
                PanelProvaNonPermessa.Visible = True
                Me.Text = "Ciao {0}"
        End Select
        ' Fills the email into any title still holding {0}; with CHIUSURA the designer title stays
        ' as it is unless it has the placeholder.
        If Me.Text.Contains("{0}") Then Me.Text = String.Format(Me.Text, _email)
    End Sub

    ''' <summary>
    ''' Builds a coupon code from the trial end date, copies it to the clipboard and asks the web
    ''' service to email it; on success the dialog closes through OK_Button.
    ''' </summary>
    Private Sub GeneraCoupon()
        On Error Resume Next

        Dim CodiceCoupon As String = ""

        Dim DataScadenza, NumeroMese, NumeroGiorno, NumeroAnno As String
        Dim Chiave As Integer = 1138

        DataScadenza = Format(dataTermineTrial, "dd/MM/yyyy") 'data di scadenza della licenza
        If DataScadenza = "" Then Exit Sub 'se non è definita una data di scadenza della licenza
        NumeroAnno = "99"
        ' NumeroMese always ends up as "1199", because NumeroAnno was just set to "99".
        ' NumeroGiorno is the day followed by the month, so 5 March gives "0503", and NumeroAnno
        ' becomes the two-digit year followed by "38".
        NumeroMese = "11" & Strings.Right("00" & NumeroAnno, 2) ' metto un 11 davanti e poi le ultime due cifre del numero inserito
        NumeroGiorno = Format(CDate(DataScadenza), "dd") & Format(CDate(DataScadenza), "MM") ' giorno della data di scadenza
        NumeroAnno = Format(CDate(DataScadenza), "yy") & "38"
        ' Each of the three numeric strings is XORed with Chiave, then left-padded with zeros and
        ' cut to its last four digits, giving four digits, dash, four digits, dash, four digits.
        CodiceCoupon = Strings.Right("0000" & CStr(CLng(CSng(NumeroMese)) Xor Chiave), 4) & "-" & Strings.Right("0000" & CStr(CLng(CSng(NumeroGiorno)) Xor Chiave), 4) & "-" & Strings.Right("0000" & CStr(CLng(CSng(NumeroAnno)) Xor Chiave), 4)

        ' The code reaches the clipboard before the network check, so the user keeps it even when
        ' no network is available or the send fails.
        Clipboard.Clear()
        Clipboard.SetText(CodiceCoupon)

        Dim webservice As New it.logical.www1.ServiceLogical
        AggiungiProxy(webservice)
        ' Without a network nothing is sent and no message is shown.
        If My.Computer.Network.IsAvailable Then
            Dim tel As String = frmNumTelefono.GetTelefono
            If tel = "" Then
                ' An empty phone number is sent as "-" rather than as an empty value.
                tel = "-"
            End If
            If Not webservice.inviaEmailCouponNew(clWS.Crittografa(Email), clWS.Crittografa(tel),
                                            clWS.Crittografa(CodiceCliente.ToString),
                                            clWS.Crittografa(Programma), clWS.Crittografa(CodiceCoupon), Versione) Then
                MsgBox("Si è verificato un problema. Riprova più tardi", MsgBoxStyle.Information, "Attenzione")
            Else
                MsgBox(String.Format("Il tuo codice sconto è stato inviato all'indirizzo {0}", Email), MsgBoxStyle.OkOnly, "Attenzione")
                ' PerformClick runs Button1_Click, which closes the dialog with OK.
                OK_Button.PerformClick()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Asks for a phone number through frmNumTelefono, telling it whether the request is
    ''' commercial, then registers the callback with the web service. TopMost is dropped so the
    ''' child dialog can appear above this form, and it is set again on every exit path.
    ''' </summary>
    Private Sub AggiungiRichiamami(_tipo As E_TIPO)
        On Error Resume Next
        Dim stipo As String = ""
        Select Case _tipo
            Case E_TIPO.Assistenza
                stipo = "Assistenza"
            Case E_TIPO.Commerciale
                stipo = "Commerciale"
        End Select
        Me.TopMost = False
        Dim frminserisci As New frmNumTelefono
        frminserisci.Commerciale = (_tipo = E_TIPO.Commerciale)
        If frminserisci.ShowDialog = DialogResult.OK Then
            Dim webservice As New it.logical.www1.ServiceLogical
            AggiungiProxy(webservice)
            If My.Computer.Network.IsAvailable Then
                Dim fingerprint As String = frmLogin.getFingerPrint
                webservice.AggiungiRichiama(clWS.Crittografa(Email), clWS.Crittografa(frminserisci.NumeroTelefono), _
                                            clWS.Crittografa(stipo), clWS.Crittografa(CodiceCliente.ToString), _
                                            clWS.Crittografa(Programma), fingerprint)
                If fingerprint <> "" Then
                    MsgBox("Si è verificato un problema durante il tentativo di connessione al server." & vbCr & _
                           "Ci scusiamo per il disagio e ti preghiamo di riprovare più tardi." & vbCr & _
                           "Se il problema persiste contattaci scrivendo a staff@sito.example, grazie.", MsgBoxStyle.Information, "Attenzione")
                    Me.TopMost = True
                    Exit Sub
                Else
                    ' The confirmation wording depends on the current time through Messaggio.
                    MsgBox(Messaggio(_tipo = E_TIPO.Commerciale), MsgBoxStyle.OkOnly, "Attenzione")
                End If
            End If
        End If
        Me.TopMost = True
    End Sub


    ''' <summary>
    ''' Chooses a thank-you message by whether the request falls inside the hours for its type: a
    ''' day between RensaTra.Monday and RensaTra.Friday, from hour 9 up to hour 17 for sales and up
    ''' to hour 11 for support, with only the hour compared. A sales request at 17:45 on such a day
    ''' has Hour 17 and gets the prompt-callback text, while at 18:00 it gets the reopening text.
    ''' </summary>
    Private Function Messaggio(commerciale As Boolean) As String
        On Error Resume Next
        Dim mess = String.Empty
        Dim richGest As Boolean
        richGest = (Today.DayOfWeek >= RensaTra.Monday And Today.DayOfWeek <= RensaTra.Friday And Now.Hour >= 9)

        If commerciale Then
            'chiamata commerciale
            richGest = richGest And (Now.Hour <= 17)
            If richGest Then
                'siamo in orario d'ufficio
                mess = "{0}ti ricontatteremo al più presto."
            Else
                mess = "{0}ti ricontatteremo appena riapre l’ufficio RalvaLin."
            End If
        Else
            'chiamata assistenza
            richGest = richGest And (Now.Hour <= 11)
            If richGest Then
                'siamo in orario d'ufficio
                mess = "{0}sarai contattato al più presto da un tecnico del Servizio Assistenza."
            Else
                mess = "{0}sarai contattato da un tecnico appena riapre il Servizio Assistenza RalvaLin."
            End If
        End If
        ' Every template starts with {0}, so all four messages get the same thank-you prefix.
        Return String.Format(mess, "Grazie per la tua richiesta, ")
    End Function

    Private Sub avviatutorial()
        On Error Resume Next
        Dim url = "https://www.sito.example/supporton.aspx?prog={0}"
        ' The first of four keywords found in Programma, ignoring case, picks the page parameter;
        ' if none matches, the first keyword is used. getProgramma checks the same keywords in the
        ' same order with the same default.
        If Programma.ToLower.Contains("termolog") Then
            url = String.Format(url, "termolog")
        ElseIf Programma.ToLower.Contains("travilog") Then
            url = String.Format(url, "travilog")
        ElseIf Programma.ToLower.Contains("schedulog") Then
            url = String.Format(url, "schedulog")
        ElseIf Programma.ToLower.Contains("acustilog") Then
            url = String.Format(url, "acustilog")
        Else
            url = String.Format(url, "termolog")
        End If
        ' Process.Start with a URL opens it in the system's default handler.
        Process.Start(url)
    End Sub

    Private Sub codicesconto()
        GeneraCoupon()
    End Sub

    Private Sub webinar()
        On Error Resume Next
        Process.Start("https://www.sito.example/corsi-gratuiti")
    End Sub

    ''' <summary>
    ''' Returns the upper-case program name used by the label placeholders in the constructor.
    ''' </summary>
    Public Function getProgramma() As String
        On Error Resume Next
        If Programma.ToLower.Contains("termolog") Then
            Return "TERMOLOG"
        ElseIf Programma.ToLower.Contains("travilog") Then
            Return "TRAVILOG"
        ElseIf Programma.ToLower.Contains("schedulog") Then
            Return "SCHEDULOG"
        ElseIf Programma.ToLower.Contains("acustilog") Then
            Return "ACUSTILOG"
        Else
            Return "TERMOLOG"
        End If
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LabelX5_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click, LabelX5.Click
        'assistenza telefono
        AggiungiRichiamami(E_TIPO.Assistenza)
    End Sub

    Private Sub LabelX8_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click, LabelX8.Click
        'commerciale telefono
        AggiungiRichiamami(E_TIPO.Commerciale)
    End Sub

    ''' <summary>
    ''' With a known customer, this link records an offer request and closes, as LabelX7, LabelX14
    ''' and LabelX16 also do; otherwise it starts a sales callback.
    ''' </summary>
    Private Sub LabelX11_Click(sender As Object, e As EventArgs) Handles LabelX11.Click, PictureBox6.Click
        'commerciale telefono
        If CodiceCliente <> 0 Then
            RichiestaOfferta = True
            OK_Button.PerformClick()
        Else
            AggiungiRichiamami(E_TIPO.Commerciale)
        End If
    End Sub

    Private Sub LabelX6_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click, LabelX6.Click
        avviatutorial()
    End Sub

    ''' <summary>
    ''' A zero customer code leads to the coupon instead of an offer request.
    ''' </summary>
    Private Sub LabelX7_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click, LabelX7.Click
        If CodiceCliente <> 0 Then
            RichiestaOfferta = True
            OK_Button.PerformClick()
        Else
            codicesconto()
        End If
    End Sub

    Private Sub LabelX3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click, LabelX3.Click
        webinar()
    End Sub

    Private Sub LabelX4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click, LabelX4.Click
        webinar()
    End Sub

    Private Sub LabelX14_Click(sender As Object, e As EventArgs) Handles LabelX14.Click
        'commerciale telefono
        If CodiceCliente <> 0 Then
            RichiestaOfferta = True
            OK_Button.PerformClick()
        Else
            AggiungiRichiamami(E_TIPO.Commerciale)
        End If
    End Sub

    Private Sub LabelX16_Click(sender As Object, e As EventArgs) Handles LabelX16.Click
        If CodiceCliente <> 0 Then
            RichiestaOfferta = True
            OK_Button.PerformClick()
        Else
            codicesconto()
        End If
    End Sub

    ''' <summary>
    ''' Every OK_Button.PerformClick ends here, so the dialog closes with OK whichever path
    ''' triggered it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
