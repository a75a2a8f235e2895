' Runs a login and trial-licence dialog shared by several desktop programs. SettaProgramma chooses
' which program the form serves; that choice sets the program name sent to the web service, the
' version text and the documents folder used for local marker files. The constructor and
' CaricaLoginDaFile restore saved credentials from a file in the user's Documents folder.
' TentaLogIn is reached from the OK button, or is called directly by a host with Esterno set. It
' saves the credentials, collects email, password, machine fingerprint and update version through
' RecuperaDatiUtente, and then walks a chain of ServiceLogical calls. Each outcome may open
' frmRichiamami in the matching mode and copy back its RichiestaOfferta. SettaProgramma should run
' before TentaLogIn or ChiudiProva, because programmaSettato and programma feed every service
' call.
Imports System.IO

Public Class frmLogin

    ''' <summary>
    ''' TentaLogIn reads this flag to decide whether to show the resend-email prompt, but it reports
    ''' a shown prompt only through its ByRef HoAvvisato argument; this field changes only if a
    ''' caller assigns it.
    ''' </summary>
    Public HoAvvis As Boolean = False

    ''' <summary>
    ''' Copied from frmRichiamami.RichiestaOfferta after every dialog TentaLogIn or ChiudiProva
    ''' opens, so it reflects the most recent one.
    ''' </summary>
    Public Property RichiestaOfferta As Boolean

    ''' <summary>
    ''' Shown with OK/Cancel when the account exists for this program but its email is not yet
    ''' confirmed; OK triggers inviaEmail_AttivazioneProva.
    ''' </summary>
    Private Property stringaLunga As String = "Ti è appena stata spedita un’e-mail con le istruzioni per attivare la prova. Segui le istruzioni per avere tutte le funzioni del software attive. Se non attivi la prova il programma si avvierà in modalità dimostrativa e molte funzioni saranno disabilitate." & vbCrLf & "Premi OK per ricevere nuovamente l’e-mail, Annulla per chiudere."

    Private Property pEmail As String
    Public Property EmailUtente() As String
        Get
            Return pEmail
        End Get
        Set(ByVal value As String)
            pEmail = value
        End Set
    End Property

    Private Property pPassword As String
    Public Property Password() As String
        Get
            Return pPassword
        End Get
        Set(ByVal value As String)
            pPassword = value
        End Set
    End Property

    ''' <summary>
    ''' Members from the first through the fourteenth take values 0 to 13. Termolog,
    ''' Termolog_Impianti and TERMOLOG_v9_contabilizzazione are aliases that equal existing members,
    ''' so they fall into those members' Case arms everywhere. CANNE_FUMARIE and
    ''' TERMOLOG_CANNE_FUMARIE get 14 and 15, and FronteDiStato is pinned to 16.
    ''' </summary>
    Enum _QualeProgramma
        _TERMOLOG_EPIX9
        _TRAVILOG_TITANIUM_6
        _ACUSTILOG2
        _TERMOLOG_EPIX10
        _SCHEDULOG_3
        _TERMOLOG_EPIX10_1
        _ACUSTILOG2_1
        _TERMOLOG_EPIX11_1
        _IFCVIEWER_2020_1
        _TRAVILOG_TITANIUM_7
        _TERMOLOG_EPIX12_1
        _TERMOLOG_EPIX13_1
        _TRAVILOG_TITANIUM_8
        _TERMOLOG_EPIX15_1
        Termolog = _TERMOLOG_EPIX15_1
        CANNE_FUMARIE
        TERMOLOG_CANNE_FUMARIE
        ' the plant program logs in as TERMOLOG
        Termolog_Impianti = _TERMOLOG_EPIX15_1
        ' the heat-accounting program (v9) logs in as TERMOLOG EpiX 9
        TERMOLOG_v9_contabilizzazione = _TERMOLOG_EPIX9
        ' named by the thermal-bridge program when it closes a trial
        FronteDiStato = 16
    End Enum

    ''' <summary>
    ''' These defaults describe the newest versioned member, so a form used without SettaProgramma
    ''' still sends a program name to the service.
    ''' </summary>
    Private Property programmaSettato As _QualeProgramma = _QualeProgramma._TERMOLOG_EPIX15_1
    Private Property programma As String = "TERMOLOG EPIX 15.1"
    Private Property moduli As String = ""
    Private Property VersioneProgramma As String = "2024"
    ''' <summary>
    ''' Full path of the saved-login file under Documents\My Delta Programmi, fixed in the
    ''' constructor and read or written by CaricaLoginDaFile and TentaLogIn.
    ''' </summary>
    Private Property pathTxt As String
    Private Property EMail As String
    Private Property Pw As String
    ''' <summary>
    ''' Machine fingerprint from getFingerPrint; the service compares it with the one registered for
    ''' the account.
    ''' </summary>
    Private Property Seriale As String
    ''' <summary>
    ''' Read from the auto-update text file by getVersione and passed to
    ''' Nuovo_Utente_ABI_ONLINE_NEW_Fast when a trial is created.
    ''' </summary>
    Private Property NVersione As Integer
    Private Property CodiceCliente As Integer

    ''' <summary>
    ''' Stores the selection and overwrites programma, moduli and VersioneProgramma. An enum value
    ''' with no Case arm (values 14 to 16) leaves all three at their previous values. _ACUSTILOG2_1
    ''' sets no version, so it keeps whatever an earlier call or the default left.
    ''' </summary>
    Public Sub SettaProgramma(prog As _QualeProgramma)


        programmaSettato = prog
        Select Case programmaSettato
            Case _QualeProgramma._TERMOLOG_EPIX9
                programma = "TERMOLOG EpiX 9"
                ' Chr(34) wraps the colour in double quotes, so moduli holds an HTML fragment such
                ' as <font color="#39852C">; this hex equals the RGB 57,133,44 used in
                ' SettaColori.
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">CERTIFICATORE, PROGETTISTA e SOLARE</font></b>"
                VersioneProgramma = "2018"
            Case _QualeProgramma._TRAVILOG_TITANIUM_6
                programma = "TRAVILOG TITANIUM 6.1"
                moduli = "di <b><font color=" & Chr(34) & "#176192" & Chr(34) & ">TRAVILOG TITANIUM 6</font></b>"
                VersioneProgramma = "2019"
            Case _QualeProgramma._ACUSTILOG2
                programma = "ACUSTILOG 2"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">ACUSTILOG 2</font></b>"
                VersioneProgramma = "2017"
            Case _QualeProgramma._TERMOLOG_EPIX10
                programma = "TERMOLOG EpiX 10"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">CERTIFICATORE, PROGETTISTA e SOLARE</font></b>"
                VersioneProgramma = "2019"
            Case _QualeProgramma._SCHEDULOG_3
                programma = "SCHEDULOG 3"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">PSC, POS, PiMUS e CSE</font></b>"
                VersioneProgramma = "2019"
            Case _QualeProgramma._TERMOLOG_EPIX10_1
                programma = "TERMOLOG EpiX 10.1"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">CERTIFICATORE, PROGETTISTA e SOLARE</font></b>"
                VersioneProgramma = "2019"

            Case _QualeProgramma._ACUSTILOG2_1
                programma = "ACUSTILOG 2.1"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">ACUSTILOG 2</font></b>"

            Case _QualeProgramma._TERMOLOG_EPIX11_1
                programma = "TERMOLOG EpiX 11.1"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">CERTIFICATORE, PROGETTISTA e SOLARE</font></b>"
                VersioneProgramma = "2020"

            Case _QualeProgramma._TERMOLOG_EPIX12_1
                programma = "TERMOLOG EpiX 12.1"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">CERTIFICATORE, PROGETTISTA e SOLARE</font></b>"
                VersioneProgramma = "2020"

            Case _QualeProgramma._TERMOLOG_EPIX13_1
                programma = "TERMOLOG EpiX 13.1"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">CERTIFICATORE, PROGETTISTA e SOLARE</font></b>"
                VersioneProgramma = "2022"
            Case _QualeProgramma._TERMOLOG_EPIX15_1
                programma = "TERMOLOG EpiX 15.1"
                moduli = "<b><font color=" & Chr(34) & "#39852C" & Chr(34) & ">CERTIFICATORE, PROGETTISTA e SOLARE</font></b>"
                VersioneProgramma = "2024"
            Case _QualeProgramma._IFCVIEWER_2020_1
                ' The viewer gets an empty module fragment; TentaLogIn also skips the
                ' frmRichiamami dialogs for this member.
                programma = "Delta Programmi BIM Viewer"
                moduli = ""
                VersioneProgramma = "2020"

            Case _QualeProgramma._TRAVILOG_TITANIUM_7
                programma = "TRAVILOG TITANIUM 7"
                moduli = "di <b><font color=" & Chr(34) & "#176192" & Chr(34) & ">TRAVILOG TITANIUM 7</font></b>"
                VersioneProgramma = "2021"

            Case _QualeProgramma._TRAVILOG_TITANIUM_8
                programma = "TRAVILOG TITANIUM 8"
                moduli = "di <b><font color=" & Chr(34) & "#176192" & Chr(34) & ">TRAVILOG TITANIUM 8</font></b>"
                VersioneProgramma = "2023"
        End Select

        SettaColori()
    End Sub

    Private Sub SettaColori()
        On Error Resume Next
        Select Case programmaSettato
            Case _QualeProgramma._TERMOLOG_EPIX9, _QualeProgramma._TERMOLOG_EPIX10, _QualeProgramma._TERMOLOG_EPIX10_1, _
                    _QualeProgramma._TERMOLOG_EPIX11_1, _QualeProgramma._IFCVIEWER_2020_1, _
                    _QualeProgramma._TERMOLOG_EPIX12_1, _QualeProgramma._TERMOLOG_EPIX13_1, _QualeProgramma._TERMOLOG_EPIX15_1
                Dim _colore_1 As Color = Color.FromArgb(57, 133, 44)
            Case _QualeProgramma._TRAVILOG_TITANIUM_6, _QualeProgramma._TRAVILOG_TITANIUM_7, _QualeProgramma._TRAVILOG_TITANIUM_8
                Dim _colore_1 As Color = Color.FromArgb(23, 97, 146)
        End Select

    End Sub

    ''' <summary>
    ''' Fills both counters through ByRef. They are reset to 0 first, so offline use or a failed
    ''' call, swallowed by On Error Resume Next, leaves zeros rather than stale values. The service
    ''' is queried only when the network reports itself available.
    ''' </summary>
    Public Sub GetNumGiorni(ByRef tot As Integer, ByRef rimasti As Integer)
        On Error Resume Next
        tot = 0
        rimasti = 0
        'Carica l'utente
        RecuperaDatiUtente()
        Dim Dontaktus As New it.logical.www1.ServiceLogical
        AggiungiProxy(Dontaktus)

        If My.Computer.Network.IsAvailable Then
            rimasti = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
            tot = Dontaktus.GGTotali(clWS.Crittografa(EMail), clWS.Crittografa(programma))
        End If

    End Sub


    ''' <summary>
    ''' Copies the typed credentials into the private fields that every service call reads, and
    ''' recomputes fingerprint and version. Callers must run it after changing txtUser or txtPW.
    ''' </summary>
    Private Sub RecuperaDatiUtente()
        On Error Resume Next
        EMail = txtUser.Text
        Pw = txtPW.Text
        Seriale = getFingerPrint()
        NVersione = getVersione()

    End Sub

    ''' <summary>
    ''' Toggles every input together so the user cannot edit or resubmit during the blocking web
    ''' calls.
    ''' </summary>
    Private Sub Abilita(ByVal Abilita As Boolean)
        On Error Resume Next
        txtPW.Enabled = Abilita
        txtUser.Enabled = Abilita
        ButtonX1.Enabled = Abilita
        LinkLabelPW.Enabled = Abilita
        OK_Button.Enabled = Abilita
        ' Processes pending messages so the enabled or disabled look is painted before the next
        ' synchronous network call freezes the UI thread.
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Returns True only when a trial is running (or was just started) for this program on this
    ''' machine. Esterno suppresses the empty-field messages and, in most branches, leaves closing
    ''' the form to the caller. PeriodoTerminato is set True on every expired or refused outcome.
    ''' _CodiceCliente is stored into an Integer field, so it must be numeric text.
    ''' </summary>
    Public Function TentaLogIn(ByVal Esterno As Boolean, Optional ByRef PeriodoTerminato As Boolean = False, Optional ByRef HoAvvisato As Boolean = False,
                                Optional _CodiceCliente As String = "0") As Boolean
        ' Whitespace-only input counts as empty; focus moves to the empty box even when Esterno
        ' hides the message.
        If Trim(txtUser.Text) = "" Then
            If Not Esterno Then MsgBox("E' necessario inserire l'indirizzo e-mail.", _
                   MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Attenzione")
            txtUser.Focus()
            Return False
        End If

        If Trim(txtPW.Text) = "" Then
            If Not Esterno Then MsgBox("E' necessario inserire la password.", _
                   MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Attenzione")
            txtPW.Focus()
            Return False
        End If

        ' Implicit String-to-Integer conversion; the default "0" gives 0.
        CodiceCliente = _CodiceCliente
        Abilita(False)
        'Memorizza le impostazioni per la prossima volta
        Dim stringa As String = txtUser.Text & ";" & txtPW.Text & ";" & IIf(CheckRicordami.Checked, "1", "0")

        ' Overwrites the whole file (append False), passing the text through clWS.Crittografa, the
        ' same transform CaricaLoginDaFile reverses with clWS.Decritta.
        My.Computer.FileSystem.WriteAllText(pathTxt, clWS.Crittografa(stringa), False)


        'fine memoria
        RecuperaDatiUtente()
        Dim Dontaktus As New it.logical.www1.ServiceLogical
        AggiungiProxy(Dontaktus)

        EmailUtente = txtUser.Text
        Password = txtPW.Text

        Dim tot As Integer = 0
        Dim rimasti As Integer = 0
        ' Runs RecuperaDatiUtente again internally; the counts it returns are not used below.
        GetNumGiorni(tot, rimasti)


        ' Every service step is preceded by a clWS.SonoConnesso check that re-enables the inputs
        ' and returns False, closing with Cancel unless Esterno. The Catch shows the exception and
        ' a generic server message, and the Finally re-enables the inputs on every exit, the
        ' successful ones included.
        Try
            'Verifico che l'utente sia registrato in tabella REGISTRATI
            If Not clWS.SonoConnesso Then
                Abilita(True)
                If Not Esterno Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
                Return False
            End If

            ' The first gate is email plus password on the registered-users table. When it fails,
            ' the Else at the end distinguishes a wrong password from an unknown email.
            If Dontaktus.Esistono_Username_PW_REGISTRATI(clWS.Crittografa(EMail), clWS.Crittografa(Pw)) Then
                'Controllo se l'utente ha confermato l'email
                If Not clWS.SonoConnesso Then
                    Abilita(True)
                    If Not Esterno Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End If
                    Return False
                End If
                ' The second gate asks whether this email already has a record for this program.
                ' Without one, the code drops to the new-user branch near the end, which tries to
                ' create a trial.
                If Dontaktus.Esiste_Username_E_Programma_ABI_ONLINE_NEW(clWS.Crittografa(EMail), clWS.Crittografa(programma)) Then

                    If Not clWS.SonoConnesso Then
                        Abilita(True)
                        If Not Esterno Then
                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                            Me.Close()
                        End If
                        Return False
                    End If

                    ' The third gate is email confirmation. When it fails, the branch further down
                    ' offers to resend the activation email.
                    If Dontaktus.Controllo_SeHai_Confermato_Email_ABI_ONLINE_NEW(clWS.Crittografa(EMail), clWS.Crittografa(programma)) Then
                        If Not clWS.SonoConnesso Then
                            Abilita(True)
                            If Not Esterno Then
                                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                Me.Close()
                            End If
                            Return False
                        End If

                        ' Checks whether Seriale matches the fingerprint registered for this email
                        ' and program. On a mismatch, the Else branch re-registers the serial only
                        ' while the trial is still running.
                        If Dontaktus.Verificato_CodiceHardWare(clWS.Crittografa(EMail), clWS.Crittografa(programma), clWS.Crittografa(Seriale)) Then
                            If Not clWS.SonoConnesso Then
                                Abilita(True)
                                If Not Esterno Then
                                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                    Me.Close()
                                End If
                                Return False
                            End If

                            'Non serve il seriale
                            Dim statoutente = Dontaktus.Stato_Programma_ABI_ONLINE_NEW(clWS.Crittografa(EMail), clWS.Crittografa(programma))

                            ' The status comes back through clWS.Decritta and is compared with the
                            ' literal "inprova". Any other text, including an empty result from a
                            ' failed call, is treated as expired.
                            Dim stato = clWS.Decritta(statoutente)


                            Select Case stato
                                Case "inprova"
                                    If Not clWS.SonoConnesso Then
                                        Abilita(True)
                                        If Not Esterno Then
                                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                            Me.Close()
                                        End If
                                        Return False
                                    End If
                                    Abilita(True)

                                    'Aggiorniamo la data alla data corrente
                                    Dontaktus.Aggiorna_Dopo_Avvio_ABI_ONLINE_NEW(clWS.Crittografa(EMail), clWS.Crittografa(programma))

                                    ' The viewer member skips the frmRichiamami dialog and closes
                                    ' with OK even when Esterno is True.
                                    If programmaSettato <> _QualeProgramma._IFCVIEWER_2020_1 Then
                                        Dim GGMANCANO As Integer = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                                        ' Expiry is today plus the remaining days, e.g. 12 days
                                        ' left on the 3rd of a month gives the 15th; a negative
                                        ' count yields a past date.
                                        Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

                                        Dim FRich As New frmRichiamami(frmRichiamami.E_COME.AVVIO, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma, GGMANCANO)
                                        FRich.ShowDialog()
                                        RichiestaOfferta = FRich.RichiestaOfferta
                                        If Not Esterno Then
                                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                            Me.Close()
                                        End If
                                    Else
                                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                        Me.Close()
                                    End If

                                    Return True
                                ' Any status other than running leads here. The remaining days are
                                ' still used to compute the shown date, but 0 is passed as the day
                                ' count, and the form is pushed behind the dialog's successor.
                                Case Else
                                    'utente scaduto
                                    Abilita(True)
                                    If programmaSettato <> _QualeProgramma._IFCVIEWER_2020_1 Then
                                        Dim GGMANCANO As Integer = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                                        Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

                                        Dim FRich As New frmRichiamami(frmRichiamami.E_COME.FINEPROVA, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma, 0)
                                        FRich.ShowDialog()
                                        Me.TopMost = False
                                        Me.SendToBack()
                                        PeriodoTerminato = True
                                        RichiestaOfferta = FRich.RichiestaOfferta
                                        If Not Esterno Then
                                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                            Me.Close()
                                        End If
                                    Else
                                        PeriodoTerminato = True
                                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                        Me.Close()
                                    End If
                                    Return False

                            End Select


                        Else
                        'C'è il serial devo controllare lo stato dell'utente
                            Dim statoutente = Dontaktus.Stato_Programma_ABI_ONLINE_NEW(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                            ' Set True when the status is running: the trial is still valid, so
                            ' the hardware code may be re-registered.
                            Dim finito = False
                            Dim stato = clWS.Decritta(statoutente)


                            Select Case stato
                                Case "inprova"
                                    finito = True
                                Case Else
                                    finito = False
                            End Select
                            If finito Then
                                If Not clWS.SonoConnesso Then
                                    Abilita(True)
                                    If Not Esterno Then
                                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                        Me.Close()
                                    End If
                                    Return False
                                End If
                                ' Tries to register the new fingerprint for this account and
                                ' program; failure shows the server message and returns False.
                                If Not Dontaktus.Aggiorna_Seriale_ABI_ONLINE_NEW(clWS.Crittografa(EMail), clWS.Crittografa(programma), clWS.Crittografa(Seriale)) Then
                                    Abilita(True)
                                    MsgBox("Si è verificato un problema durante il tentativo di connessione al server." & vbCr & _
                                           "Ci scusiamo per il disagio e ti preghiamo di riprovare più tardi." & vbCr & _
                                           "Se il problema persiste contattaci scrivendo a staff@deltaprogrammi.example, grazie.", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, _
                                                                                                 "Delta Programmi")
                                    If Not Esterno Then
                                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                        Me.Close()
                                    End If
                                    Return False

                                Else
                                    Abilita(True) 'riabilito tutto

                                    If Not clWS.SonoConnesso Then

                                        If Not Esterno Then
                                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                            Me.Close()
                                        End If
                                        Return False
                                    End If
                                    ' Same success path as the matching-serial case: record the
                                    ' start, show the AVVIO dialog, and close with OK unless
                                    ' Esterno.
                                    Dontaktus.Aggiorna_Dopo_Avvio_ABI_ONLINE_NEW(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                                    If programmaSettato <> _QualeProgramma._IFCVIEWER_2020_1 Then
                                        Dim GGMANCANO As Integer = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                                        Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

                                        Dim FRich As New frmRichiamami(frmRichiamami.E_COME.AVVIO, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma, GGMANCANO)
                                        FRich.ShowDialog()
                                        RichiestaOfferta = FRich.RichiestaOfferta
                                        If Not Esterno Then
                                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                            Me.Close()
                                        End If
                                    Else
                                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                        Me.Close()
                                    End If
                                    Return True
                                End If

                            Else
                                'utente scaduto
                                Abilita(True)
                                If programmaSettato <> _QualeProgramma._IFCVIEWER_2020_1 Then
                                    ' For an expired account on a new machine, the day count is
                                    ' forced to 0, so the shown expiry date is today.
                                    Dim GGMANCANO As Integer = 0
                                    Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

                                    Dim FRich As New frmRichiamami(frmRichiamami.E_COME.FINEPROVA, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma, 0)
                                    FRich.ShowDialog()
                                    Me.TopMost = False
                                    RichiestaOfferta = FRich.RichiestaOfferta
                                    Me.SendToBack()
                                    PeriodoTerminato = True
                                    If Not Esterno Then
                                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                        Me.Close()
                                    End If
                                Else
                                    PeriodoTerminato = True
                                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                    Me.Close()
                                End If
                                Return False

                            End If


                        End If

                    Else
                        ' Only the ByRef HoAvvisato is set here; a caller that wants the prompt
                        ' suppressed next time must copy it into HoAvvis.
                        If HoAvvis = False Then
                            HoAvvisato = True
                            If MsgBox(stringaLunga,
                                      MsgBoxStyle.Information Or MsgBoxStyle.OkCancel Or MsgBoxStyle.SystemModal, "Delta Programmi") = vbOK Then
                                If Not clWS.SonoConnesso Then
                                    Abilita(True)
                                    If Not Esterno Then
                                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                        Me.Close()
                                    End If
                                End If
                                ' This runs even when SonoConnesso reported no connection, because
                                ' that check does not return; a failed send only shows the
                                ' message.
                                If Not Dontaktus.inviaEmail_AttivazioneProva(clWS.Crittografa(EMail), clWS.Crittografa(Pw), clWS.Crittografa(programma)) Then
                                    MsgBox("In questo momento il servizio automatico di attivazione non risponde per problemi tecnici." & vbCr & _
                                           "Ci scusiamo per il disagio e ti preghiamo di riprovare più tardi." & vbCr & _
                                           "Se il problema persiste contattaci scrivendo a staff@deltaprogrammi.example, grazie.", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, _
                                           "Delta Programmi")
                                    Abilita(True)
                                End If
                            End If
                            ' The result is Cancel whether or not the email was resent, so an
                            ' unconfirmed account never logs in.
                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                            If Not Esterno Then
                                Me.Close()
                            Else
                                'Importante per Travilog future
                            End If
                            Return False
                        Else
                            'Importante per Travilog future
                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                            If Not Esterno Then
                                Me.Close()
                            Else
                            End If

                            Return False
                        End If
                    End If
                Else
                    'Se l'utente è nuovo inserisce l'utente e fa partire la prova
                    If Not clWS.SonoConnesso Then
                        Abilita(True)
                        If Not Esterno Then
                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                            Me.Close()
                        End If
                        Return False
                    End If

                    'Provo a verificare se il Seriale c'è già nell'abbonamento del clienmte in questione
                    If Not Dontaktus.Esiste_Seriale_E_Programma_ABI_ONLINE_NEW_2019_2(clWS.Crittografa(programma), clWS.Crittografa(Seriale), clWS.Crittografa(EMail)) Then
                        ' Reaching this point means the account exists but has no record for this
                        ' program; the serial lookup above went through only when this machine's
                        ' fingerprint is not yet tied to the program for this account.
                        If Not clWS.SonoConnesso Then
                            Abilita(True)
                            If Not Esterno Then
                                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                Me.Close()
                            End If
                            Return False
                        End If

                        ' Creates the trial record with the update version. On success, the form
                        ' is closed with OK even when Esterno is True, unlike the other success
                        ' paths.
                        If Dontaktus.Nuovo_Utente_ABI_ONLINE_NEW_Fast(clWS.Crittografa(EMail), clWS.Crittografa(Seriale), clWS.Crittografa(programma), NVersione) Then
                            If Not clWS.SonoConnesso Then
                                Abilita(True)
                                If Not Esterno Then
                                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                    Me.Close()
                                End If
                                Return False
                            End If
                            If programmaSettato <> _QualeProgramma._IFCVIEWER_2020_1 Then
                                Dim GGMANCANO As Integer = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                                Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

                                Dim FRich As New frmRichiamami(frmRichiamami.E_COME.AVVIO, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma,
                                                                Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma)))
                                FRich.ShowDialog()
                                RichiestaOfferta = FRich.RichiestaOfferta
                                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                Me.Close()
                            Else
                                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                Me.Close()
                            End If

                            Return True
                        Else
                            Abilita(True)
                            If programmaSettato <> _QualeProgramma._IFCVIEWER_2020_1 Then
                                Dim GGMANCANO As Integer = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                                Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

                                Dim FRich As New frmRichiamami(frmRichiamami.E_COME.NONPERMESSA, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma,
                                                                Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma)))
                                ' After the NONPERMESSA dialog, DialogResult is set to OK and the
                                ' form closes. When Esterno is False, the result is then
                                ' reassigned to Cancel and Close is called again.
                                FRich.ShowDialog()
                                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                RichiestaOfferta = FRich.RichiestaOfferta
                                Me.Close()
                                If Not Esterno Then
                                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                    Me.Close()
                                End If
                                PeriodoTerminato = True
                            Else
                                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                Me.Close()
                                PeriodoTerminato = True
                            End If
                            Return False

                        End If

                    Else
                        'utente scaduto
                        Abilita(True)
                        ' The serial is already recorded for this program, so a new trial is
                        ' refused with the NONPERMESSA dialog and PeriodoTerminato is set.
                        If programmaSettato <> _QualeProgramma._IFCVIEWER_2020_1 Then
                            Dim GGMANCANO As Integer = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
                            Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

                            Dim FRich As New frmRichiamami(frmRichiamami.E_COME.NONPERMESSA, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma,
                                                            Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma)))
                            FRich.ShowDialog()
                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                            Me.Close()
                            If Not Esterno Then
                                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                                Me.Close()
                            End If

                        Else
                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                            Me.Close()
                        End If

                        PeriodoTerminato = True
                        Return False

                    End If
                End If
            Else
                'l'utente non è iscritto alla tabella REGISTRATI
                If Not clWS.SonoConnesso Then
                    Abilita(True)
                    If Not Esterno Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End If
                    Return False
                End If

                ' Used only in the unknown-email case. A known email with a failed first gate
                ' means the password was wrong, so focus goes to the password box; otherwise it
                ' goes to the email box.
                Dim messaggio As String
                'Controllo se l'username esiste e se la password è corretta
                If Dontaktus.Esiste_Username_REGISTRATI(clWS.Crittografa(EMail)) Then
                    'Controllo se la password è corretta
                    MsgBox("Password errata", vbInformation Or vbSystemModal, "Delta Programmi")
                    txtPW.Focus()
                Else
                    'Quì non coincidono email e password
                    messaggio = "Non trovo l’utente " & txtUser.Text & "." & _
                        vbCr & "Premi 'OK' per inserire i dati corretti ed attivare la prova gratuita." & _
                        vbCr & "Se non sei ancora registrato premi 'OK' e registra i tuoi dati."
                    MsgBox(messaggio, vbInformation Or vbSystemModal, "Delta Programmi")
                    txtUser.Focus()
                End If
                Abilita(True)
                Return False

                'fine email inesistente

            End If

        Catch ex As Exception
            ' The raw exception text is shown first, then the user-facing message; when Esterno is
            ' True the form stays open.
            MsgBox(ex.ToString)
            Abilita(True)
            MsgBox("Si è verificato un problema durante il tentativo di connessione al server." & vbCr & _
                   "Ci scusiamo per il disagio e ti preghiamo di riprovare più tardi." & vbCr & _
                   "Se il problema persiste contattaci scrivendo a staff@deltaprogrammi.example, grazie.", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, _
                   "Delta Programmi")
            If Not Esterno Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
            Return False
        Finally
            ' Restores the inputs after every return above, because Finally runs even after a
            ' Return inside the Try.
            Abilita(True)

        End Try


    End Function

    ''' <summary>
    ''' Used when a program shuts down: loads the saved credentials with forzato True, so they fill
    ''' the boxes even if remember-me was off. It then shows frmRichiamami in CHIUSURA mode with the
    ''' current remaining days. It needs SettaProgramma first so programma names the right product.
    ''' </summary>
    Public Sub ChiudiProva(ByVal _codiceCliente As String)
        On Error Resume Next
        CodiceCliente = _codiceCliente
        CaricaLoginDaFile(True)
        RecuperaDatiUtente()
        Dim Dontaktus As New it.logical.www1.ServiceLogical
        AggiungiProxy(Dontaktus)

        ' GGMANCANO fixes the expiry date, while the count argument below comes from a second
        ' identical call.
        Dim GGMANCANO As Integer = Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma))
        Dim DataScadenza As Date = DateAdd(DateInterval.Day, GGMANCANO, Now.Date)

        Dim FRich As New frmRichiamami(frmRichiamami.E_COME.CHIUSURA, EMail, CodiceCliente, programma, DataScadenza, VersioneProgramma,
                                       Dontaktus.GGMancanti(clWS.Crittografa(EMail), clWS.Crittografa(programma)))
        FRich.ShowDialog()
        RichiestaOfferta = FRich.RichiestaOfferta

    End Sub

    ''' <summary>
    ''' Asks the newsletter question at most once per folder: the marker file is written whatever
    ''' the answer or the service result. The login itself runs on every click.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        Dim nospam As String = GetPath()
        ' GetPath returns an empty string for several members, in which case this is just the bare
        ' file name, resolved against the working directory.
        nospam = Path.Combine(nospam, "domandaNoSpam.txt")

        If Not File.Exists(nospam) Then
            Dim Dontaktus = New it.logical.www1.ServiceLogical
            AggiungiProxy(Dontaktus)

            ' The service decides whether to ask at all; ScriviNoSpam is called only on Yes, and
            ' No changes nothing on the server.
            If Dontaktus.haNospam(clWS.Crittografa(txtUser.Text), clWS.Crittografa(txtPW.Text)) Then

                Dim Risp As MsgBoxResult = MsgBox("Vuoi ricevere le newsletter di Delta Programmi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione")
                Select Case Risp
                    Case MsgBoxResult.Yes
                        Dontaktus.ScriviNoSpam(clWS.Crittografa(txtUser.Text), clWS.Crittografa(txtPW.Text))
                    Case MsgBoxResult.No
                End Select

            End If
            File.WriteAllText(nospam, "1")
        End If
        TentaLogIn(False)
    End Sub

    ''' <summary>
    ''' Starts from "1" so a missing file yields version 1. The file text is returned as is and
    ''' converted implicitly to Integer.
    ''' </summary>
    Private Function getVersione() As Integer
        On Error Resume Next
        Dim _versione As String = "1"

        Dim _percorso As String = GetPath()
        _percorso = IO.Path.Combine(_percorso, "Autoupdate\VersioneAggiornamento.txt")
        If My.Computer.FileSystem.FileExists(_percorso) Then
            _versione = My.Computer.FileSystem.ReadAllText(_percorso)
        End If
        Return _versione
    End Function

    ''' <summary>
    ''' Only the members listed get a Documents subfolder; every other selection, including the
    ''' default one, returns an empty string.
    ''' </summary>
    Private Function GetPath() As String
        Dim mPath As String = ""
        Select Case programmaSettato
            Case _QualeProgramma._TRAVILOG_TITANIUM_6
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Travilog Titanium 6\")
            Case _QualeProgramma._TRAVILOG_TITANIUM_7
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Travilog Titanium 7\")
            Case _QualeProgramma._TRAVILOG_TITANIUM_8
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Travilog Titanium 8\")
            Case _QualeProgramma._ACUSTILOG2, _QualeProgramma._ACUSTILOG2_1
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Acustilog 2\")
            Case _QualeProgramma._SCHEDULOG_3
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Schedulog 3\")
            Case _QualeProgramma._TERMOLOG_EPIX9
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 9\")
            Case _QualeProgramma._TERMOLOG_EPIX10, _QualeProgramma._TERMOLOG_EPIX10_1
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 10\")
            Case _QualeProgramma._TERMOLOG_EPIX11_1
                mPath = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 11\")
        End Select
        Return mPath
    End Function

    ''' <summary>
    ''' Shared, so it can be called without a form instance; any error inside Soft_Activate is
    ''' skipped and the result may then be Nothing.
    ''' </summary>
    Public Shared Function getFingerPrint() As String
        On Error Resume Next
        Dim output As String = Soft_Activate.getFingerPrint()
        Return output
    End Function

    Private Sub frmLogin_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtUser.Focus()
    End Sub

    ''' <summary>
    ''' Presets DialogResult to Cancel so closing the window any other way reports Cancel to
    ''' ShowDialog.
    ''' </summary>
    Sub New()


        ' Questa chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        On Error Resume Next

        ' Esegui le eventuali aggiunta di inizializzazione dopo la chiamata InitializeComponent().
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel


        Dim pathNoSec As String = ""
        pathNoSec = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        pathNoSec = Path.Combine(pathNoSec, "RicordaLoginNew.txt")

        ' Creates the Documents\My Delta Programmi folder if it is missing, so later writes to
        ' pathTxt do not fail for lack of a directory.
        pathTxt = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\My Delta Programmi"
        If Not IO.Directory.Exists(pathTxt) Then IO.Directory.CreateDirectory(pathTxt)
        pathTxt = Path.Combine(pathTxt, "RicordaLoginNew.txt")

        ' Migrates the older file from the Documents root only when no file exists in the new
        ' folder. It copies it, rewrites the copy through clWS.Crittografa, then deletes the old
        ' one, so an existing new file is never overwritten.
        If File.Exists(pathNoSec) Then
            If Not File.Exists(pathTxt) Then
                File.Copy(pathNoSec, pathTxt)

                Dim txtToCrypt As String = My.Computer.FileSystem.ReadAllText(pathTxt)
                My.Computer.FileSystem.WriteAllText(pathTxt, clWS.Crittografa(txtToCrypt), False)
                IO.File.Delete(pathNoSec)
            End If
        End If
        ' Fills the boxes only if the saved flag is set, because forzato is False here.
        CaricaLoginDaFile(False)
    End Sub

    ''' <summary>
    ''' Expects the decoded text in the form user;password;flag. For example, "u;p;1" sets the check
    ''' box and fills both boxes, while "u;p;0" clears it and fills them only when forzato is True.
    ''' A file with fewer than three fields raises an index error that On Error Resume Next skips.
    ''' </summary>
    Private Sub CaricaLoginDaFile(forzato As Boolean)
        On Error Resume Next

        If My.Computer.FileSystem.FileExists(pathTxt) Then

            Dim mio = Split(clWS.Decritta(My.Computer.FileSystem.ReadAllText(pathTxt)), ";")
            ' The string "1" or "0" is converted implicitly to Boolean, giving True or False.
            CheckRicordami.Checked = mio(2)
            If CheckRicordami.Checked OrElse forzato Then
                txtUser.Text = mio(0)
                txtPW.Text = mio(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs only the email; clWS.InviaEMailDimenticataPW receives the typed text, not the value in
    ''' the EMail field.
    ''' </summary>
    Private Sub LinkLabelPW_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPW.LinkClicked
        If Trim(txtUser.Text) = "" Then
            MsgBox("E' necessario inserire l'indirizzo e-mail.", _
                          MsgBoxStyle.Exclamation, "Attenzione")
            txtUser.Focus()
            Exit Sub
        End If
        'qui inviamo una richiesta su web al server su email e progrmma che inviera' 
        'una richiesta alla nostra mail in automatico.


        clWS.InviaEMailDimenticataPW(txtUser.Text, False)

    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Upper-cases the product words so a mixed-case name matches the form the service expects;
        ' names already upper case are unchanged.
        programma = programma.Replace("Travilog Titanium", "TRAVILOG TITANIUM")

    End Sub

    Private Sub frmLogin_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next
        SettaColori()
        txtUser.Focus()


    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs)
        On Error Resume Next

        Dim objPen As New Pen(Color.FromArgb(204, 204, 204), 1)
        ' Subtracting 1 keeps the right and bottom edges inside the panel, since DrawRectangle
        ' covers width+1 pixels; a 200-pixel-wide panel is outlined from x 0 to 199.
        e.Graphics.DrawRectangle(objPen, 0, 0, sender.width - 1, sender.height - 1)

    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        On Error Resume Next
        ' Opens the proxy settings as a modal dialog; TopMost keeps it above this form.
        Dim frmProxy As New frmProxy

        frmProxy.TopMost = True
        frmProxy.ShowDialog()

    End Sub
End Class
