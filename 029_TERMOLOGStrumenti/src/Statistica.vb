' Collects usage statistics and uploads them in small batches to a web service. Each entry is a
' set of pipe-separated fields ending in ";", and it is appended to one of two text files in the
' user's temp folder. The Stat_* writers build an entry through Stat_base, which calls getModulo
' for the product family and licence flag, then append it under objFileStat; they only queue it.
' The two ...Async entry points start a background thread whose adapter appends one entry and then
' calls ScriviStatSuWEB under objStat. ScriviStatSuWEB sends at most five entries and rewrites the
' file with the rest. Those entry points do nothing when NoStat.txt exists in Documents or
' Programma.isLogical is true.
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Environment
Imports System.Linq
Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Net.NetworkInformation


Public Class Statistica

  ''' <summary>
  ''' Taken by both async adapters around the append and upload, so two background threads do not
  ''' read and rewrite the same file at once.
  ''' </summary>
  Private Shared objStat As New Object
  ''' <summary>
  ''' Taken around each append, read and rewrite of a stat file but never across the web call, so
  ''' a Stat_* writer called directly does not wait for an upload.
  ''' </summary>
  Private Shared objFileStat As New Object
  ''' <summary>
  ''' Identifies the module an entry is reported under. Stat_base writes the text after the first
  ''' underscore of the member's name, so renaming a member changes what is sent. Members that share
  ''' a value, such as APERTURA_CON_IMPIANTI and Impianti_Avvio with TERMOLOG_IMPIANTI, produce the
  ''' same text and cannot be told apart in an entry.
  ''' </summary>
  Public Enum E_STATISTICA
    TT2_3D = 1
    TT2_3D_LITE = 2
    TT2_XFINEST7 = 3
    TT2_XFINEST8 = 4
    TT2_TRAVI = 5
    TT2_SEZIONI = 6
    TT2_PILASTRI = 7
    TT2_FONDAZIONI = 8
    TT2_MURI = 9
    TT2_PLINTI = 10
    TT2_FERRILOG = 11
    TT2_MURATURE = 12
    TT2_FUOCO = 13
    TT2_ACCIAIO = 14
    TT2_LEGNO = 15
    TT2_UNIONIACCIAIO = 16
    TT2_UNIONILEGNO = 17
    TT2_PREDIMENSIONA = 18
    TT2_PUSHOVER = 19
    TT2_FUOCO2004 = 20
    TT2_SOLAI = 21
    TT2_MURATURE2004 = 22

    TERMOLOG_PROGETTISTA = 23
    TERMOLOG_CERTIFICATORE = 24
    TERMOLOG_IMPIANTI = 25
    TERMOLOG_SFASAMENTO_ONDA = 26
    TERMOLOG_SOLARE = 27
    TERMOLOG_FOTOVOLTAICO = 28
    TERMOLOG_TURBOCENED = 29

    ACUSTILOG_PROGETTISTA = 30
    SCHEDULOG_SICUREZZA = 31
    SCHEDULOG_PSC = 32
    SCHEDULOG_POS = 33
    SCHEDULOG_PIMUS = 34
    SCHEDULOG_CSE = 35
    COMPULOG_COMPUTI = 36
    COMPULOG_ANALISI = 37
    COMPULOG_CONTABILITA = 38
    COMPULOG_PARCELLE = 39
    COMPULOG_SICUREZZA = 40

    TERMOLOG_CONTABILIZZAZIONE = 41

    ''' <summary>
    ''' No member has the value 42.
    ''' </summary>
    TERMOLOG_INAIL = 43
    TERMOLOG_RETI_GAS = 44
    TERMOLOG_CANNE_FUMARIE = 45
    TERMOLOG_CAM = 46
    TERMOLOG_LIBRETTO = 47
    TERMOLOG_PONTI_TERMICI_FEM = 48
    TERMOLOG_PONTI_TERMICI = 49
    TERMOLOG_DIAGNOSI = 50
    TERMOLOG_DIAGNOSI_DINAMICA = 51
    TERMOLOG_ESTIVO = 52
    TERMOLOG_BONUS_FISCALI = 53
    TERMOLOG_MAIN = 54
    TERMOLOG_SUPERBONUS = 55
    TERMOLOG_GREEN = 56

    TERMOLOG_PROGETTOPDC = 57
    ' The modules a project reports itself under (clProgetto.moduloStat).
    ProgettoPDC = 58
    GCON_ProgettoConsuntivo = 59
    DiagnosiPrestazioneEnergeticaSuperBonus = 60
    GCON_Certificazione = 61
    DiagnosiIntelligente = 62
    GCON_Termotecnica = 63

    ''' <summary>
    ''' Takes the next value, 64, which is the same value MENU_GRANDE sets explicitly below.
    ''' </summary>
    Programma_Canne
        ' the plant program's starts
        APERTURA_CON_IMPIANTI = TERMOLOG_IMPIANTI
        Impianti_Avvio = TERMOLOG_IMPIANTI
        ' the heat-accounting program's start
        ContabilizzazioneAvvio = TERMOLOG_CONTABILIZZAZIONE
        ' a tile of the home window's large menu (006 ctrPiastrellaMain)
        MENU_GRANDE = 64
        ' the archive window's OCR import (021 frmView)
        OCR_Avvio = 65
        ' named by 021: damaged files found at opening (certificate, report, bonus), the XML export/imports, the course and quick-mode help modules
        cerx_corrotti = 66
        relx_corrotti = 67
        bonx_corrotti = 68
        EsportaXML_APE = 69
        XML_IMPORT_LOCAL = 70
        XML_IMPORT_LOCAL_SOLOCERTIF = 71
        TERMOLOG_CORSI = 72
        TERMOLOG_CORSI_SUPERBONUS = 73
        TERMOLOG_RAPIDO_ecobonus = 74
        TERMOLOG_PLUS = 75
        ' used by VerificheDiLegge/frmAnalisiVerifiche.vb
        Aiuto_SelfService_Analisi_1_verifiche = 76
        Aiuto_SUPERBONUS = 77
  End Enum


  ''' <summary>
  ''' Queue file for module entries: the direct Stat_* writers and generaStatisticheAsync append
  ''' here, and ScriviStatSuWEB drains it.
  ''' </summary>
  Public Shared Function nomeFileStat() As String
    Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "statLogTermolog.txt")
  End Function
  ''' <summary>
  ''' Separate queue for the usage actions built by adattatoreStat_UtilizzoAsync, so they are sent
  ''' and trimmed independently of the module entries.
  ''' </summary>
  Public Shared Function nomeFileUtilizzi() As String
    Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "statUtiTermolog.txt")
  End Function

  ''' <summary>
  ''' Packs the arguments by position for adattatoreStat_AvvioAsync and returns at once. The thread
  ''' is a background thread, so it does not keep the process alive, and an unfinished append or
  ''' upload is abandoned when the process exits.
  ''' </summary>
  Public Shared Sub generaStatisticheAsync(modulo As E_STATISTICA, email As String, codcli As String)

    ' Only the presence of NoStat.txt in the user's Documents folder matters; its content is never
    ' read.
    Dim NoStat As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "NoStat.txt")
    If IO.File.Exists(NoStat) Then Exit Sub

    'se il programma è LOGICAL non invio statistiche
    If Programma.isLogical Then Exit Sub

    ' The index order here must match the reads in adattatoreStat_AvvioAsync.
    Dim objStat(3) As Object
    objStat(0) = modulo
    objStat(1) = email
    objStat(2) = codcli
    Dim threadStat As New System.Threading.Thread(New ParameterizedThreadStart(AddressOf adattatoreStat_AvvioAsync))
    threadStat.IsBackground = True
    threadStat.Start(objStat)
  End Sub

  ''' <summary>
  ''' On Error Resume Next lets a failed append still go on to the upload attempt. Holding objStat
  ''' across both calls serialises every adapter thread of both kinds, so uploads run one at a time.
  ''' </summary>
  Private Shared Sub adattatoreStat_AvvioAsync(param_obj As Object)
    On Error Resume Next
    Dim modulo As E_STATISTICA = param_obj(0)
    Dim email As String = param_obj(1).ToString
    Dim codcli As String = param_obj(2).ToString
    SyncLock objStat
      Stat_Avvio(modulo, email, codcli, nomeFileStat)
      ScriviStatSuWEB(nomeFileStat)
    End SyncLock

  End Sub

  ''' <summary>
  ''' Same launch pattern as generaStatisticheAsync, but for a usage action on the item identified
  ''' by id; the entry goes to the nomeFileUtilizzi queue.
  ''' </summary>
  Public Shared Sub generaStatisticheUtilizzoAsync(azione As E_AVVIO, id As Integer, email As String, codcli As String)

    Dim NoStat As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "NoStat.txt")
    If IO.File.Exists(NoStat) Then Exit Sub

    'se il programma è LOGICAL non invio statistiche
    If Programma.isLogical Then Exit Sub

    ' The index order here must match the reads in adattatoreStat_UtilizzoAsync.
    Dim objStat(4) As Object
    objStat(0) = email
    objStat(1) = codcli
    objStat(2) = azione
    objStat(3) = id
    Dim threadStat As New System.Threading.Thread(New ParameterizedThreadStart(AddressOf adattatoreStat_UtilizzoAsync))
    threadStat.IsBackground = True
    threadStat.Start(objStat)
  End Sub

  Private Shared Sub adattatoreStat_UtilizzoAsync(param_obj As Object)
    On Error Resume Next
    Dim email As String = param_obj(0).ToString
    Dim codcli As String = param_obj(1).ToString
    Dim azione As E_AVVIO = CType(param_obj(2), E_AVVIO)
    Dim id As Integer = param_obj(3).ToString
    Dim avvio As String = String.Empty

    ' The first Select gives the item category, the second the action, and the id is appended
    ' last. For example, click_Webinar with id 12 gives "webinar-click-12", and letto_Video with
    ' id 5 gives "videotutorial-lettonoclick-5". trial_exit_offerta with id 3 has no action part
    ' or separator, giving "trial-exit-offerta3", and E_AVVIO.avvio matches neither Select, giving
    ' just "3".
    Select Case azione
      Case E_AVVIO.click_Focus, E_AVVIO.letto_Focus, E_AVVIO.eliminato_Focus
        avvio = "focus-"
      Case E_AVVIO.click_Webinar, E_AVVIO.letto_Webinar, E_AVVIO.eliminato_Webinar
        avvio = "webinar-"
      Case E_AVVIO.click_Seminario, E_AVVIO.letto_Seminario, E_AVVIO.eliminato_Seminario
        avvio = "seminario-"
      Case E_AVVIO.click_Video, E_AVVIO.letto_Video, E_AVVIO.eliminato_Video
        avvio = "videotutorial-"
      Case E_AVVIO.trial_exit_no_offerta
        avvio = "trial-exit-no-offerta"
      Case E_AVVIO.trial_exit_offerta
        avvio = "trial-exit-offerta"
    End Select
    Select Case azione
      Case E_AVVIO.click_Focus, E_AVVIO.click_Webinar, E_AVVIO.click_Seminario, E_AVVIO.click_Video
        avvio &= "click-"
      Case E_AVVIO.letto_Focus, E_AVVIO.letto_Webinar, E_AVVIO.letto_Seminario, E_AVVIO.letto_Video
        avvio &= "lettonoclick-"
      Case E_AVVIO.eliminato_Focus, E_AVVIO.eliminato_Webinar, E_AVVIO.eliminato_Seminario, E_AVVIO.eliminato_Video
        avvio &= "eliminatonoletto-"
    End Select
    avvio &= id
    SyncLock objStat
      ' Reported under TERMOLOG_MAIN, so Stat_base writes "-" as the module name and "SI" as the
      ' enablement field, and the action text becomes the extra last field.
      Stat_Avvio(E_STATISTICA.TERMOLOG_MAIN, email, codcli, nomeFileUtilizzi, avvio)
      ScriviStatSuWEB(nomeFileUtilizzi)
    End SyncLock

  End Sub

    ''' <summary>
    ''' Appends one entry with the FAQ text as an extra field. It only queues the entry, which is
    ''' sent by the next ScriviStatSuWEB on nomeFileStat.
    ''' </summary>
    Public Shared Sub Stat_HelpSelfService(ByVal modulo As E_STATISTICA, ByVal email As String, ByVal codcli As String, ByVal FAQ As String)
    On Error Resume Next

    Dim icodcli As Integer
        ' A non-numeric code leaves icodcli at 0. So does a numeric one too large for Integer,
        ' because the failing CInt is skipped by On Error Resume Next.
        If IsNumeric(codcli) Then
            icodcli = CInt(codcli)
        End If
        ' A trial copy always records; a licensed copy records only when it has an email or a
        ' non-zero numeric customer code.
        If Not Programma.IsProva() AndAlso email = "" AndAlso icodcli = 0 Then Exit Sub

    Dim S As String = ""

    S = Stat_base(modulo, email, codcli)
    If Not [String].IsNullOrEmpty(FAQ) Then
      S += "|" & FAQ
    End If

    S += ";"

    SyncLock objFileStat
      ' Appending with WriteAllText creates the file when it is missing, and a failed write is
      ' skipped silently.
      My.Computer.FileSystem.WriteAllText(nomeFileStat, S, True)
    End SyncLock
  End Sub


  ''' <summary>
  ''' Same guard and append as Stat_HelpSelfService. With a region the extra field reads "APE XML -
  ''' " plus the region; with an empty region no extra field is added.
  ''' </summary>
  Public Shared Sub Stat_EsportaXML(ByVal modulo As E_STATISTICA, ByVal email As String, ByVal codcli As String, ByVal regione As String)
    On Error Resume Next

    Dim icodcli As Integer
      If IsNumeric(codcli) Then
        icodcli = CInt(codcli)
      End If
    If Not Programma.IsProva() AndAlso email = "" AndAlso icodcli = 0 Then Exit Sub

    Dim S As String = ""

    S = Stat_base(modulo, email, codcli)
    If Not [String].IsNullOrEmpty(regione) Then
      S += "|APE XML - " & regione
    End If

    S += ";"

    SyncLock objFileStat
      My.Computer.FileSystem.WriteAllText(nomeFileStat, S, True)
    End SyncLock
  End Sub

  Public Shared Sub Stat_L10(ByVal modulo As E_STATISTICA, ByVal email As String, ByVal codcli As String, ByVal regione As String, ByVal superbonus As Boolean)
    On Error Resume Next
    Dim icodcli As Integer
      If IsNumeric(codcli) Then
        icodcli = CInt(codcli)
      End If
    If Not Programma.IsProva() AndAlso email = "" AndAlso icodcli = 0 Then Exit Sub

    Dim S As String = ""

    S = Stat_base(modulo, email, codcli)
    ' For region "X" the extra field is "L10 SUP - X" when superbonus is True and "L10 DOC - X"
    ' when it is False. With an empty region the flag is not recorded at all.
    Dim sup As String = "DOC"
    If superbonus Then sup = "SUP"
    If Not [String].IsNullOrEmpty(regione) Then
      S += "|L10 " & sup & " - " & regione
    End If

    S += ";"

    SyncLock objFileStat
      My.Computer.FileSystem.WriteAllText(nomeFileStat, S, True)
    End SyncLock
  End Sub

  ''' <summary>
  ''' Maps a licence bundle to the module it is reported under, and several bundles share one
  ''' module. For example, PDC_SMART, PDC and PASSAGGIO_PDC all give TERMOLOG_PROGETTOPDC.
  ''' </summary>
  Public Shared Function fromModuloToModuloStat(modulo As Abilitazione.E_BUNDLE) As E_STATISTICA
    Select Case modulo
      Case Abilitazione.E_BUNDLE.APE
        Return E_STATISTICA.TERMOLOG_CERTIFICATORE
      Case Abilitazione.E_BUNDLE.APE_L10, Abilitazione.E_BUNDLE.APE_L10_PRATICHE_PDC, Abilitazione.E_BUNDLE.PASSAGGIO_APE_L10
        Return E_STATISTICA.TERMOLOG_PROGETTISTA
      Case Abilitazione.E_BUNDLE.PRATICHE_ENEA, Abilitazione.E_BUNDLE.PASSAGGIO_FEM_ENEA, Abilitazione.E_BUNDLE.PASSAGGIO_APE_FEM_ENEA
        Return E_STATISTICA.TERMOLOG_BONUS_FISCALI
      Case Abilitazione.E_BUNDLE.PONTI_FEM
        Return E_STATISTICA.TERMOLOG_PONTI_TERMICI_FEM
      Case Abilitazione.E_BUNDLE.CONTABILIZZAZIONE
        Return E_STATISTICA.TERMOLOG_CONTABILIZZAZIONE

      Case Abilitazione.E_BUNDLE.IMPIANTI, Abilitazione.E_BUNDLE.IMPIANTI_PRATICHE
        Return E_STATISTICA.TERMOLOG_IMPIANTI
      Case Abilitazione.E_BUNDLE.ESTIVO
        Return E_STATISTICA.TERMOLOG_ESTIVO

      Case Abilitazione.E_BUNDLE.DIAGNOSI_DINAMICA, Abilitazione.E_BUNDLE.DINAMICO_ORARIO
        Return E_STATISTICA.TERMOLOG_DIAGNOSI_DINAMICA
      Case Abilitazione.E_BUNDLE.DIAGNOSI
        Return E_STATISTICA.TERMOLOG_DIAGNOSI

      Case Abilitazione.E_BUNDLE.CAM
        Return E_STATISTICA.TERMOLOG_CAM
      Case Abilitazione.E_BUNDLE.COMUNITA_ENERGETICHE
        ' COMUNITA_ENERGETICHE reports as TERMOLOG_FOTOVOLTAICO, which getModulo checks against
        ' AbilitatoSolare.
        Return E_STATISTICA.TERMOLOG_FOTOVOLTAICO


      Case Abilitazione.E_BUNDLE.DIAGNOSI_GREEN, Abilitazione.E_BUNDLE.GREEN
        Return E_STATISTICA.TERMOLOG_GREEN

      Case Abilitazione.E_BUNDLE.IMPIANTI_PRATICHE_PDC, Abilitazione.E_BUNDLE.PDC_SMART, Abilitazione.E_BUNDLE.PDC, Abilitazione.E_BUNDLE.PASSAGGIO_PDC
        Return E_STATISTICA.TERMOLOG_PROGETTOPDC

      Case Else
        ' -1 matches no E_STATISTICA member. If it is passed to Stat_base, its name is "-1", which
        ' has no underscore and is written whole, and getModulo files it under TRAVILOG.
        Return -1
    End Select
  End Function

  ''' <summary>
  ''' Appends an entry whose extra field is funzione. Unlike the other writers, the separator is
  ''' added even when funzione is empty, leaving the entry ending in "|".
  ''' </summary>
  Public Shared Sub Stat_Funzione(ByVal modulo As E_STATISTICA, ByVal email As String, ByVal codcli As String, ByVal funzione As String)
    On Error Resume Next

    Dim icodcli As Integer
      If IsNumeric(codcli) Then
        icodcli = CInt(codcli)
      End If
    If Not Programma.IsProva() AndAlso email = "" AndAlso icodcli = 0 Then Exit Sub

    Dim S As String = ""

    S = Stat_base(modulo, email, codcli)
    S += "|" & funzione
    S += ";"

    SyncLock objFileStat
      My.Computer.FileSystem.WriteAllText(nomeFileStat, S, True)
    End SyncLock
  End Sub

  Public Shared Sub Stat_Stat(ByVal email As String, ByVal codcli As String)
    On Error Resume Next
  End Sub


  ''' <summary>
  ''' Builds the fields common to every entry, pipe-separated and without the final ";": product
  ''' family, module name, customer code, email, date, trial flag (1 or 0), program year and
  ''' enablement flag. For example, TERMOLOG_CERTIFICATORE with code "123" and an empty email on a
  ''' licensed copy gives "TERMOLOG|CERTIFICATORE|123|-|dd-MM-yyyy HH:mm:ss|0|year|SI" when the
  ''' certifier licence is enabled.
  ''' </summary>
  Private Shared Function Stat_base(ByVal modulo As E_STATISTICA, ByRef email As String, ByVal codcli As String) As String
    On Error Resume Next
    Dim S As String = ""
    ' Stays "ND" for modules that getModulo has no enablement check for.
    Dim abilitati As String = "ND"
    getModulo(modulo, S, abilitati)
    ' An empty email is written as "-". Because email is ByRef, the caller's variable changes as
    ' well.
    If email = "" Then email = "-"
    ' Keeps the text after the first underscore: TERMOLOG_PONTI_TERMICI gives "PONTI_TERMICI" and
    ' TT2_3D gives "3D". A name without an underscore, such as ProgettoPDC, makes IndexOf return
    ' -1, so the whole name is kept.
    Dim app As String = modulo.ToString.Substring(modulo.ToString.IndexOf("_") + 1)
    ' TERMOLOG_MAIN is written as "-" rather than "MAIN".
    If modulo = E_STATISTICA.TERMOLOG_MAIN Then app = "-"
    S += "|" + app + "|" + codcli + "|" + email + "|" + Stat_dataNew() + "|" + IIf(Programma.IsProva(), "1", "0").ToString() & "|" & Programma.AnnoProgramma().ToString() + "|" + abilitati
    Stat_base = S
  End Function

  ''' <summary>
  ''' The only writer whose target file is chosen by the caller, and both adapters use it. When
  ''' avvio is given, it becomes the extra last field.
  ''' </summary>
  Public Shared Sub Stat_Avvio(ByVal modulo As E_STATISTICA, ByVal email As String, ByVal codcli As String, ByVal nomeFile As String, Optional avvio As String = "")
    On Error Resume Next

    Dim icodcli As Integer
      If IsNumeric(codcli) Then
        icodcli = CInt(codcli)
      End If
    If Not Programma.IsProva() AndAlso email = "" AndAlso icodcli = 0 Then Exit Sub

    Dim S As String = ""

    S = Stat_base(modulo, email, codcli)
    If Not [String].IsNullOrEmpty(avvio) Then
      S += "|" & avvio
    End If


    S += ";"

    SyncLock objFileStat
      My.Computer.FileSystem.WriteAllText(nomeFile, S, True)
    End SyncLock

  End Sub

    ''' <summary>
    ''' Sets s to the product family. For modules with a licence check it also sets abilitato to
    ''' "SI" or "NO" from AbilitazioneCache; all other modules leave abilitato as the caller passed
    ''' it.
    ''' </summary>
    Private Shared Sub getModulo(ByVal modulo As E_STATISTICA, ByRef s As String, ByRef abilitato As String)
    On Error Resume Next
        Select Case modulo

            Case E_STATISTICA.ACUSTILOG_PROGETTISTA
                s = "ACUSTILOG"
            Case E_STATISTICA.COMPULOG_COMPUTI, E_STATISTICA.COMPULOG_ANALISI, E_STATISTICA.COMPULOG_CONTABILITA, E_STATISTICA.COMPULOG_PARCELLE, E_STATISTICA.COMPULOG_SICUREZZA
                s = "COMPULOG"
            Case E_STATISTICA.SCHEDULOG_SICUREZZA, E_STATISTICA.SCHEDULOG_PSC, E_STATISTICA.SCHEDULOG_POS, E_STATISTICA.SCHEDULOG_PIMUS, E_STATISTICA.SCHEDULOG_CSE
                s = "SCHEDULOG"

            Case E_STATISTICA.TERMOLOG_CERTIFICATORE
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoCertificatore(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_SOLARE, E_STATISTICA.TERMOLOG_FOTOVOLTAICO
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoSolare(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_IMPIANTI
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoImpianti(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_PROGETTISTA
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoProgettista(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_SFASAMENTO_ONDA
                s = "TERMOLOG"
            Case E_STATISTICA.TERMOLOG_TURBOCENED
                s = "TERMOLOG"

            Case E_STATISTICA.TERMOLOG_CONTABILIZZAZIONE
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoContabilizzazione(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_INAIL
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoINAIL(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_RETI_GAS
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoRetiGas(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_CANNE_FUMARIE
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoCamini(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_CAM
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoCAM(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_LIBRETTO
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_PONTI_TERMICI_FEM
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_PONTI_TERMICI
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoPontiTermici(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_DIAGNOSI
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoDiagnosi(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_DIAGNOSI_DINAMICA
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_ESTIVO
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoEstivo(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_BONUS_FISCALI
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoBonusFiscali(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_MAIN
                s = "TERMOLOG"
                abilitato = "SI"
            Case E_STATISTICA.TERMOLOG_SUPERBONUS
                s = "TERMOLOG"
                abilitato = IIf(AbilitazioneCache.Cache.AbilitatoSuperBonus(True), "SI", "NO")
            Case E_STATISTICA.TERMOLOG_GREEN, E_STATISTICA.TERMOLOG_PROGETTOPDC
                s = "TERMOLOG"
            ' Every TT2_ member lands here, and so does any other member without its own case.
            Case Else
                s = "TRAVILOG"
        End Select
  End Sub

  ''' <summary>
  ''' Sends the oldest entries of a queue file and keeps the rest. With no connection or no file it
  ''' returns and leaves the file untouched. Otherwise it reads the file, sends at most five entries
  ''' in a single call and rewrites the file with whatever was not sent.
  ''' </summary>
  Public Shared Sub ScriviStatSuWEB(ByVal nomeFile As String)
    On Error Resume Next
    '----------------------------------------------------
    Dim connessione As Boolean = False
    Dim messErr As String = ""
    Dim _NEWNAME As String
    If Not Programma.ConnessoInternet(connessione, messErr) Then
      Exit Sub
    End If

    Dim statAll, statEliminare As String
    statAll = ""
    statEliminare = ""

    Dim num As Integer

    ' Records how many characters were read, so entries appended during the web call can be found
    ' afterwards.
    Dim letti As Integer
    If IO.File.Exists(nomeFile) Then
      SyncLock objFileStat
        statAll = IO.File.ReadAllText(nomeFile)
      End SyncLock
      letti = statAll.Length
      ' Empty pieces are dropped, so the trailing ";" of the last entry is ignored. For example,
      ' "a;b;c;d;e;f;g;" sends "a;b;c;d;e;" and keeps "f;g;".
      Dim a() As String = statAll.Split(";")
      statAll = ""
      For Each s As String In a
        If s = "" Then Continue For

        If num < 5 Then
          statAll += s & ";"
        Else
          statEliminare += s & ";"
        End If
        num += 1
      Next


      If statAll.EndsWith(";;") Then
        statAll = statAll.Substring(0, statAll.Length - 1)
      End If
      If statEliminare.EndsWith(";;") Then
        statEliminare = statEliminare.Substring(0, statEliminare.Length - 1)
      End If
    Else
      Exit Sub
    End If

    ' Clears errors from reading and splitting, so the check after the call reflects only the web
    ' call.
    Err.Clear()
    'devo riuscire ad inviare le stat in blocco altimenti
    'potrei avere numero di richieste troppo elevate contemprannzente
    If statAll <> "" Then
      Dim threadStat As New it.logical.www.ServiceAU

      'INIZIO 12/07/2022
      'FORSE NON SERVE VISTO CHE AVVIENE IN UN THRED A PARTE
      threadStat.Proxy = Abilitazione.Cloud_GetProxy()
      'FINE   12/07/2022

      _NEWNAME = threadStat.RegistraStatGeneraliTot(statAll)
      ' A non-empty reply or any error from the call is logged. Either way, the sent entries are
      ' not put back into the file.
      If _NEWNAME <> "" OrElse Err.Number <> 0 Then
        LogWriter.Log.WriteMessage("ERRORE STAT: esito=" & _NEWNAME & " err=" & Err.Description, TraceEventType.Information)
      End If
    End If

    SyncLock objFileStat
      ' Entries appended while the batch was being sent are kept after the unsent ones.
      Dim ora As String = IO.File.ReadAllText(nomeFile)
      ' For example, if 120 characters were read before the call and 160 are there now, the last
      ' 40 were appended meanwhile. This works because the writers only ever append to the file.
      If ora.Length > letti Then statEliminare &= ora.Substring(letti)
      ' Cleared again so that only a failed rewrite or delete leads to the removal below.
      Err.Clear()
      'alla fine cancello il vecchio file e lo riscrivo con quelle da eliminare
      If statEliminare <> "" Then
        IO.File.WriteAllText(nomeFile, statEliminare)
      Else
        IO.File.Delete(nomeFile)
      End If
    End SyncLock

    ' If the rewrite or delete failed, the whole queue file is removed, dropping any entries not
    ' yet sent.
    If Err.Number <> 0 Then
      If IO.File.Exists(nomeFile) Then
        IO.File.Delete(nomeFile)
      End If
    End If

  End Sub


  ''' <summary>
  ''' Returns the local date and time as dd-MM-yyyy HH:mm:ss, zero-padded, on a 24-hour clock.
  ''' </summary>
  Public Shared Function Stat_dataNew() As String
    Dim d(10) As String
    d(0) = Now.Date.Day.ToString("00")
    d(1) = "-"
    d(2) = Now.Date.Month.ToString("00")
    d(3) = "-"
    d(4) = Now.Date.Year.ToString("0000")
    d(5) = " "
    d(6) = Now.TimeOfDay.Hours.ToString("00")
    d(7) = ":"
    d(8) = Now.TimeOfDay.Minutes.ToString("00")
    d(9) = ":"
    d(10) = Now.TimeOfDay.Seconds.ToString("00")
    Stat_dataNew = String.Concat(d)
  End Function


  ''' <summary>
  ''' Usage actions recorded by generaStatisticheUtilizzoAsync. Only the names matter, through the
  ''' two Selects in adattatoreStat_UtilizzoAsync, since the numeric value is never written.
  ''' </summary>
  Public Enum E_AVVIO
    avvio
    click_Focus
    click_Webinar
    click_Seminario
    click_Video
    letto_Focus
    letto_Webinar
    letto_Seminario
    letto_Video
    eliminato_Focus
    eliminato_Webinar
    eliminato_Seminario
    eliminato_Video
    trial_exit_offerta
    trial_exit_no_offerta
  End Enum

End Class
