''' <summary>
''' Collects a support ticket through three steps (description, topics and links) and sends it to
''' the remote ticket service. The steps share one screen area, and pStato tracks which step is
''' shown. Forward validates the current step before advancing; Back does not validate. Load closes
''' the form when the service is not accepting tickets. Shown requires the ticket terms to be
''' accepted. OK calls Registra, which saves name, phone and email to nf for prefilling next time,
''' sends the ticket and registers the send code. Callers then read IDTicket and FileRichiesto.
''' </summary>
Public Class frmTicketNew
    ''' <summary>
    ''' Contact cache file, written by Registra as "name|phone|email|" and read back by InitForm to
    ''' prefill the fields.
    ''' </summary>
    Dim nf As String = IO.Path.Combine(Programma.Folder_INI, "ticket.txt")
    ''' <summary>
    ''' The values are 0, 1 and 2 in step order, and btnIndietro_Click moves between steps by adding
    ''' or subtracting 1.
    ''' </summary>
    Private Enum E_STATO
        descrizione
        keywords
        link
    End Enum
    Private pStato As E_STATO = E_STATO.descrizione
    Private oldTicket_desc As String = ""
    Private oldTicket_guid As String = ""
    Private oldTicket_keyw As String = ""
    Private oldTicket_file As String = ""

    ''' <summary>
    ''' Set to True by edits to the contact fields, send code, description or chkArchivi, so Cancel
    ''' can ask before discarding.
    ''' </summary>
    Public Property Modificato As Boolean

    ''' <summary>
    ''' Keeps -1 until Registra stores the id returned by insertTicket.
    ''' </summary>
    Private _idTicket As Integer = -1
    Public ReadOnly Property IDTicket() As Integer
        Get
            Return _idTicket
        End Get
    End Property

    Private _fileRichiesto As Boolean = False
    Public ReadOnly Property FileRichiesto() As Boolean
        Get
            Return _fileRichiesto
        End Get
    End Property

    ''' <summary>
    ''' Supplied by the caller and passed unchanged to insertTicket; Note is also placed at the head
    ''' of TestoCompleto's body.
    ''' </summary>
    Public Property Modulo As String
    Public Property Note As String

    ''' <summary>
    ''' Builds a plain-text summary: today's long date, the name, and the customer code, phone and
    ''' email in parentheses, then two line breaks. Next come Note and the keywords with no
    ''' separator between them, then two more line breaks and the description. For example, Note "X"
    ''' and topics "CALCOLO;IFC" produce the single line "XCALCOLO;IFC".
    ''' </summary>
    Public ReadOnly Property TestoCompleto As String
        Get
            Dim builder As New System.Text.StringBuilder
            builder.Append(System.DateTime.Now.ToLongDateString())
            builder.Append(" - ")
            builder.Append(Nome)
            builder.Append(String.Format(" (codice cliente: {0}, tel: {1}, email: {2}) ", txt_CodiceCliente.Text, Telefono, Email))
            builder.AppendLine()
            builder.AppendLine()
            builder.Append(Note)
            builder.AppendLine(keywords)
            builder.AppendLine()
            builder.AppendLine()
            builder.Append(descrizione)

            Return builder.ToString

        End Get
    End Property
    Public Property descrizione As String
        Get
            Return txt_descrizione.Text
        End Get
        Set(value As String)
            txt_descrizione.Text = value
        End Set
    End Property
    Public Property Nome As String
        Get
            Return txt_nome.Text
        End Get
        Set(value As String)
            txt_nome.Text = value
        End Set
    End Property
    Public Property Telefono As String
        Get
            Return txt_telefono.Text
        End Get
        Set(value As String)
            txt_telefono.Text = value
        End Set
    End Property
    Public Property Email As String
        Get
            Return txt_email.Text
        End Get
        Set(value As String)
            txt_email.Text = value
        End Set
    End Property

    Public Property Archivi() As Boolean
        Get
            Return chkArchivi.Checked
        End Get
        Set(value As Boolean)
            chkArchivi.Checked = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione alla chiamata InitializeComponent().
        InitForm()

    End Sub

    ''' <summary>
    ''' Runs after Load, so the form is already laid out when the topics panel is placed over the
    ''' description panel. The two step panels then occupy the same rectangle, and only one is made
    ''' visible at a time.
    ''' </summary>
    Private Sub frmTicketNew_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown

        On Error Resume Next
        Application.DoEvents()
        PanelArgomenti.Location = TableLayoutPanelDescrizione.Location
        PanelArgomenti.Size = TableLayoutPanelDescrizione.Size

        ' With the check enabled, the terms dialog appears only if the acceptance marker is not
        ' already stored; refusal closes the form.
        If Not Ticket_TerminiECondizioni(True) Then
            Me.Close()
        Else
            Dim f As String = System.IO.Path.Combine(Programma.Folder_INI, "avvisoticket.txt")
            ' The presence of avvisoticket.txt marks the introductory notice as already shown, so
            ' it appears only on the first use.
            If Not IO.File.Exists(f) Then
                MsgBox(My.Resources.Questa_funzione_ti_permette_di, vbInformation, My.Resources.ATTENZIONE0)
                System.IO.File.WriteAllText(f, "1")
            End If

            Dim C1 As Boolean = False
            Dim URL As String = ""
            ' A missing connection only triggers a warning; the form stays open, but sending will
            ' later fail in Registra.
            If Not Programma.ConnessoInternet(C1, URL) Then
                MsgBox(My.Resources.E_necessaria_una_connessione_a, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If

            If Abilitazione.CodiceClienteStrong = 0 Then
                MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", vbInformation, My.Resources.Attenzione)
            End If
            ' Each later Focus call overrides the earlier ones, so the caret lands on the last
            ' empty field in the order name, phone, email, description.
            If txt_nome.Text = "" Then txt_nome.Focus()
            If txt_telefono.Text = "" Then txt_telefono.Focus()
            If txt_email.Text = "" Then txt_email.Focus()
            If txt_descrizione.Text = "" Then txt_descrizione.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens an FAQ page whose id comes from the Tag of the clicked label, handing the URL to the
    ''' default shell handler.
    ''' </summary>
    Private Sub CliccaLink(ByVal sender As System.Object, ByVal e As System.EventArgs)

        On Error Resume Next
        Dim lb As DevComponents.DotNetBar.LabelX = sender
        Dim Url As String = String.Format("https:\\www.studioesempio.example\faq.aspx?faq={0}", lb.Tag.ToString)
        Process.Start(Url)

    End Sub

    ''' <summary>
    ''' Each of these link labels stores its full target URL in Tag, and one shared handler opens
    ''' whichever label was clicked.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked, LinkLabel3.LinkClicked, LinkLabel4.LinkClicked, LinkLabel5.LinkClicked, LinkLabel6.LinkClicked, LinkLabel7.LinkClicked, LinkLabel8.LinkClicked, LinkLabel9.LinkClicked, LinkLabel10.LinkClicked, LinkLabel11.LinkClicked

        On Error Resume Next
        Dim link As LinkLabel = sender
        Dim URL As String = link.Tag
        Process.Start(URL)
    End Sub

    Private Sub txt_nome_TextChanged(sender As Object, e As EventArgs) Handles txt_nome.TextChanged, txt_telefono.TextChanged, txt_email.TextChanged, txtCodiceInvio.TextChanged
        Modificato = True
    End Sub

    Private Sub chkArchivi_CheckedChanged(sender As Object, e As EventArgs) Handles chkArchivi.CheckedChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Handles both navigation buttons. It first applies the Forward checks for the current step,
    ''' and any failing check exits before the step changes. It then moves one step and shows the
    ''' matching panel and caption.
    ''' </summary>
    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnIndietro.Click
        On Error Resume Next

        Select Case pStato
            Case E_STATO.descrizione
                If sender Is btnAvanti Then
                    ' Send code checks run first, beginning with the local TestTkn test against
                    ' the customer code and before any server call. The phone number must be
                    ' longer than 6 characters, and the description must have at least 60
                    ' characters. The server check in TokenValido comes last, so it is reached
                    ' only when all the local checks pass.
                    If txtCodiceInvio.Text = "" Then
                        MsgBox("Il codice di invio è necessario ed è fornito dall'Assistenza Tecnica la quale valuta se l'invio del file è necessario. Puoi contattare l'Assistenza scrivendo un ticket rapido ed esponendo il tuo quesito. ", vbInformation, My.Resources.Attenzione)
                        txtCodiceInvio.Focus()
                        Exit Sub
                    End If
                    If Not Programma.TestTkn(txtCodiceInvio.Text, Abilitazione.CodiceClienteStrong()) Then
                        MsgBox("Il codice di invio non è corretto. Controlla di averlo digitato correttamente", vbInformation, My.Resources.Attenzione)
                        txtCodiceInvio.Focus()
                        Exit Sub
                    End If
                    If txt_nome.Text = "" Then
                        MsgBox("Il nome è necessario", vbInformation, My.Resources.Attenzione)
                        txt_nome.Focus()
                        Exit Sub
                    End If
                    If txt_telefono.Text = "" OrElse txt_telefono.TextLength <= 6 Then
                        MsgBox("Il telefono è necessario", vbInformation, My.Resources.Attenzione)
                        txt_telefono.Focus()
                        Exit Sub
                    End If
                    If txt_email.Text = "" OrElse Programma.VerificaEmail(txt_email.Text) Then
                        MsgBox("Indirizzo email è necessario", vbInformation, My.Resources.Attenzione)
                        txt_email.Focus()
                        Exit Sub
                    End If
                    If txt_descrizione.Text = "" OrElse txt_descrizione.TextLength < 60 Then
                        MsgBox("Per favore inserisci una descrizione più accurata del tuo problema per aiutarci a trovare una soluzione", vbInformation, My.Resources.Attenzione)
                        txt_descrizione.Focus()
                        Exit Sub
                    End If

                    If Not TokenValido() Then
                        txtCodiceInvio.Focus()
                        Exit Sub
                    End If
                End If
            Case E_STATO.keywords
                If sender Is btnAvanti Then
                    ' Between one and three topics must be ticked; HaCheck recounts the boxes for
                    ' each bound.
                    If HaCheck() = 0 Then
                        MsgBox("Per favore seleziona almeno una categoria per aiutarci a trovare una soluzione", vbInformation, My.Resources.Attenzione)
                        txt_email.Focus()
                        Exit Sub
                    End If
                    If HaCheck() > 3 Then
                        MsgBox("Per favore seleziona al massimo tre argomenti", vbInformation, My.Resources.Attenzione)
                        txt_email.Focus()
                        Exit Sub
                    End If

                End If
            Case E_STATO.link


        End Select

        If sender Is btnIndietro Then
            ' The Enabled settings just below disable Back on the first step and Forward on the
            ' last, which keeps later clicks within the three enum values.
            pStato -= 1
        Else
            pStato += 1
        End If

        btnIndietro.Enabled = (pStato <> E_STATO.descrizione)
        btnAvanti.Enabled = (pStato <> E_STATO.link)

        Dim Indietro, Avanti As Boolean

        Indietro = (sender Is btnIndietro)
        Avanti = Not Indietro

        ' All three panels are hidden first, so exactly one is visible after the Select below.
        TableLayoutPanelDescrizione.Visible = False
        PanelArgomenti.Visible = False
        PanelLink.Visible = False

        Select Case pStato
            Case E_STATO.descrizione
                Label7.Text = "Descrivi il tuo problema il più accuratamente possibile per aiutarci a trovare una soluzione"
                TableLayoutPanelDescrizione.Visible = True

            Case E_STATO.keywords
                Label7.Text = "Aiutaci a risponderti più velocemente, selezionando fino a tre argomenti tra quelli che vedi in elenco"
                PanelArgomenti.Visible = True

            Case E_STATO.link
                Label7.Text = "Alcuni link interessanti"

                PanelLink.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' The dialog closes with OK only when Registra reports success; otherwise it stays open so the
    ''' user can retry.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If Not Registra() Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        ' Closing without changes needs no confirmation; answering No keeps the form open with its
        ' contents.
        If Modificato Then
            If MsgBox("Vuoi abbandonare le modifiche?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txt_descrizione_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt_descrizione.TextChanged
        On Error Resume Next

        ' Counts down from a 2000-character budget; for example, 150 typed characters give 1850,
        ' and text longer than 2000 characters shows a negative number.
        Dim i As Integer = 2000 - txt_descrizione.TextLength
        Label6.Text = String.Format("Hai ancora {0} caratteri a disposizione per descrivere il problema", i.ToString)
        Modificato = True
    End Sub


    ''' <summary>
    ''' Fills the customer code, prefills the contacts and attaches a tooltip to each topic
    ''' checkbox.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        PanelSuggerimenti.Visible = False


        txt_CodiceCliente.Text = Abilitazione.CodiceClienteStrong()
        ' The cached file wins over the licence data. Because Registra writes a trailing "|",
        ' splitting gives four parts, and only the first three are used. On Error Resume Next lets
        ' initialisation go on if the file has fewer parts.
        If IO.File.Exists(nf) Then
            Dim fields() As String = System.IO.File.ReadAllText(nf).Split("|")
            txt_nome.Text = fields(0)
            txt_telefono.Text = fields(1)
            txt_email.Text = fields(2)
        Else
            ' In the trial case only the email is taken from the licence, so name and phone stay
            ' empty.
            If Programma.IsProva Then
                txt_email.Text = Abilitazione.EmailCliente()
            Else
                txt_nome.Text = Abilitazione.IntestatarioNomeCliente
                txt_telefono.Text = Abilitazione.NumeroTelefono
                txt_email.Text = Abilitazione.EmailCliente()

            End If

        End If
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkArchivio, "ARCHIVI", "Hai qualche dubbio sull'uso degli archivi? Ad esempio, dubbi sulla creazione, modifica e verifica delle stratigrafie, oppure sulla definizione degli elementi disperdenti, oppure sulla gestione degli archivi", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkCalcolo, "CALCOLO", "Hai dubbi sulle Norme o sui Metodi di calcolo? Oppure, non riesci a capire la causa di un errore riportato dal motore di calcolo?", My.Resources.info_161)

        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkCatasto, "CATASTO", "Seleziona questo argomento se hai qualche difficoltà durante il deposito di un APE in un catasto Regionale. Oppure se hai qualche dubbio di compilazione che non riesci a risolvere da solo", My.Resources.info_161)


        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkCENED, "CENED", "Questo argomento riguarda i dubbi sulla DGR Lombarda, oppure sugli errori di calcolo o sulle procedure di deposito", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkConfronta, "INTERVENTI MIGLIORATIVI", "Hai qualche dubbio su come impostare un intervento migliorativo? Oppure non riesci ad interpretare i risultati o eventuali errori di calcolo", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkCrash, "CRASH", "Il programma si è chiuso da solo, oppure si blocca in determinati contesti", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkDXF, "DXF-DWG-PDF", "Devi importare un file di un disegno ma stai incontrando delle difficoltà che ti impediscono di ottenere il risultato che ti aspetti", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkIFC, "IFC", "Devi importare un file di un disegno in formato IFC ma stai incontrando delle difficoltà che ti impediscono di ottenere il risultato che ti aspetti", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkIG, "INPUT GRAFICO", "Devi disegnare una copertura e hai qualche difficoltà? Devi disegnare un edificio con caratteristiche particolari? Vuoi capire come si disegnano due pareti sovrapposte?", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkImpianti, "CONFIGURAZIONI DI IMPIANTO", "Hai qualche dubbio sulla modellazione dell'impianto di un edificio?", My.Resources.info_161)

        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkNorma, "NORMATIVA", "Dubbi sull'intepretazione della normativa di calcolo?", My.Resources.info_161)


        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkPDC, "POMPE DI CALORE", "Difficoltà di reperimento dei dati delle pompe di calore, oppure l'intepretazione delle prestazioni calcolate.", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkPonti, "PONTI TERMICI", "Non sai come modellare un ponte termico, oppure come si devono disegnare o verificare.", My.Resources.info_161)

        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkRisultati, "RISULTATI", "Non riesci a trovare o comprendere l'origine di un risultato di calcolo, oppure vuoi capire di più.", My.Resources.info_161)

        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkSetup, "INSTALLAZIONE", "Hai difficoltà di installazione del programma, oppure vuoi spostare il programma su un altro computer.", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkStampa, "STAMPA", "Hai qualche difficoltà che riguarda la stampa di un'APE, di una legge 10 o di un altro documento.", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkSuperBonus, "SUPERBONUS", "Hai qualche difficoltà in merito all'uso del SUPERBONUS 110.", My.Resources.info_161)

        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkTerreno, "TERRENO", "Hai qualche dubbio sulla modellazione dei pavimenti sul terreno.", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkVentilazione, "VENTILAZIONE", "Hai qualche dubbio sulla modellazione di impianti di ventilazione.", My.Resources.info_161)

        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkVerifica, "VERIFICA", "Hai qualche dubbio sull'esito delle verifiche o sulle modalità usate dal programma.", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkXML, "APE XML", "Hai qualche dubbio sull'APE in formato XML generato dal programma.", My.Resources.info_161)
        Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkAltro, "ALTRO", "Argomento diverso da quello in elenco", My.Resources.info_161)

    End Sub
    ''' <summary>
    ''' The contacts are cached before sending, so they are kept even if the send fails. The
    ''' description gets a cancellation note when chkAnnulla is ticked, and the ticket is sent with
    ''' the joined topic tags. A positive id means success, after which the customer code and send
    ''' code are registered, both passed through Crittografa. Any other id shows an error and
    ''' returns False.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        ' The old file is deleted first, so the new contents fully replace it.
        If IO.File.Exists(nf) Then IO.File.Delete(nf)

        Dim builder As New System.Text.StringBuilder
        builder.Append(txt_nome.Text)
        builder.Append("|")
        builder.Append(txt_telefono.Text)
        builder.Append("|")
        builder.Append(txt_email.Text)
        builder.Append("|")
        System.IO.File.WriteAllText(nf, builder.ToString)

        Dim key As String = keywords()

        Dim w4 As New it.logical.www4.Service1
        Dim t As String = descrizione
        If chkAnnulla.Checked Then
            t = t & vbNewLine & vbNewLine & "Questo ticket ANNULLA il precedente"
        End If
        ' If this call throws, On Error Resume Next skips the assignment, so _idTicket keeps its
        ' earlier value; -1 on a first attempt leads to the failure branch.
        _idTicket = w4.insertTicket(True, Nome, Email, txt_CodiceCliente.Text, Telefono, t, "TERMOLOG", "", "", key, Modulo, Note)
        If _idTicket > 0 Then
            w4.setToken(WebServiceRalvaLin.clWS.Crittografa(txt_CodiceCliente.Text), WebServiceRalvaLin.clWS.Crittografa(txtCodiceInvio.Text))
        Else
            Me.Cursor = Cursors.Arrow
            MsgBox("Non è stato possibile inviare il ticket. Riprova più tardi", vbInformation, My.Resources.Attenzione)
            Return False
        End If

        ' FileRichiesto and the True result are set only when a positive ticket id came back.
        _fileRichiesto = True

        Me.Cursor = Cursors.Arrow

        Return True
    End Function
    ''' <summary>
    ''' Asks the service whether the send code is valid for this customer, with both values passed
    ''' through Crittografa. The two ByRef flags say why a code was refused, and each set flag shows
    ''' its own message. If the call throws, risp keeps its default False, so the step is blocked
    ''' with no message.
    ''' </summary>
    Private Function TokenValido() As Boolean
        On Error Resume Next
        Dim w4 As New it.logical.www4.Service1
        Dim giaUsato, nonAutorizzato As Boolean
        Dim risp As Boolean = w4.testaToken(WebServiceRalvaLin.clWS.Crittografa(txt_CodiceCliente.Text), WebServiceRalvaLin.clWS.Crittografa(txtCodiceInvio.Text), giaUsato, nonAutorizzato)
        If Not risp Then
            If giaUsato Then MsgBox("Il codice di invio mi risulta già utilizzato.", vbInformation, My.Resources.Attenzione)
            If nonAutorizzato Then MsgBox("Il codice di invio non è stato autorizzato dall'Assistenza Tecnica.", vbInformation, My.Resources.Attenzione)
        End If
        Return risp
    End Function
    ''' <summary>
    ''' Joins the Tag of each ticked checkbox that sits directly in PanelArgomenti, in Controls
    ''' order, separated by ";". For example, ticked boxes tagged "CALCOLO" and "IFC" give
    ''' "CALCOLO;IFC", and no ticks give "".
    ''' </summary>
    Private Function keywords() As String
        On Error Resume Next

        Dim k As String = ""

        Dim chk As CheckBox

        For Each ctl As Control In PanelArgomenti.Controls
            If TypeOf ctl Is CheckBox Then
                chk = ctl
                If chk.Checked Then
                    k &= ctl.Tag.ToString & ";"
                End If
            End If
        Next

        ' Removes the single trailing separator left by the loop; an empty result is returned
        ' unchanged.
        If k.EndsWith(";") Then k = k.Substring(0, k.Length - 1)

        Return k
    End Function
    ''' <summary>
    ''' Counts the ticked checkboxes directly inside PanelArgomenti, using the same scope as
    ''' keywords, so the 1 to 3 limit matches the tags actually sent.
    ''' </summary>
    Private Function HaCheck() As Integer

        On Error Resume Next

        Dim j As Integer
        Dim chk As CheckBox

        For Each ctl As Control In PanelArgomenti.Controls
            If TypeOf ctl Is CheckBox Then
                chk = ctl
                If chk.Checked Then
                    j += 1
                End If
            End If
        Next

        Return j

    End Function

    ''' <summary>
    ''' With eseguicontrollo True, it returns True at once when the stored file holds "1" or
    ''' contains "accettate" in any case. Otherwise it shows the terms dialog and rereads the same
    ''' file afterwards, so acceptance counts only if the marker is there then. With False, the
    ''' dialog is always shown and True is returned.
    ''' </summary>
    Public Shared Function Ticket_TerminiECondizioni(eseguicontrollo As Boolean) As Boolean
        On Error Resume Next

        Dim nf As String = IO.Path.Combine(Programma.Folder_My(True), "TerminiECondizioniTicket.txt")

        If eseguicontrollo Then
            If IO.File.Exists(nf) Then
                Dim t As String = IO.File.ReadAllText(nf)
                If t = "1" Or t.ToLower.Contains("accettate") Then
                    Return True
                End If
            End If

        End If

        Dim dlg As New frmTicket_TerminiECondizioni
        dlg.EseguiControllo = eseguicontrollo
        dlg.ShowDialog()

        If eseguicontrollo Then
            If IO.File.Exists(nf) Then
                Dim t As String = IO.File.ReadAllText(nf)
                If t = "1" Or t.ToLower.Contains("accettate") Then
                    Return True
                End If
            End If
            Return False
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' Asks the service whether tickets are accepted now. If not, it reports the closure reason and
    ''' the reopening date from the ByRef values, opens the support page, and closes with Cancel.
    ''' </summary>
    Private Sub frmTicketNew_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        Dim w4 As New it.logical.www4.Service1
        Dim t As DateTime
        Dim giorno As String = ""
        If Not w4.getTicketAllowed(t, giorno) Then
            MsgBox(String.Format("Il servizio di Assistenza Tecnica è chiuso {0}. Potrai inviare il ticket a partire da {1}", giorno, t.ToLongDateString), vbInformation, My.Resources.Attenzione)
            Process.Start("https://www.studioesempio.example/servizio-di-assistenza-tecnica")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Repeats the send code explanation shown when Forward is pressed with the send code empty.
    ''' </summary>
    Private Sub LinkLabel12_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
        MsgBox("Il codice di invio è necessario ed è fornito dall'Assistenza Tecnica la quale valuta se l'invio del file è necessario. Puoi contattare l'Assistenza scrivendo un ticket rapido ed esponendo il tuo quesito. ", vbInformation, My.Resources.Attenzione)
    End Sub
End Class
