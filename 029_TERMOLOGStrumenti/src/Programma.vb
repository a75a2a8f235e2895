' Programma gathers the shared helpers the rest of the application calls for file paths, persisted
' options, licence and trial state, and for starting the sibling executables. Paths are rooted
' mostly in the user's Documents under cartellaMyTermolog, beside the running executable, or in
' the system temp folder, and many helpers create their folder on demand. Each small option lives
' in its own text file, usually in Folder_INI or Folder_My(True); a Set_ method writes it and a
' getter reads it back, returning a fixed default when the file is missing. Trial and demo state
' flows from AvviaModalitaProva into ProvaScaduta, ProvaEDemo and VersioneDEMO. The
' Termolog_Avvia* launchers turn the first two into a "demo" or "ok" argument for each child
' process, together with a fresh work folder from GetTempFolder. Many members start with On Error
' Resume Next, so a failed step is skipped and the method carries on with whatever its locals
' already hold instead of throwing.
Imports RensaTra.Controlli
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports System.Security.Cryptography
''' <summary>
''' Every member is Shared. The class keeps its state in a few shared fields (NGP, _VersioneDEMO,
''' MyProvaEDemo, _UltimaRelazioneAperta, _importaAnagraficheinDB, istanzaOpzioniGenerali and the
''' font fields) and otherwise in small files on disk.
''' </summary>
Public Class Programma
#Region "VERSIONE"
    ''' <summary>
    ''' Name of the per-version folder under Documents that many path helpers combine with
    ''' MyDocuments; changing it moves every settings file, archive and log resolved through it.
    ''' Folder_Progetti, Folder_ProgettiStandard, Folder_DXF and Folder_LimitiXML spell the folder
    ''' name out as a literal instead, so they would not follow a change made here.
    ''' </summary>
    Public Const cartellaMyTermolog As String = "My Termolog 15"
#End Region
#Region "FILE HELP"
    ''' <summary>
    ''' Bare help file names with no folder; nothing in this class resolves them, so callers must
    ''' combine them with the folder that holds the PDFs, and renaming a value means renaming the
    ''' file it refers to as well.
    ''' </summary>
    Public Const HELP_Gen_Raffrescamento As String = "Help_generatori_raffrescamento.pdf"
    Public Const HELP_WizardPT As String = "Help_wizard_ponti_termici.pdf"

    Public Const HELP_WizardImpianto As String = "HELP_Wizard_Impianto.pdf"
    Public Const HELP_Illuminazione As String = "Help_fabbisogni_di_energia_per_illuminazione.pdf"
    Public Const HELP_Proporzionamento As String = "HELP_Proporzionamento.pdf"
    Public Const HELP_Terminali_Emissione As String = "Help_Terminali.pdf"

    Public Const HELP_Menu_STRUTTURE As String = "Help_Strutture.pdf"
    Public Const HELP_Menu_ACS As String = "Help_acs.pdf"
    Public Const HELP_Menu_CALCOLO As String = "Help_calcolo.pdf"
    Public Const HELP_Menu_CONFRONTA As String = "Help_confronta.pdf"
    Public Const HELP_Menu_INVOLUCRO As String = "Help_involucro.pdf"
    Public Const HELP_Menu_RELAZIONE As String = "Help_relazione.pdf"
    Public Const HELP_Menu_STAMPA As String = "Help_stampa.pdf"
    Public Const HELP_Menu_ZONE As String = "Help_zone.pdf"

    Public Const HELP_Menu_CLIMATIZZAZIONE_INVERNALE As String = "Help_Climatizzazione_Invernale.pdf"
    Public Const HELP_Menu_CLIMATIZZAZIONE_ESTIVA As String = "Help_Climatizzazione_Estiva.pdf"
    Public Const HELP_Menu_GENERATORI As String = "Help_Generatori.pdf"


    Public Const HELP_10200_condominio As String = "help_condominio.pdf"
    Public Const HELP_10200_contabilizzazione As String = "help_contabilizzazione.pdf"
    Public Const HELP_10200_termoregolazione As String = "help_termoregolazione.pdf"
    Public Const HELP_10200_ripartizione As String = "help_ripartizione.pdf"


    Public Const HELP_PontiTermiciFEM_disegno As String = "help_ponti_disegno.pdf"
    Public Const HELP_PontiTermiciFEM_calcolo As String = "help_ponti_calcola.pdf"
    Public Const HELP_PontiTermiciFEM_stampa As String = "help_ponti_stampa.pdf"
    Public Const HELP_PontiTermiciFEM_progetto As String = "help_ponti_progetto.pdf"

    Public Const HELP_RetiGas_DatiGenerali As String = "help_Retigas_DatiGenerali.pdf"
    Public Const HELP_RetiGas_Disegno As String = "help_RetiGas_Disegno.pdf"
    Public Const HELP_RetiGas_Stampa As String = "help_RetiGas_Stampa.pdf"

    Public Const HELP_CanneFumarie_DatiGenerali As String = "help_CanneFumarie_DatiGenerali.pdf"
    Public Const HELP_CanneFumarie_Generatori As String = "help_CanneFumarie_Generatori.pdf"
    Public Const HELP_CanneFumarie_Canale As String = "help_CanneFumarie_Canale.pdf"


#End Region

    ''' <summary>
    ''' Shared layout constant; no member of this class reads it, so its meaning is fixed by the
    ''' forms that use it.
    ''' </summary>
    Public Const WIDTH_PANNELLO_PRINCIPALE As Integer = 1050
    ''' <summary>
    ''' Prefix of the limit XML files: CopiaFiles_DaEseguibile_AMyTermolog copies files matching
    ''' "Limiti90.*.xml", which begins with this same text, into Folder_LimitiXML.
    ''' </summary>
    Public Const Radice_XML_LEGGE90 As String = "Limiti90."

    ''' <summary>
    ''' Shared counter read only by UsaLettoreSistema_EXCEL, where a value of 10 or less together
    ''' with IsProva forces the system Excel reader off; nothing in this class assigns it, so it
    ''' stays 0 unless set elsewhere.
    ''' </summary>
    Public Shared NGP As Integer

    ''' <summary>
    ''' Fixed to False, so every branch in this class guarded by IsProva is not taken while it stays
    ''' this way: the trial email lookup, the MySettingsProva file, the "in prova" labels and the
    ''' trial-only cloud transfer.
    ''' </summary>
    Public Shared Function IsProva() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Registers an extra name accepted by ComuneAcademy. The name is upper-cased, encrypted with
    ''' Abilitazione.Cloud_Crittografa and written to comuneAcademy_&lt;name&gt;.txt in Folder_INI,
    ''' replacing any earlier file for the same name. The return value is never assigned, so callers
    ''' receive False. Any failure, for example characters that are not allowed in a file name, is
    ''' swallowed.
    ''' </summary>
    Public Shared Function CreaComuneAcademy(nome As String) As Boolean
        On Error Resume Next


        Dim s As String
        s = Abilitazione.Cloud_Crittografa(nome.ToUpper)

        ' The placeholder is filled after Path.Combine with the name exactly as passed, so the
        ' file name keeps the caller's casing while the stored content is upper-cased;
        ' ComuneAcademy compares only the decrypted content.
        Dim pathComune As String = Path.Combine(Folder_INI, "comuneAcademy_{0}.txt")
        pathComune = String.Format(pathComune, nome)
        File.WriteAllText(pathComune, s)
    End Function

    ''' <summary>
    ''' Decides whether a name is accepted. The name is upper-cased and matched against a fixed
    ''' list; if that fails, it is matched against each comuneAcademy_*.txt in Folder_INI after
    ''' decrypting the file with Abilitazione.Cloud_Decritta and upper-casing the result. Example:
    ''' "roma" becomes "ROMA" and returns True from the list. A name stored earlier by
    ''' CreaComuneAcademy returns True from the file scan, and anything else returns False.
    ''' </summary>
    Public Shared Function ComuneAcademy(ByVal nome As String) As Boolean
        On Error Resume Next
        nome = nome.ToUpper

        ' The first entry is written with the acute-accent character (´) rather than an
        ' apostrophe, so input typed with an apostrophe does not match it.
        If nome = "L´AQUILA" Then Return True
        If nome = "POTENZA" Then Return True
        If nome = "CATANZARO" Then Return True
        If nome = "NAPOLI" Then Return True
        If nome = "BOLOGNA" Then Return True
        If nome = "TRIESTE" Then Return True
        If nome = "ROMA" Then Return True
        If nome = "GENOVA" Then Return True
        If nome = "MILANO" Then Return True
        If nome = "ANCONA" Then Return True
        If nome = "CAMPOBASSO" Then Return True
        If nome = "TORINO" Then Return True
        If nome = "BARI" Then Return True
        If nome = "CAGLIARI" Then Return True
        If nome = "PALERMO" Then Return True
        If nome = "FIRENZE" Then Return True
        If nome = "TRENTO" Then Return True
        If nome = "PERUGIA" Then Return True

        If nome = "AOSTA" Then Return True
        If nome = "VENEZIA" Then Return True
        If nome = "BOLZANO" Then Return True

        If nome = "VARESE" Then Return True


        ' Folder_INI creates the folder when it is missing, so GetFiles always has a folder to
        ' scan; only the top level is searched.
        Dim files = My.Computer.FileSystem.GetFiles(Folder_INI(), FileIO.SearchOption.SearchTopLevelOnly, "comuneAcademy_*.txt")

        Dim testo As String = ""

        For Each fileComune In files
            ' testo is reset before each read, so a ReadAllText that fails under On Error Resume
            ' Next leaves it empty and the file is skipped, rather than reusing the previous
            ' file's text.
            testo = ""
            testo = File.ReadAllText(fileComune)
            If testo = "" Then Continue For

            Dim n As String = Abilitazione.Cloud_Decritta(testo)
            n = n.ToUpper
            If nome = n Then Return True

        Next

        Return False
    End Function

    ''' <summary>
    ''' Opens the EsempiStampa subfolder of the version folder through the shell; if the folder does
    ''' not exist, the error is swallowed and nothing opens.
    ''' </summary>
    Public Shared Sub Prova_VisualizzaEsempiStampa()
        On Error Resume Next
        Dim folder As String = Folder_My(True)
        folder = System.IO.Path.Combine(folder, "EsempiStampa")
        Dim foldersalvataggio As String = folder
        Process.Start(foldersalvataggio)
    End Sub

    ''' <summary>
    ''' Fixed customer code. The same value appears in isLogical's list and in isLogicalInterno,
    ''' where it counts only when ancheAssistenza is True.
    ''' </summary>
    Public Shared Function CodiceClienteLogical() As Integer
        Return 47927
    End Function
    ''' <summary>
    ''' True only when Abilitazione.CodiceClienteStrong is one of the codes listed below. A file
    ''' named SPEGNIISLOGICAL.txt in the version folder forces False before the code is even read.
    ''' ProgettoLombardia and ProgettoAPESMART use this result to choose which zip routine extracts
    ''' their flag files.
    ''' </summary>
    Public Shared Function isLogical() As Boolean
        On Error Resume Next
        If File.Exists(Path.Combine(Folder_My(True), "SPEGNIISLOGICAL.txt")) Then Return False
        ' Every listed code returns True and Case Else returns False. Adding a code means adding a
        ' Case here, and also in isLogicalInterno if it should pass that check.
        Select Case Abilitazione.CodiceClienteStrong
            Case 104934
                Return True
            Case 219559
                Return True
            Case 74005
                Return True
            Case 23732
                Return True
            Case 60712
                Return True
            Case 61375
                Return True
            Case 107192
                Return True
            Case 274277
                Return True
            Case 80547
                Return True
            Case 71347
                Return True
            Case 223740
                Return True
            Case 119885
                Return True
            Case 72261
                Return True
            Case 114334
                Return True
            Case 47927
                Return True
            Case 133571
                Return True
            Case 106642
                Return True
            Case 220168
                Return True
            Case 222504
                Return True
            Case 251046
                Return True
            Case 321846
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Narrower variant of isLogical, with the same SPEGNIISLOGICAL.txt override. Codes that return
    ''' True pass always; codes that return ancheAssistenza pass only when the caller passes True.
    ''' Example: for a code in the second group, isLogicalInterno() is False and
    ''' isLogicalInterno(True) is True. Codes present only in isLogical fall to Case Else and return
    ''' False.
    ''' </summary>
    Public Shared Function isLogicalInterno(Optional ByVal ancheAssistenza As Boolean = False) As Boolean
        On Error Resume Next
        If File.Exists(Path.Combine(Folder_My(True), "SPEGNIISLOGICAL.txt")) Then Return False
        Select Case Abilitazione.CodiceClienteStrong
            Case 104934
                Return True
            Case 61375
                Return True
            Case 107192
                Return True
            Case 274277
                Return True
            Case 71347
                Return ancheAssistenza
            Case 119885
                Return ancheAssistenza
            Case 72261
                Return ancheAssistenza
            Case 47927
                Return ancheAssistenza
            Case 220168
                Return True
            Case 222504
                Return ancheAssistenza
            Case 251046
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Runs the startup licence check. On every path except a failed login-form creation (which
    ''' exits the application), it sets Set_ProvaScaduta (a file in the temp folder), Set_ProvaEDemo
    ''' (in memory) and VersioneDEMO (in memory) together: all True for demo mode, all False for
    ''' full mode. Full mode comes from a silent login that succeeds or a login dialog closed with
    ''' OK. Demo mode comes from an expired account, a dialog closed any other way, or no internet
    ''' connection.
    ''' </summary>
    Public Shared Sub AvviaModalitaProva()
        On Error Resume Next
        Dim istanza As WebServiceRalvaLin.frmLogin
        Dim Connesso As Boolean = False
        Dim errore As String = ""
        ' Connesso is False here and is passed as mostraMessaggio, so ConnessoInternet shows no
        ' message of its own; the offline branch below shows a single combined message instead.
        If ConnessoInternet(Connesso, errore) Then

            ' Err is cleared right before the constructor so that the Err.Number test that follows
            ' reflects only the creation of the login form; a failure there leads to the
            ' installation message and Application.Exit.
            Err.Clear()
            istanza = New WebServiceRalvaLin.frmLogin
            If Err.Number <> 0 Then
                MsgBox(My.Resources.Installazione_non_corretta, MsgBoxStyle.Information, My.Resources.Attenzione)
                Application.Exit()
            Else
                istanza.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.Termolog)
                istanza.ShowInTaskbar = True
                Dim scaduta As Boolean
                ' A silent login is tried first. scaduta is read afterwards to tell an expired
                ' account (straight to demo mode, no dialog) from any other failure (the
                ' interactive dialog is shown).
                If Not istanza.TentaLogIn(True, scaduta, False, Abilitazione.CodiceClienteStrongAncheInTrial) Then
                    If scaduta Then
                        Programma.Set_ProvaScaduta(True)
                        Programma.Set_ProvaEDemo(True)
                        Programma.VersioneDEMO = True

                    Else
                        ' Only an OK result from the dialog grants full mode; any other result,
                        ' including closing the window, falls into demo mode.
                        If istanza.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Programma.Set_ProvaScaduta(False)
                            Programma.Set_ProvaEDemo(False)
                            Programma.VersioneDEMO = False

                        Else
                            Programma.Set_ProvaScaduta(True)
                            Programma.Set_ProvaEDemo(True)
                            Programma.VersioneDEMO = True

                        End If
                    End If
                Else
                    Programma.Set_ProvaScaduta(False)
                    Programma.Set_ProvaEDemo(False)
                    Programma.VersioneDEMO = False

                End If

                ' The offer request is read after the login outcome is settled, so the trial offer
                ' can appear in either mode; OffertaTRIAL records this method as its caller key.
                If istanza.RichiestaOfferta Then
                    Programma.OffertaTRIAL()
                End If

                ' The email used to log in is saved through Set_Prova_Email, which also loads
                ' cloud credentials from the saved login file when it can.
                Programma.Set_Prova_Email(istanza.EmailUtente)
                istanza = Nothing
                Application.DoEvents()
            End If
        Else
            ' Offline start: the user is told, and the program continues with all three flags set
            ' for demo mode.
            MsgBox(My.Resources.ATTENZIONE_Per_utilizzare_la_p + ControlChars.Cr + My.Resources.Il_programma_verrà_ora_avviato, MsgBoxStyle.Information, "Studio Esempio")
            Programma.Set_ProvaScaduta(True)
            Programma.Set_ProvaEDemo(True)
            Programma.VersioneDEMO = True
        End If
    End Sub

    Public Shared Function VerificaEmail(ByVal email As String) As Boolean
        On Error Resume Next
        Dim nome As String
        Dim violazione As Boolean = False
        If InStr(email, "@") = 0 Then violazione = True
        Dim dominio As String
        If Not violazione Then
            ' InStr is 1-based and returns 0 when not found; the guard above ensures at least one
            ' "@", so Left and Mid split the text into local part and domain around the first one.
            nome = Microsoft.VisualBasic.Left(email, InStr(email, "@") - 1)
            dominio = Microsoft.VisualBasic.Mid(email, InStr(email, "@") + 1)
            ' The domain must be at least 3 characters long and contain a dot, the local part must
            ' not be empty, and a second "@" anywhere in the domain rejects the address.
            If Len(dominio) < 3 Then violazione = True
            If InStr(dominio, ".") = 0 Then violazione = True
            If Len(nome) < 1 Then violazione = True
            If InStr(dominio, "@") > 0 Then violazione = True
            ' Each line from here on rejects the address when any listed character or sequence
            ' appears anywhere in it. This covers spaces, path separators, plus signs, several
            ' accented letters, and the sequences ".@", "@." and "..".
            If InStr(email, ".@") > 0 Or InStr(email, "@.") > 0 Or InStr(email, " ") > 0 Or InStr(email, "*") > 0 Or InStr(email, ",") > 0 Or InStr(email, "?") > 0 Then violazione = True
            If InStr(email, ";") > 0 Or InStr(email, ":") > 0 Or InStr(email, "#") > 0 Or InStr(email, "'") > 0 Then violazione = True
            If InStr(email, "/") > 0 Or InStr(email, "\") > 0 Or InStr(email, "!") > 0 Or InStr(email, "+") > 0 Or InStr(email, "(") > 0 Then violazione = True
            If InStr(email, ")") > 0 Or InStr(email, "&") > 0 Or InStr(email, "%") > 0 Or InStr(email, "$") > 0 Or InStr(email, "£") > 0 Then violazione = True
            If InStr(email, "..") > 0 Or InStr(email, "ò") > 0 Or InStr(email, "ç") > 0 Or InStr(email, "è") > 0 Or InStr(email, "é") > 0 Then violazione = True
            If InStr(email, "ì") > 0 Or InStr(email, "ù") > 0 Or InStr(email, "à") > 0 Or InStr(email, "§") > 0 Or InStr(email, "^") > 0 Then violazione = True
            ' Leading and trailing dots are rejected.
            If Microsoft.VisualBasic.Left(email, 1) = "." Then violazione = True
            If Microsoft.VisualBasic.Right(email, 1) = "." Then violazione = True
            If Microsoft.VisualBasic.Mid(email, Len(email) - 1, 1) = "." Then violazione = True
        End If

        Return violazione
    End Function

    ''' <summary>
    ''' Funzione per avere il percorso di deafult per ottenere le strutture da confrontare
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Get_PercorsoStruttureConfronta() As String
        ' Default source of structures to compare, stored in Confronta_Path.txt in Folder_INI.
        ' When the file is missing the fixed value "Intervento" is returned; otherwise the file
        ' content is returned exactly as Set_PercorsoStruttureConfronta wrote it, without
        ' trimming.
        On Error Resume Next
        Dim fileOpzione As String = Path.Combine(Folder_INI, "Confronta_Path.txt")

        If Not File.Exists(fileOpzione) Then Return "Intervento"

        Return IO.File.ReadAllText(fileOpzione)
    End Function
    ''' <summary>
    ''' Overwrites Confronta_Path.txt with the value as given; a failed write is ignored and the
    ''' previous value stays in effect.
    ''' </summary>
    Public Shared Sub Set_PercorsoStruttureConfronta(value As String)
        On Error Resume Next
        Dim fileOpzione As String = Path.Combine(Folder_INI, "Confronta_Path.txt")
        IO.File.WriteAllText(fileOpzione, value)
    End Sub

    ''' <summary>
    ''' Same one-file-per-option pattern, with its own default material name when
    ''' Confronta_Cappotto.txt is absent.
    ''' </summary>
    Public Shared Function Get_MaterialeCappottoConfronta() As String
        On Error Resume Next
        Dim fileOpzione As String = Path.Combine(Folder_INI, "Confronta_Cappotto.txt")
        If Not File.Exists(fileOpzione) Then Return "Pannello polistirene EPS"
        Return IO.File.ReadAllText(fileOpzione)
    End Function
    Public Shared Sub Set_MaterialeCappottoConfronta(value As String)
        On Error Resume Next
        Dim fileOpzione As String = Path.Combine(Folder_INI, "Confronta_Cappotto.txt")
        IO.File.WriteAllText(fileOpzione, value)
    End Sub

    ''' <summary>
    ''' Turns free text into a file-system-friendly name. Lower-case accented vowels become plain
    ''' vowels, and "!", "&amp;", "'", "ç", "°", "§", "£", "€", "+", parentheses and spaces become
    ''' "_". Upper-case accented letters and any other characters are left as they are.
    ''' </summary>
    Public Shared Function EliminaAccenti(ByVal nome As String) As String
        On Error Resume Next
        nome = nome.Replace("!", "_")
        nome = nome.Replace("è", "e")
        nome = nome.Replace("ì", "i")
        nome = nome.Replace("é", "e")
        nome = nome.Replace("ù", "u")
        nome = nome.Replace("à", "a")
        nome = nome.Replace("ò", "o")
        nome = nome.Replace("&", "_")
        nome = nome.Replace("'", "_")
        nome = nome.Replace("ç", "_")
        nome = nome.Replace("°", "_")
        nome = nome.Replace("§", "_")
        nome = nome.Replace("£", "_")
        nome = nome.Replace("€", "_")
        nome = nome.Replace("+", "_")
        nome = nome.Replace("(", "_")
        nome = nome.Replace(")", "_")
        nome = nome.Replace(" ", "_")
        ' Underscore runs are shrunk by replacing 5, then 4, then 3, then 2 underscores with one,
        ' each as a single left-to-right pass. Example: "Prova (1)" becomes "Prova__1_" after the
        ' replacements above and "Prova_1_" after this step. A run of 9 goes 9, 5, 2, 2, 1.
        nome = nome.Replace("_____", "_")
        nome = nome.Replace("____", "_")
        nome = nome.Replace("___", "_")
        nome = nome.Replace("__", "_")
        Return nome

    End Function

    ''' <summary>
    ''' Fixed switches: the first always returns True and the second always False. Callers branch on
    ''' them, so changing either changes behaviour everywhere, with no settings file involved.
    ''' </summary>
    Public Shared Function InUso_UNI_10349_2013() As Boolean
        Return True
    End Function
    Public Shared Function InUso_UNI_10200_2017() As Boolean
        Return False
    End Function
#Region "Eventi"
    ''' <summary>
    ''' Opens a fixed web page only after ConnessoInternet succeeds. Connesso is True and is passed
    ''' as mostraMessaggio, so when offline the user sees ConnessoInternet's reason and nothing is
    ''' opened.
    ''' </summary>
    Public Shared Sub LanciaCertificatoCTI()
        On Error Resume Next
        Dim Connesso As Boolean = True
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Dim quale As String = "https://www.studioesempio.example/download/termolog/manuali/certificati_cti/dichiarazione_verifica_sp_certificato_65.pdf"
            Process.Start(quale)
        End If
    End Sub


    ''' <summary>
    ''' Same pattern as LanciaCertificatoCTI, with a different page.
    ''' </summary>
    Public Shared Sub LanciaEventi()
        On Error Resume Next
        Dim Connesso As Boolean = True
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Dim quale As String = "https://www.studioesempio.example/corsi-formazione/"
            Process.Start(quale)
        End If
    End Sub
    ''' <summary>
    ''' Parameterless entry point: delegates with id 0, which opens the general FAQ page.
    ''' </summary>
    Public Shared Sub LanciaFAQ()
        LanciaFAQ(0)
    End Sub
#End Region
#Region "Faq"
    ''' <summary>
    ''' An id above 0 selects the page of that single FAQ entry by placing the id in the query
    ''' string; 0 or a negative id opens the general list. Example: LanciaFAQ(42) opens the entry
    ''' page with faq=42.
    ''' </summary>
    Public Shared Sub LanciaFAQ(id As Integer)
        On Error Resume Next
        Dim Connesso As Boolean = True
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Dim quale As String = "https://www.studioesempio.example/assistenza/termolog/faq"
            If id > 0 Then
                quale = $"https://www.studioesempio.example/faq.aspx?faq={id}"
            End If

            Process.Start(quale)
        End If
    End Sub
#End Region
#Region "YouTube"
    ''' <summary>
    ''' Same online-gated pattern, opening a fixed video channel page.
    ''' </summary>
    Public Shared Sub LanciaYoutube()
        On Error Resume Next
        Dim Connesso As Boolean = True
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Dim quale As String = "https://www.youtube.com/user/StudioEsempio"
            Process.Start(quale)
        End If
    End Sub
#End Region
#Region "CFP"
    ''' <summary>
    ''' Same online-gated pattern, opening the training-credits page.
    ''' </summary>
    Public Shared Sub LanciaCFP()
        On Error Resume Next
        Dim Connesso As Boolean = True
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Dim quale As String = "https://www.studioesempio.example/corsi-con-crediti-formativi"
            Process.Start(quale)
        End If
    End Sub
#End Region
#Region "CIC"



    ''' <summary>
    ''' Base addresses kept as constants. Only URLWEB_CIC is used in this class, by LanciaCic; the
    ''' others are for callers elsewhere.
    ''' </summary>
    Public Const BASEURL_CIC As String = "https://cpm.computincloud.it/"
    Public Const BASEURL_CPM As String = "https://cpm.teamsystemconstruction.com"


    Public Const URLWEB_CIC As String = "https://cic.studioesempio.example/"
    Public Const URLWEB_CPM As String = "https://strcicapp.azurewebsites.net/"
    Public Const URLWEB_DEMO As String = "https://cicdemo.studioesempio.example/"
    ''' <summary>
    ''' Opens URLWEB_CIC in the default browser when online; when offline, the message comes from
    ''' ConnessoInternet.
    ''' </summary>
    Public Shared Sub LanciaCic()
        On Error Resume Next
        Dim Connesso As Boolean = True
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Process.Start(URLWEB_CIC)
        End If
    End Sub
    ''' <summary>
    ''' Opens a fixed video page when online, with the same message behaviour as LanciaCic.
    ''' </summary>
    Public Shared Sub LanciaVideoCic()
        On Error Resume Next
        Dim Connesso As Boolean = True
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Dim quale As String = "https://www.youtube.com/watch?v=SySAohG-yfk&feature=youtu.be"
            Process.Start(quale)
        End If
    End Sub
    ''' <summary>
    ''' Stores the choice as "1" or "0" in VideoCic.txt, the format Get_VideoCic converts back.
    ''' </summary>
    Public Shared Sub Set_VideoCic(ByVal valore As Boolean)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "VideoCic.txt"), IIf(valore, "1", "0"))
    End Sub
    ''' <summary>
    ''' A missing file means True, so the video is offered until the user turns it off. The text is
    ''' converted to Boolean ("1" to True, "0" to False) and compared with True. Text that cannot be
    ''' converted makes the assignment fail under On Error Resume Next, so scelta keeps its default
    ''' False and the method returns False.
    ''' </summary>
    Public Shared Function Get_VideoCic() As Boolean
        On Error Resume Next
        Dim nomeFile As String = Folder_INI()
        nomeFile = Path.Combine(nomeFile, "VideoCic.txt")
        If Not File.Exists(nomeFile) Then Return True
        Dim scelta As Boolean = File.ReadAllText(nomeFile)
        Return scelta = CBool("1")
    End Function
#End Region
    ''' <summary>
    ''' Returns the default value 0 of f and does nothing else.
    ''' </summary>
    Public Shared Function LanciaCommunity() As Integer
        Dim f As Integer

        Return f
    End Function
    ''' <summary>
    ''' Fixed major number. ProgressivoProgramma and cartellaMyTermolog carry the same number as
    ''' separate literals, so each must be changed on its own.
    ''' </summary>
    Public Shared Function Versione() As Integer
        Return 15
    End Function

    ''' <summary>
    ''' Process-wide demo flag kept only in memory, so it is False at each start until
    ''' AvviaModalitaProva sets it; PathVecchioFileMySettings and VersioneStatusBar read it.
    ''' </summary>
    Private Shared _VersioneDEMO As Boolean
    Public Shared Property VersioneDEMO As Boolean
        Get
            Return _VersioneDEMO
        End Get
        Set(value As Boolean)
            _VersioneDEMO = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the program-information window modally, titled with the full program name; demo is
    ''' handed to the form before it opens.
    ''' </summary>
    Public Shared Sub Home_LanciaInfoProgramma(ByVal demo As Boolean)
        On Error Resume Next
        Dim f As New frmInfoProgramma(NomeProgrammaEnh(""), IsProva)
        f.Demo = demo
        f.ShowDialog()
        f = Nothing
    End Sub
    ''' <summary>
    ''' Tells the user the function needs a subscription, then opens the subscription page with the
    ''' customer code in the query string. Connesso is False, so ConnessoInternet stays silent and
    ''' this method shows its own offline message.
    ''' </summary>
    Public Shared Sub home_MessaggioNO_ABBONAMENTO()
        On Error Resume Next
        MsgBox(My.Resources.Questa_funzione_è_disponibile_, MsgBoxStyle.Information, My.Resources.Attenzione)
        Dim Connesso As Boolean = False
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            Process.Start("http://www.studioesempio.example/utenti_registrazione_abbonamento.aspx?codice_cliente=" + Abilitazione.CodiceClienteStrong.ToString)
        Else
            MsgBox(My.Resources.Il_computer_non_è_connesso_ad_, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

#Region "Percorsi standard"
    ''' <summary>
    ''' Native Program Files path: a 32-bit process on 64-bit Windows gets the "(x86)" folder from
    ''' SpecialDirectories, so the suffix is removed. Example: "C:\Program Files (x86)" becomes
    ''' "C:\Program Files"; a path without the suffix is returned unchanged.
    ''' </summary>
    Public Shared Function Folder_Programmi() As String
        Dim Path = My.Computer.FileSystem.SpecialDirectories.ProgramFiles
        If Path.Contains(" (x86)") Then
            Path = Path.Replace(" (x86)", "")
        End If
        Return Path
    End Function
    ''' <summary>
    ''' The opposite of Folder_Programmi: " (x86)" is appended when absent. On a 32-bit system the
    ''' resulting folder may not exist, and nothing here checks.
    ''' </summary>
    Public Shared Function Folder_Programmix86() As String
        Dim Path = My.Computer.FileSystem.SpecialDirectories.ProgramFiles
        If Not Path.Contains(" (x86)") Then
            Path = Path + " (x86)"
        End If
        Return Path
    End Function
    ''' <summary>
    ''' HTML source pages beside the executable. The folder is created if missing, which needs write
    ''' access to the install folder; a failure is ignored and the path is still returned. The
    ''' migration routine copies from here into Folder_PagineHtml.
    ''' </summary>
    Public Shared Function Folder_PagineHtmlSorgente() As String
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Html")
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>
    ''' Support folder under the version folder, created on demand; nomefileupload and
    ''' nomefileuploadLock place their files here.
    ''' </summary>
    Public Shared Function Folder_Assistenza() As String

        On Error Resume Next
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)


        folder = IO.Path.Combine(folder, "Assistenza")
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>
    ''' SH folder beside the executable, created on demand like Folder_PagineHtmlSorgente.
    ''' </summary>
    Public Shared Function Folder_SH() As String
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "SH")
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>
    ''' With completa False only the folder name is returned; with True, the full path under
    ''' Documents. Neither form creates the folder.
    ''' </summary>
    Public Shared Function Folder_My(Optional ByVal completa As Boolean = False) As String

        If completa Then
            Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Else
            Return cartellaMyTermolog
        End If

    End Function
    ''' <summary>
    ''' Folder under Documents outside the version folder, created if missing. Prova_Email,
    ''' Set_Prova_Email and Prova_TravasaInCloud reach RicordaLoginNew.txt in a folder of the same
    ''' name through their own literal paths rather than through this method.
    ''' </summary>
    Public Shared Function Folder_MyRalvaLin() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Studio Esempio")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>
    ''' Folder of the previous major version, not created here. The migration routine reads from it,
    ''' and CopiaCartella and its siblings replace this prefix with Folder_My(True) to build
    ''' destinations.
    ''' </summary>
    Public Shared Function Folder_My13() As String

        Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 13")
    End Function
    ''' <summary>
    ''' Like Folder_Schemi, Folder_Archivi, Folder_Log, Folder_Templates and Folder_Antincendio(),
    ''' this only builds the path; callers that write there must create the folder first.
    ''' </summary>
    Public Shared Function Folder_Autoupdate() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Autoupdate")
    End Function
    Public Shared Function Folder_Schemi() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Schemi")
    End Function
    ''' <summary>
    ''' Thumbnail folder, created on demand.
    ''' </summary>
    Public Shared Function Folder_Thumb() As String
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        folder = IO.Path.Combine(folder, "Thumb")
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)


        Return folder
    End Function
    Public Shared Function Folder_Archivi() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        Return IO.Path.Combine(folder, "Archivi")

    End Function
    Public Shared Function Folder_Log() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        Return IO.Path.Combine(folder, "Log")


    End Function

    Public Shared Function Folder_Templates() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        Return IO.Path.Combine(folder, "Templates")


    End Function

    Public Shared Function Folder_Antincendio() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Antincendio")
    End Function
    ''' <summary>
    ''' Per-activity subfolder named "Attività " plus the given text; CreateDirectory also creates
    ''' the Antincendio parent when needed.
    ''' </summary>
    Public Shared Function Folder_Antincendio(ByVal attivita As String) As String
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(Folder_Antincendio, "Attività " + attivita)
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>
    ''' With a non-empty subfolder the three parts are combined in one call; nothing is created in
    ''' either case.
    ''' </summary>
    Public Shared Function Folder_Modelli(Optional ByVal sottocartella As String = "") As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        If sottocartella <> "" Then
            Return IO.Path.Combine(folder, "Modelli", sottocartella)
        Else
            Return IO.Path.Combine(folder, "Modelli")
        End If

    End Function
    ''' <summary>
    ''' File paths under Folder_Templates and Folder_INI. Folder_INI creates its folder on each
    ''' call; Folder_Templates does not, and neither checks that the file exists.
    ''' </summary>
    Public Shared Function File_Tooltip() As String

        Return IO.Path.Combine(Folder_Templates(), "tooltip.xls")
    End Function
    Public Shared Function File_XmlWizardone() As String

        Return IO.Path.Combine(Folder_INI(), "Wizardone.xml")
    End Function
    Public Shared Function File_LockWizardone() As String

        Return IO.Path.Combine(Folder_INI(), "Wizardone.lock")
    End Function
    Public Shared Function File_VideoMAIN() As String

        Return IO.Path.Combine(Folder_INI(), "video_main.txt")
    End Function

    ''' <summary>
    ''' Templates shipped beside the executable; the migration routine copies each file missing from
    ''' Folder_Templates out of here.
    ''' </summary>
    Public Shared Function Folder_TemplatesRoot() As String
        Dim folder As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Templates")
        Return folder
    End Function

    ''' <summary>
    ''' Returns a web address, not a local folder, despite the Folder_ prefix, so callers must open
    ''' it in a browser rather than combine it with file names.
    ''' </summary>
    Public Shared Function Folder_Tutorials() As String
        Return "https://www.studioesempio.example/servizio-di-assistenza-tecnica/termolog/tutorial"
    End Function

    ''' <summary>
    ''' Image archive folder, created on demand.
    ''' </summary>
    Public Shared Function Folder_ArchiviImmagini() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        folder = IO.Path.Combine(folder, "Archivi_Immagini")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' The default Archivi\Backup folder is created on every call, even when an override is in
    ''' effect. PercorsoBackup.txt in the version folder redirects the result, but only when its
    ''' content names an existing directory; a stale or mistyped path silently falls back to the
    ''' default.
    ''' </summary>
    Public Shared Function Folder_BackupArchivi() As String
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim folder As String = IO.Path.Combine(terminolog, "Archivi\Backup")
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)

        Dim nomeFile As String = IO.Path.Combine(terminolog, "PercorsoBackup.txt")
        If File.Exists(nomeFile) Then
            ' The content is used exactly as stored, so a trailing newline would make
            ' Directory.Exists fail and the default would be returned.
            Dim TestoPath As String = File.ReadAllText(nomeFile)
            If Directory.Exists(TestoPath) Then folder = TestoPath
        End If
        Return folder
    End Function

    ''' <summary>
    ''' upload.txt marks a pending support upload; ControllaTicket offers to resume it while it
    ''' exists.
    ''' </summary>
    Public Shared Function nomefileupload() As String
        Dim nomeFile As String = Path.Combine(Folder_Assistenza, "upload.txt")
        Return nomeFile
    End Function
    ''' <summary>
    ''' While lock.txt exists, ControllaTicket does not show the resume prompt.
    ''' </summary>
    Public Shared Function nomefileuploadLock() As String
        Dim nomeFile As String = Path.Combine(Folder_Assistenza, "lock.txt")
        Return nomeFile
    End Function

    ''' <summary>
    ''' Stores the backup override verbatim without checking it; Folder_BackupArchivi validates it
    ''' at read time.
    ''' </summary>
    Public Shared Sub SetFolder_BackupArchivi(ByVal nomeDir As String)
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim file As String = IO.Path.Combine(terminolog, "PercorsoBackup.txt")
        IO.File.WriteAllText(file, nomeDir)

    End Sub
    ''' <summary>
    ''' Archives shipped beside the executable. This is the default source of relazione.sdf and
    ''' ArchivioGenerale.sdf, and the only source of the *.van files, copied at start-up.
    ''' </summary>
    Public Shared Function Folder_Eseguibile_Archivi() As String

        Dim folder As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Archivi")


        Return folder
    End Function
    ''' <summary>
    ''' Same override pattern as Folder_BackupArchivi, using PercorsoZipArchivi.txt and the default
    ''' Archivi\Zip.
    ''' </summary>
    Public Shared Function Folder_ZipArchivi() As String
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim folder As String = IO.Path.Combine(terminolog, "Archivi\Zip")
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)

        Dim nomeFile As String = IO.Path.Combine(terminolog, "PercorsoZipArchivi.txt")
        If File.Exists(nomeFile) Then
            Dim TestoPath As String = File.ReadAllText(nomeFile)
            If Directory.Exists(TestoPath) Then folder = TestoPath
        End If
        Return folder
    End Function
    ''' <summary>
    ''' Writes the zip-archive override verbatim; Folder_ZipArchivi ignores it unless the directory
    ''' exists.
    ''' </summary>
    Public Shared Sub SetFolder_ZipArchivi(ByVal nomeDir As String)
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim file As String = IO.Path.Combine(terminolog, "PercorsoZipArchivi.txt")
        IO.File.WriteAllText(file, nomeDir)

    End Sub

    ''' <summary>
    ''' Returns the directory named in PercorsoSincronia.txt when it exists, otherwise the Sincro
    ''' subfolder. Unlike the backup and zip variants, no folder is created.
    ''' </summary>
    Public Shared Function Folder_Sincronia() As String
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim nomeFile As String = IO.Path.Combine(terminolog, "PercorsoSincronia.txt")

        If File.Exists(nomeFile) Then
            Dim TestoPath As String = File.ReadAllText(nomeFile)
            If Directory.Exists(TestoPath) Then
                Return TestoPath
            Else
                Return IO.Path.Combine(terminolog, "Sincro")
            End If
        Else
            Return IO.Path.Combine(terminolog, "Sincro")
        End If

    End Function
    ''' <summary>
    ''' Writes the synchronisation override verbatim; it is validated only when Folder_Sincronia
    ''' reads it.
    ''' </summary>
    Public Shared Sub SetFolder_Sincronia(ByVal nomeDir As String)
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim file As String = IO.Path.Combine(terminolog, "PercorsoSincronia.txt")
        IO.File.WriteAllText(file, nomeDir)
    End Sub

    ''' <summary>
    ''' Per-program temp root: the system temp folder plus NomeProgramma(""), so its name carries
    ''' the version number. It is created on first use with the read-only attribute cleared. There
    ''' is no error trap, so a failure to create it throws to the caller. GetTempFolder, isDiagnosi,
    ''' isSuperbonus, ProgettoLombardia and ProgettoAPESMART all work inside it.
    ''' </summary>
    Public Shared Function Folder_Temp2() As String

        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, NomeProgramma(""))


        If Not Directory.Exists(folder) Then
            Dim di = Directory.CreateDirectory(folder)
            di.Attributes = di.Attributes And (Not FileAttributes.ReadOnly)
        End If
        Return folder
    End Function

    ''' <summary>
    ''' IMG subfolder of the given temp folder, or IMG\&lt;sottoFolder&gt; when a name is given,
    ''' created together with any missing parents. Example: ("C:\T\Temp_2", "zona1") gives
    ''' "C:\T\Temp_2\IMG\zona1".
    ''' </summary>
    Public Shared Function FolderTempImg(ByVal folderTemp As String, ByVal sottoFolder As String) As String

        Dim folder As String

        If sottoFolder = "" Then
            folder = IO.Path.Combine(folderTemp, "IMG")
        Else
            folder = IO.Path.Combine(folderTemp, "IMG", sottoFolder)
        End If

        If Not Directory.Exists(folder) Then
            Directory.CreateDirectory(folder)
        End If
        Return folder
    End Function


    ''' <summary>
    ''' Writes PercorsoProgetti.txt, the override read by Folder_Progetti; Set_FolderProgetti below
    ''' writes the same file in the same way.
    ''' </summary>
    Public Shared Sub SetFolder_Progetti(ByVal nomeDir As String)
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim file As String = IO.Path.Combine(terminolog, "PercorsoProgetti.txt")
        IO.File.WriteAllText(file, nomeDir)


    End Sub
    ''' <summary>
    ''' Chooses the settings file by mode: demo takes precedence, then trial, otherwise the
    ''' full-version file. With IsProva returning False, the result is MySettingsDemo.xml when
    ''' VersioneDEMO is True and MySettingsEPiX.xml otherwise. VersioneDEMO is False until
    ''' AvviaModalitaProva runs, so calls made before that pick the full-version file.
    ''' </summary>
    Public Shared Function PathVecchioFileMySettings() As String
        On Error Resume Next
        Dim path As String

        If VersioneDEMO Then
            path = IO.Path.Combine(Folder_My(True), "MySettingsDemo.xml")
        Else
            If IsProva() Then
                path = IO.Path.Combine(Folder_My(True), "MySettingsProva.xml")
            Else
                path = IO.Path.Combine(Folder_My(True), "MySettingsEPiX.xml")
            End If
        End If

        Return path
    End Function
    Public Shared Sub Set_FolderProgetti(ByVal Percorso As String)
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim file As String = IO.Path.Combine(terminolog, "PercorsoProgetti.txt")
        IO.File.WriteAllText(file, Percorso)
    End Sub
#End Region
#Region "Contabilizzazione"
    ''' <summary>
    ''' Wizard on/off flag stored as "1" or "0". The getter treats a missing file as True, so the
    ''' wizard shows until it is switched off.
    ''' </summary>
    Public Shared Sub Set_WizardContabilizzazione(ByVal valore As Boolean)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "contab_wizard.txt"), IIf(valore, "1", "0"))
    End Sub
    Public Shared Function Get_WizardContabilizzazione() As Boolean
        On Error Resume Next
        Dim nomeFile As String = Folder_INI()
        nomeFile = Path.Combine(nomeFile, "contab_wizard.txt")
        If Not File.Exists(nomeFile) Then Return True
        ' Converts "1"/"0" to Boolean; text that cannot be converted leaves scelta False, and the
        ' method then returns False.
        Dim scelta As Boolean = File.ReadAllText(nomeFile)
        Return scelta = CBool("1")
    End Function
    ''' <summary>
    ''' Options string saved verbatim in contab_opzioni.txt.
    ''' </summary>
    Public Shared Sub Set_OpzioniContabilizzazione(ByVal valore As String)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "contab_opzioni.txt"), valore)
    End Sub
    Public Shared Function Get_OpzioniContabilizzazione() As String
        On Error Resume Next
        Dim nomeFile As String = Folder_INI()
        ' The name here is written contab_Opzioni.txt while the setter writes contab_opzioni.txt;
        ' file names on Windows are compared without regard to case, so both refer to the same
        ' file.
        nomeFile = Path.Combine(nomeFile, "contab_Opzioni.txt")
        If Not File.Exists(nomeFile) Then Return ""
        Dim scelta As String = File.ReadAllText(nomeFile)
        Return scelta

    End Function
    ''' <summary>
    ''' Saves the flag as "1" or "0" and the count as its decimal text (the Integer is converted
    ''' implicitly), in two separate files.
    ''' </summary>
    Public Shared Sub Set_OpzioniAPEConvenevlarix(ByVal valore As Boolean, ByVal quanti As Integer)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "ape_conv.txt"), IIf(valore, "1", "0"))
        File.WriteAllText(Path.Combine(Folder_INI(), "ape_conv_numero.txt"), quanti)
    End Sub

    ''' <summary>
    ''' Funzione di recupero delle opzioni per il calcolo dell'analisi convenevlarix da APE. In particolare restituisce il numero di combinazioni utilizzate per la Copia perfetta
    ''' </summary>
    ''' <param name="quanti">[Out] il numero di combinazioni da considerare nel calcolo delle Copie perfette</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Get_OpzioniAPEConvenevlarix(ByRef quanti As Integer) As Boolean
        ' quanti is set to 50 before anything else, so it stays 50 whenever ape_conv_numero.txt is
        ' missing or its content cannot be parsed by CInt. The flag is True only when ape_conv.txt
        ' contains exactly "1"; a missing file gives False. Example: files holding "1" and "120"
        ' give True with quanti 120.
        On Error Resume Next

        quanti = 50
        Dim valore As Boolean
        If File.Exists(Path.Combine(Folder_INI(), "ape_conv.txt")) Then
            valore = File.ReadAllText(Path.Combine(Folder_INI(), "ape_conv.txt")) = "1"
        End If
        If File.Exists(Path.Combine(Folder_INI(), "ape_conv_numero.txt")) Then
            quanti = CInt(File.ReadAllText(Path.Combine(Folder_INI(), "ape_conv_numero.txt")))
        End If
        Return valore
    End Function

    ''' <summary>
    ''' Returns the stored options text, or "" when form_opache2.txt does not exist;
    ''' Set_Opzioni_Opaca writes it.
    ''' </summary>
    Public Shared Function Get_Opzioni_Opaca() As String
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Folder_INI(), "form_opache2.txt")
        If Not File.Exists(nomeFile) Then Return ""
        Dim scelta As String = File.ReadAllText(nomeFile)
        Return scelta

    End Function


#End Region
    Public Shared Sub Set_WizardPonteFEM(ByVal valore As Boolean)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "pontefem_wizard.txt"), IIf(valore, "1", "0"))
    End Sub
    ''' <summary>
    ''' Same flag pattern as Get_WizardContabilizzazione: a missing file means True.
    ''' </summary>
    Public Shared Function Get_WizardPonteFEM() As Boolean
        On Error Resume Next
        Dim nomeFile As String = Folder_INI()
        nomeFile = Path.Combine(nomeFile, "pontefem_wizard.txt")
        If Not File.Exists(nomeFile) Then Return True
        Dim scelta As Boolean = File.ReadAllText(nomeFile)
        Return scelta = CBool("1")
    End Function
    ''' <summary>
    ''' Options string for this wizard, stored verbatim; Get_WizardPonteOpzioniFEM returns it
    ''' unchanged.
    ''' </summary>
    Public Shared Sub Set_WizardPonteOpzioniFEM(ByVal valore As String)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "pontefem_wizard_opzioni3.txt"), valore)
    End Sub
    Public Shared Sub Set_Opzioni_Opaca(ByVal valore As String)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "form_opache2.txt"), valore)
    End Sub
    ''' <summary>
    ''' When the file is absent, a fixed pipe-separated default is returned. Callers split it, so
    ''' any replacement default must keep the same field layout.
    ''' </summary>
    Public Shared Function Get_WizardPonteOpzioniFEM() As String
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Folder_INI(), "pontefem_wizard_opzioni3.txt")
        If Not File.Exists(nomeFile) Then Return "1|1|1|70|"
        Dim scelta As String = File.ReadAllText(nomeFile)
        Return scelta

    End Function
    Public Shared Sub Set_WizardSimilDOCET(ByVal valore As Boolean)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "involucro_wizard.txt"), IIf(valore, "1", "0"))
    End Sub
    ''' <summary>
    ''' Same flag pattern on involucro_wizard.txt; defaults to True when the file is absent.
    ''' </summary>
    Public Shared Function Get_WizardSimilDOCET() As Boolean
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Folder_INI(), "involucro_wizard.txt")
        If Not File.Exists(nomeFile) Then Return True
        Dim scelta As Boolean = File.ReadAllText(nomeFile)
        Return scelta = CBool("1")
    End Function
    Public Shared Sub Set_OpzioniWizardSimilDOCET(ByVal valore As String)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "involucro_wizard_opzioni.txt"), valore)
    End Sub
    ''' <summary>
    ''' Returns "" when involucro_wizard_opzioni.txt is absent.
    ''' </summary>
    Public Shared Function Get_OpzioniWizardSimilDOCET() As String
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Folder_INI(), "involucro_wizard_opzioni.txt")
        If Not File.Exists(nomeFile) Then Return ""
        Dim scelta As String = File.ReadAllText(nomeFile)
        Return scelta
    End Function
    Public Shared Sub Set_WizardSoloGeneratoriPreferiti(ByVal valore As Boolean)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "genpref_wizard.txt"), IIf(valore, "1", "0"))
    End Sub
    ''' <summary>
    ''' Unlike the other wizard flags, this one defaults to False when its file is missing.
    ''' </summary>
    Public Shared Function Get_WizardSoloGeneratoriPreferiti() As Boolean
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Folder_INI(), "genpref_wizard.txt")
        If Not File.Exists(nomeFile) Then Return False
        Dim scelta As Boolean = File.ReadAllText(nomeFile)
        Return scelta = CBool("1")
    End Function
#Region "WIZARD RETI DI CANALI"
    Public Shared Sub Set_WizardCanneFumarie(ByVal valore As Boolean)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "cannefumarie_wizard.txt"), IIf(valore, "1", "0"))
    End Sub
    ''' <summary>
    ''' Defaults to True when cannefumarie_wizard.txt is absent, with the same conversion as the
    ''' other flags; Get_WizardRetiGas below behaves the same way.
    ''' </summary>
    Public Shared Function Get_WizardCanneFumarie() As Boolean
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Folder_INI(), "cannefumarie_wizard.txt")
        If Not File.Exists(nomeFile) Then Return True
        Dim scelta As Boolean = File.ReadAllText(nomeFile)
        Return scelta = CBool("1")
    End Function
    Public Shared Sub Set_WizardRetiGas(ByVal valore As Boolean)
        On Error Resume Next
        File.WriteAllText(Path.Combine(Folder_INI(), "RetiGas_wizard.txt"), IIf(valore, "1", "0"))
    End Sub
    Public Shared Function Get_WizardRetiGas() As Boolean
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Folder_INI(), "RetiGas_wizard.txt")
        If Not File.Exists(nomeFile) Then Return True
        Dim scelta As Boolean = File.ReadAllText(nomeFile)
        Return scelta = CBool("1")
    End Function
#End Region
#Region "FILTRO IMMAGINI"
    ''' <summary>
    ''' Builds an OpenFileDialog Filter string of display|pattern pairs: one combined entry for
    ''' every extension, then one entry per extension, each labelled with PreTesto. Example with
    ''' "Immagine" and AggiungiDXf False: "Immagine (*.bmp;*.jpg;*.png)|*.bmp;*.jpg;*.png|Immagine
    ''' (*.bmp)|*.bmp|..." through png. With True, dxf and dwg join the combined entry and get
    ''' entries of their own.
    ''' </summary>
    Public Shared Function FiltroImmagini(ByVal PreTesto As String, Optional ByVal AggiungiDXf As Boolean = True) As String
        If AggiungiDXf Then
            Dim f As String = PreTesto + " (*.bmp;*.jpg;*.png;*.dxf;*.dwg)|*.bmp;*.jpg;*.png;*.dxf;*.dwg|" + PreTesto + " (*.bmp)|*.bmp|" + PreTesto + " (*.jpg)|*.jpg|" + PreTesto + " (*.png)|*.png|" + PreTesto + " (*.dxf)|*.dxf|" + PreTesto + " (*.dwg)|*.dwg"
            Return f
        Else
            Dim f As String = PreTesto + " (*.bmp;*.jpg;*.png)|*.bmp;*.jpg;*.png|" + PreTesto + " (*.bmp)|*.bmp|" + PreTesto + " (*.jpg)|*.jpg|" + PreTesto + " (*.png)|*.png"
            Return f
        End If

    End Function
#End Region
    ''' <summary>
    ''' Projects folder: starts from the literal default under Documents, takes PercorsoProgetti.txt
    ''' when present, and falls back to the default when the chosen path does not exist. Nothing is
    ''' created, so the default may not exist either.
    ''' </summary>
    Public Shared Function Folder_Progetti() As String
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim nomeFile As String = IO.Path.Combine(terminolog, "PercorsoProgetti.txt")
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15\Progetti")

        If File.Exists(nomeFile) Then percorso = File.ReadAllText(nomeFile)
        If Not Directory.Exists(percorso) Then percorso = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15\Progetti")


        Return percorso
    End Function
    ''' <summary>
    ''' Always the default projects folder; the override file is ignored.
    ''' </summary>
    Public Shared Function Folder_ProgettiStandard() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15\Progetti")

        Return percorso
    End Function

    ''' <summary>
    ''' Folder from PercorsoCENED_2_0.txt in Folder_INI when present, else CENED2 under the version
    ''' folder. Unlike the backup override, the configured path is created rather than checked, so
    ''' any path written there is brought into existence.
    ''' </summary>
    Public Shared Function Folder_CENED_2_0() As String
        On Error Resume Next
        Dim nomeFile As String = IO.Path.Combine(Folder_INI(), "PercorsoCENED_2_0.txt")
        Dim percorso As String
        If File.Exists(nomeFile) Then
            percorso = File.ReadAllText(nomeFile)
        Else
            percorso = IO.Path.Combine(Folder_My(True), "CENED2")
        End If

        If Not Directory.Exists(percorso) Then Directory.CreateDirectory(percorso)

        Return percorso
    End Function

    ''' <summary>
    ''' Finale subfolder of the same configured or default base, created on demand.
    ''' </summary>
    Public Shared Function Folder_CENED_2_0_Finale() As String
        On Error Resume Next

        Dim nomeFile As String = IO.Path.Combine(Folder_INI(), "PercorsoCENED_2_0.txt")
        Dim percorso As String
        If File.Exists(nomeFile) Then
            percorso = IO.Path.Combine(File.ReadAllText(nomeFile), "Finale")
        Else
            percorso = IO.Path.Combine(Folder_My(True), "CENED2\Finale")
        End If

        If Not Directory.Exists(percorso) Then Directory.CreateDirectory(percorso)

        Return percorso
    End Function
    ''' <summary>
    ''' Always under the version folder: PercorsoCENED_2_0.txt is not consulted here, so with an
    ''' override in place Calcolo and Finale live under different roots.
    ''' </summary>
    Public Shared Function Folder_CENED_2_0_Calcolo() As String
        On Error Resume Next

        Dim percorso As String = IO.Path.Combine(Folder_My(True), "CENED2\Calcolo")
        If Not Directory.Exists(percorso) Then Directory.CreateDirectory(percorso)
        Return percorso
    End Function
    ''' <summary>
    ''' logs subfolder of the configured base, or CENED2\Logs under the version folder. Nothing is
    ''' created here, unlike in Folder_CENED_2_0 and Folder_CENED_2_0_Finale.
    ''' </summary>
    Public Shared Function Folder_CENED_2_0_logs() As String
        On Error Resume Next
        Dim nomeFile As String = IO.Path.Combine(Folder_INI(), "PercorsoCENED_2_0.txt")
        If File.Exists(nomeFile) Then
            Dim percorso As String = IO.Path.Combine(File.ReadAllText(nomeFile), "logs")
            Return percorso
        Else
            Return IO.Path.Combine(Folder_My(True), "CENED2\Logs")
        End If
    End Function
    ''' <summary>
    ''' Same rule as Folder_CENED_2_0_logs with the logslogs subfolder; not created.
    ''' </summary>
    Public Shared Function Folder_CENED_2_0_logslogs() As String
        On Error Resume Next
        Dim nomeFile As String = IO.Path.Combine(Folder_INI(), "PercorsoCENED_2_0.txt")
        If File.Exists(nomeFile) Then
            Dim percorso As String = IO.Path.Combine(File.ReadAllText(nomeFile), "logslogs")
            Return percorso
        Else
            Return IO.Path.Combine(Folder_My(True), "CENED2\Logslogs")
        End If
    End Function

    ''' <summary>
    ''' CENED2 subfolder of Folder_Log; CreateDirectory also creates the Log folder when missing.
    ''' </summary>
    Public Shared Function Folder_CENED_2_0_logsCopia() As String
        Dim folder As String = IO.Path.Combine(Folder_Log, "CENED2")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)

        Return folder
    End Function
    ''' <summary>
    ''' Images folder under the version folder, created on demand; Nome_ImmagineAccount places its
    ''' file here.
    ''' </summary>
    Public Shared Function Folder_Immagini() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        folder = IO.Path.Combine(folder, "Immagini")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)

        Return folder
    End Function
    ''' <summary>
    ''' Folder_Help creates Help first, then its Immagini subfolder is created here.
    ''' </summary>
    Public Shared Function Folder_ImmaginiHelp() As String
        Dim folder As String = IO.Path.Combine(Folder_Help, "Immagini")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>
    ''' Images beside the executable; same path as Folder_Eseguibile_Immagini, and not created.
    ''' </summary>
    Public Shared Function Folder_ImmaginiPonti() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Immagini")

        Return percorso
    End Function
    ''' <summary>
    ''' Web folder path only; not created.
    ''' </summary>
    Public Shared Function Folder_Web() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        percorso = IO.Path.Combine(percorso, "Web")

        Return percorso
    End Function


    ''' <summary>
    ''' StampeArchivio, and the Html and U.C.R.Edil folders below, follow the create-on-demand
    ''' pattern under the version folder.
    ''' </summary>
    Public Shared Function Folder_StampeArchivio() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        folder = IO.Path.Combine(folder, "StampeArchivio")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)

        Return folder
    End Function
    ''' <summary>
    ''' Destination of the HTML pages copied from Folder_PagineHtmlSorgente by the migration
    ''' routine.
    ''' </summary>
    Public Shared Function Folder_PagineHtml() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)


        folder = IO.Path.Combine(folder, "Html")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)

        Return folder
    End Function
    Public Shared Function Folder_UCR_Edil() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)

        folder = IO.Path.Combine(folder, "U.C.R.Edil")
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)

        Return folder
    End Function
    ''' <summary>
    ''' Unlike the other folder helpers, this one and Folder_Inail return the path with a trailing
    ''' backslash, so callers can append file names by plain concatenation.
    ''' </summary>
    Public Shared Function Folder_Libretto() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        percorso = IO.Path.Combine(percorso, "Libretto")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If
        If Not percorso.EndsWith("\") Then percorso = percorso + "\"
        Return percorso
    End Function
    Public Shared Function Folder_Inail() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        percorso = IO.Path.Combine(percorso, "inail")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If
        If Not percorso.EndsWith("\") Then percorso = percorso + "\"
        Return percorso
    End Function
    ''' <summary>
    ''' Settings folder used by many option files. It is checked and created on every call, so each
    ''' getter and setter that uses it can assume the folder exists.
    ''' </summary>
    Public Shared Function Folder_INI() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        percorso = IO.Path.Combine(percorso, "INI")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If
        Return percorso
    End Function
    Public Shared Function Folder_Esportazioni() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        percorso = IO.Path.Combine(percorso, "Esportazioni")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If
        Return percorso
    End Function
    ''' <summary>
    ''' CENED2\bin, always under the version folder and created on demand, with no override.
    ''' </summary>
    Public Shared Function Folder_ErroriCened2() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        percorso = IO.Path.Combine(percorso, "CENED2\bin")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If
        Return percorso
    End Function
    ''' <summary>
    ''' Same literal path as Folder_ProgettiStandard, but created when missing; PercorsoProgetti.txt
    ''' is not consulted.
    ''' </summary>
    Public Shared Function Folder_DXF() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15\Progetti")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If

        Return percorso
    End Function

    ''' <summary>
    ''' Manuale under the version folder, created on demand; Folder_Help below follows the same
    ''' pattern.
    ''' </summary>
    Public Shared Function Folder_Manuale() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        percorso = IO.Path.Combine(percorso, "Manuale")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If

        Return percorso
    End Function
    Public Shared Function Folder_Help() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        percorso = IO.Path.Combine(percorso, "Help")
        If Not IO.Directory.Exists(percorso) Then
            Directory.CreateDirectory(percorso)
        End If

        Return percorso
    End Function

    ''' <summary>
    ''' Install folder of the running executable. The Folder_Eseguibile_* helpers below combine
    ''' fixed names with it, and none of them creates anything.
    ''' </summary>
    Public Shared Function Folder_Eseguibile() As String

        Return My.Application.Info.DirectoryPath
    End Function
    Public Shared Function Folder_Eseguibile_Immagini() As String
        Dim path As String
        path = IO.Path.Combine(My.Application.Info.DirectoryPath, "Immagini")
        Return path
    End Function

    Public Shared Function Folder_Eseguibile_Manuale() As String
        Dim path As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Manuale")
        Return path
    End Function

    Public Shared Function Folder_Eseguibile_Filmati() As String
        Dim path As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Filmati")
        Return path
    End Function
    ''' <summary>
    ''' Location beside the executable from which the migration routine copies Limiti90.*.xml into
    ''' Folder_LimitiXML.
    ''' </summary>
    Public Shared Function Folder_Eseguibile_LimitiXML_OLD() As String
        Dim path As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Limiti")
        Return path
    End Function
#Region "FOLDER RISULTATI TEMP"
    ''' <summary>
    ''' Builds the path by string concatenation on top of Folder_Temp_Risultati, which has already
    ''' created Risultati. Example: "C:\T\Temp_3" gives "C:\T\Temp_3\Risultati\ScenarioMigliorato".
    ''' The two TAILORED variants below work the same way.
    ''' </summary>
    Public Shared Function Folder_Temp_Risultati_ScenarioMigliorato(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = Folder_Temp_Risultati(FolderTemp) + "\ScenarioMigliorato"
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)

        Return percorso
    End Function
    Public Shared Function Folder_Temp_Risultati_ScenarioMigliorato_TAILORED(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = Folder_Temp_Risultati(FolderTemp) + "\ScenarioMigliorato_TAILORED"
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)

        Return percorso
    End Function
    Public Shared Function Folder_Temp_Risultati_StatoDiFatto_TAILORED(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = Folder_Temp_Risultati(FolderTemp) + "\StatoDiFatto_TAILORED"
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)

        Return percorso
    End Function
    ''' <summary>
    ''' Risultati under the given temp folder, created if missing; the three scenario helpers above
    ''' call this first.
    ''' </summary>
    Public Shared Function Folder_Temp_Risultati(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(FolderTemp, "Risultati")
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)
        Return percorso
    End Function
    ''' <summary>
    ''' A file named CENED in the way would stop CreateDirectory, so it is deleted before the folder
    ''' is created.
    ''' </summary>
    Public Shared Function Folder_Temp_CENED(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(FolderTemp, "CENED")
        If Not IO.Directory.Exists(percorso) Then
            If File.Exists(percorso) Then File.Delete(percorso)
            Directory.CreateDirectory(percorso)
        End If
        Return percorso
    End Function
    ''' <summary>
    ''' Orario, and the Allegati and Stampe folders below, follow the same create-on-demand pattern
    ''' as Risultati.
    ''' </summary>
    Public Shared Function Folder_Temp_ORARIO(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(FolderTemp, "Orario")
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)

        Return percorso
    End Function
    Public Shared Function Folder_Temp_Allegati(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(FolderTemp, "Allegati")
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)

        Return percorso
    End Function
    Public Shared Function Folder_Temp_Stampe(ByVal FolderTemp As String) As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(FolderTemp, "Stampe")
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)

        Return percorso
    End Function
#End Region


    ''' <summary>
    ''' Literal path under Documents, created on demand; the destination of the Limiti90.*.xml copy.
    ''' </summary>
    Public Shared Function Folder_LimitiXML() As String
        On Error Resume Next
        Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15\Limiti")
        If Not IO.Directory.Exists(percorso) Then IO.Directory.CreateDirectory(percorso)


        Return percorso
    End Function
    ''' <summary>
    ''' cache folder under the version folder, created on demand.
    ''' </summary>
    Public Shared Function Folder_Cache() As String
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(Folder_My(True), "cache")
        If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>
    ''' Flags written in this style use "-1" for True and "0" for False; UsaLettoreSistema_EXCEL
    ''' treats any content other than "0" as True, so both "-1" and "1" read as on.
    ''' </summary>
    Public Shared Sub Set_UsaLettoreSistema_EXCEL(ByVal Value As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "UsaLettoreSistema_EXCEL.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub

    ''' <summary>
    ''' Returns False in trial mode while NGP is 10 or less. Otherwise a missing file means True,
    ''' and only the exact text "0" means False.
    ''' </summary>
    Public Shared Function UsaLettoreSistema_EXCEL() As Boolean
        On Error Resume Next
        If IsProva() And NGP <= 10 Then Return False

        Dim file As String = IO.Path.Combine(Folder_My(True), "UsaLettoreSistema_EXCEL.txt")
        Dim scelta As String
        If IO.File.Exists(file) Then
            scelta = IO.File.ReadAllText(file)
        Else
            scelta = "-1"
        End If
        Return IIf(scelta = "0", False, True)

    End Function
    ''' <summary>
    ''' Persists the choice, but UsaWpSistema_WORD ignores the file and always returns True.
    ''' </summary>
    Public Shared Sub Set_UsaWPSistema_WORD(ByVal Value As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "UsaWpSistema.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub
    Public Shared Function UsaWpSistema_WORD() As Boolean
        On Error Resume Next
        Return True
    End Function

    ''' <summary>
    ''' Persists the choice, but StampaConEstensioneDOCX always returns False.
    ''' </summary>
    Public Shared Sub Set_StampaConEstensioneDOCX(ByVal Value As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "StampaConEstensioneDOCX.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub
    Public Shared Function StampaConEstensioneDOCX() As Boolean
        On Error Resume Next
        Return False
    End Function
    ''' <summary>
    ''' Str adds a leading space for non-negative numbers (Str(2) is " 2"); StileStampa reads the
    ''' value back with Val, which skips leading spaces.
    ''' </summary>
    Public Shared Sub Set_StileStampa(ByVal Value As Integer)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "StileStampa.txt")
        Dim scelta As String = Str(Value)
        IO.File.WriteAllText(file, scelta)
    End Sub
    ''' <summary>
    ''' Print style number, 1 when no file exists; Val returns 0 for text that does not start with a
    ''' number.
    ''' </summary>
    Public Shared Function StileStampa() As Integer
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "StileStampa.txt")
        If IO.File.Exists(file) Then
            Return Val(IO.File.ReadAllText(file))
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Maps the style to a colour: 0 gives a green, 1 black and 2 red. Any other value leaves c at
    ''' its default, Color.Empty.
    ''' </summary>
    Public Shared Function StileStampa_Color() As Color
        Dim c As Color
        Select Case StileStampa()
            Case 0
                c = Color.FromArgb(0, 166, 0)
            Case 1
                c = Color.Black
            Case 2
                c = Color.Red
        End Select
        Return c
    End Function
    ''' <summary>
    ''' Returns a new Font on each call; the caller owns it and is responsible for disposing it.
    ''' </summary>
    Public Shared Function StileStampa_Font() As Font

        Return New Font("Arial", 10, FontStyle.Bold)
    End Function
    ''' <summary>
    ''' Delegates to clFont.FontStandard with size 9; fontNuovo, fontNuovo12 and the small variants
    ''' below do the same with their own sizes.
    ''' </summary>
    Public Shared ReadOnly Property fontNuovoTabelle As Font
        Get
            Return clFont.FontStandard(9)
        End Get
    End Property

    Public Shared ReadOnly Property fontNuovo As Font
        Get
            Return clFont.FontStandard(10)

        End Get
    End Property
    ''' <summary>
    ''' Font fields created once, when the class is first used, and shared by every caller, so
    ''' callers must not dispose them. Unlike the properties, they name their font family directly.
    ''' </summary>
    Public Shared fontNuovoItalic As New System.Drawing.Font("Segoe UI Symbol", 10, System.Drawing.FontStyle.Italic)
    Public Shared fontNuovoSimbolo As New System.Drawing.Font("Segoe UI Symbol", 10)
    Public Shared ReadOnly Property fontNuovo12 As Font
        Get
            Return clFont.FontStandard(12)
        End Get
    End Property
    Public Shared fontNuovoBold As New System.Drawing.Font("Segoe UI", 10, System.Drawing.FontStyle.Bold)
    Public Shared fontNuovo12Bold As New System.Drawing.Font("Segoe UI", 12, System.Drawing.FontStyle.Bold)
    Public Shared ReadOnly Property fontNuovoPiccolo As Font
        Get
            Return clFont.FontStandard(8)
        End Get
    End Property
    Public Shared ReadOnly Property fontNuovoPiccolo7 As Font
        Get
            Return clFont.FontStandard(7)
        End Get
    End Property
    Public Shared ReadOnly Property fontNuovoPiccolo6 As Font
        Get
            Return clFont.FontStandard(6)
        End Get
    End Property
    Public Shared fontNuovoPiccoloBold As New System.Drawing.Font("Segoe UI", 8, System.Drawing.FontStyle.Bold)
    ''' <summary>
    ''' Stored as "-1" or "0".
    ''' </summary>
    Public Shared Sub Set_Immagini3D(ByVal Value As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "Immagini3D.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub
    ''' <summary>
    ''' Reads the file as an Integer: a missing file gives 0 and False, and "-1" gives True.
    ''' Non-numeric text makes CInt fail, so scelta keeps 0 and the result is False.
    ''' </summary>
    Public Shared Function Immagini3D() As Boolean
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "Immagini3D.txt")
        Dim scelta As Integer
        If IO.File.Exists(file) Then
            scelta = CInt(IO.File.ReadAllText(file))
        Else
            scelta = CInt("0")
        End If
        Return IIf(scelta = Val("0"), False, True)

    End Function

#Region "PROVE E DEMO"
    ''' <summary>
    ''' In-memory half of the demo state: False at each start, set by AvviaModalitaProva through
    ''' Set_ProvaEDemo and read by the launchers.
    ''' </summary>
    Private Shared MyProvaEDemo As Boolean

    ''' <summary>
    ''' Trial-expired flag stored in provatt.txt in the system temp folder. A missing file means
    ''' True and only "0" means not expired, so after the temp folder is cleaned the launchers pass
    ''' "demo" until AvviaModalitaProva writes the file again.
    ''' </summary>
    Public Shared Function ProvaScaduta() As Boolean
        On Error Resume Next
        Dim file As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "provatt.txt")
        Dim scelta As String
        If IO.File.Exists(file) Then
            scelta = IO.File.ReadAllText(file)
        Else
            scelta = "-1"
        End If
        Return IIf(scelta = "0", False, True)
    End Function
    ''' <summary>
    ''' Writes "-1" for expired and "0" otherwise; because the file lives in the temp folder, it
    ''' lasts only as long as that folder is kept.
    ''' </summary>
    Public Shared Sub Set_ProvaScaduta(ByVal Value As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "provatt.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub

    Public Shared Function ProvaEDemo() As Boolean
        Return MyProvaEDemo

    End Function

    Public Shared Sub Set_ProvaEDemo(ByVal Value As Boolean)
        MyProvaEDemo = Value

    End Sub
    ''' <summary>
    ''' Message for functions unavailable in demo, with one text for trial mode and another
    ''' otherwise; MessaggioDEMO uses it as its default.
    ''' </summary>
    Public Shared Function StringaDemo() As String
        Dim f As String
        If IsProva() Then
            f = My.Resources.Funzione_non_disponibile_in_de
        Else
            f = My.Resources.String36
        End If
        Return f
    End Function
    Public Shared Function StringaProva() As String
        Dim f As String
        f = My.Resources.Questa_funzione_non_è_disponib0
        Return f
    End Function


#End Region
    ''' <summary>
    ''' Email of the logged-in user. login.txt in the version folder is read first (skipped in trial
    ''' mode). If that gives nothing, the first ";"-separated field of the decrypted
    ''' RicordaLoginNew.txt is used. Returns "" when neither source has a value.
    ''' </summary>
    Public Shared Function Prova_Email() As String
        On Error Resume Next
        Dim Prova_mail As String = ""
        Dim file As String = IO.Path.Combine(Folder_My(True), "login.txt")
        If Not IsProva() Then
            If IO.File.Exists(file) Then
                Prova_mail = IO.File.ReadAllText(file)
            End If
        End If
        If Prova_mail = "" Then
            file = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Studio Esempio\RicordaLoginNew.txt")
            If IO.File.Exists(file) Then
                Prova_mail = Abilitazione.Cloud_Decritta(IO.File.ReadAllText(file)).Split(";"c)(0)
            End If
        End If

        Return Prova_mail
    End Function
    ''' <summary>
    ''' Saves the email to login.txt, the first source Prova_Email reads.
    ''' </summary>
    Public Shared Sub Set_Prova_Email(ByVal Value As String)
        On Error Resume Next
        Dim fileLogin As String = IO.Path.Combine(Folder_My(True), "login.txt")
        IO.File.WriteAllText(fileLogin, Value)

        ' uso la stessa email che mi serve per la versione in prova per attivare le funzioni di "gestione abbonamento"
        ' mi serve per poter passare la coppia U/P nelle chiamate se non ho ancora effettuato il sincro automatico che lo fa

        Dim f As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "RicordaLogin.txt")
        ' Only when the older RicordaLogin.txt in the Documents root is absent and
        ' RicordaLoginNew.txt exists are the first two ";"-separated fields of the latter's
        ' decrypted content passed to Abilitazione.Cloud_Credenziali_Set. The file is read and
        ' decrypted once per field; content with fewer than two fields makes the call fail, and it
        ' is skipped.
        If Not File.Exists(f) Then
            ' gestione login cloud NEW
            f = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Studio Esempio\RicordaLoginNew.txt")
            If File.Exists(f) Then
                Abilitazione.Cloud_Credenziali_Set(Abilitazione.Cloud_Decritta(IO.File.ReadAllText(f)).Split(";"c)(0), Abilitazione.Cloud_Decritta(File.ReadAllText(f)).Split(";"c)(1))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Trial mode only: copies the saved login into the cloud credentials when either the stored
    ''' user or the stored password is empty, leaving complete credentials untouched.
    ''' </summary>
    Public Shared Sub Prova_TravasaInCloud()
        On Error Resume Next
        If Not IsProva() Then Exit Sub
        Dim fileLogin As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Studio Esempio\RicordaLoginNew.txt")
        If Not File.Exists(fileLogin) Then Exit Sub

        Dim utente As String = String.Empty
        Dim pwd As String = String.Empty
        Abilitazione.Cloud_Credenziali_Get(utente, pwd)
        If (String.IsNullOrEmpty(utente) OrElse String.IsNullOrEmpty(pwd)) Then
            Abilitazione.Cloud_Credenziali_Set(Abilitazione.Cloud_Decritta(IO.File.ReadAllText(fileLogin)).Split(";"c)(0), Abilitazione.Cloud_Decritta(File.ReadAllText(fileLogin)).Split(";"c)(1))
        End If
    End Sub

    ''' <summary>
    ''' Path of the project currently open, empty or Nothing when none is open.
    ''' </summary>
    Public Shared Property PathRelXCorrente As String

    ''' <summary>
    ''' Path of the working copy of the current project: the same file name placed in Folder_Temp2.
    ''' Example: "D:\p\casa.relx" gives "&lt;Folder_Temp2&gt;\casa.relx". Reading the property
    ''' creates Folder_Temp2 if it is missing.
    ''' </summary>
    Public Shared ReadOnly Property PathRelXCorrente_Temp As String
        Get
            If String.IsNullOrEmpty(PathRelXCorrente) Then
                Return String.Empty
            Else
                Return IO.Path.Combine(Folder_Temp2(), IO.Path.GetFileName(PathRelXCorrente))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Single shared FileReadOnly instance, created once for the process.
    ''' </summary>
    Public Shared ReadOnly Property GestioneFileReadOnly As New FileReadOnly

    Private Shared _UltimaRelazioneAperta As String = ""
    ''' <summary>
    ''' Loaded lazily from UltimaRelazioneAperta.txt. An empty backing field means not loaded yet,
    ''' so each read while the value is "" tries the file again. The setter writes the file
    ''' immediately, so setting "" also clears the stored value.
    ''' </summary>
    Public Shared Property UltimaRelazioneAperta As String
        Get
            If _UltimaRelazioneAperta = "" Then GetUltimaRelazioneAperta()
            Return _UltimaRelazioneAperta
        End Get
        Set(value As String)
            _UltimaRelazioneAperta = value
            SetUltimaRelazioneAperta()
        End Set
    End Property
    ''' <summary>
    ''' Leaves the backing field unchanged when the file is missing or unreadable.
    ''' </summary>
    Private Shared Sub GetUltimaRelazioneAperta()
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim file As String = IO.Path.Combine(terminolog, "UltimaRelazioneAperta.txt")
        If IO.File.Exists(file) Then
            _UltimaRelazioneAperta = IO.File.ReadAllText(file)
        End If
    End Sub
    Private Shared Sub SetUltimaRelazioneAperta()
        On Error Resume Next
        Dim terminolog As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Dim file As String = IO.Path.Combine(terminolog, "UltimaRelazioneAperta.txt")
        IO.File.WriteAllText(file, _UltimaRelazioneAperta)
    End Sub

    Public Shared Function DichiarazioneIndipendenza_DEFAULT() As String
        Return My.Resources.L_assenza_di_conflitto_di_inte
    End Function
    ''' <summary>
    ''' Joins resource texts with the certified program name, the certificate number and the
    ''' certificate date (date only, without time), in that order.
    ''' </summary>
    Public Shared Function DichiarazioneRispondenza() As String
        On Error Resume Next
        Return My.Resources.Il_software_in_oggetto_è_confo0 & NomeProgrammaCTI() & My.Resources._alla_procedura_di_calcolo_è_c & NumeroCertificatoCTI() & My.Resources._del & DataCertificatoCTI(False) & My.Resources._ai_sensi_dell_art_7_del_Decre
    End Function
    Public Shared Function RalvaLin_SoftwareHouse() As String
        Return "Studio Esempio - Via Esempio, 1 - 00000 Città"
    End Function
    Public Shared Function NumeroCertificatoCTI() As String
        Return "65"
    End Function
    ''' <summary>
    ''' With completa True, a midnight time and a fixed UTC offset are appended, turning the date
    ''' into a full ISO 8601 timestamp; otherwise only the date is returned.
    ''' </summary>
    Public Shared Function DataCertificatoCTI(Optional ByVal completa As Boolean = False) As String
        Return "2017-03-15" & IIf(completa, "T00:00:00+01:00", "")
    End Function
    Public Shared Function NomeProgrammaCTI() As String
        Return "TERMOLOG EpiX"
    End Function
    ''' <summary>
    ''' Full name: the base name, the EpiX token and ProgressivoProgramma, then the module name
    ''' after a space when one is given. Folder_Temp2 uses the result with no module, so changing
    ''' the format moves the temp root.
    ''' </summary>
    Public Shared Function NomeProgramma(Optional ByVal nomeModulo As String = "") As String
        Dim f As String = "TERMOLOG"
        f &= String.Format(" EpiX {0}", ProgressivoProgramma.ToString)
        If nomeModulo <> "" Then f = f & " " & nomeModulo
        Return f
    End Function
    ''' <summary>
    ''' Produces the same string as NomeProgramma.
    ''' </summary>
    Public Shared Function NomeProgrammaEnh(Optional ByVal nomeModulo As String = "") As String
        Dim f As String = "TERMOLOG"
        f &= String.Format(" EpiX {0}", ProgressivoProgramma.ToString)
        If nomeModulo <> "" Then f = f & " " & nomeModulo
        Return f
    End Function
    ''' <summary>
    ''' Suffix label: the trial text, "ACADEMY" when the cached licence says so, otherwise an empty
    ''' string.
    ''' </summary>
    Public Shared Function NomeProgramma2() As String
        If IsProva() Then
            Return "in prova"
        ElseIf AbilitazioneCache.Cache.Academy Then
            Return "ACADEMY"
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Short form without the version number; the academy marker goes before the module name.
    ''' </summary>
    Public Shared Function NomeProgrammaLite(Optional ByVal nomeModulo As String = "") As String
        Dim f As String = "TERMOLOG"
        If AbilitazioneCache.Cache.Academy Then f &= " ACADEMY"
        If nomeModulo <> "" Then f = f & " " & nomeModulo
        Return f
    End Function
    ''' <summary>
    ''' Base name and progressive number without the EpiX token; the Enh variant below builds the
    ''' identical string.
    ''' </summary>
    Public Shared Function NomeProgrammaSenzaEpiX(Optional ByVal nomeModulo As String = "") As String
        Dim f As String = "TERMOLOG"
        f &= String.Format(" {0}", ProgressivoProgramma.ToString)
        If nomeModulo <> "" Then f = f & " " & nomeModulo
        Return f
    End Function
    Public Shared Function NomeProgrammaSenzaEpiXEnh(Optional ByVal nomeModulo As String = "") As String
        Dim f As String = "TERMOLOG"
        f &= String.Format(" {0}", ProgressivoProgramma.ToString)
        If nomeModulo <> "" Then f = f & " " & nomeModulo
        Return f
    End Function
    ''' <summary>
    ''' Status bar text, built in order: base name, academy marker, module name, then one mode
    ''' suffix. The suffix is trial first, then demo (VersioneDEMO), otherwise the subscription
    ''' status from Abilitazione.StatoAbbonamento.
    ''' </summary>
    Public Shared Function VersioneStatusBar(Optional ByVal nomeModulo As String = "") As String
        On Error Resume Next
        Dim f As String = "TERMOLOG"
        If AbilitazioneCache.Cache.Academy Then
            f &= " ACADEMY"
        End If
        If nomeModulo <> "" Then
            f = f & " " & nomeModulo
        End If
        If IsProva() Then
            f &= " - Versione in prova"
        Else
            If VersioneDEMO Then
                f &= " - Versione dimostrativa"
            Else
                f = f & " - " & Abilitazione.StatoAbbonamento()
            End If
        End If
        Return f
    End Function
    ''' <summary>
    ''' Resumes a pending support upload when online, upload.txt exists and lock.txt does not. Yes
    ''' starts the uploader executable from the Assistenza folder beside the program, passing the
    ''' quoted upload.txt path; No asks whether to delete upload.txt for good. Connesso is False, so
    ''' an offline check stays silent.
    ''' </summary>
    Public Shared Sub ControllaTicket()
        On Error Resume Next
        Dim Connesso As Boolean = False
        Dim errore As String = ""
        If ConnessoInternet(Connesso, errore) Then
            If File.Exists(nomefileupload()) And Not File.Exists(nomefileuploadLock()) Then
                If MsgBox(My.Resources.Attenzione_hai_deciso_di_sospe, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Condivisione) = MsgBoxResult.Yes Then
                    Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "Assistenza", "TERMOLOG.TicketUploader.exe"), """" & nomefileupload() & """")
                Else
                    If MsgBox(My.Resources.Vuoi_cancellare_definitivament, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Condivisione) = MsgBoxResult.Yes Then
                        File.Delete(nomefileupload())
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Progressive number used by NomeProgramma and its variants.
    ''' </summary>
    Public Shared Function ProgressivoProgramma() As Integer
        Return 15
    End Function
    Public Shared Function AnnoProgramma() As Integer
        Return 2024
    End Function
    ''' <summary>
    ''' Takes a number from the digits found in a name, testing "10" first so that such names are
    ''' not caught by the later "1" test. The checks are substring tests in this fixed order: a name
    ''' ending in 13 returns 3, one ending in 15 returns 5, "10" maps to 9 and "9" to 8. Nothing as
    ''' input throws inside Try, is logged, and gives -1, as does a name with none of the tested
    ''' digits.
    ''' </summary>
    Public Shared Function GetProgressivoProgramma(ByVal nomeProg As String) As Integer
        Try
            If nomeProg.Contains("10") Then Return 9
            If nomeProg.Contains("9") Then Return 8
            If nomeProg.Contains("8") Then Return 8
            If nomeProg.Contains("7") Then Return 7
            If nomeProg.Contains("6") Then Return 6
            If nomeProg.Contains("5") Then Return 5
            If nomeProg.Contains("4") Then Return 4
            If nomeProg.Contains("3") Then Return 3
            If nomeProg.Contains("2") Then Return 2
            If nomeProg.Contains("1") Then Return 1
            Return -1
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return -1
        End Try
    End Function
    Public Shared Function RicavatoDaUtente() As Integer
        Return -1
    End Function
    ''' <summary>
    ''' Decimal separator of the current culture: CStr(1.1) formats with it, so the second character
    ''' is "," under Italian settings and "." under English ones.
    ''' </summary>
    Public Shared Function Sep_Dec() As String
        On Error Resume Next
        Dim f As String = CStr(1.1).Substring(1, 1).Trim
        Return f
    End Function
    ''' <summary>
    ''' Account picture path inside Folder_Immagini, which creates the folder; the picture file
    ''' itself may not exist.
    ''' </summary>
    Public Shared Function Nome_ImmagineAccount() As String
        On Error Resume Next
        Dim f As String = IO.Path.Combine(Folder_Immagini(), "mioaccount.jpg")
        Return f
    End Function
    ''' <summary>
    ''' Archive database paths under the version folder; none of these checks that the file exists.
    ''' </summary>
    Public Shared Function Nome_dbTesti() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Archivi\archiviotesti.sdf")
    End Function
    Public Shared Function Nome_db() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Archivi\archiviogenerale.sdf")
    End Function
    ''' <summary>
    ''' Database paths of older versions, each in its own Documents folder and kept as a literal.
    ''' </summary>
    Public Shared Function Nome_db_EpiX8() As String
        Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 8\Archivi\termolog.mdb")
    End Function
    Public Shared Function Nome_db_EpiX9() As String
        Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 9\Archivi\termolog.mdb")
    End Function
    Public Shared Function Nome_db_EpiX10() As String
        Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 10\Archivi\termolog.mdb")
    End Function
    Public Shared Function Nome_db_EpiX11() As String
        Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 11\Archivi\termolog.mdb")
    End Function
    ''' <summary>
    ''' Returns the relazione.rel path inside the given folder only when that file exists; an empty
    ''' folder argument or a missing file both give "".
    ''' </summary>
    Public Shared Function Nome_dbRelazioneCorrente(ByVal Folder As String) As String
        On Error Resume Next
        If Folder = "" Then Return ""
        Dim f As String = IO.Path.Combine(Folder, "relazione.rel")
        If IO.File.Exists(f) Then
            Return f
        Else
            Return ""
        End If
    End Function
    Public Shared Function Nome_FileUltimiFiles() As String
        Return IO.Path.Combine(Folder_INI(), "ultimifiles.xml")
    End Function
    ''' <summary>
    ''' Sample project used by CheckFileFileEsempioDiagnosiDinamica and MessaggioMotoreOrarioDEMO;
    ''' only its file name is used there.
    ''' </summary>
    Public Shared Function Nome_FileEsempioDiagnosiDinamica() As String
        Return IO.Path.Combine(Folder_Progetti(), "diagnosi", "Diagnosi_dinamica_oraria.RelX")
    End Function
    Public Shared Function Nome_FileNotifiche() As String
        Return IO.Path.Combine(Folder_INI(), "filesNotifiche.xml")
    End Function
    Public Shared Function Nome_FilePreferenzeNotifiche() As String
        Return IO.Path.Combine(Folder_INI(), "filesPrefNotifiche.xml")
    End Function
    Public Shared Function Nome_FileSpotlights() As String
        Return IO.Path.Combine(Folder_INI(), "filesSpotlights.xml")
    End Function
    Public Shared Function Nome_dbRelazioneVuota() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Archivi\relazione.sdf")
    End Function
    Public Shared Function Nome_dbImpianti() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Archivi\impianti.mdb")
    End Function
    Public Shared Function Nome_dbAntincendio() As String
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, cartellaMyTermolog)
        Return IO.Path.Combine(folder, "Archivi\RelazioneAntx.sdf")
    End Function
    ''' <summary>
    ''' Replaces any existing super tooltip of the tab page with a new one using the shared fonts
    ''' and a white background.
    ''' </summary>
    Public Shared Sub SetTooltip(ByVal dove As Syncfusion.Windows.Forms.Tools.TabPageAdv, ByVal titolo As String, ByVal corpo As String)
        On Error Resume Next
        dove.SuperTooltip = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        dove.SuperTooltip.Body.Font = fontNuovo
        dove.SuperTooltip.Body.Text = corpo
        dove.SuperTooltip.Header.Font = fontNuovoBold
        dove.SuperTooltip.Header.Text = titolo
        dove.SuperTooltip.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' True only when the OS is NT-based and reports version 5.1. For NT 5.x and 6.x versions whose
    ''' minor number is not listed, no Return runs and the function ends with the default False, as
    ''' it does for unlisted platforms.
    ''' </summary>
    Public Shared Function isWinXP() As Boolean

        On Error Resume Next
        Select Case System.Environment.OSVersion.Platform
            Case PlatformID.Win32S

                Return False
            Case PlatformID.Win32Windows
                Select Case System.Environment.OSVersion.Version.Minor
                    Case 0
                        Return False
                    Case 10
                        Return False
                    Case 90
                        Return False
                    Case Else
                        Return False
                End Select

            Case PlatformID.Win32NT
                Select Case System.Environment.OSVersion.Version.Major
                    Case 3
                        Return False
                    Case 4
                        Return False
                    Case 5
                        Select Case System.Environment.OSVersion.Version.Minor
                            Case 0
                                Return False
                            Case 1
                                Return True
                            Case 2
                                Return False
                        End Select
                    Case 6
                        Select Case System.Environment.OSVersion.Version.Minor
                            Case 0
                                Return False
                            Case 1
                                Return False
                            Case 2
                                Return False
                        End Select
                    Case Else
                        Return False
                End Select

            Case PlatformID.WinCE
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Deletes each listed file that exists; a file that cannot be deleted is skipped under On
    ''' Error Resume Next and the loop continues.
    ''' </summary>
    Public Shared Sub EliminaFiles(ByVal files As String())
        On Error Resume Next
        If files Is Nothing OrElse files.Length = 0 Then Exit Sub
        For Each f As String In files
            If IO.File.Exists(f) Then
                IO.File.Delete(f)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the files matching filtro in folder, top level only. There is no error trap here, so
    ''' a missing folder makes GetFiles throw to the caller, while errors on single files are
    ''' swallowed by the overload above.
    ''' </summary>
    Public Shared Sub EliminaFiles(ByVal filtro As String, ByVal folder As String)
        Dim files As String() = IO.Directory.GetFiles(folder, filtro, IO.SearchOption.TopDirectoryOnly)
        If files IsNot Nothing AndAlso files.Length > 0 Then EliminaFiles(files)
    End Sub


    ''' <summary>
    ''' ping.txt in Folder_INI turns off the TCP reachability test in ConnessoInternet; without the
    ''' file the test runs.
    ''' </summary>
    Public Shared Function TestaPing() As Boolean

        On Error Resume Next
        Dim f As String = IO.Path.Combine(Folder_INI(), "ping.txt")
        If IO.File.Exists(f) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Two-stage check: first the adapter state from My.Computer.Network.IsAvailable, then, unless
    ''' ping.txt turns it off, a TCP connection to a fixed public host on port 80. errore receives
    ''' the reason on failure, and a message box is shown only when mostraMessaggio is True. Callers
    ''' pass a local Boolean named Connesso here, so its initial value decides whether the user sees
    ''' the message.
    ''' </summary>
    Public Shared Function ConnessoInternet(Optional ByVal mostraMessaggio As Boolean = False, Optional ByRef errore As String = "") As Boolean
        Try

            Dim bRet2 As Boolean = My.Computer.Network.IsAvailable
            If Not bRet2 Then
                errore = "Nessuna connessione ad internet disponibile"
                If mostraMessaggio Then
                    MsgBox(errore, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
                Return False
            End If
            If TestaPing() Then
                If Not TestaPortaTCP("www.google.it", 80) Then
                    errore = "La rete a cui si è connessi non ha accesso ad internet, controlla le impostazioni della rete"
                    If mostraMessaggio Then
                        MsgBox(errore, MsgBoxStyle.Information, My.Resources.Attenzione)
                    End If

                    Return False
                End If
            End If

            ' Assigning to the function name and then calling Exit Function returns True; the
            ' Catch path returns False the same way.
            ConnessoInternet = True
            Exit Function
        Catch ex As Exception
            errore = "Errore imprevisto durante il tentativo di connessione alla rete internet"
            If mostraMessaggio Then
                MsgBox(errore, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If

            LogWriter.Log.WriteException(ex)
            ConnessoInternet = False
        End Try

    End Function
    ''' <summary>
    ''' The TcpClient constructor connects synchronously, so this call blocks until the connection
    ''' succeeds or fails. A SocketException is logged and gives False; other exceptions reach
    ''' ConnessoInternet's Catch. Finally closes the client when one was created.
    ''' </summary>
    Public Shared Function TestaPortaTCP(ByVal hostname As String, ByVal port As Integer) As Boolean
        Dim client As System.Net.Sockets.TcpClient = Nothing

        Try

            client = New System.Net.Sockets.TcpClient(hostname, port)

            Return True
        Catch ex As System.Net.Sockets.SocketException
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            If client IsNot Nothing Then
                client.Close()
            End If

        End Try
    End Function
    ''' <summary>
    ''' Fixed thumbnail size of 130 by 90, positioned at the origin.
    ''' </summary>
    Public Shared Function DimensioneThumb() As Rectangle
        Dim f As Rectangle
        f = New Rectangle(0, 0, 130, 90)
        Return f
    End Function



    ''' <summary>
    ''' Asks for an image file and returns its path, or "" when cancelled. The dialog starts in
    ''' Cartella or, when that is empty, in the user's Pictures folder. Inside the ChiediDXF branch
    ''' the IIf condition is True, so the CAD entries are always appended there.
    ''' </summary>
    Public Shared Function ChiediFileImmagine(Optional ByVal Cartella As String = "", Optional ByVal ChiediDXF As Boolean = False) As String
        On Error Resume Next
        Dim quale As New OpenFileDialog
        quale.Title = My.Resources.Seleziona_un_file_da_associare
        quale.InitialDirectory = IIf(Cartella <> "", Cartella, My.Computer.FileSystem.SpecialDirectories.MyPictures)
        If ChiediDXF Then
            quale.Filter = "Immagine (*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF;*.DXF;*.DWG)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF;*.DXF;*.DWG|File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|TIFF (*.tiff;*.tif)|*.tiff;*.tif|GIF (*.gif)|*.gif|PNG (*.png)|*.png" & IIf(ChiediDXF, "|Disegno CAD (*.dxf)|*.dxf|Disegno CAD (*.dwg)|*.dwg", "")
        Else
            quale.Filter = "Immagine (*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF|File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|TIFF (*.tiff;*.tif)|*.tiff;*.tif|GIF (*.gif)|*.gif|PNG (*.png)|*.png"

        End If


        quale.CheckFileExists = True
        Dim risposta As String

        If quale.ShowDialog = DialogResult.OK Then
            risposta = quale.FileName
        Else
            risposta = ""
        End If

        Return risposta
    End Function
    ''' <summary>
    ''' Generic file picker: title from resources unless titolo is given, Documents as the default
    ''' start folder, and the caller's filter; returns "" on cancel.
    ''' </summary>
    Public Shared Function ChiediFile(Optional ByVal Cartella As String = "", Optional ByVal filtro As String = "File (*.*)|*.*", Optional ByVal titolo As String = "") As String
        On Error Resume Next
        Dim quale As New OpenFileDialog
        quale.Title = IIf(titolo = "", My.Resources.Seleziona_un_file_da_associare, titolo)
        quale.InitialDirectory = IIf(Cartella <> "", Cartella, My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        quale.Filter = filtro
        quale.CheckFileExists = True
        Dim risposta As String
        If quale.ShowDialog = DialogResult.OK Then
            risposta = quale.FileName
        Else
            risposta = ""
        End If
        Return risposta
    End Function
    Public Shared Function Msgbox_Abbandonare() As String
        Return My.Resources.Abbandonare_le_modifiche
    End Function
    ''' <summary>
    ''' Filter with one combined DXF/DWG entry followed by one entry for each format.
    ''' </summary>
    Public Shared Function FiltroDXF(ByVal PreTesto As String) As String
        Dim f As String = PreTesto + " (*.dxf;*.dwg)|*.dxf;*.dwg|" + PreTesto + " (*.dxf)|*.dxf|" + PreTesto + " (*.dwg)|*.dwg"
        Return f
    End Function

    ''' <summary>
    ''' True when ArchivioTesti.sdf in Folder_Archivi opens as a SQL Server Compact database with
    ''' the fixed connection string. Err is cleared just before Open, so Err.Number afterwards
    ''' reflects only the open attempt; the connection is closed in either case.
    ''' </summary>
    Public Shared Function isSDF() As Boolean
        On Error Resume Next
        Dim myConnectionString As String = "Data Source={0};Password=PASSWORD_PLACEHOLDER;Persist Security Info=False;max database size=1000;"
        Dim myFile As String = IO.Path.Combine(Folder_Archivi(), "ArchivioTesti.sdf")
        myConnectionString = String.Format(myConnectionString, myFile)
        Dim myConnection As New System.Data.SqlServerCe.SqlCeConnection(myConnectionString)

        Err.Clear()
        myConnection.Open()
        Dim f As Boolean = (Err.Number = 0)

        myConnection.Close()
        Return f
    End Function

    ''' <summary>
    ''' Start-up seeding and migration. Missing HTML pages, the empty project database, the general
    ''' archive, *.van files, templates and limit XML files are copied into the user folders without
    ''' overwriting what is already there. When daCopiare13 holds, settings and folders of the
    ''' previous version are also copied, and the marker epix13.txt records that this was done. The
    ''' return value stays False.
    ''' </summary>
    Public Shared Function CopiaFiles_DaEseguibile_AMyTermolog() As Boolean
        On Error Resume Next
        Dim nomeFile As String = IO.Path.Combine(Folder_My(True), "epix13.txt")
        ' Migration from the previous version runs only outside trial mode, when the marker file
        ' is absent, and when the old folder and its ini subfolder exist; the three .sdf checks
        ' below narrow the decision further.
        Dim daCopiare13 As Boolean = Not IsProva() AndAlso Not File.Exists(nomeFile) AndAlso Directory.Exists(Folder_My13()) AndAlso Directory.Exists(IO.Path.Combine(Folder_My13(), "ini"))
        If daCopiare13 Then
            daCopiare13 = File.Exists(IO.Path.Combine(Folder_My13(), "archivi\relazione.sdf"))
            If daCopiare13 Then daCopiare13 = File.Exists(IO.Path.Combine(Folder_My13(), "archivi\archiviogenerale.sdf"))
            If daCopiare13 Then daCopiare13 = File.Exists(IO.Path.Combine(Folder_My13(), "archivi\archiviotesti.sdf"))
        End If


        ' Covers all files of every subfolder, but each is copied flat into Folder_PagineHtml
        ' under its file name alone, so same-named files from different subfolders share one
        ' destination and whichever is copied first remains.
        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Folder_PagineHtmlSorgente, FileIO.SearchOption.SearchAllSubDirectories, "*.*")

        Dim file_da_copiare As String
        Dim nuovo As String

        For Each file_da_copiare In files
            nuovo = IO.Path.Combine(Folder_PagineHtml(), Path.GetFileName(file_da_copiare))
            ' Existing pages are never overwritten, so local changes survive restarts.
            If Not File.Exists(nuovo) Then
                FileCopy(file_da_copiare, nuovo)
            End If
        Next

        Dim risposta As Boolean = False


        ' Seed source for the two databases: the archives beside the executable, or the previous
        ' version's Archivi folder when migrating, so the user's old data becomes the starting
        ' database.
        Dim eseguibile_archivi As String = Folder_Eseguibile_Archivi()
        If daCopiare13 Then
            eseguibile_archivi = IO.Path.Combine(Folder_My13(), "Archivi")
        End If

        ' Each database is copied only when absent, so an existing user database is never
        ' replaced.
        If Not File.Exists(Nome_dbRelazioneVuota) Then
            Dim file_db_relazione As String = IO.Path.Combine(eseguibile_archivi, "relazione.sdf")
            FileCopy(file_db_relazione, Nome_dbRelazioneVuota)
        End If
        If Not File.Exists(Nome_db) Then
            Dim file_db_archivio_generale As String = IO.Path.Combine(eseguibile_archivi, "ArchivioGenerale.sdf")
            FileCopy(file_db_archivio_generale, Nome_db)
        End If


        TAB()

        ' *.van files always come from the executable's Archivi folder, whatever the migration
        ' decision.
        files = My.Computer.FileSystem.GetFiles(Folder_Eseguibile_Archivi(), FileIO.SearchOption.SearchTopLevelOnly, "*.van")

        Dim nuovo_van As String
        For i As Integer = 0 To files.Count - 1
            nuovo_van = IO.Path.Combine(Folder_Archivi(), Path.GetFileName(files(i)))
            If Not File.Exists(nuovo_van) Then
                My.Computer.FileSystem.CopyFile(files(i), nuovo_van)
            End If
        Next

        ' Template seeding is skipped for one customer code. For every other code, each file of
        ' Folder_TemplatesRoot that is missing from Folder_Templates is copied, after
        ' Folder_Templates is created if needed.
        If Abilitazione.CodiceClienteStrong <> 107192 Then
            Dim fileEseguibileLimitiXml As String = Folder_TemplatesRoot()
            Dim percorsoLimitiXml = Folder_Templates()
            If Not Directory.Exists(percorsoLimitiXml) Then Directory.CreateDirectory(percorsoLimitiXml)
            Dim di = New IO.DirectoryInfo(fileEseguibileLimitiXml)

            If Directory.Exists(fileEseguibileLimitiXml) Then
                For Each fi As FileInfo In di.GetFiles()
                    If Not File.Exists(IO.Path.Combine(percorsoLimitiXml, fi.Name)) Then fi.CopyTo(IO.Path.Combine(percorsoLimitiXml, fi.Name), True)
                Next
            End If
        End If

        ' Limit XML files are taken from the folder beside the executable only when it exists, and
        ' copied one by one without overwriting.
        If System.IO.Directory.Exists(Folder_Eseguibile_LimitiXML_OLD()) Then
            Dim listaFiles As String() = System.IO.Directory.GetFiles(Folder_Eseguibile_LimitiXML_OLD(), "Limiti90.*.xml")
            If listaFiles IsNot Nothing Then
                For Each file1 In listaFiles
                    Dim fi As New System.IO.FileInfo(file1)
                    Dim pathNewFile As String = System.IO.Path.Combine(Folder_LimitiXML(), fi.Name)
                    If Not IO.File.Exists(pathNewFile) Then
                        My.Computer.FileSystem.CopyFile(file1, pathNewFile)
                    End If
                Next
            End If
        End If

        ' Previous-version folders and settings: thumbnails, images and two ini subfolders are
        ' copied file by file (top level only), then selected ini file types, then the two fixed
        ' lists of configuration files.
        If daCopiare13 Then
            CopiaCartella(IO.Path.Combine(Folder_My13(), "thumb"))
            CopiaCartella(IO.Path.Combine(Folder_My13(), "immagini"))
            CopiaCartella(IO.Path.Combine(Folder_My13(), "ini\cloud"))
            ' i tuoi progetti web
            CopiaCartella(IO.Path.Combine(Folder_My13(), "ini\progettiweb"))
            ' i dwg e i dxf e i xml la chiave di licenza
            ' 3D decide se utilizzare le funzioni 3D oppure direct 3d
            ' 64 serve a riconoscere se avviare la versione 64 bit del programma TERMOLOG-EpiX.exe
            CopiaFilesCartella(IO.Path.Combine(Folder_My13(), "ini"), "*.xml")
            CopiaFilesCartella(IO.Path.Combine(Folder_My13(), "ini"), "*.db")
            CopiaFilesCartella(IO.Path.Combine(Folder_My13(), "ini"), "*.dwg.txt")
            CopiaFileLista(IO.Path.Combine(Folder_My13(), "ini"), FileConfigurazioneIni)
            ' i file txt di configurazione e le info email
            CopiaFileLista(Folder_My13(), FileConfigurazioneMy)

            ' The marker is written after the copies, so an interrupted run repeats on the next
            ' start; every copy skips existing files, so repeating overwrites nothing.
            IO.File.WriteAllText(nomeFile, "1")

            ' InfoVideoCorso.txt is the one file replaced even when present: the existing copy is
            ' deleted and the old version's file is copied in its place.
            nomeFile = IO.Path.Combine(Folder_My13(), "InfoVideoCorso.txt")
            If IO.File.Exists(nomeFile) Then
                Dim file_2 = IO.Path.Combine(Folder_My(True), "InfoVideoCorso.txt")
                If IO.File.Exists(file_2) Then
                    IO.File.Delete(file_2)
                End If
                IO.File.Copy(nomeFile, file_2)

            End If

        End If

        Return risposta
    End Function
    ''' <summary>
    ''' Copies the top-level files of a folder under Folder_My13 into the matching folder under
    ''' Folder_My(True), skipping files already there. The destination comes from replacing the old
    ''' root text with the new one, so folder must begin with exactly the text Folder_My13()
    ''' returns, as it does when built from it with Path.Combine. The function never assigns a
    ''' result, so it returns Nothing.
    ''' </summary>
    Private Shared Function CopiaCartella(ByVal folder As String)
        On Error Resume Next

        Dim destinazione As String
        destinazione = folder.Replace(Folder_My13(), Folder_My(True))
        If Not Directory.Exists(destinazione) Then Directory.CreateDirectory(destinazione)
        Dim files() As String = System.IO.Directory.GetFiles(folder, "*.*")
        If files IsNot Nothing Then
            Dim nuovo As String
            For Each file In files
                Dim fi As New System.IO.FileInfo(file)
                nuovo = IO.Path.Combine(destinazione, fi.Name)
                If Not IO.File.Exists(nuovo) Then
                    My.Computer.FileSystem.CopyFile(file, nuovo)
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Same as CopiaCartella, limited to files matching pattern.
    ''' </summary>
    Private Shared Function CopiaFilesCartella(ByVal folder As String, ByVal pattern As String)
        On Error Resume Next

        Dim destinazione As String
        destinazione = folder.Replace(Folder_My13(), Folder_My(True))
        If Not Directory.Exists(destinazione) Then Directory.CreateDirectory(destinazione)
        Dim files() As String = System.IO.Directory.GetFiles(folder, pattern)
        If files IsNot Nothing Then
            Dim nuovo As String
            For Each file In files
                Dim fi As New System.IO.FileInfo(file)
                nuovo = IO.Path.Combine(destinazione, fi.Name)
                If Not IO.File.Exists(nuovo) Then
                    My.Computer.FileSystem.CopyFile(file, nuovo)
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Copies each listed file name from folder to the matching new folder, only when the source
    ''' exists and the destination does not.
    ''' </summary>
    Private Shared Function CopiaFileLista(ByVal folder As String, ByVal fileDaCopiare As List(Of String))
        On Error Resume Next

        Dim destinazione As String
        destinazione = folder.Replace(Folder_My13(), Folder_My(True))
        If Not Directory.Exists(destinazione) Then Directory.CreateDirectory(destinazione)

        For Each fileName In fileDaCopiare
            Dim newFileName As String = IO.Path.Combine(destinazione, fileName)
            Dim oldFileName As String = IO.Path.Combine(folder, fileName)
            If IO.File.Exists(oldFileName) AndAlso Not IO.File.Exists(newFileName) Then
                My.Computer.FileSystem.CopyFile(oldFileName, newFileName)
            End If
        Next

    End Function
    ''' <summary>
    ''' Configuration files copied from the root of the previous version's folder.
    ''' </summary>
    Private Shared Function FileConfigurazioneMy() As List(Of String)
        Dim r As New List(Of String)
        r.Add("AbilitaTXT.txt")
        r.Add("ComuneProvincia.txt")
        r.Add("Formattazione.txt")
        r.Add("importazione.txt")
        r.Add("ImportazioneAnagrafiche.txt")
        r.Add("InfoEmail.txt")
        r.Add("InfoVideoCorso.txt")
        r.Add("login.txt")
        r.Add("PercorsoProgetti.txt")
        r.Add("percorsoweb.txt")
        r.Add("StampaConEstensioneDOCX.txt")
        r.Add("TerminiECondizioni.txt")
        r.Add("TerminiECondizioniTicket.txt")
        r.Add("UltimaRelazioneAperta.txt")
        r.Add("UsaLettoreSistema_EXCEL.txt")
        r.Add("UsaWpSistema.txt")
        r.Add("versione_templates_epix10.txt")

        Return r
    End Function
    ''' <summary>
    ''' Configuration files copied from the previous version's ini folder.
    ''' </summary>
    Private Shared Function FileConfigurazioneIni() As List(Of String)

        Dim r As New List(Of String)

        r.Add("3D.txt")
        r.Add("64.txt")
        r.Add("AnteprimaTxText.txt")
        r.Add("avvisoticket.txt")
        r.Add("cachevideocorso.txt")
        r.Add("CENED2.txt")
        r.Add("CENED2_AvvioSafe.txt")
        r.Add("CENED2_AvvioSilente.txt")
        r.Add("CENED2_Debug.txt")
        r.Add("contab_lastimport.txt")
        r.Add("contab_opzioni.txt")
        r.Add("contab_wizard.txt")
        r.Add("dotnet45.txt")
        r.Add("esplora.txt")
        r.Add("FiltraLayers2.txt")
        r.Add("GroupBox_Dispersione_cmbGruppo.txt")
        r.Add("GroupBox1_cmbGruppo.txt")
        r.Add("guidarapida.txt")
        r.Add("guidarapida_remind.txt")
        r.Add("help_ponti.txt")
        r.Add("IG_PropEstInt.txt")
        r.Add("importa.txt")
        r.Add("involucro_wizard.txt")
        r.Add("involucro_wizard_opzioni.txt")
        r.Add("licenzaword.txt")
        r.Add("Margini.txt")
        r.Add("opzioni.txt")
        r.Add("opzionitermolog.txt")
        r.Add("ponti_last_cmbBalcone_PAVIMENTO.txt")
        r.Add("ponti_last_cmbStrutturaPrimaria_PARETE.txt")
        r.Add("ponti_last_cmbStrutturaSecondaria_COPERTURA.txt")
        r.Add("ponti_last_cmbStrutturaSecondaria_PARETE.txt")
        r.Add("ponti_last_cmbStrutturaSecondaria_PAVIMENTO.txt")
        r.Add("ponti_last_cmbVetroSerramento_VETRO.txt")
        r.Add("primoavvio.txt")
        r.Add("primoavvioepix.txt")
        r.Add("primoavvioepix8.txt")
        r.Add("primoavvioepix9.txt")
        r.Add("primoavvioepix10.txt")
        r.Add("profiling_associa.txt")
        r.Add("provadinamico.txt")
        r.Add("risultati_check.txt")
        r.Add("risultati_estivo.txt")
        r.Add("risultati_estivo_check.txt")
        r.Add("risultati_estivo_exp.txt")
        r.Add("risultati_exp.txt")
        r.Add("ruota.txt")
        r.Add("spostati.txt")
        r.Add("sql.txt")
        r.Add("strutture_sost_mat.txt")
        r.Add("Superfind.txt")
        r.Add("testcredenziali.txt")
        r.Add("vcredist.txt")

        Return r
    End Function


    ''' <summary>
    ''' False for NaN and both infinities, True for every other Double.
    ''' </summary>
    Public Shared Function isNumero(ByVal d As Double) As Boolean
        On Error Resume Next
        If Double.IsNaN(d) Then Return False
        If Double.IsInfinity(d) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Checks the lower-cased UI culture name: "it-IT" or "it" gives True. isENG below does the
    ''' same with "en".
    ''' </summary>
    Public Shared Function isITA() As Boolean
        On Error Resume Next
        If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Shared Function isENG() As Boolean
        On Error Resume Next
        If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("en") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the lowest free revision name for a file in folder, or "" when all 200 numbers are
    ''' taken. Slashes become hyphens, a name containing a backslash is cut to its last segment, and
    ''' the text is split at the last dot into name and extension.
    ''' </summary>
    Public Shared Function NomeProgressivo(ByVal folder As String, ByVal nome As String) As String
        On Error Resume Next
        Const pattern As String = "_REV{0}"


        If nome.Contains("/") Then nome = nome.Replace("/", "-")
        If nome.Contains("\") Then nome = My.Computer.FileSystem.GetName(nome)


        ' Without a dot, LastIndexOf returns -1 and both Substring calls fail under On Error
        ' Resume Next: estensione stays Nothing and nome is unchanged, so the candidates carry no
        ' extension.
        Dim estensione As String = nome.Substring(nome.LastIndexOf("."))
        nome = nome.Substring(0, nome.LastIndexOf("."))


        Dim newName As String

        Dim newName_Completo As String
        Dim i As Integer = 200
        Dim direction_valida As String = ""
        ' The loop runs from 200 down to 1 and overwrites direction_valida with every free
        ' candidate, so the value kept is the lowest free number, not one past the highest in use.
        ' Example: for "Rel.pdf" with Rel_REV001.pdf present and Rel_REV002.pdf absent, the result
        ' is folder\Rel_REV002.pdf. If Rel_REV001.pdf were absent, the result would be
        ' Rel_REV001.pdf even when higher numbers exist.
        Do While i >= 1

            ' i.ToString("000") pads to three digits, so 7 gives "_REV007".
            newName = String.Format(pattern, i.ToString("000"))

            newName_Completo = IO.Path.Combine(folder, nome & newName & estensione)
            If Not IO.File.Exists(newName_Completo) Then

                direction_valida = newName_Completo
            End If
            i = i - 1
        Loop

        Return direction_valida
    End Function
#Region "GoPro"
    ''' <summary>
    ''' Handles an attempt to use a module the licence lacks. When try-and-buy is allowed and not
    ''' blocked for this module, the pre-purchase form is shown, and True is returned only if it
    ''' closes with OK. Otherwise the online offer form is shown and the result is False.
    ''' </summary>
    Public Shared Function MessaggioGOPRO_MancaAbilitazionePacchetto(cosa As Abilitazione.E_BUNDLE) As Boolean

        On Error Resume Next

        If Abilitazione.pTryAndBuy.HaDirittoTryAndBuy() AndAlso Not Abilitazione.pTryAndBuy.ModuloTryAndBuyBloccato(cosa) Then


            Using f As New frmTryNBuyPre(cosa)
                f.TopMost = True
                If f.ShowDialog = DialogResult.OK Then
                    Return True
                End If
            End Using
        Else
            MessaggioGOPRO_ONLINE_MancaAbilitazionePacchetto(cosa)
        End If


        Return False
    End Function
    Public Shared Sub MessaggioGOPRO_ONLINE_MancaAbilitazionePacchetto(cosa As Abilitazione.E_BUNDLE)
        On Error Resume Next

        ' StackFrame(1) is the immediate caller, so the key is "<caller type full name>;<caller
        ' method>". When this is reached through MessaggioGOPRO_MancaAbilitazionePacchetto, the
        ' key names that method in Programma, not the code that first asked.
        Dim frame As StackFrame = New StackFrame(1, False)
        Dim key As String = $"{frame.GetMethod().DeclaringType.FullName};{frame.GetMethod().Name}"

        Using f As New frmGOPRO(cosa, key)
            f.TopMost = True
            f.ShowDialog()
        End Using
    End Sub
#End Region

    ''' <summary>
    ''' Same caller-key technique; when called from AvviaModalitaProva, the key ends in
    ''' "Programma;AvviaModalitaProva".
    ''' </summary>
    Public Shared Sub OffertaTRIAL()
        On Error Resume Next
        Dim frame As StackFrame = New StackFrame(1, False)
        Dim key As String = $"{frame.GetMethod().DeclaringType.FullName};{frame.GetMethod().Name}"
        frmOffertaTRIAL.Offerta(key)
    End Sub
    ''' <summary>
    ''' In trial mode only a message is shown; otherwise the support offer form opens with the
    ''' caller key.
    ''' </summary>
    Public Shared Sub OffertaAffiancamento()
        On Error Resume Next
        If IsProva() Then
            MsgBox("Il Servizio di Affiancamento tecnico non è disponibile nella versione in prova di TERMOLOG", MsgBoxStyle.Information, My.Resources.Funzione_non_abilitata_in_prov)
        Else
            Dim frame As StackFrame = New StackFrame(1, False)
            Dim key As String = $"{frame.GetMethod().DeclaringType.FullName};{frame.GetMethod().Name}"
            frmOffertaAffiancamento.Affiancamento(key)
        End If
    End Sub
    ''' <summary>
    ''' Same caller key, passed to the training-credits offer.
    ''' </summary>
    Public Shared Sub OffertaCFP()
        On Error Resume Next
        Dim frame As StackFrame = New StackFrame(1, False)
        Dim key As String = $"{frame.GetMethod().DeclaringType.FullName};{frame.GetMethod().Name}"
        frmOffertaCFP.Offerta(key)
    End Sub
    ''' <summary>
    ''' No caller key is passed here, unlike the other offers.
    ''' </summary>
    Public Shared Sub OffertaAbbonamento()
        On Error Resume Next
        frmOffertaAbbonamento.Offerta()
    End Sub
    ''' <summary>
    ''' Shows testo, or StringaDemo() when testo is empty, in an information box.
    ''' </summary>
    Public Shared Sub MessaggioDEMO(Optional ByVal testo As String = "")
        If testo = "" Then testo = StringaDemo()
        MsgBox(testo, MsgBoxStyle.Information, "Studio Esempio")
    End Sub


    ''' <summary>
    ''' Accepts a project as the sample only when every test holds: the path ends with the sample's
    ''' file name (case-insensitive), there is exactly one zone, and the building, unit and zone
    ''' identifiers equal the fixed GUID strings (case-sensitive). AndAlso stops at the first
    ''' failing test.
    ''' </summary>
    Public Shared Function CheckFileFileEsempioDiagnosiDinamica(nomeFile As String, nrZone As Integer, guidEdificio As String, guidUI As String, guidZona As String) As Boolean
        On Error Resume Next

        Dim isOk As Boolean = True
        Dim name = System.IO.Path.GetFileName(Nome_FileEsempioDiagnosiDinamica)
        isOk = isOk AndAlso nomeFile.ToLower.EndsWith(name.ToLower)
        isOk = isOk AndAlso (nrZone = 1)
        isOk = isOk AndAlso (guidEdificio = "722aea89-fedd-4942-ade9-7b6e0069628a")
        isOk = isOk AndAlso (guidUI = "7b070320-6da5-4e5d-865a-4535cc530507")
        isOk = isOk AndAlso (guidZona = "74f78246-076a-43ca-a1a0-104b054574b3")

        Return isOk

    End Function


    ''' <summary>
    ''' Information box naming the sample file the user can load to try the hourly calculation.
    ''' </summary>
    Public Shared Sub MessaggioMotoreOrarioDEMO()

        Dim testo As String = "Attenzione, il calcolo DINAMICO ORARIO non è abilitato. Carica il file '{0}' se vuoi esplorare il funzionamento del modulo."

        Dim nomeFile As String = System.IO.Path.GetFileName(Nome_FileEsempioDiagnosiDinamica)
        testo = String.Format(testo, nomeFile)

        Using f As New LogicalMsgBox(testo, 0)
            f.Text = "Versione dimostrativa"
            f.SoloOk()
            f.TopMost = True
            f.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Mostra un messaggio di non abilitazione al modulo previsto
    ''' </summary>
    ''' <param name="cosa">Il modulo che non hai e che hai provato ad aprire</param>
    ''' <param name="dove">Suggerisce dove fare l'azione.</param>
    ''' <remarks></remarks>
    Public Shared Sub MessaggioModuloDEMO(ByVal cosa As Abilitazione.E_BUNDLE, owner As System.Windows.Forms.IWin32Window, Optional ByVal dove As String = "")

        ' {0} (the module name, upper-cased) appears twice and {1} is the hint of where to act.
        ' Each break is given both as an HTML line break for the LogicalMsgBox markup and as CrLf.
        Dim testo As String = "Non possiedi il modulo <b>{0}</b>." & ControlliStringhe.HTML_BreakLine & ControlChars.CrLf &
            "Il tuo lavoro è avviato in modalità dimostrativa e non potrai effettuare il salvataggio." & ControlliStringhe.HTML_BreakLine & ControlChars.CrLf &
            "Inoltre alcune funzionalità (come il calcolo, l'esportazione dei documenti o le stampe) sono limitate." & ControlliStringhe.HTML_BreakLine & ControlChars.CrLf &
            "Se vuoi provare o acquistare il modulo <b>{0}</b> chiudi il file e {1}."

        Dim nomeModulo As String = Abilitazione.E_BUNDLE_ToString(cosa).ToUpper
        ' Default hint used when the caller gives none.
        If String.IsNullOrEmpty(dove) Then dove = "scegli il modulo dal comando NUOVO del main di TERMOLOG"

        testo = String.Format(testo, nomeModulo, dove)


        Using f As New RensaTra.Controlli.LogicalMsgBox(testo, 0)
            f.Text = "Versione dimostrativa"
            f.SoloOk()
            f.TopMost = True
            f.ShowDialog(owner)
        End Using

    End Sub
    Public Shared Sub MessaggioInfoCOMBUSTIBILI()
        MsgBox(My.Resources.Seleziona_il_combustibile_corr, MsgBoxStyle.Information, "Studio Esempio")
    End Sub


    ''' <summary>
    ''' Notice for a module that is not yet available; returns True only when the box closes with
    ''' OK.
    ''' </summary>
    Public Shared Function MessaggioPDCnonDisponibile(owner As System.Windows.Forms.IWin32Window) As Boolean
        On Error Resume Next

        Dim testo As String = "Stiamo terminando lo sviluppo di questo modulo che potrai utilizzare a breve." & ControlChars.NewLine &
            "Hai già a disposizione la versione POMPE DI CALORE SMART attiva e completa nel tuo software." & ControlChars.NewLine &
            "Progetta la pompa di calore con POMPE DI CALORE SMART."

        Using f As New RensaTra.Controlli.LogicalMsgBox(testo, 0)
            f.Text = "Versione dimostrativa"
            f.TopMost = True
            If f.ShowDialog(owner) = DialogResult.OK Then
                Return True
            End If

        End Using
        Return False
    End Function

#Region "FOLDER TEMP avvio termolog"


    ''' <summary>
    ''' Hands out a fresh working folder: the first Temp_&lt;n&gt; under Folder_Temp2 that does not
    ''' exist, for n from 1 to 10000, created with the read-only attribute cleared. Example: with
    ''' Temp_1 and Temp_2 present, the result is Temp_3. Nothing here deletes these folders, so each
    ''' launcher call adds one. If all 10000 exist, the loop ends without a Return and the result is
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetTempFolder() As String
        On Error Resume Next
        LogWriter.Log.WriteMessage("FOLDERTEMP: richiesta cartella temporanea", TraceEventType.Information)
        Dim folder As String
        For i As Integer = 1 To 10000
            folder = IO.Path.Combine(Folder_Temp2(), "Temp_" & i)
            If Not System.IO.Directory.Exists(folder) Then
                Dim di = Directory.CreateDirectory(folder)
                di.Attributes = di.Attributes And (Not FileAttributes.ReadOnly)
                LogWriter.Log.WriteMessage("FOLDERTEMP: restituisco [" & folder & "]", TraceEventType.Information)
                Return folder
            End If
        Next
    End Function
#End Region

    ''' <summary>
    ''' Reads one property from the first instance of a WMI class. Returns "Nothing!" when the class
    ''' has no instances and the exception message on failure, so callers cannot tell an error text
    ''' from a real value. A property whose value is Nothing makes sRet.ToString throw, and that
    ''' message is returned.
    ''' </summary>
    Public Shared Function getWMIInfo(ByVal wmiObjectInfo As String, ByVal wmiRelativePath As String) As String
        'Option wmiobjectinfo should contain the info classes supported
        'as userstring example.
        'Class - Property
        'Win32_OperatingSystem - Organization,Version,CSDVersion,OSLanguage,SerialNumber
        '                        RegisteredUser,SystemDrive,SystemDirectory
        'Win32_Bios(open BIOS) - Version,BIOSVersion,Name,Manufacturer,CurrentLanguage,ReleaseDate
        'Win32_Processor - AddressWidth, CurrentClockSpeed, Description, DeviceID, Family, L2CacheSize, Level
        'SerialNumber,Version
        'Win32_LogicalDisk - Name, FileSystem, Size, FreeSpace, ProviderName
        'Win32-BaseBoard - Model, Name, Product, Manufacturer,Version
        'Get Motherboard serial #: Win32_baseboard

        Dim sRet As String
        Try
            sRet = "Nothing!"
            Dim oWMIClass As New Management.ManagementClass
            Dim oWMIObject As New Management.ManagementObject
            oWMIClass.Path.RelativePath = wmiRelativePath
            For Each oWMIObject In oWMIClass.GetInstances
                sRet = oWMIObject(wmiObjectInfo)
                sRet = sRet.ToString
                Exit For
            Next
        Catch ex As Exception
            sRet = ex.Message
        End Try

        Return sRet

    End Function

    ''' <summary>
    ''' Attaches a fixed list of room names as the TextBox's custom autocomplete source, with
    ''' suggest-and-append behaviour; the two methods below do the same with country names and given
    ''' names.
    ''' </summary>
    Public Shared Sub AutoComplete_NomiAmbienti(txtNome As System.Windows.Forms.TextBox)

        Dim test As New AutoCompleteStringCollection()
        test.Add("Soggiorno")
        test.Add("Cucina")
        test.Add("Bagno")
        test.Add("Corridio")
        test.Add("Camera dal letto")
        test.Add("Sala da pranzo")
        test.Add("Ingresso")
        test.Add("Atrio")
        test.Add("Studio")
        test.Add("Guardaroba")
        test.Add("Biblioteca")
        test.Add("Aula")
        test.Add("Sala riunioni")
        test.Add("Camerino")
        test.Add("Sala attesa")
        test.Add("Sala")
        test.Add("Stanza")


        txtNome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtNome.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtNome.AutoCompleteCustomSource = test
    End Sub
    ''' <summary>
    ''' Each entry is "&lt;two-letter code&gt;;&lt;name&gt;", and Substring(3) drops the code and
    ''' the semicolon, so only names are offered. Example: "IT;Italia" offers "Italia". The code PS
    ''' appears twice with different names, and both names are added.
    ''' </summary>
    Public Shared Sub AutoComplete_StatiMondo(txtNome As System.Windows.Forms.TextBox)
        Dim stati As New List(Of String)
        Dim test As New AutoCompleteStringCollection()

        stati.Add("AD;Andorra")
        stati.Add("AE;Emirati Arabi Uniti")
        stati.Add("AF;Afghanistan")
        stati.Add("AG;Antigua e Barbuda")
        stati.Add("AI;Anguilla")
        stati.Add("AL;Albania")
        stati.Add("AM;Armenia")
        stati.Add("AO;Angola")
        stati.Add("AQ;Antartide")
        stati.Add("AR;Argentina")
        stati.Add("AS;Samoa americane")
        stati.Add("AT;Austria")
        stati.Add("AU;Australia")
        stati.Add("AW;Aruba")
        stati.Add("AZ;Azerbaigian")
        stati.Add("BA;Bosnia-Erzegovina")
        stati.Add("BB;Barbados")
        stati.Add("BD;Bangladesh")
        stati.Add("BE;Belgio")
        stati.Add("BF;Burkina Faso")
        stati.Add("BG;Bulgaria")
        stati.Add("BH;Bahrein")
        stati.Add("BI;Burundi")
        stati.Add("BJ;Benin")
        stati.Add("BL;Saint Barthelemy")
        stati.Add("BM;Bermuda")
        stati.Add("BN;Brunei")
        stati.Add("BO;Bolivia")
        stati.Add("BR;Brasile")
        stati.Add("BS;Bahamas, Le")
        stati.Add("BT;Bhutan")
        stati.Add("BV;Isola Bouvet")
        stati.Add("BW;Botswana")
        stati.Add("BY;Bielorussia")
        stati.Add("BZ;Belize")
        stati.Add("CA;Canada")
        stati.Add("CC;Isole Cocos (Keeling)")
        stati.Add("CD;Congo, Repubblica Democratica del")
        stati.Add("CF;Repubblica Centrafricana")
        stati.Add("CG;Congo, Repubblica del")
        stati.Add("CH;Svizzera")
        stati.Add("CI;Costa d´Avorio")
        stati.Add("CK;Isole Cook")
        stati.Add("CL;Cile")
        stati.Add("CM;Camerun")
        stati.Add("CN;Cina")
        stati.Add("CO;Colombia")
        stati.Add("CR;Costa Rica")
        stati.Add("CU;Cuba")
        stati.Add("CV;Capo Verde")
        stati.Add("CW;Curacao")
        stati.Add("CX;Isola di Natale")
        stati.Add("CY;Cipro")
        stati.Add("CZ;Repubblica Ceca")
        stati.Add("DE;Germania")
        stati.Add("DJ;Gibuti")
        stati.Add("DK;Danimarca")
        stati.Add("DM;Dominica")
        stati.Add("DO;Repubblica Dominicana")
        stati.Add("DZ;Algeria")
        stati.Add("EC;Ecuador")
        stati.Add("EE;Estonia")
        stati.Add("EG;Egitto")
        stati.Add("EH;Sahara Occidentale")
        stati.Add("ER;Eritrea")
        stati.Add("ES;Spagna")
        stati.Add("ET;Etiopia")
        stati.Add("FI;Finlandia")
        stati.Add("FJ;Fiji")
        stati.Add("FK;Isole Falkland (Malvine)")
        stati.Add("FM;Micronesia, Stati Federati di")
        stati.Add("FO;Isole Fær Øer")
        stati.Add("FR;Francia")
        stati.Add("FX;Francia metropolitana")
        stati.Add("GA;Gabon")
        stati.Add("GB;Regno Unito")
        stati.Add("GD;Grenada")
        stati.Add("GE;Georgia")
        stati.Add("GF;Guyana Francese")
        stati.Add("GG;Guernsey")
        stati.Add("GH;Ghana")
        stati.Add("GI;Gibilterra")
        stati.Add("GL;Groenlandia")
        stati.Add("GM;Gambia, Repubblica")
        stati.Add("GN;Guinea")
        stati.Add("GP;Guadalupa")
        stati.Add("GQ;Guinea Equatoriale")
        stati.Add("GR;Grecia")
        stati.Add("GS;Georgia del Sud e Isole Sandwich del Sud")
        stati.Add("GT;Guatemala")
        stati.Add("GU;Guam")
        stati.Add("GW;Guinea-Bissau")
        stati.Add("GY;Guyana")
        stati.Add("HK;Hong Kong")
        stati.Add("HM;Isole Heard e McDonald")
        stati.Add("HN;Honduras")
        stati.Add("HR;Croazia")
        stati.Add("HT;Haiti")
        stati.Add("HU;Ungheria")
        stati.Add("ID;Indonesia")
        stati.Add("IE;Irlanda")
        stati.Add("IL;Israele")
        stati.Add("IM;Isola di Man")
        stati.Add("IN;India")
        stati.Add("IO;Territorio britannico dell´Oceano Indiano")
        stati.Add("IQ;Iraq")
        stati.Add("IR;Iran")
        stati.Add("IS;Islanda")
        stati.Add("IT;Italia")
        stati.Add("JE;Jersey")
        stati.Add("JM;Giamaica")
        stati.Add("JO;Giordania")
        stati.Add("JP;Giappone")
        stati.Add("KE;Kenya")
        stati.Add("KG;Kirghizistan")
        stati.Add("KH;Cambogia")
        stati.Add("KI;Kiribati")
        stati.Add("KM;Comore")
        stati.Add("KN;Saint Kitts e Nevis")
        stati.Add("KP;Corea del Nord")
        stati.Add("KR;Corea del Sud")
        stati.Add("KW;Kuwait")
        stati.Add("KY;Isole Cayman")
        stati.Add("KZ;Kazakistan")
        stati.Add("LA;Laos")
        stati.Add("LB;Libano")
        stati.Add("LC;Santa Lucia")
        stati.Add("LI;Liechtenstein")
        stati.Add("LK;Sri Lanka")
        stati.Add("LR;Liberia")
        stati.Add("LS;Lesotho")
        stati.Add("LT;Lituania")
        stati.Add("LU;Lussemburgo")
        stati.Add("LV;Lettonia")
        stati.Add("LY;Libia")
        stati.Add("MA;Marocco")
        stati.Add("MC;Monaco")
        stati.Add("MD;Moldavia")
        stati.Add("ME;Montenegro")
        stati.Add("MF;Saint Martin")
        stati.Add("MG;Madagascar")
        stati.Add("MH;Isole Marshall")
        stati.Add("MK;Macedonia")
        stati.Add("ML;Mali")
        stati.Add("MM;Birmania")
        stati.Add("MN;Mongolia")
        stati.Add("MO;Macao")
        stati.Add("MP;Isole Marianne Settentrionali")
        stati.Add("MQ;Martinica")
        stati.Add("MR;Mauritania")
        stati.Add("MS;Montserrat")
        stati.Add("MT;Malta")
        stati.Add("MU;Mauritius")
        stati.Add("MV;Maldive")
        stati.Add("MW;Malawi")
        stati.Add("MX;Messico")
        stati.Add("MY;Malesia")
        stati.Add("MZ;Mozambico")
        stati.Add("NA;Namibia")
        stati.Add("NC;Nuova Caledonia")
        stati.Add("NE;Niger")
        stati.Add("NF;Isola Norfolk")
        stati.Add("NG;Nigeria")
        stati.Add("NI;Nicaragua")
        stati.Add("NL;Paesi Bassi")
        stati.Add("NO;Norvegia")
        stati.Add("NP;Nepal")
        stati.Add("NR;Nauru")
        stati.Add("NU;Niue")
        stati.Add("NZ;Nuova Zelanda")
        stati.Add("OM;Oman")
        stati.Add("PA;Panama")
        stati.Add("PE;Perù")
        stati.Add("PF;Polinesia francese")
        stati.Add("PG;Papua Nuova Guinea")
        stati.Add("PH;Filippine")
        stati.Add("PK;Pakistan")
        stati.Add("PL;Polonia")
        stati.Add("PM;Saint-Pierre e Miquelon")
        stati.Add("PN;Isola di Pitcairn")
        stati.Add("PR;Porto Rico")
        stati.Add("PS;Striscia di Gaza")
        stati.Add("PS;Cisgiordania")
        stati.Add("PT;Portogallo")
        stati.Add("PW;Palau")
        stati.Add("PY;Paraguay")
        stati.Add("QA;Qatar")
        stati.Add("RE;Reunion")
        stati.Add("RO;Romania")
        stati.Add("RS;Serbia")
        stati.Add("RU;Russia")
        stati.Add("RW;Ruanda")
        stati.Add("SA;Arabia Saudita")
        stati.Add("SB;Isole Solomone")
        stati.Add("SC;Seychelles")
        stati.Add("SD;Sudan")
        stati.Add("SE;Svezia")
        stati.Add("SG;Singapore")
        stati.Add("SH;Sant´Elena, Ascensione e Tristan da Cunha")
        stati.Add("SI;Slovenia")
        stati.Add("SJ;Svalbard")
        stati.Add("SK;Slovacchia")
        stati.Add("SL;Sierra Leone")
        stati.Add("SM;San Marino")
        stati.Add("SN;Senegal")
        stati.Add("SO;Somalia")
        stati.Add("SR;Suriname")
        stati.Add("SS;Sud Sudan")
        stati.Add("ST;Sao Tome e Principe")
        stati.Add("SV;El Salvador")
        stati.Add("SX;Sint Maarten")
        stati.Add("SY;Siria")
        stati.Add("SZ;Swaziland")
        stati.Add("TC;Isole Turks e Caicos")
        stati.Add("TD;Ciad")
        stati.Add("TF;Terre australi e antartiche francesi")
        stati.Add("TG;Togo")
        stati.Add("TH;Tailandia")
        stati.Add("TJ;Tagikistan")
        stati.Add("TK;Tokelau")
        stati.Add("TL;Timor Est")
        stati.Add("TM;Turkmenistan")
        stati.Add("TN;Tunisia")
        stati.Add("TO;Tonga")
        stati.Add("TR;Turchia")
        stati.Add("TT;Trinidad e Tobago")
        stati.Add("TV;Tuvalu")
        stati.Add("TW;Taiwan")
        stati.Add("TZ;Tanzania")
        stati.Add("UA;Ucraina")
        stati.Add("UG;Uganda")
        stati.Add("UM;Isole Minori degli Stati Uniti")
        stati.Add("US;Stati Uniti")
        stati.Add("UY;Uruguay")
        stati.Add("UZ;Uzbekistan")
        stati.Add("VA;Santa Sede (Stato della Città del Vaticano)")
        stati.Add("VC;Saint Vincent e Grenadine")
        stati.Add("VE;Venezuela")
        stati.Add("VG;Isole Vergini britanniche")
        stati.Add("VI;Isole Vergini americane")
        stati.Add("VN;Vietnam")
        stati.Add("VU;Vanuatu")
        stati.Add("WF;Isole Wallis e Futuna")
        stati.Add("WS;Samoa")
        stati.Add("XK;Kosovo")
        stati.Add("YE;Yemen")
        stati.Add("YT;Mayotte")
        stati.Add("ZA;Sudafrica")
        stati.Add("ZM;Zambia")
        stati.Add("ZW;Zimbabwe")


        For i = 0 To stati.Count - 1
            Dim nome As String = stati(i).Substring(3)
            test.Add(nome)
        Next

        txtNome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtNome.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtNome.AutoCompleteCustomSource = test
    End Sub
    Public Shared Sub AutoComplete_NomiPersona(txtNome As System.Windows.Forms.TextBox)
        Dim test As New AutoCompleteStringCollection()
        test.Add("Andrea")
        test.Add("Luca")
        test.Add("Marco")
        test.Add("Francesco")
        test.Add("Matteo")
        test.Add("Alessandro")
        test.Add("Davide")
        test.Add("Simone")
        test.Add("Federico")
        test.Add("Lorenzo")
        test.Add("Mattia")
        test.Add("Stefano")
        test.Add("Giuseppe")
        test.Add("Riccardo")
        test.Add("Daniele")
        test.Add("Michele")
        test.Add("Alessio")
        test.Add("Antonio")
        test.Add("Giovanni")
        test.Add("Nicola")
        test.Add("Gabriele")
        test.Add("Fabio")
        test.Add("Alberto")
        test.Add("Giacomo")
        test.Add("Giulio")
        test.Add("Filippo")
        test.Add("Gianluca")
        test.Add("Paolo")
        test.Add("Roberto")
        test.Add("Salvatore")
        test.Add("Emanuele")
        test.Add("Edoardo")
        test.Add("Enrico")
        test.Add("Vincenzo")
        test.Add("Nicolò")
        test.Add("Leonardo")
        test.Add("Jacopo")
        test.Add("Manuel")
        test.Add("Mirko")
        test.Add("Tommaso")
        test.Add("Pietro")
        test.Add("Luigi")
        test.Add("Giorgio")
        test.Add("Angelo")
        test.Add("Dario")
        test.Add("Valerio")
        test.Add("Domenico")
        test.Add("Claudio")
        test.Add("Alex")
        test.Add("Christian")

        test.Add("Giulia")
        test.Add("Chiara")
        test.Add("Francesca")
        test.Add("Federica")
        test.Add("Sara")
        test.Add("Martina")
        test.Add("Valentina")
        test.Add("Alessia")
        test.Add("Silvia")
        test.Add("Elisa")
        test.Add("Ilaria")
        test.Add("Eleonora")
        test.Add("Giorgia")
        test.Add("Elena")
        test.Add("Laura")
        test.Add("Alice")
        test.Add("Alessandra")
        test.Add("Jessica")
        test.Add("Arianna")
        test.Add("Marta")
        test.Add("Veronica")
        test.Add("Roberta")
        test.Add("Anna")
        test.Add("Giada")
        test.Add("Claudia")
        test.Add("Beatrice")
        test.Add("Valeria")
        test.Add("Michela")
        test.Add("Serena")
        test.Add("Camilla")
        test.Add("Irene")
        test.Add("Cristina")
        test.Add("Simona")
        test.Add("Maria")
        test.Add("Noemi")
        test.Add("Stefania")
        test.Add("Erika")
        test.Add("Sofia")
        test.Add("Lucia")
        test.Add("Vanessa")
        test.Add("Greta")
        test.Add("Debora")
        test.Add("Nicole")
        test.Add("Angela")
        test.Add("Paola")
        test.Add("Caterina")
        test.Add("Monica")
        test.Add("Erica")
        test.Add("Lisa")
        test.Add("Gaia")




        txtNome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtNome.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtNome.AutoCompleteCustomSource = test
    End Sub

    ''' <summary>
    ''' True when any running process name starts with "TERMOLOG." (case-sensitive). Processes whose
    ''' names lack that prefix with its dot, such as Termolog.exe, PONTITERMICI.exe or PDC.exe, do
    ''' not count.
    ''' </summary>
    Public Shared Function Termolog_ModuliAperti() As Boolean
        On Error Resume Next
        For Each p As Process In Process.GetProcesses()
            If p.ProcessName.StartsWith("TERMOLOG.") Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Starts PONTITERMICI.exe from the install folder with three space-separated parts. These are
    ''' the quoted file, or "*.pntx" when none is given; the quoted work folder, folderTemp or a new
    ''' GetTempFolder folder; and nomedb="..." when a database name is given. GetTempFolder runs on
    ''' every call, so a folder is created even when folderTemp is supplied. Unlike AvviaModulo,
    ''' this uses the default window style and passes no demo/ok state.
    ''' </summary>
    Public Shared Sub Termolog_AvviaPonti(ByVal nomefile As String, ByVal folderTemp As String, ByVal nomedb As String, Optional ByVal attendiChiusura As Boolean = False)
        On Error Resume Next

        Dim psi As New ProcessStartInfo
        Dim folder As String = GetTempFolder()
        psi.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "PONTITERMICI.exe")
        If nomefile <> "" Then
            psi.Arguments = """" & nomefile & """"
        Else
            psi.Arguments = """*.pntx"""
        End If
        psi.Arguments += " "
        If folderTemp <> "" Then
            psi.Arguments += """" & folderTemp & """"
        Else
            psi.Arguments += """" & folder & """"
        End If
        ' When nomedb is empty, the argument string ends with this trailing space.
        psi.Arguments += " "
        If nomedb <> "" Then
            psi.Arguments += "nomedb=""" & nomedb & """"
        End If

        Dim p As New Process()
        p = Process.Start(psi)
        ' With attendiChiusura True, the caller blocks until the child exits.
        If attendiChiusura Then
            p.WaitForExit()
        End If

        p = Nothing
        psi = Nothing

    End Sub

    ''' <summary>
    ''' The state is "demo" when ProvaScaduta or ProvaEDemo is True and "ok" otherwise; ProvaScaduta
    ''' is True while its temp file is missing, so the child starts in demo mode until
    ''' AvviaModalitaProva has run. Arguments: the quoted file or *.relx, the quoted temp folder,
    ''' the state, then the quoted keyword. Example: "C:\p\a.relx" "C:\...\Temp_4" ok "logdiagnosi".
    ''' </summary>
    Public Shared Sub Termolog_AvviaDiagnosi(Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False, Optional ByVal orario As Boolean = False)
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = "demo" Else stato = "ok"
        Dim folder As String = GetTempFolder()

        Dim modulo As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Termolog.exe")

        folder = """" + folder + """"
        If NomeFile = "" Then
            NomeFile = "*.relx"
        Else
            NomeFile = """" + NomeFile + """"
        End If
        If orario Then
            AvviaModulo(modulo, NomeFile + " " + folder + " " + stato + " ""logdiagnosidinamica""", wizard)
        Else

            AvviaModulo(modulo, NomeFile + " " + folder + " " + stato + " ""logdiagnosi""", wizard)
        End If

    End Sub

    ''' <summary>
    ''' Here the state carries its own leading space (" demo" or " ok") and follows the quoted
    ''' folder directly, giving the same single-space layout as the main-module launchers; without a
    ''' file, the pattern *.CafX is passed unquoted.
    ''' </summary>
    Public Shared Sub Termolog_AvviaCAMINI(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.CanneFumarie.exe"), "*.CafX """ & folder & """" & stato, False)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.CanneFumarie.exe"), """" & NomeFile & """ """ & folder & """" & stato, False)
        End If
    End Sub

    Public Shared Sub Termolog_AvviaRetiGAS(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.RetiGAS.exe"), "*.gasx """ & folder & """" & stato, False)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.RetiGAS.exe"), """" & NomeFile & """ """ & folder & """" & stato, False)
        End If
    End Sub
    Public Shared Sub Termolog_AvviaINAIL(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.INAIL.exe"), "*.relx """ & folder & """" & stato, False)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.INAIL.exe"), """" & NomeFile & """ """ & folder & """" & stato, False)

        End If
    End Sub
    ''' <summary>
    ''' tipoVerifica starts as "log10"; for project files other than .ifc and .xml, isDiagnosi reads
    ''' the project and can switch it to "logdiagnosi". An empty name needs no reading, because
    ''' isDiagnosi returns False for "". The last part is the keyword in quotes followed immediately
    ''' by the keyword again, for example ... ok "log10"log10.
    ''' </summary>
    Public Shared Sub Termolog_AvviaLegge10(Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False)
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = "demo" Else stato = "ok"
        Dim folder As String = GetTempFolder()

        Dim modulo As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Termolog.exe")

        folder = """" + folder + """"
        Dim tipoVerifica As String = "log10"

        If Not NomeFile.ToLower.EndsWith(".ifc") AndAlso Not NomeFile.ToLower.EndsWith(".xml") Then
            ' file progetto tradievlarix
            If isDiagnosi(NomeFile) Then
                tipoVerifica = "logdiagnosi"
            End If
        End If


        If NomeFile = "" Then
            NomeFile = "*.relx"
        Else
            NomeFile = """" + NomeFile + """"
        End If
        AvviaModulo(modulo, NomeFile + " " + folder + " " + stato + " """ + tipoVerifica + """" + tipoVerifica, wizard)

    End Sub

    ''' <summary>
    ''' Same argument layout as Termolog_AvviaLegge10, with keyword "bonf" and pattern *.bonx;
    ''' afterwards a usage statistic is sent asynchronously with the customer email and code.
    ''' </summary>
    Public Shared Sub Termolog_AvviaBonusFiscali(Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False)
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = "demo" Else stato = "ok"
        Dim folder As String = GetTempFolder()

        Dim modulo As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Termolog.exe")

        folder = """" + folder + """"
        Dim tipoVerifica As String = "bonf"

        If NomeFile = "" Then
            NomeFile = "*.bonx"
        Else
            NomeFile = """" + NomeFile + """"
        End If
        AvviaModulo(modulo, NomeFile + " " + folder + " " + stato + " """ + tipoVerifica + """" + tipoVerifica, wizard)

        Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.TERMOLOG_BONUS_FISCALI, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString)

    End Sub
    ''' <summary>
    ''' True when the project's TipoIntervento_Legge90 value is 10, 11, 12, 13 or 16. Surrounding
    ''' quotes are stripped and a missing file gives False. ProgettoCorrente.xml is extracted from
    ''' the project archive into Folder_Temp2 so that its tag can be read.
    ''' </summary>
    Public Shared Function isDiagnosi(nomeFile As String) As Boolean
        On Error Resume Next
        If nomeFile <> "" Then
            If nomeFile.Trim.StartsWith("""") Then
                nomeFile = nomeFile.Trim.Replace("""", "")
            End If
        End If
        If nomeFile = "" Then Return False
        If Not File.Exists(nomeFile) Then Return False


        ' decomprimo il file selezionato
        Dim folderTemp As String = Folder_Temp2()
        ' The previous extraction is deleted first, so a stale file from another project is never
        ' read if this extraction fails.
        IO.File.Delete(System.IO.Path.Combine(folderTemp, "ProgettoCorrente.xml"))
        Zip.DecomprimiSingoloFile(folderTemp, nomeFile, "ProgettoCorrente.xml")


        Dim f As String = System.IO.Path.Combine(folderTemp, "ProgettoCorrente.xml")
        If IO.File.Exists(f) Then
            Dim a As String = IO.File.ReadAllText(f)
            ' The value is the text between the opening and closing tags. Example:
            ' "<TipoIntervento_Legge90> 12 </TipoIntervento_Legge90>" gives "12" and True.
            Dim dx As Integer = a.IndexOf("<TipoIntervento_Legge90>")
            dx += "<TipoIntervento_Legge90>".Length
            Dim sx As Integer = a.IndexOf("</TipoIntervento_Legge90>")
            Dim tipoint As String = a.Substring(dx, sx - dx)
            tipoint = tipoint.Trim
            ' A non-numeric value leaves dx at the text position just after the opening tag, which
            ' is at least 23 (exactly 23 when the tag is missing), so none of the listed numbers
            ' match and the result is False.
            If IsNumeric(tipoint) Then dx = tipoint

            Return dx = 10 Or dx = 11 Or dx = 12 Or dx = 13 Or dx = 16

        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Same extraction into the same temp file as isDiagnosi. The result is True only when the
    ''' trimmed text of the SuperBonus element is exactly "True" (case-sensitive); a project without
    ''' the element returns False before any parsing.
    ''' </summary>
    Public Shared Function isSuperbonus(nomeFile As String) As Boolean
        On Error Resume Next
        If nomeFile <> "" Then
            If nomeFile.Trim.StartsWith("""") Then
                nomeFile = nomeFile.Trim.Replace("""", "")
            End If
        End If
        If nomeFile = "" Then Return False
        If Not File.Exists(nomeFile) Then Return False


        ' decomprimo il file selezionato
        Dim folderTemp As String = Folder_Temp2()
        IO.File.Delete(System.IO.Path.Combine(folderTemp, "ProgettoCorrente.xml"))
        Zip.DecomprimiSingoloFile(folderTemp, nomeFile, "ProgettoCorrente.xml")


        Dim f As String = System.IO.Path.Combine(folderTemp, "ProgettoCorrente.xml")
        If IO.File.Exists(f) Then
            Dim textXml As String = IO.File.ReadAllText(f)
            If Not textXml.Contains("<SuperBonus>") Then Return False
            Dim dx As Integer = textXml.IndexOf("<SuperBonus>")
            dx += "<SuperBonus>".Length
            Dim sx As Integer = textXml.IndexOf("</SuperBonus>")
            Dim valstring As String = textXml.Substring(dx, sx - dx)
            valstring = valstring.Trim

            Return valstring = "True"

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Same layout as the diagnosis launcher, with keyword "logestivo"; there is no wizard option.
    ''' </summary>
    Public Shared Sub Termolog_AvviaEstivo(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = "demo" Else stato = "ok"
        Dim folder As String = GetTempFolder()

        folder = """" + folder + """"
        Dim modulo As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Termolog.exe")

        If NomeFile = "" Then
            NomeFile = "*.relx"
        Else
            NomeFile = """" + NomeFile + """"
        End If
        AvviaModulo(modulo, NomeFile + " " + folder + " " + stato + " ""logestivo""", False)
    End Sub
    ''' <summary>
    ''' A project flagged as SuperBonus is redirected to Termolog_AvviaSuperbonus110 before any temp
    ''' folder is taken; the wizard flag is not passed on in that case.
    ''' </summary>
    Public Shared Sub Termolog_AvviaCertificazione(Optional nomefile As String = "", Optional ByVal wizard As Boolean = False)
        On Error Resume Next

        If nomefile <> "" Then
            If Programma.isSuperbonus(nomefile) Then

                Termolog_AvviaSuperbonus110(nomefile)
                Exit Sub
            End If
        End If


        ' Otherwise the certification mode starts, with pattern *.cerx when no file is given and
        ' the keyword "certifica".
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = "demo" Else stato = "ok"
        Dim folder As String = GetTempFolder()

        Dim modulo As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Termolog.exe")

        folder = """" + folder + """"
        If nomefile = "" Then
            nomefile = "*.cerx"
        Else
            nomefile = """" + nomefile + """"
        End If
        AvviaModulo(modulo, nomefile + " " + folder + " " + stato + " ""certifica""", wizard)
    End Sub

    ''' <summary>
    ''' Same arguments as certification, with keyword "superbonus" and no wizard.
    ''' </summary>
    Public Shared Sub Termolog_AvviaSuperbonus110(Optional nomefile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = "demo" Else stato = "ok"
        Dim folder As String = GetTempFolder()

        Dim modulo As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Termolog.exe")

        folder = """" + folder + """"
        If nomefile = "" Then
            nomefile = "*.cerx"
        Else
            nomefile = """" + nomefile + """"
        End If
        AvviaModulo(modulo, nomefile + " " + folder + " " + stato + " ""superbonus""", False)
    End Sub

    ''' <summary>
    ''' The launchers from here share one layout: the quoted file or an unquoted extension pattern,
    ''' the quoted temp folder, and the state with its leading space; where offered, wizard adds a
    ''' quoted "wizard" through AvviaModulo.
    ''' </summary>
    Public Shared Sub Termolog_AvviaImpianto(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Impianti.exe"), "*.imy """ & folder & """" & stato, False)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Impianti.exe"), """" & NomeFile & """ """ & folder & """" & stato, False)
        End If
    End Sub

    Public Shared Sub Termolog_AvviaContabilizzazione(Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False)
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Contabilizzazione.exe"), "*.cntx """ & folder & """" & stato, wizard)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Contabilizzazione.exe"), """" & NomeFile & """ """ & folder & """" & stato, wizard)
        End If
    End Sub

    Public Shared Sub Termolog_AvviaGreen(Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False)
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "SOSTENIBILITA.exe"), "*.sntx """ & folder & """" & stato, wizard)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "SOSTENIBILITA.exe"), """" & NomeFile & """ """ & folder & """" & stato, wizard)
        End If
    End Sub


    Public Shared Sub Termolog_AvviaPDC(Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False)
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "PDC.exe"), "*.pdcx """ & folder & """" & stato, wizard)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "PDC.exe"), """" & NomeFile & """ """ & folder & """" & stato, wizard)
        End If
    End Sub

    ''' <summary>
    ''' No temp folder or state is passed; without a file the executable starts with no arguments.
    ''' </summary>
    Public Shared Sub Termolog_AvviaAntincendio(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Antincendio.exe"), String.Empty, False)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Antincendio.exe"), """" & NomeFile & """", False)
        End If
    End Sub
    ''' <summary>
    ''' Passes two numbers separated by a space: attivita 3 and categoria 1 give "3 1".
    ''' </summary>
    Public Shared Sub Termolog_AvviaAntincendio(ByVal attivita As UInt16, ByVal categoria As UInt16)
        On Error Resume Next
        AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Antincendio.exe"), attivita & " " & categoria, False)
    End Sub

    ''' <summary>
    ''' Same executable as Termolog_AvviaSolareTermico; the two differ only in the pattern passed
    ''' when no file is given (*.slry here, *.slrx there).
    ''' </summary>
    Public Shared Sub Termolog_AvviaSolareFotovoltaico(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()

        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Solare.exe"), "*.slry """ & folder & """" & stato, False)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Solare.exe"), """" & NomeFile & """ """ & folder & """" & stato, False)
        End If
    End Sub
    Public Shared Sub Termolog_AvviaSolareTermico(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        Dim stato As String = ""
        If ProvaScaduta() Or ProvaEDemo() Then stato = " demo" Else stato = " ok"
        Dim folder As String = GetTempFolder()

        If NomeFile = "" Then
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Solare.exe"), "*.slrx """ & folder & """" & stato, False)
        Else
            AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.Solare.exe"), """" & NomeFile & """ """ & folder & """" & stato, False)
        End If
    End Sub

    ''' <summary>
    ''' Prefers a viewer installed under the native Program Files folder (the " (x86)" part is
    ''' removed) and otherwise uses the copy in the ifcy subfolder of the install folder; a given
    ''' file is passed quoted.
    ''' </summary>
    Public Shared Sub Termolog_AvviaBIMViewer(Optional ByVal NomeFile As String = "")
        On Error Resume Next

        Dim appBimProgramFiles As String = System.IO.Path.Combine(FileIO.SpecialDirectories.ProgramFiles.Replace(" (x86)", ""), "Esempio BIM Viewer\Esempio BIM Viewer.exe")

        If NomeFile = "" Then

            If System.IO.File.Exists(appBimProgramFiles) Then
                AvviaModulo(appBimProgramFiles, String.Empty, False)
            Else

                AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "ifcy\Esempio BIM Viewer.exe"), String.Empty, False)
            End If
        Else
            If System.IO.File.Exists(appBimProgramFiles) Then
                AvviaModulo("""" & appBimProgramFiles & """", """" & NomeFile & """", False)
            Else
                AvviaModulo(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "ifcy\Esempio BIM Viewer.exe"), """" & NomeFile & """", False)
            End If
        End If
    End Sub
    Public Shared Sub Termolog_AvviaCiC()


        LanciaCic()

    End Sub
    ''' <summary>
    ''' Starts LogicalTool.exe with tipo as its only argument, in the default window style and with
    ''' no state.
    ''' </summary>
    Public Shared Sub Termolog_AvviaLogicalTool(ByVal tipo As Integer)
        On Error Resume Next
        Dim termobin As New Process
        termobin.StartInfo.FileName = System.IO.Path.Combine(Folder_Eseguibile(), "LogicalTool.exe")
        termobin.StartInfo.Arguments = CStr(tipo)
        termobin.Start()
    End Sub
    Public Shared Sub Termolog_AvviaOnBoarding()
        On Error Resume Next
        Dim termobin = Process.Start(System.IO.Path.Combine(Folder_Eseguibile(), "termolog.onboarding.exe"))

    End Sub
    ''' <summary>
    ''' Common launcher: appends a quoted "wizard" argument when asked and starts the executable
    ''' maximized. A missing executable or a failed start is swallowed, and the Process is not kept,
    ''' so callers get no feedback either way.
    ''' </summary>
    Private Shared Sub AvviaModulo(ByVal modulo As String, ByVal argomenti As String, Optional ByVal wizard As Boolean = False)
        On Error Resume Next
        If wizard Then
            argomenti = argomenti + " ""wizard"""
        End If
        Dim psi As New ProcessStartInfo(modulo)
        psi.WindowStyle = ProcessWindowStyle.Maximized
        psi.Arguments = argomenti

        Dim p As Process = Process.Start(psi)


    End Sub


    ''' <summary>
    ''' Reads the lombardia.txt flag stored inside a project archive. Any previous copy in
    ''' Folder_Temp2 is deleted and the entry is extracted there. The result is False when the file
    ''' is missing or holds exactly "0", and True for any other content.
    ''' </summary>
    Public Shared Function ProgettoLombardia(nomefile As String) As Boolean

        On Error Resume Next

        IO.File.Delete(IO.Path.Combine(Folder_Temp2, "lombardia.txt"))
        If Programma.isLogical Then
            ' The two zip routines take their arguments in different orders: RensaTra.ZipSystem
            ' gets the archive first and the destination second, Zip the destination first.
            ' isLogical decides which one runs.
            RensaTra.ZipSystem.DecomprimiSingoloFile(nomefile, Folder_Temp2, "lombardia.txt", True)
        Else

            Zip.DecomprimiSingoloFile(Folder_Temp2, nomefile, "lombardia.txt")
        End If
        Dim file As String = IO.Path.Combine(Folder_Temp2, "lombardia.txt")
        If IO.File.Exists(file) Then
            If IO.File.ReadAllText(file) = "0" Then
                Return False
            Else
                Return True

            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same flag reading as ProgettoLombardia, for apesmart.txt.
    ''' </summary>
    Public Shared Function ProgettoAPESMART(nomefile As String) As Boolean

        On Error Resume Next
        IO.File.Delete(IO.Path.Combine(Folder_Temp2, "apesmart.txt"))
        If Programma.isLogical Then
            RensaTra.ZipSystem.DecomprimiSingoloFile(nomefile, Folder_Temp2, "apesmart.txt", True)
        Else
            Zip.DecomprimiSingoloFile(Folder_Temp2, nomefile, "apesmart.txt")
        End If
        Dim file As String = IO.Path.Combine(Folder_Temp2, "apesmart.txt")
        If IO.File.Exists(file) Then
            If IO.File.ReadAllText(file) = "0" Then
                Return False
            Else
                Return True

            End If
        Else
            Return False
        End If
    End Function

#Region "file di testo"
    Public Shared Sub Set_AbilitaSalvataggioTXT(ByVal Value As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "AbilitaTXT.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub
    ''' <summary>
    ''' Defaults to False when the file is missing; any content except "0" reads as True.
    ''' </summary>
    Public Shared Function AbilitaSalvataggioTXT() As Boolean
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "AbilitaTXT.txt")
        Dim scelta As String
        If IO.File.Exists(file) Then
            scelta = IO.File.ReadAllText(file)
        Else
            scelta = "0"
        End If
        Return IIf(scelta = "0", False, True)

    End Function
    Public Shared Sub Set_AbilitaCalcoloRapido(ByVal Value As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "AbilitaCalcoloMT.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub
    ''' <summary>
    ''' Always False; the file written by Set_AbilitaCalcoloRapido is never read.
    ''' </summary>
    Public Shared Function AbilitaCalcoloRapido() As Boolean
        On Error Resume Next
        Return False
    End Function
#End Region
    ''' <summary>
    ''' Applies the shared title style to a ribbon bar: white title background, centred dark text,
    ''' no border, 7-point font, and the title text upper-cased. A Nothing argument is replaced by a
    ''' new local bar, which the caller never receives because the parameter is ByVal.
    ''' </summary>
    Public Shared Sub init_Form_SistemaRibbonBar7(ribbone As DevComponents.DotNetBar.RibbonBar)
        On Error Resume Next
        If ribbone Is Nothing Then ribbone = New DevComponents.DotNetBar.RibbonBar

        ribbone.Margin = New Padding(0)
        ribbone.TitleStyle.BackColor = Color.White
        ribbone.TitleStyle.BackColor2 = Color.White
        ribbone.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        ribbone.TitleStyle.TextColor = CostantiColori.NERO_CHIARO
        ribbone.Text = ribbone.Text.ToUpper
        ribbone.TitleStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        ribbone.TitleStyle.Font = fontNuovoPiccolo7

    End Sub

    ''' <summary>
    ''' Same style as init_Form_SistemaRibbonBar7, except that the title keeps its case and uses the
    ''' 8-point font.
    ''' </summary>
    Public Shared Sub init_Form_SistemaRibbonBar(ribbone As DevComponents.DotNetBar.RibbonBar)
        On Error Resume Next
        If ribbone Is Nothing Then ribbone = New DevComponents.DotNetBar.RibbonBar

        ribbone.Margin = New Padding(0)
        ribbone.TitleStyle.BackColor = Color.White
        ribbone.TitleStyle.BackColor2 = Color.White
        ribbone.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        ribbone.TitleStyle.TextColor = CostantiColori.NERO_CHIARO

        ribbone.TitleStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        ribbone.TitleStyle.Font = fontNuovoPiccolo
    End Sub

    ''' <summary>
    ''' Fills the resource template with the program year and the version number from Autoupdate.
    ''' </summary>
    Public Shared Function LabelVersioneText() As String

        Return String.Format(My.Resources.Controlla_aggiornamenti_font_c, AnnoProgramma, Autoupdate.numeroVersione)
    End Function

    ''' <summary>
    ''' Licence label with the detail inside a gray font tag. The detail is the trial text, the
    ''' academy text, or the customer code, with the main package's subscription expiry appended
    ''' when conScadenza is True.
    ''' </summary>
    Public Shared Function LabelLicenzaText(conScadenza As Boolean) As String
        Dim _Licenza As String = String.Empty
        If IsProva() Then
            _Licenza = "versione di prova"
        ElseIf AbilitazioneCache.Cache.Academy Then
            _Licenza = "versione ACADEMY"
        Else
            _Licenza = $"Codice {Abilitazione.CodiceCliente.ToString}"
            If conScadenza Then _Licenza &= $" - {Abilitazione.Abbonamento_Scadenza(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG)}"
        End If

        Return $"Licenza d'uso <font color='Gray'>({_Licenza})</font>"

    End Function


    ''' <summary>
    ''' Debug flag for CENED2 in Folder_INI: defaults to False, and any content other than "0" reads
    ''' as True.
    ''' </summary>
    Public Shared Sub Set_AbilitaDebugCENED2(ByVal Value As Boolean)
        On Error Resume Next

        Dim file As String = IO.Path.Combine(Folder_INI(), "CENED2_Debug.txt")

        Dim scelta As String = IIf(Value, "-1", "0")
        IO.File.WriteAllText(file, scelta)
    End Sub
    Public Shared Function AbilitaDebugCENED2() As Boolean
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_INI(), "CENED2_Debug.txt")
        Dim scelta As String
        If IO.File.Exists(file) Then
            scelta = IO.File.ReadAllText(file)
        Else
            scelta = "0"
        End If
        Return IIf(scelta = "0", False, True)

    End Function
    ''' <summary>
    ''' Silent-start flag: defaults to False when the file is missing, and any content other than
    ''' "0" reads as True.
    ''' </summary>
    Public Shared Function AbilitaAvvioSilente() As Boolean
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_INI(), "CENED2_AvvioSilente.txt")
        Dim scelta As String
        If IO.File.Exists(file) Then
            scelta = IO.File.ReadAllText(file)
        Else
            scelta = "0"
        End If
        Return IIf(scelta = "0", False, True)

    End Function

    ''' <summary>
    ''' With ForzaSoloSeNonEsiste True an existing file is kept, so the call writes only a first
    ''' default; otherwise the value is always written.
    ''' </summary>
    Public Shared Sub Set_AvvioSilenteCENED2(ByVal Value As Boolean, Optional ByVal ForzaSoloSeNonEsiste As Boolean = False)
        On Error Resume Next
        Dim nomeFile As String = IO.Path.Combine(Folder_INI(), "CENED2_AvvioSilente.txt")
        Dim scelta As String = IIf(Value, "-1", "0")
        If ForzaSoloSeNonEsiste Then
            If File.Exists(nomeFile) Then Exit Sub
        End If
        IO.File.WriteAllText(nomeFile, scelta)

    End Sub

#Region "3D"
    ''' <summary>
    ''' 3D.txt holds two flags as "d|h", each "1" for on. Without the file, Direct3D is off, and
    ''' hardware acceleration is on unless Sistema.iSVirtualParallel is True. Content without a "|"
    ''' makes the second Split index fail: direct3d is already set, while accelerazionehw keeps
    ''' whatever value the caller passed in.
    ''' </summary>
    Public Shared Sub GetOpzioni3D(ByRef direct3d As Boolean, ByRef accelerazionehw As Boolean)
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_INI(), "3D.txt")
        Dim val As String

        If IO.File.Exists(file) Then
            val = IO.File.ReadAllText(file)
            direct3d = val.Split("|")(0) = "1"
            accelerazionehw = val.Split("|")(1) = "1"

        Else
            ' scelta di default
            direct3d = False
            If Sistema.iSVirtualParallel Then
                accelerazionehw = False
            Else
                accelerazionehw = True

            End If


        End If

    End Sub
    ''' <summary>
    ''' Writes the pair in the format GetOpzioni3D reads; for example, (True, False) gives "1|0".
    ''' </summary>
    Public Shared Sub SetOpzioni3D(direct3d As Boolean, accelerazionehw As Boolean)
        On Error Resume Next

        Dim file As String = IO.Path.Combine(Folder_INI(), "3D.txt")
        Dim val As String = IIf(direct3d, "1", "0") & "|" & IIf(accelerazionehw, "1", "0")
        IO.File.WriteAllText(file, val)

    End Sub

#End Region

#Region "opzioni di Termolog, binary options"

    ''' <summary>
    ''' The values are distinct powers of two, so several options fit in one integer: combine them
    ''' with Or and test them with And.
    ''' </summary>
    Public Enum E_OPZIONI_TERMOLOG
        ZONE_FAST = 1
        ZONE_IG = 2
        ' named by 021's zone panel (a new zone's sizes taken from the drawing); a bit of the options file like the others
        Ricava_Dimensioni_Grafica_Nuova_Zona_01 = 4
    End Enum

    ''' <summary>
    ''' Reads the stored integer and tests one bit. Example: a file containing "3" gives True for
    ''' ZONE_FAST (1) and ZONE_IG (2) and False for Ricava_Dimensioni_Grafica_Nuova_Zona_01, because
    ''' 3 And 4 is 0.
    ''' </summary>
    Public Shared Function GetOpzioniZone(cosa As Programma.E_OPZIONI_TERMOLOG) As Boolean
        Dim t As Integer = GetOpzioniZone2()
        Return (t And cosa) <> 0
    End Function
    ''' <summary>
    ''' A missing file, or text that cannot be converted to Integer, gives 0, which means every
    ''' option is off.
    ''' </summary>
    Private Shared Function GetOpzioniZone2() As Integer
        On Error Resume Next
        Dim _return As Integer
        Dim file As String = IO.Path.Combine(Folder_INI(), "opzionitermolog.txt")


        If IO.File.Exists(file) Then
            _return = IO.File.ReadAllText(file)
        End If

        Return _return
    End Function

    ''' <summary>
    ''' Serve per impostare una serie di opzioni di Termolog sotto forma di binary options. Ora serve per impostare ZONE FAST e ZONE IG
    ''' </summary>
    ''' <param name="numero">Il numero ottenuto dalla somma delle opzioni attive: es ZONE FAST + ZONE IG = 3 (anche 0 = nessuna opzione).</param>
    ''' <remarks></remarks>
    Public Shared Sub SetOpzioniZone(ByVal numero As Integer)
        ' Overwrites the whole bit set; to change one option, read the current value, set or clear
        ' its bit, and write the result back.
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_INI(), "opzionitermolog.txt")

        IO.File.WriteAllText(file, numero.ToString())
    End Sub

#End Region
    ''' <summary>
    ''' Loaded from ImportazioneAnagrafiche.txt on first read. The setter changes only memory, so
    ''' SalvaSettaggioImportazioneAnagrafiche must be called to keep the change.
    ''' </summary>
    Public Shared Property ImportaAnagraficheinDB() As Boolean
        Get
            If Not _importaAnagraficheinDB.HasValue Then CaricaSettaggioImportazioneAnagrafiche()
            Return _importaAnagraficheinDB.Value
        End Get
        Set(ByVal value As Boolean)
            _importaAnagraficheinDB = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing means not loaded yet; HasValue drives the lazy load in the getter.
    ''' </summary>
    Private Shared _importaAnagraficheinDB As Boolean? = Nothing
    Public Shared Sub SalvaSettaggioImportazioneAnagrafiche()
        On Error Resume Next

        Dim file As String = IO.Path.Combine(Folder_My(True), "ImportazioneAnagrafiche.txt")
        Dim scelta As String = IIf(ImportaAnagraficheinDB, "-1", "0")
        IO.File.WriteAllText(file, scelta)


    End Sub
    ''' <summary>
    ''' A missing file means True. Unlike readers that treat anything but "0" as True, this one
    ''' accepts only the exact text "-1", so a file holding "1" reads as False.
    ''' </summary>
    Private Shared Sub CaricaSettaggioImportazioneAnagrafiche()
        On Error Resume Next
        Dim file As String = IO.Path.Combine(Folder_My(True), "ImportazioneAnagrafiche.txt")
        Dim scelta As String
        If IO.File.Exists(file) Then
            scelta = IO.File.ReadAllText(file)
        Else
            scelta = "-1"
        End If
        _importaAnagraficheinDB = (scelta = "-1")

    End Sub
    ''' <summary>
    ''' MD5 digest of a file's bytes. A missing file returns the initial one-element array instead
    ''' of a digest, and an IOException shows a message box and returns that same one-element array;
    ''' real digests are 16 bytes, so CompareByteHashes tells them apart by length.
    ''' </summary>
    Public Shared Function ComputeFileHash(ByVal fileName As String) As Byte()

        Dim fileHash() As Byte = New Byte(0) {}

        If IO.File.Exists(fileName) Then

            Try
                Dim hashAlg As HashAlgorithm = HashAlgorithm.Create("MD5")
                ' Create new FileStream object to read image file.
                Dim imageStream As FileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)

                ' Compute file hash using MD5.
                fileHash = hashAlg.ComputeHash(imageStream)

                imageStream.Close()

            Catch ex As IOException

                MessageBox.Show("There was an error opening the file: " + ex.Message)

            End Try

        End If

        ' Return completed file hash.
        Return fileHash

    End Function

    ''' <summary>
    ''' False when either array is Nothing or the lengths differ; otherwise the bytes are compared
    ''' one by one, returning False at the first difference.
    ''' </summary>
    Public Shared Function CompareByteHashes(ByVal newHash() As Byte, ByVal oldHash() As Byte) As Boolean
        ' Compare two file hashes using a standard byte-by-byte comparison.

        If newHash Is Nothing OrElse oldHash Is Nothing OrElse newHash.Length <> oldHash.Length Then Return False

        For index As Integer = 0 To newHash.Length - 1
            If newHash(index) <> oldHash(index) Then
                Return False
            End If
        Next

        ' If we've made it this far, the hashes are identical.
        Return True

    End Function
    ''' <summary>
    ''' Compares a coupon with the token GeneraTkn builds for the customer code, exactly and
    ''' case-sensitively. An empty coupon, or a code of 0 or below (which gives an empty token),
    ''' returns False. The log records only masked lengths of both strings and the result.
    ''' </summary>
    Public Shared Function TestTkn(coupon As String, codiceCliente As Integer) As Boolean
        On Error Resume Next
        LogWriter.Log.WriteMessage(codiceCliente.ToString, "Token", "cc", TraceEventType.Information)
        Dim c1 As String = GeneraTkn(codiceCliente)
        If coupon = "" OrElse c1 = "" Then Return False

        LogWriter.Log.WriteMessage(New String("*"c, coupon.Length), "Token", "c1", TraceEventType.Information)
        LogWriter.Log.WriteMessage(New String("*"c, c1.Length), "Token", "c2", TraceEventType.Information)
        LogWriter.Log.WriteMessage(String.Equals(coupon, c1).ToString, "Token", "test", TraceEventType.Information)
        Return String.Equals(coupon, c1)

    End Function

    ''' <summary>
    ''' Builds a token of three four-digit groups joined by hyphens. Each group is a number XORed
    ''' with 1138 and left-padded with zeros to four characters. The first comes from "11" plus two
    ''' digits of the customer code, the second from the day and month of a fixed date, and the
    ''' third from that date's two-digit year followed by "38".
    ''' </summary>
    Public Shared Function GeneraTkn(codiceCliente As Integer) As String
        If (codiceCliente <= 0) Then Return ""

        ' "N0" formats with the current culture's group separator, and the two characters before
        ' the last one are taken, which are the hundreds and tens digits. Example: 123456 gives
        ' "123.456" or "123,456" and valueCC "45"; 345 gives "34".
        Dim valueCC As String = codiceCliente.ToString("N0")
        valueCC = valueCC.Substring(valueCC.Length - 3, 2)
        LogWriter.Log.WriteMessage(valueCC, "Token", "a", TraceEventType.Information)

        Dim d As Date = CDate("31/10/2022")
        ' Example with valueCC "45": mese is "1145", 1145 Xor 1138 is 11, and the first group
        ' becomes "0011".
        Dim mese As String = Microsoft.VisualBasic.Right("00" & 11, 2)
        mese &= Microsoft.VisualBasic.Right("00" & valueCC, 2)
        LogWriter.Log.WriteMessage(mese, "Token", "p1", TraceEventType.Information)

        Dim giorno As String = d.ToString("dd") & d.ToString("MM")
        LogWriter.Log.WriteMessage(giorno, "Token", "p2", TraceEventType.Information)

        Dim anno As String = d.ToString("yy") & "38"
        LogWriter.Log.WriteMessage(anno, "Token", "p3", TraceEventType.Information)
        ' CSng then CLng turns each digit string into a whole number before the XOR, and
        ' Right(..., 4) keeps the last four characters of the zero-padded result.
        Dim r As String =
              Microsoft.VisualBasic.Right("0000" & (CLng(CSng(mese)) Xor 1138).ToString, 4) _
            & "-" & Microsoft.VisualBasic.Right("0000" & (CLng(CSng(giorno)) Xor 1138).ToString, 4) _
            & "-" & Microsoft.VisualBasic.Right("0000" & (CLng(CSng(anno)) Xor 1138).ToString, 4)

        LogWriter.Log.WriteMessage(New String("*"c, r.Length), "Token", "pf", TraceEventType.Information)

        Return r
    End Function


    ''' <summary>
    ''' Options object created lazily: it is loaded once with OpzioniNew.Carica, replaced by a
    ''' default OpzioniNew when loading returns Nothing, and then cached for the rest of the
    ''' process.
    ''' </summary>
    Public Shared ReadOnly Property opzioniGenerali As OpzioniNew
        Get
            If istanzaOpzioniGenerali Is Nothing Then
                istanzaOpzioniGenerali = OpzioniNew.Carica
                If istanzaOpzioniGenerali Is Nothing Then
                    istanzaOpzioniGenerali = New OpzioniNew
                End If
            End If
            Return istanzaOpzioniGenerali
        End Get
    End Property

    ''' <summary>
    ''' Cache behind opzioniGenerali; Nothing until the first read.
    ''' </summary>
    Private Shared istanzaOpzioniGenerali As OpzioniNew
End Class
