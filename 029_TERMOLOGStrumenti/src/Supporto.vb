' Serves the program's help and support features: it opens online pages and dialogs, refreshes
' local help and manual files against a downloaded version list, captures screenshots, packages
' support archives for tickets, and finds or installs a Java runtime. Most methods run under On
' Error Resume Next, so a failing step is skipped and execution goes on with the next statement
' instead of throwing to the caller. State is shared only through files: version lists and their
' .old copies in Programma.Folder_INI, and screenshots and zips in Programma.Folder_Assistenza.
' Screenshots saved by FotografaSchermo are later collected and deleted by
' CreaFileZIPPerAssistenza. PercorsoJRM feeds VersioneJRM, whose output goes into the support
' report and the Java info box.
Imports System.IO
Imports System.Net
Imports System.Text
Imports RensaTra

Public Class Supporto

    ''' <summary>
    ''' Base address for ScaricaFileHelp, which appends the file name of Programma.File_VideoMAIN to
    ''' it, so it must end with a slash.
    ''' </summary>
    Public Const URL_Help As String = "https://help.vendor.example/help/epix15/"

    Public Shared Sub AvviaMyLogical()
        On Error Resume Next

        ' FileMyLogicalStatus is built here but never read by the code below.
        Dim FileMyLogicalStatus As String = Path.Combine(Programma.Folder_INI, "mylogicalStatus.txt")
        Dim url As String = String.Empty
        Dim filename As String = Path.Combine(Programma.Folder_INI, "mylogical.txt")

        ' mylogical.txt acts as a first-run marker: it is written before frmTSID is shown, so that
        ' dialog appears only on the first call while the marker is missing, and every later call
        ' goes straight to frmMyLogical.
        If Not IO.File.Exists(filename) Then
            IO.File.WriteAllText(filename, "1")
            Dim form As New frmTSID
            form.ShowDialog()
        End If
        url = "https://my.vendor.example"

        ' The frmMyLogical form is shown modeless, so the method returns at once and the form
        ' stays open on its own.
        Dim ff As New frmMyLogical(url)
        ff.Show()

    End Sub

    Public Shared Sub OffertaMyTutor(oraSingola As Boolean, Optional chiamante As String = "")

        On Error Resume Next

        ' The product code sent to CreaProtocollo depends only on oraSingola; the two values are
        ' passed through unchanged.
        Dim prodotto As Integer = IIf(oraSingola, 557, 564)

        '*** Attenzione a lasciare l'accesso online con login automatica !!!
        '*** Attenzione a lasciare l'accesso online con login automatica !!!
        '*** Attenzione a lasciare l'accesso online con login automatica !!!

        Dim codiceCliente As Integer = Abilitazione.CodiceClienteStrong
        Dim CorsoServer As New it.logical.www.ServiceAU

        ' A zero customer code means it is not known locally, so the web service is asked to
        ' resolve it from the encrypted customer email; if that also yields zero, no offer can be
        ' built and the method stops after a message.
        If codiceCliente = 0 Then
            codiceCliente = CorsoServer.GetCodCliFromAnagrafica(Abilitazione.Cloud_Crittografa(Abilitazione.EmailCliente))
            If codiceCliente = 0 Then
                MsgBox("Mi dispiace, ma non posso generare un'offerta in questo momento", MsgBoxStyle.Information, "Attenzione")
                Exit Sub
            End If
        End If

        ' Sottoscrizione is fixed to False, so the protocol below is always requested as
        ' PERMANENTE.
        Dim Sottoscrizione As Boolean = False

        ' The web service returns the address of the offer page, which is shown in a modal
        ' frmYouTube dialog.
        Dim URL As String = CorsoServer.CreaProtocollo(codiceCliente, "CORSI", IIf(Sottoscrizione = True, "SOTTOSCRIZIONE", "PERMANENTE"), prodotto, Abilitazione.NUmeroSerieChiave, chiamante)

        Dim form As New frmYouTube
        form.url = URL
        ' When Programma.isLogical is set, the offer address is also put on the clipboard before
        ' the dialog opens.
        If Programma.isLogical Then
            My.Computer.Clipboard.SetText(URL)
        End If
        form.ShowDialog()

    End Sub

    Public Shared Sub TicketRapidi(ByVal NUmeroSerieChiave As String, ByVal CodiceAbilitazione As String)
        On Error Resume Next

        Dim mystr As String = ""
        ' The payload is a pipe-separated string: a fixed prefix joined to the customer code, then
        ' the key serial, the enablement code, and finally the program version and OS name
        ' followed by a fixed suffix. For customer 1234, serial S and code A it starts
        ' "111234|S|A|".
        Dim client As String = String.Concat("11", Abilitazione.CodiceClienteStrong.ToString)

        client &= "|"
        client &= NUmeroSerieChiave
        client &= "|"
        client &= CodiceAbilitazione
        client &= "|"

        client &= String.Format("2024.{0} - {1}", Autoupdate.numeroVersione, My.Computer.Info.OSFullName)
        client &= "38"

        ' The payload is UTF-8 encoded and then Base64 encoded, so it travels as one query
        ' parameter of the ticket page, which is opened in the default browser.
        Dim byteArray = Encoding.UTF8.GetBytes(client)
        mystr = Convert.ToBase64String(byteArray)

        Dim supportoUrl As String = "https://www.vendor.example/servizio-di-assistenza-tecnica/i-tuoi-tickets?p=" & mystr

        System.Diagnostics.Process.Start(supportoUrl)
    End Sub

    ''' <summary>
    ''' Convenience overload that takes the serial and enablement code from Abilitazione.
    ''' </summary>
    Public Shared Sub TicketRapidi()
        On Error Resume Next
        TicketRapidi(Abilitazione.NUmeroSerieChiave, Abilitazione.CodiceAbilitazione)
    End Sub

    ''' <summary>
    ''' Returns True once ContAb has been called. The early Exit Function leaves the Boolean result
    ''' at its default, False, when no customer code can be found.
    ''' </summary>
    Public Shared Function ControllaAbbonamento() As Boolean
        On Error Resume Next

        '*** Attenzione a lasciare l'accesso online con login automatica !!!
        '*** Attenzione a lasciare l'accesso online con login automatica !!!
        '*** Attenzione a lasciare l'accesso online con login automatica !!!

        Dim codiceCliente As Integer = Abilitazione.CodiceClienteStrong
        Dim CorsoServer As New it.logical.www.ServiceAU

        ' The same customer-code fallback as OffertaMyTutor: the encrypted email is looked up when
        ' the local code is zero.
        If codiceCliente = 0 Then
            codiceCliente = CorsoServer.GetCodCliFromAnagrafica(Abilitazione.Cloud_Crittografa(Abilitazione.EmailCliente))
            If codiceCliente = 0 Then
                MsgBox("Mi dispiace, prova in un altro momento", vbInformation, "Attenzione")
                Exit Function
            End If
        End If

        CorsoServer.ContAb(codiceCliente, 0)

        Return True
    End Function

    Public Shared Sub AvviaVideoCorso()

        '*** EPIX is online
        Dim online As Boolean = False
        Dim infoConnessione As String = ""
        ' ConnessoInternet fills online and infoConnessione by reference. Only its return value
        ' decides whether the page is opened or the connection warning is shown.
        If Programma.ConnessoInternet(online, infoConnessione) Then
            Dim formIntro As String = "https://www.vendor.example/videocorsi-software-per-edilizia?sw=0"
            System.Diagnostics.Process.Start(formIntro)
        Else
            MsgBox(My.Resources.Attenzione_è_necessario_un_col, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    Public Shared Sub AvviaVideoCorsoGreen()

        '*** EPIX is online
        Dim online As Boolean = False
        Dim infoConnessione As String = ""
        ' The same check as AvviaVideoCorso; only the page that gets opened differs.
        If Programma.ConnessoInternet(online, infoConnessione) Then
            Dim Indirizzo As String = "https://www.youtube.com/playlist?list=PLrKyCa6AE5F1dNoPUI2x7Ej6TNwq1oQaN"
            System.Diagnostics.Process.Start(Indirizzo)
        Else
            MsgBox(My.Resources.Attenzione_è_necessario_un_col, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

#Region "Help in linea"

    ''' <summary>
    ''' nomeManuale is a full path. If the file is already there, ManualeFast checks for a newer
    ''' copy and opens it from Programma.Folder_Manuale. Otherwise the user is only sent to the
    ''' download page when online, or warned when offline.
    ''' </summary>
    Public Shared Sub Supporto_LanciaManuale(ByVal nomeManuale As String)

        On Error Resume Next

        ' ManualeFast strips the path down to the file name, so the file found here is used only
        ' for this existence test.
        If File.Exists(nomeManuale) Then
            ManualeFast(nomeManuale)
            Exit Sub
        End If

        '--- *** ONLINE
        '--- *** ONLINE
        '--- *** ONLINE
        Dim online As Boolean = False
        Dim infoConnessione As String = ""

        If Programma.ConnessoInternet(online, infoConnessione) Then
            ScaricaManuali()
        Else
            MsgBox(My.Resources.Attenzione_il_manuale_che_hai_ & "TERMOLOG", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    Public Shared Sub ScaricaManuali()

        On Error Resume Next

        ' The message is shown first because the browser page opened next is where the user
        ' downloads the manual by hand.
        MsgBox(My.Resources.Attenzione_il_manuale_che_hai_0 & "TERMOLOG" & My.Resources._dalla_pagina_che_adesso_ti_mo, MsgBoxStyle.Information, My.Resources.Attenzione)

        Dim startInfo As New ProcessStartInfo
        startInfo.CreateNoWindow = False
        startInfo.FileName = "http://www.vendor.example/download_prova.aspx"
        startInfo.WindowStyle = ProcessWindowStyle.Maximized
        ' FileName is a web address, so starting it through the shell opens the default browser;
        ' the returned process is not used further.
        Dim myProcess As Process = System.Diagnostics.Process.Start(startInfo)

    End Sub

    Public Shared Sub InstallaVCRedist()
        On Error Resume Next

        ' vcredist.exe is expected next to the executable. When it is present it is launched after
        ' the user confirms; otherwise an FAQ page is opened instead.
        Dim filename As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "vcredist.exe")
        If System.IO.File.Exists(filename) Then

            MsgBox("Premi OK per installare. Al termine dell'installazione riavvia il computer", MsgBoxStyle.Information, My.Resources.Attenzione)
            System.Diagnostics.Process.Start(filename)
        Else
            Dim formIntro As String = "https://www.vendor.example/faq.aspx?faq=1019"
            System.Diagnostics.Process.Start(formIntro)
            Exit Sub
        End If

    End Sub

    Public Shared Sub HelpFast(ByVal nomeDelFileSenzaPercorso As String)
        '*********************************************************************************************************************************
        '*** E' stata cambiata la procedura per segnalare le versioni disponibili in modo che rispecchi quella di myLogicalFast
        '*********************************************************************************************************************************

        On Error Resume Next

        ' The local help file lives in Programma.Folder_Help. The version list and its .old copy
        ' live in Programma.Folder_INI: versionihelp.txt holds the latest online versions and .old
        ' holds the versions matching the installed files.
        Dim destinazioneFile As String = Path.Combine(Programma.Folder_Help, nomeDelFileSenzaPercorso)
        Dim versionihelp As String = Path.Combine(Programma.Folder_INI, "versionihelp.txt")
        Dim versionihelp_old As String = Path.Combine(Programma.Folder_INI, "versionihelp.txt.old")

        Dim online As Boolean = False
        Dim infoConnessione As String = ""
        ' Offline, the whole update check is skipped and the existing local file, if any, is still
        ' opened at the end.
        If Programma.ConnessoInternet(online, infoConnessione) Then

            '----------------------------------------------------------------
            ' 1. Scarica il file con le versioni
            '----------------------------------------------------------------
            Dim sourcefilename As String
            Dim tmpFilename As String

            ' VB's And binds tighter than Or, so this reads (list and .old both exist) Or (help
            ' file missing). The check therefore runs after a previous successful install, or
            ' whenever the help file itself is absent.
            If System.IO.File.Exists(versionihelp) And System.IO.File.Exists(versionihelp_old) Or Not System.IO.File.Exists(destinazioneFile) Then
                sourcefilename = Path.Combine(Programma.Folder_INI, "versionihelp.txt")
                tmpFilename = Path.Combine(Programma.Folder_INI, "versionihelp.txt.temp")
                Dim client As New WebClient
                Err.Clear()
                ' The list URL depends on Programma.Versione. It is downloaded to a .temp file, so
                ' a failed download leaves the previous versionihelp.txt untouched.
                client.DownloadFile(New Uri(String.Concat("https://files.vendor.example/help/epix", CStr(Programma.Versione), "/versionihelp.txt")), tmpFilename)

                ' Err.Number stays zero only if DownloadFile did not fail, and only then is the
                ' fresh list copied over the local one.
                If Err.Number = 0 Then
                    ' The .old copy is left as it is and the new list is copied in.
                    ' HelpFast_EstraiVersione reads .old as the installed version and
                    ' versionihelp.txt as the online one.
                    If System.IO.File.Exists(sourcefilename) Then System.IO.File.Delete(sourcefilename)
                    FileCopy(tmpFilename, sourcefilename)
                End If
                If System.IO.File.Exists(tmpFilename) Then System.IO.File.Delete(tmpFilename)

                sourcefilename = String.Concat("https://files.vendor.example/help/epix", CStr(Programma.Versione), "/", nomeDelFileSenzaPercorso)
                tmpFilename = destinazioneFile & ".tmp"

                ' Example: the list has "4:guida.pdf" and .old has "3:guida.pdf". Online is 4 and
                ' current is 3, so an update is downloaded. If .old is missing, current is 0 and
                ' any listed version counts as newer.
                Dim onlineVersion As Integer = HelpFast_EstraiVersione(nomeDelFileSenzaPercorso, False)
                Dim currentVersion As Integer = HelpFast_EstraiVersione(nomeDelFileSenzaPercorso, True)

                ' A zero online version means the name is not in the list or the list is missing,
                ' so nothing is downloaded.
                If (onlineVersion > currentVersion) And (onlineVersion <> 0) Then
                    '-------------------------------------------------
                    ' Download dal server
                    '-------------------------------------------------
                    MsgBox(My.Resources.E_presente_un_aggiornamento_de, MsgBoxStyle.Information, My.Resources.Attenzione)
                    If System.IO.File.Exists(tmpFilename) Then System.IO.File.Delete(tmpFilename)

                    Err.Clear()
                    ' The download is delegated to the TERMOLOG.DownloaderH.exe helper with the
                    ' source URL, the quoted temp path and the mode word HELP. WaitForExit blocks
                    ' until it ends, so the temp file is final when checked below.
                    Dim assistenza As Process = System.Diagnostics.Process.Start(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.DownloaderH.exe"), String.Concat(sourcefilename, " """, tmpFilename, """ HELP"))
                    assistenza.WaitForExit()

                    ' The temp file exists only if the helper succeeded. Only then is the old help
                    ' file replaced and the list copied to .old, so the next comparison sees equal
                    ' versions and does not download again.
                    If System.IO.File.Exists(tmpFilename) Then
                        If System.IO.File.Exists(destinazioneFile) Then
                            System.IO.File.Delete(destinazioneFile)
                        End If
                        FileCopy(tmpFilename, destinazioneFile)
                        FileCopy(versionihelp, versionihelp_old)
                    End If
                End If
                ' Any leftover temp file is removed whether or not the update was applied.
                If System.IO.File.Exists(tmpFilename) Then System.IO.File.Delete(tmpFilename)
            End If

        End If

        ' The file is opened with its associated application, whether or not it was updated and
        ' whether or not the machine is online.
        If System.IO.File.Exists(destinazioneFile) Then
            System.Diagnostics.Process.Start(destinazioneFile)
        End If

    End Sub


    Public Shared Sub ManualeFast(ByVal nomeDelFileSenzaPercorso As String)
        '*********************************************************************************************************************************
        '*** E' stata cambiata la procedura per segnalare le versioni disponibili in modo che rispecchi quella di myLogicalFast
        '*********************************************************************************************************************************

        On Error Resume Next

        ' Callers may pass a full path, as Supporto_LanciaManuale does; only the file name is kept
        ' so the manual is always looked up in Programma.Folder_Manuale.
        If nomeDelFileSenzaPercorso.Contains("\") Then nomeDelFileSenzaPercorso = Path.GetFileName(nomeDelFileSenzaPercorso)

        Dim destinazioneFile As String = Path.Combine(Programma.Folder_Manuale, nomeDelFileSenzaPercorso)
        ' The manual uses its own list versionimanuale.txt and its own .old copy, so manual and
        ' help updates are tracked separately.
        Dim versionihelp As String = Path.Combine(Programma.Folder_INI, "versionimanuale.txt")
        Dim versionihelp_old As String = Path.Combine(Programma.Folder_INI, "versionimanuale.txt.old")

        Dim online As Boolean = False
        Dim infoConnessione As String = ""
        If Programma.ConnessoInternet(online, infoConnessione) Then

            '----------------------------------------------------------------
            ' 1. Scarica il file con le versioni
            '----------------------------------------------------------------
            Dim sourcefilename As String
            Dim tmpFilename As String

            ' The manual's own list does not exist yet on a first call, so that call also checks.
            If System.IO.File.Exists(versionihelp) And System.IO.File.Exists(versionihelp_old) Or Not System.IO.File.Exists(versionihelp_old) Or Not System.IO.File.Exists(destinazioneFile) Then
                sourcefilename = versionihelp
                tmpFilename = versionihelp & ".temp"
                Dim client As New WebClient
                Err.Clear()
                ' ManualeFast keeps its own list and .old copy in Folder_INI, apart from HelpFast's,
                ' because this list comes from a fixed folder while HelpFast's depends on
                ' Programma.Versione.
                client.DownloadFile(New Uri("https://www.vendor.example/autoupdate/help/epix7/versionihelp.txt"), tmpFilename)

                If Err.Number = 0 Then
                    If System.IO.File.Exists(sourcefilename) Then System.IO.File.Delete(sourcefilename)
                    FileCopy(tmpFilename, sourcefilename)
                End If
                If System.IO.File.Exists(tmpFilename) Then System.IO.File.Delete(tmpFilename)

                sourcefilename = String.Concat("https://www.vendor.example/autoupdate/help/epix7/", nomeDelFileSenzaPercorso)
                tmpFilename = destinazioneFile & ".tmp"

                ' EstraiVersioneDaLista takes the list path explicitly, because these list names
                ' differ from the ones HelpFast_EstraiVersione reads.
                Dim onlineVersion As Integer = EstraiVersioneDaLista(nomeDelFileSenzaPercorso, versionihelp)
                Dim currentVersion As Integer = EstraiVersioneDaLista(nomeDelFileSenzaPercorso, versionihelp_old)

                If (onlineVersion > currentVersion) And (onlineVersion <> 0) Then
                    '-------------------------------------------------
                    ' Download dal server
                    '-------------------------------------------------
                    MsgBox(My.Resources.E_presente_un_aggiornamento_de, MsgBoxStyle.Information, My.Resources.Attenzione)
                    If System.IO.File.Exists(tmpFilename) Then System.IO.File.Delete(tmpFilename)

                    Err.Clear()
                    ' Same helper as HelpFast, but with the mode word MANUALE; the replacement and
                    ' .old copy then follow the same rule as for help files.
                    Dim assistenza As Process = System.Diagnostics.Process.Start(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.DownloaderH.exe"), String.Concat(sourcefilename, " """, tmpFilename, """ MANUALE"))
                    assistenza.WaitForExit()

                    If System.IO.File.Exists(tmpFilename) Then
                        If System.IO.File.Exists(destinazioneFile) Then
                            System.IO.File.Delete(destinazioneFile)
                        End If
                        FileCopy(tmpFilename, destinazioneFile)
                        FileCopy(versionihelp, versionihelp_old)
                    End If
                End If
                If System.IO.File.Exists(tmpFilename) Then System.IO.File.Delete(tmpFilename)
            End If

        End If

        If System.IO.File.Exists(destinazioneFile) Then
            System.Diagnostics.Process.Start(destinazioneFile)
        End If

    End Sub

    ''' <summary>
    ''' Reads the installed version list (.old) when old is True, otherwise the latest downloaded
    ''' list, and returns the version number of the line whose name matches nome case-insensitively.
    ''' It returns 0 when the list is missing or the name is absent.
    ''' </summary>
    Private Shared Function HelpFast_EstraiVersione(ByVal nome As String, ByVal old As Boolean) As Integer
        On Error Resume Next

        Dim versionihelp As String = Path.Combine(Programma.Folder_INI, "versionihelp.txt")
        If old Then versionihelp = versionihelp & ".old"
        If Not File.Exists(versionihelp) Then Return 0

        nome = nome.ToLower
        ' Lines are split on carriage return only, and each line is split on ':' into version and
        ' file name. "3:Guida.pdf" matches nome "guida.pdf" and returns 3.
        Dim righe() As String = File.ReadAllText(versionihelp).Split(ControlChars.Cr)
        For i As Integer = 0 To righe.Length - 1
            Dim dati() As String = righe(i).Split(":"c)
            'versione dati(0) nome dati(1)
            If dati(1).ToLower = nome Then Return CInt(dati(0))
        Next

        Return 0
    End Function

    ''' <summary>
    ''' The same lookup as HelpFast_EstraiVersione, but over any list file passed in. A missing file
    ''' or an unlisted name gives 0, which callers read as "no version".
    ''' </summary>
    Private Shared Function EstraiVersioneDaLista(ByVal nome As String, ByVal lista As String) As Integer
        On Error Resume Next

        If Not File.Exists(lista) Then Return 0

        nome = nome.ToLower
        Dim righe() As String = File.ReadAllText(lista).Split(ControlChars.Cr)
        For i As Integer = 0 To righe.Length - 1
            Dim dati() As String = righe(i).Split(":"c)
            If dati(1).ToLower = nome Then Return CInt(dati(0))
        Next

        Return 0
    End Function

#End Region

#Region "Fotografia schermo"

    Public Shared Sub FotografaSchermo(ByVal maniglia As IntPtr, ByVal nomeModulo As String, soloFoto As Boolean, Optional nomefile As String = "")
        On Error Resume Next
        Dim screenCapture As New ScreenShot.ScreenCapture

        Dim img As Image = screenCapture.CaptureScreen()
        ' The timestamp uses hh, a 12-hour clock without an AM/PM marker, so the name alone does
        ' not tell morning from afternoon.
        Dim ruota As String = Now.ToString("dd-MM-yyyy_hh-mm-ss")

        ' The default name combines the customer code and the timestamp inside Folder_Assistenza;
        ' a non-empty nomefile replaces it entirely.
        Dim nomeImmagine As String = Path.Combine(Programma.Folder_Assistenza, String.Format("screenshot_{0}_{1}.jpg", Abilitazione.CodiceClienteStrong(), ruota))
        If nomefile <> "" Then nomeImmagine = nomefile
        ' Any existing file with the same name is deleted first, so the existence test after the
        ' capture reflects only this capture.
        If System.IO.File.Exists(nomeImmagine) Then System.IO.File.Delete(nomeImmagine)

        ' Only the window identified by maniglia is written to the JPEG file; nomeModulo is not
        ' used in this overload.
        screenCapture.CaptureWindowToFile(maniglia, nomeImmagine, System.Drawing.Imaging.ImageFormat.Jpeg)

        ' With soloFoto the image is only saved, with no Explorer window and no error message.
        If soloFoto Then Exit Sub

        If System.IO.File.Exists(nomeImmagine) Then
            ' Explorer's /select switch opens the containing folder with the new image
            ' highlighted.
            System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", nomeImmagine))
        Else 'not exists
            MessageBox.Show(My.Resources.Non_riesco_a_creare_l_immagine, My.Resources.Attenzione, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Public Shared Sub FotografaSchermo(ByVal maniglia As IntPtr, ByVal nomeModulo As String)
        On Error Resume Next
        Dim screenCapture As New ScreenShot.ScreenCapture

        Dim img As Image = screenCapture.CaptureScreen()
        Dim Sequenza As Integer
        Dim nomeImmagine As String = String.Empty

        ' Picks the first free sequence number for this module: if _1 and _2 exist, _3 is used. If
        ' all 100 exist, the loop ends with the name for 100.
        For Sequenza = 1 To 100
            nomeImmagine = Path.Combine(Programma.Folder_Assistenza, String.Format("screenshot_{0}_{1}.jpg", nomeModulo, Sequenza.ToString))
            If Not System.IO.File.Exists(nomeImmagine) Then
                Exit For
            End If
        Next

        screenCapture.CaptureWindowToFile(maniglia, nomeImmagine, System.Drawing.Imaging.ImageFormat.Jpeg)
        If System.IO.File.Exists(nomeImmagine) Then
            System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", nomeImmagine))
        Else 'not exists
            MessageBox.Show(My.Resources.Non_riesco_a_creare_l_immagine, My.Resources.Attenzione, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

#Region "Archivi"

    Public Shared Sub ComprimiArchivio()
        On Error Resume Next

        Dim nomeMirror As String = Path.Combine(Programma.Folder_Assistenza, "archivi_" & Abilitazione.CodiceClienteStrong & ".zip")
        Zip.ComprimiSingoloFile(Programma.Nome_db, nomeMirror, False)
        Zip.ComprimiSingoloFile(Programma.Nome_db, nomeMirror, True)

        If File.Exists(nomeMirror) Then
            System.Diagnostics.Process.Start("Explorer.exe", String.Format("/Select, {0}", nomeMirror))
        Else
            MessageBox.Show(My.Resources.Non_riesco_a_creare_il_file_Ri, My.Resources.Attenzione, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

#Region "Filmati"

    Public Shared Sub AvviaFilmato(ByVal quale As frmFilmato.E_FILMATO)
        On Error Resume Next
        Dim ff As New frmVideo

        Select Case quale
            Case frmFilmato.E_FILMATO.CANNEFUMARIE
                ff.AvviaVideo("https://www.youtube.com/watch_popup?v=f-O3KgeEM_8&feature=youtu.be", IO.Path.Combine(Programma.Folder_INI, "filmato_camini.txt"))
            Case frmFilmato.E_FILMATO.INAIL
                ff.AvviaVideo("https://www.youtube.com/watch_popup?v=tb-Bl6sKdtE&feature=youtu.be", IO.Path.Combine(Programma.Folder_INI, "filmato_inail.txt"))
            Case frmFilmato.E_FILMATO.RETIGAS
                ff.AvviaVideo("https://www.youtube.com/watch_popup?v=8dqh88FaG9A&feature=youtu.be", IO.Path.Combine(Programma.Folder_INI, "filmato_gas.txt"))
            Case frmFilmato.E_FILMATO.PONTIFEM
                ff.AvviaVideo("https://www.youtube.com/watch_popup?v=FgbSg3LeIcQ&feature=youtu.be", IO.Path.Combine(Programma.Folder_INI, "filmato_gas.txt"))
            Case frmFilmato.E_FILMATO.FOTOVOLTAICO
                ff.AvviaVideo("https://www.youtube.com/watch_popup?v=s7GYzvYxRQQ&feature=youtu.be", IO.Path.Combine(Programma.Folder_INI, "filmato_gas.txt"))
            Case frmFilmato.E_FILMATO.SOLARETERMICO
                ff.AvviaVideo("https://www.youtube.com/watch_popup?v=vhe9DfzKgjQ&feature=youtu.be", IO.Path.Combine(Programma.Folder_INI, "filmato_gas.txt"))
        End Select
        ff.TopMost = True
        ff.Show()
    End Sub

#End Region

#Region "Crea file per l'assistenza"

    ''' <summary>
    ''' Builds a support zip named after nome in Folder_Assistenza and reports its progress over
    ''' seven steps. Optionally it adds the databases, the given images, pending screenshots, the
    ''' system report, the logs and user-chosen files, then optionally starts the ticket uploader.
    ''' An empty string is returned when no customer code is available.
    ''' </summary>
    Public Shared Function CreaFileZIPPerAssistenza(ByVal nome As String, ByVal chiediAggiuntaFiles As Boolean, ByVal lanciaUpload As Boolean, ByVal IDTicket As Integer, Optional ByVal Archivi As Boolean = True, Optional ByVal immagini As ObjectModel.ReadOnlyCollection(Of String) = Nothing) As String
        On Error Resume Next
        Dim main As New frmStatus
        main.TopMost = True
        main.Show()

        main.Prepara(7, My.Resources.Preparazione_file_in_corso)

        ' Only the file name of nome is used for the archive name, with accents removed.
        Dim destinazioneFileZip As String = IO.Path.GetFileName(nome)
        destinazioneFileZip = Programma.EliminaAccenti(destinazioneFileZip)

        Dim codiceAbilitazione As Integer = Abilitazione.CodiceClienteStrong
        If codiceAbilitazione = 0 Then
            '--- codice cliente non trovato
            MsgBox("Attenzione, in questo momento non riesco a leggere il tuo codice cliente. Non è possibile inviare un ticket. Chiudi il programma e riprova.", MsgBoxStyle.Information, "TERMOLOG")
            main.Dispose()
            Return ""
        End If

        ' Names not already tagged get the customer code, program number and two-digit version as
        ' a prefix. For code 1234, program 15 and version 3, Casa.tlg becomes
        ' "[1234]_[EpiX15.03]_Casa.tlg.zip".
        If Not destinazioneFileZip.StartsWith("[" & codiceAbilitazione.ToString & "]") Then
            destinazioneFileZip = String.Concat(String.Format("[{0}]_[EpiX{1}.{2}]_", codiceAbilitazione.ToString, Programma.ProgressivoProgramma.ToString, CInt(Autoupdate.numeroVersione()).ToString("00")), destinazioneFileZip)
        End If
        destinazioneFileZip = IO.Path.Combine(Programma.Folder_Assistenza, destinazioneFileZip & ".zip")
        ' An earlier zip of the same name is removed so this archive starts fresh.
        If File.Exists(destinazioneFileZip) Then File.Delete(destinazioneFileZip)

        main.Avanza(1, My.Resources.Preparazione_file_in_corso)

        ' The main file is added with False and every later addition to the same archive passes
        ' True.
        Zip.ComprimiSingoloFile(nome, destinazioneFileZip, False)

        main.Avanza(2, My.Resources.Preparazione_file_in_corso)

        If Archivi Then
            Zip.ComprimiSingoloFile(Programma.Nome_db, destinazioneFileZip, True)
            Zip.ComprimiSingoloFile(Programma.Nome_db, destinazioneFileZip, True)
            Zip.ComprimiSingoloFile(Programma.Nome_dbTesti, destinazioneFileZip, True)
        End If

        main.Avanza(3, My.Resources.Preparazione_file_in_corso)

        If immagini IsNot Nothing Then
            If immagini.Count > 0 Then
                For Each immagine As String In immagini
                    Zip.ComprimiSingoloFile(immagine, destinazioneFileZip, True)
                Next
            End If
        End If

        main.Avanza(4, My.Resources.Preparazione_file_in_corso)

        ' All pending screenshot_*.jpg files are added and then deleted, so the next ticket does
        ' not repeat them and FotografaSchermo's numbering starts again from 1.
        Dim imgList As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Programma.Folder_Assistenza, FileIO.SearchOption.SearchAllSubDirectories, "screenshot_*.jpg")
        For Each img As String In imgList
            Zip.ComprimiSingoloFile(img, destinazioneFileZip, True)
        Next
        For Each img As String In imgList
            File.Delete(img)
        Next

        main.Avanza(5, My.Resources.Preparazione_file_in_corso)

        ' CreaFilePerAssistenza rewrites configurazione.txt on each call and returns its path. The
        ' extra checks keep an empty or missing result out of the archive.
        Dim infoSistemaFile As String = CreaFilePerAssistenza()
        If infoSistemaFile <> "" Then
            If System.IO.File.Exists(infoSistemaFile) Then
                Zip.ComprimiSingoloFile(infoSistemaFile, destinazioneFileZip, True)
            End If
        End If

        main.Avanza(6, My.Resources.Preparazione_file_in_corso)

        Dim fileList As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Programma.Folder_Log, FileIO.SearchOption.SearchAllSubDirectories, "LogTermolog*.log")
        For Each fileLog As String In fileList
            Zip.ComprimiSingoloFile(fileLog, destinazioneFileZip, True)
        Next

        main.Avanza(7, My.Resources.Preparazione_file_in_corso)

        If chiediAggiuntaFiles Then
            If MsgBox(My.Resources.Oltre_al_file_di_TERMOLOG_vuoi, MsgBoxStyle.Question Or MsgBoxStyle.SystemModal Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                ' The progress form is lowered from topmost while frmHelpAddFiles is open, so the
                ' file picker is not hidden behind it.
                main.TopMost = False

                Dim FilesPerZip As New frmHelpAddFiles
                If FilesPerZip.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim listaFiles As List(Of String) = FilesPerZip.getListaFiles
                    main.TopMost = True

                    For Each nomeModulo As String In listaFiles
                        Zip.ComprimiSingoloFile(nomeModulo, destinazioneFileZip, True)
                    Next
                End If
            End If
        End If

        ' The progress form is disposed before the upload starts, and DoEvents lets the screen
        ' repaint once it is gone.
        main.Dispose()
        System.Windows.Forms.Application.DoEvents()

        Dim logginInfo As Boolean
        If lanciaUpload Then
            ' The upload descriptor is rewritten from scratch: the first call overwrites it and
            ' later calls append. Its lines are the zip path, the customer code and the ticket id.
            If System.IO.File.Exists(Programma.nomefileupload) Then System.IO.File.Delete(Programma.nomefileupload)
            My.Computer.FileSystem.WriteAllText(Programma.nomefileupload, String.Concat(destinazioneFileZip, vbCrLf), False)
            My.Computer.FileSystem.WriteAllText(Programma.nomefileupload, String.Concat(codiceAbilitazione.ToString, vbCrLf), True)
            My.Computer.FileSystem.WriteAllText(Programma.nomefileupload, IDTicket.ToString, True)

            '**** Aggiungiamo le credenziali per il login via via
            Dim B1 As String = ""
            Dim B2 As String = ""
            Dim B3 As String = ""
            Dim B4 As String = ""
            Dim B5 As String = ""
            Dim B6 As String = ""
            ' The login values come back through the ByRef arguments. They are appended to the
            ' descriptor only when logginInfo reports they were loaded.
            Call Abilitazione.Cloud_CaricaInfoLogin(B1, B2, logginInfo, B3, B4, B5, B6, "")
            If logginInfo Then
                My.Computer.FileSystem.WriteAllText(Programma.nomefileupload, vbCrLf, True)
                My.Computer.FileSystem.WriteAllText(Programma.nomefileupload, String.Format("{0}: {1}{2}", B3, B4, vbCrLf), True)
                My.Computer.FileSystem.WriteAllText(Programma.nomefileupload, String.Concat(B5, vbCrLf), True)
                My.Computer.FileSystem.WriteAllText(Programma.nomefileupload, B6, True)
            End If

            Dim infoUploadFile As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Assistenza", "TERMOLOG.TicketUploader.exe")
            ' The uploader in the Assistenza subfolder receives the quoted descriptor path and
            ' runs on its own, without being waited on.
            Process.Start(infoUploadFile, String.Concat("""", Programma.nomefileupload, """"))
        End If

    End Function

    ''' <summary>
    ''' Writes a plain-text report of program name and version, system information, the Java runtime
    ''' found by PercorsoJRM with its version text, and the creation times of two CENED jar files.
    ''' It overwrites configurazione.txt in Folder_INI and returns that path.
    ''' </summary>
    Public Shared Function CreaFilePerAssistenza() As String
        On Error Resume Next

        Dim versione As String = ""
        Dim JRMPath As String = ""
        ' VersioneJRM fills both values by reference; an empty path means no runtime was found,
        ' which selects the "not found" line below.
        VersioneJRM(JRMPath, versione)

        Dim sb As New StringBuilder
        sb.AppendLine("VERSIONE PROGRAMMA")
        sb.AppendLine(Programma.NomeProgrammaEnh(""))
        sb.AppendLine(String.Format("Versione: {0}", Autoupdate.numeroVersione))
        sb.AppendLine()

        sb.AppendLine("CONFIGURAZIONE PC")
        sb.AppendLine(Sistema.MostraInfoSistema)

        sb.AppendLine("JAVA")
        If JRMPath <> "" Then
            sb.AppendLine(String.Format("{0}Percorso di installazione: {1}", vbTab, JRMPath))
            sb.AppendLine(String.Format("{0}Versione rilevata: {1}", vbTab, versione))
        Else 'not exists
            sb.AppendLine(String.Format("{0}Non ho trovato nessuna versione di Java!", vbTab))
        End If

        sb.AppendLine("JAR MOTORE CENED")
        sb.AppendLine(String.Format("{0} cened2-cli.jar:{1}", vbTab, My.Computer.FileSystem.GetFileInfo(IO.Path.Combine(Programma.Folder_CENED_2_0, "cened2-cli.jar")).CreationTime.ToString))
        sb.AppendLine(String.Format("{0} licenza.jar:{1}", vbTab, My.Computer.FileSystem.GetFileInfo(IO.Path.Combine(Programma.Folder_CENED_2_0, "licenza.jar")).CreationTime.ToString))

        Dim infoSistemaFile As String = Path.Combine(Programma.Folder_INI, "configurazione.txt")

        My.Computer.FileSystem.WriteAllText(infoSistemaFile, sb.ToString, False)

        Return infoSistemaFile
    End Function

#End Region

    Public Shared Sub MostraInfoJava()
        On Error Resume Next

        Dim versione As String = ""
        Dim JRMPath As String = ""
        VersioneJRM(JRMPath, versione)

        Dim sb As String
        If JRMPath <> "" Then
            ' The line break is appended to the path before formatting, so path and version show
            ' on separate lines.
            sb = String.Format(My.Resources.Percorso_di_installazione_0, JRMPath & vbCrLf)
            sb += String.Format(My.Resources.Versione_rilevata_0, versione)
        Else 'not exists
            sb = My.Resources.Non_ho_trovato_nessuna_version
        End If

        MessageBox.Show(sb, "Java", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Looks up the runtime path with PercorsoJRM and then asks that executable for its version
    ''' text; both outputs are cleared first so callers see empty strings if a step fails.
    ''' </summary>
    Public Shared Sub VersioneJRM(ByRef Percorso As String, ByRef versione As String)
        'Restituisce il percorso e la versione di Java per il CENED
        On Error Resume Next

        versione = ""
        Percorso = ""
        Percorso = PercorsoJRM()
        versione = VersioneJRM(Percorso)

    End Sub

    ''' <summary>
    ''' Runs the given java executable with -version and returns whatever it prints to standard
    ''' error, where java -version writes its output. It does not return a bare number.
    ''' </summary>
    Public Shared Function VersioneJRM(ByVal Percorso As String) As String
        On Error Resume Next

        Dim Info As String = String.Empty

        ' Set up the process with the ProcessStartInfo class.
        Dim pProcess As New Process()
        ' Redirect the error stream of the child process.

        ' Use ProcessStartInfo class.
        Dim myProcessStartInfo As New ProcessStartInfo(Percorso, "-version")
        With myProcessStartInfo
            ' Redirecting a stream requires UseShellExecute to be False. CreateNoWindow keeps a
            ' console from flashing up.
            .UseShellExecute = False
            .RedirectStandardError = True
            .CreateNoWindow = True
        End With

        With pProcess
            .StartInfo = myProcessStartInfo
            .Start()
        End With

        ' Read the error stream.
        Using myStreamReader As StreamReader = pProcess.StandardError
            ' ReadToEnd returns only when the process closes its error stream, so the full version
            ' text is captured before Close.
            Info = myStreamReader.ReadToEnd()
        End Using

        pProcess.Close()

        LogWriter.Log.WriteMessage($"CENED2: lettura versione JRM: {Info}", TraceEventType.Information)

        Return Info

    End Function

    ''' <summary>
    ''' Returns the major part of the executable's file version, or 0 when the file does not exist.
    ''' </summary>
    Public Shared Function NumeroVersioneJRM(ByVal Percorso As String) As Integer
        On Error Resume Next

        If Not File.Exists(Percorso) Then Return 0

        Dim fv As FileVersionInfo = FileVersionInfo.GetVersionInfo(Percorso)
        Return fv.FileMajorPart
    End Function

    ''' <summary>
    ''' Scans the top-level folders under Program Files\Java and returns the bin\java.exe with the
    ''' latest last-write time, or an empty string if there is none. _32Bit picks the ProgramFiles
    ''' special folder instead of the ProgramW6432 environment variable.
    ''' </summary>
    Public Shared Function TrovaJRM(ByVal _32Bit As Boolean) As String
        'Cerca nella cartella ProgramFiles/Java il JRM più recente
        On Error Resume Next
        Dim rootdir As String

        If Not _32Bit Then
            rootdir = Path.Combine(Environment.GetEnvironmentVariable("ProgramW6432"), "Java")
        Else
            rootdir = Path.Combine(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "Java")
        End If

        Dim lista As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetDirectories(rootdir, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
        Dim dataOld As Date = CDate("1/1/1970")
        Dim filenameOld As String = ""
        Dim filename As String
        For Each dirName As String In lista
            filename = Path.Combine(dirName, "bin", "java.exe")
            If File.Exists(filename) Then
                ' Example: if jre8\bin\java.exe was written before jdk-17\bin\java.exe, the second
                ' one replaces the first as the candidate.
                If dataOld < My.Computer.FileSystem.GetFileInfo(filename).LastWriteTime Then
                    dataOld = My.Computer.FileSystem.GetFileInfo(filename).LastWriteTime
                    filenameOld = filename
                End If
            End If
        Next

        Return filenameOld
    End Function

    ''' <summary>
    ''' Tries in order the jdk-11 bundled in the CENED folder, then the CenedPlus2 runtime, then the
    ''' newest runtime from the 64-bit scan, and falls back to the 32-bit scan when that finds
    ''' nothing.
    ''' </summary>
    Public Shared Function PercorsoJRM() As String
        On Error Resume Next

        '--- Java Runtime 11
        Dim JRM As String = PercorsoJRM11()
        If Not File.Exists(JRM) Then

            '--- Java Runtime 11 di Cened
            JRM = PercorsoJRM11_CENED()
            If Not File.Exists(JRM) Then
                JRM = TrovaJRM(False)

                If String.IsNullOrEmpty(JRM) Then
                    JRM = TrovaJRM(True)
                ElseIf Not File.Exists(JRM) Then
                    JRM = TrovaJRM(True)
                End If
            End If
        End If

        Return JRM
    End Function

    Public Shared Function PercorsoJRM11() As String
        Return Path.Combine(Programma.Folder_CENED_2_0, "jdk-11", "bin", "java.exe")
    End Function

    Public Shared Function PercorsoJRM11_CENED() As String
        Return Path.Combine(Programma.Folder_Programmi(), "CenedPlus2", "jre", "bin", "java.exe")
    End Function

    Public Shared Function LinkJRM11() As String
        Return "https://download.java.net/openjdk/jdk11/ri/openjdk-11+28_windows-x64_bin.zip"
    End Function

    ''' <summary>
    ''' Downloads the OpenJDK 11 archive into the CENED folder, extracts it and moves its jdk-11
    ''' folder to where PercorsoJRM11 looks. It returns False when offline or when any step leaves
    ''' its expected file or folder missing.
    ''' </summary>
    Public Shared Function ScaricaJRM11() As Boolean

        On Error Resume Next

        Dim online As Boolean = True
        Dim infoConnessione As String = ""
        If Not Programma.ConnessoInternet(online, infoConnessione) Then Return False

        Using status As New frmStatus
            status.AnnullaAbilitato = False
            status.TopMost = True
            status.Prepara(4, "Download Java Runtime Machine 11")
            status.Show()
            System.Windows.Forms.Application.DoEvents()

            Dim tempPath As String = Path.Combine(Programma.Folder_CENED_2_0, "jdk-11Temp.zip")
            ' Leftovers from an earlier attempt are cleared so the download and extraction start
            ' from an empty state.
            If System.IO.File.Exists(tempPath) Then System.IO.File.Delete(tempPath)

            Dim tempPathUnzip As String = Path.Combine(Programma.Folder_CENED_2_0, "jdk-11Temp")

            If Directory.Exists(tempPathUnzip) Then Directory.Delete(tempPathUnzip, True)

            Dim finalPath As String = Path.Combine(Programma.Folder_CENED_2_0, "jdk-11")

            status.Avanza("")
            Application.DoEvents()

            My.Computer.Network.DownloadFile(LinkJRM11, tempPath)

            status.Avanza(1, "Installazione Java Runtime Machine 11")
            Application.DoEvents()

            ' Returning from inside the Using block still disposes the status form.
            If Not File.Exists(tempPath) Then Return False

            If Not ZipSystem.Decomprimi(tempPath, tempPathUnzip) Then Return False
            status.Avanza("")
            Application.DoEvents()
            If Not Directory.Exists(tempPathUnzip) Then Return False

            ' The archive holds a top-level jdk-11 folder. Only that folder is moved, and the rest
            ' of the extracted folder is deleted below.
            ' The old jdk-11 folder has to go before Directory.Move, which fails on an existing
            ' target. Until the move succeeds, PercorsoJRM11 does not exist and
            ' PercorsoJRM falls back to other runtimes.
            If Directory.Exists(finalPath) Then Directory.Delete(finalPath, True)
            Directory.Move(Path.Combine(tempPathUnzip, "jdk-11"), finalPath)

            ' Success is judged by the java.exe path that PercorsoJRM checks first, not by the
            ' move itself.
            If Not File.Exists(PercorsoJRM11()) Then Return False

            ' The temporary folder and archive are removed only after the runtime is confirmed in
            ' place.
            Directory.Delete(tempPathUnzip, True)
            File.Delete(tempPath)
            status.Avanza("")

            status.Close()
        End Using

        Return True
    End Function

#Region "Aggiornamento file di help"

    Public Shared Sub ScaricaFileHelp()

        On Error Resume Next

        '--- *** EPIX is online
        Dim online As Boolean = False
        Dim infoConnessione As String = ""
        ' The help archive is refreshed only when online; offline the existing file is simply
        ' kept.
        If Not Programma.ConnessoInternet(online, infoConnessione) Then Exit Sub

        '--- *** Legge i nomi dei files di help
        Dim MAIN_Manuale As String = Programma.File_VideoMAIN
        Dim MAIN_Manuale_new As String = MAIN_Manuale & ".new"

        ' The download goes to a .new side file, so a failed download never damages the current
        ' file. The stale .new file is deleted first, so its presence afterwards means this
        ' download succeeded.
        If IO.File.Exists(MAIN_Manuale_new) Then IO.File.Delete(MAIN_Manuale_new)

        '--- *** Scarica l'archivio dal server e aggiorna lo zip
        My.Computer.Network.DownloadFile(URL_Help & Path.GetFileName(MAIN_Manuale), MAIN_Manuale_new)
        If IO.File.Exists(MAIN_Manuale_new) Then
            ' Copy with overwrite replaces the current archive, and the side file is then removed.
            IO.File.Copy(MAIN_Manuale_new, MAIN_Manuale, True)
            IO.File.Delete(MAIN_Manuale_new)
        End If

    End Sub

#End Region

End Class
