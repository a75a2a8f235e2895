' Models a notice received from the cloud service, such as a focus article, webinar, seminar, news
' item, update, advert or video tutorial, and decides whether, when and how the local user is
' alerted about it. The second constructor parses the service's "kind|target" string into Cosa,
' Target and ClienteTarget. AggiornaDaCloud then copies the remaining content and downloads a
' thumbnail. Read-only properties derived from Cosa give the label, colour, icon and alert text.
' DaNotificare, OraNotifica and DaNotificareAdesso combine the kind, the user's preferences and
' the dates to decide when an alert is due, and the RegistraStatistica methods report clicks,
' reads and deletions for the tracked kinds.
Imports System.Xml.Serialization
Imports logical.www
Imports TERMOLOG.Strumenti
Imports RensaTra.HelperUserControl

''' <summary>
''' Instances serialise under the element NotificaLocale. XmlSerializer writes only public
''' read-write members, so the private Image thumbnail and the derived read-only properties are not
''' stored. After deserialising, Image stays Nothing until AggiornaDaCloud runs again.
''' </summary>
<XmlRoot("NotificaLocale")>
Public Class Notifica

#Region "Enumerazioni"

    ''' <summary>
    ''' Cosa è
    ''' </summary>
    ''' <remarks></remarks>
    Enum E_COSA
        ''' <summary>
        ''' Members without explicit values take 0 to 6 in order. Key writes the numeric value, so
        ''' inserting a member here changes the keys of every later kind.
        ''' </summary>
        Focus
        Webinar
        Seminario
        News
        Update
        Pubblicità
        Videotutorial
        ' the event and test notices for which the home window (006 frmMain15) shows its reminder
        EVENTO = 7
        TEST = 8
    End Enum

    ''' <summary>
    ''' Target di visione
    ''' </summary>
    ''' <remarks></remarks>
    Enum E_TARGET
        ''' <summary>
        ''' Tutti is 0 and Prova is 1 because TargetFromString casts the absolute value of a
        ''' non-positive target number straight to this enum.
        ''' </summary>
        Tutti
        Prova
        Utente = 99
    End Enum

    ''' <summary>
    ''' Area tematica
    ''' </summary>
    ''' <remarks></remarks>
    Enum E_AREA_TEMATICA
        Energetica
        Sicurezza
        Strutture
        Acustica
        Computi
    End Enum

#End Region

#Region "COSTRUTTORE"

    ''' <summary>
    ''' Defaults: visible to everyone, unread, not yet notified, and a one-hour span starting now.
    ''' </summary>
    Sub New()
        Target = E_TARGET.Tutti
        ID = 0
        Titolo = String.Empty
        Descrizione = String.Empty
        Relatori = String.Empty
        Link = "http://www.vendor.example"
        Youtube = String.Empty
        Immagine = String.Empty
        DataInizio = Now
        DataFine = Now.AddHours(1)
        Città = String.Empty
        Indirizzo = String.Empty
        Nuova = True
        Letta = False
        Eliminata = False
        Notificata = False
        Iscritto = False
    End Sub

    Sub New(n As Strumenti.it.logical.www4.Notifica)
        Me.New()
        ' Cosa and Target are both parsed from n.Cosa, which carries the kind and the target
        ' separated by a pipe, e.g. "Webinar|0".
        Cosa = CosaFromString(n.Cosa)
        Target = TargetFromString(n.Cosa)
        If Target = E_TARGET.Utente Then
            ' For a user target the second segment is kept as text so SonoTarget can compare it
            ' with the client code, e.g. "Webinar|12345" gives ClienteTarget "12345".
            ClienteTarget = n.Cosa.Split("|"c)(1)
        End If
        ID = n.idEvento
        AreaTematica = AreaTematicaFromString(n.AreaTematica)
        ' Runs last so the content fields overwrite the defaults set by Me.New().
        AggiornaDaCloud(n)
    End Sub

#End Region

#Region "Proprietà"

    ''' <summary>
    ''' COSA è
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Cosa As E_COSA

    ''' <summary>
    ''' Only the part before the first pipe is compared, case-insensitively. "Esercitazione pratica"
    ''' maps to Seminario, and EVENTO and TEST are never produced here.
    ''' </summary>
    Public Shared Function CosaFromString(s As String) As E_COSA
        On Error Resume Next
        Select Case s.Split("|"c)(0).ToLower
            Case "Focus".ToLower
                Return E_COSA.Focus
            Case "Webinar".ToLower
                Return E_COSA.Webinar
            Case "Esercitazione pratica".ToLower
                Return E_COSA.Seminario
            Case "News".ToLower
                Return E_COSA.News
            Case "Update".ToLower
                Return E_COSA.Update
            Case "Videotutorial".ToLower
                Return E_COSA.Videotutorial

            Case Else
                ' The prefix test runs on the whole lowercased string, so "Pubblicità|0" gives
                ' Pubblicità; any other unmatched kind falls through to News.
                If s.ToLower.StartsWith("pubb") Then Return E_COSA.Pubblicità
        End Select
        Return E_COSA.News
    End Function

    Public ReadOnly Property CosaToString As String
        Get
            Select Case Cosa
                Case E_COSA.Focus
                    Return "Focus"
                Case E_COSA.Webinar
                    Return "Webinar"
                Case E_COSA.Seminario
                    ' Seminars are labelled by their city instead of a fixed word, and AlertText
                    ' upper-cases this value as its bold heading.
                    Return Città
                Case E_COSA.News
                    Return "News"
                Case E_COSA.Update
                    Return "Update"
                Case E_COSA.Pubblicità
                    Return "Pubblicità"
                Case E_COSA.Videotutorial
                    Return "Videotutorial"
                Case Else
            End Select
            ' EVENTO and TEST have no label and yield an empty string.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property CosaToColor As Color
        Get
            Select Case Cosa
                Case E_COSA.Focus
                    Return Color.FromArgb(145, 205, 135)
                Case E_COSA.Webinar
                    Return Color.FromArgb(214, 179, 179)
                Case E_COSA.Seminario
                    Return Color.FromArgb(189, 171, 195)
                Case E_COSA.News
                    Return Color.FromArgb(151, 207, 222)
                Case E_COSA.Update
                    Return Color.FromArgb(165, 227, 225)
                Case E_COSA.Videotutorial
                    Return Color.FromArgb(151, 179, 222)

                Case Else
            End Select
            ' Pubblicità, EVENTO and TEST have no colour of their own and use this constant.
            Return CostantiColori.VERDE_91CD87
        End Get
    End Property

    Public ReadOnly Property CosaToColorHEX As String
        Get
            Dim c = CosaToColor
            ' ToArgb packs alpha, red, green and blue into one integer, so an opaque colour
            ' formats as eight hex digits and Substring(2) drops the alpha pair, e.g. Focus (145,
            ' 205, 135) gives FF91CD87 and then #91CD87.
            Return String.Format("#{0}", c.ToArgb().ToString("X6").Substring(2))
        End Get
    End Property

    Public ReadOnly Property CosaToImage As Image
        Get
            Select Case Cosa
                Case E_COSA.Focus
                    ' Focus and Videotutorial show the thumbnail downloaded by AggiornaDaCloud,
                    ' which is Nothing when no image could be loaded.
                    Return Image
                Case E_COSA.Webinar
                    Return My.Resources.alert_webinar
                Case E_COSA.Seminario
                    Return My.Resources.alert_eventi
                Case E_COSA.News
                    Return My.Resources.alert_news
                Case E_COSA.Update
                    Return My.Resources.alert_update
                Case E_COSA.Videotutorial
                    Return Image

                Case Else
            End Select
            ' Pubblicità, EVENTO and TEST have no icon.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Only Webinar and Seminario count as events, and AlertText adds the start date only for them.
    ''' </summary>
    Public ReadOnly Property IsEvento As Boolean
        Get
            Select Case Cosa
                Case E_COSA.Webinar
                    Return True
                Case E_COSA.Seminario
                    Return True
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' TARGET DI VISIONE
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Target As E_TARGET

    ''' <summary>
    ''' Cliente specifico
    ''' </summary>
    ''' <returns></returns>
    Public Property ClienteTarget As String

    Public Shared Function TargetFromString(s As String) As E_TARGET
        ' Without a pipe the notice is for everyone. Otherwise the number after the pipe decides:
        ' a positive number means the single client with that code, 0 gives Tutti and -1 gives
        ' Prova through the absolute value, e.g. "News|-1" gives Prova.
        On Error Resume Next
        If s.Contains("|") Then
            Dim t = CInt(s.Split("|"c)(1))
            Select Case t
                Case Is > 0
                    Return E_TARGET.Utente
                Case Else
                    ' Other negatives, such as -5, yield an undefined enum value, which SonoTarget
                    ' treats as not targeted.
                    Return CType(Math.Abs(t), E_TARGET)
            End Select
        End If
        Return E_TARGET.Tutti
    End Function

    Public ReadOnly Property SonoTarget As Boolean
        Get
            ' True when the current installation belongs to the audience: everyone, only trial
            ' copies, or only the client whose code equals ClienteTarget.
            Select Case Target
                Case E_TARGET.Tutti
                    Return True
                Case E_TARGET.Prova
                    Return Programma.IsProva
                Case E_TARGET.Utente
                    Return ClienteTarget = Abilitazione.CodiceClienteStrong.ToString
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' ID
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ID As Long

    Public ReadOnly Property Key As String
        Get
            ' Combines the numeric kind with the ID so that equal IDs of different kinds stay
            ' distinct, e.g. a Webinar with ID 42 gives "1|42".
            Return CInt(Cosa) & "|" & ID
        End Get
    End Property

    ''' <summary>
    ''' Area tematica
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AreaTematica() As E_AREA_TEMATICA

    Public Shared Function AreaTematicaFromString(s As String) As E_AREA_TEMATICA
        On Error Resume Next
        ' Accepts the full area label, a three-letter code or a product name, case-insensitively;
        ' unrecognised text falls back to Energetica.
        Select Case s.ToLower
            Case "EFFICIENZA ENERGETICA".ToLower, "trm", "termolog"
                Return E_AREA_TEMATICA.Energetica
            Case "SICUREZZA NEI CANTIERI".ToLower, "sch", "schedulog"
                Return E_AREA_TEMATICA.Sicurezza
            Case "STRUTTURE - SISMICA".ToLower, "trv", "travilog"
                Return E_AREA_TEMATICA.Strutture
            Case "ACUSTICA".ToLower, "acu", "acustilog"
                Return E_AREA_TEMATICA.Acustica
            Case "COMPUTI".ToLower, "cmp", "compulog"
                Return E_AREA_TEMATICA.Computi
            Case Else
        End Select
        Return E_AREA_TEMATICA.Energetica
    End Function

    ''' <summary>
    ''' TITOLO
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Titolo As String

    ''' <summary>
    ''' Descrizione
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Descrizione As String

    ''' <summary>
    ''' Relatore
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Relatori As String

    Public Property Link As String

    ''' <summary>
    ''' Link Youtube
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Youtube As String

    ''' <summary>
    ''' Immagine arrivata dal web
    ''' </summary>
    ''' <returns></returns>
    Public Property Immagine As String

    Private Property Image As Image

    ''' <summary>
    ''' DATAINIZIO
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataInizio As Date

    ''' <summary>
    ''' DATAFINE
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataFine As Date

    ''' <summary>
    ''' Città
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Città As String

    ''' <summary>
    ''' Indirizzo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Indirizzo As String

    ''' <summary>
    ''' NUOVA
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Nuova As Boolean

    ''' <summary>
    ''' LETTA
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Letta As Boolean

    ''' <summary>
    ''' ELIMINATA
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Eliminata As Boolean

    ''' <summary>
    ''' Notificata
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Notificata As Boolean

    ''' <summary>
    ''' Iscritto (ad eventi)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Iscritto As Boolean

    ''' <summary>
    ''' Notizia di un evento già terminato
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Terminato As Boolean
        Get
            ' Only webinars and seminars still pending notification can count as ended. Once
            ' Notificata is set or the alert is disabled, this returns False even after DataFine
            ' has passed.
            If Not DaNotificare Then Return False
            Select Case Cosa
                Case E_COSA.Webinar, E_COSA.Seminario
                    Return DataFine <= Now
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Indica se il cliente ha disattivato l'alert di questo oggetto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AlertAttivo As Boolean
        Get
            ' Focus notices follow the per-area preference, and the Computi area, which has no
            ' preference, is always shown. Webinars and seminars follow their own switches, and
            ' every other kind cannot be turned off.
            Select Case Cosa
                Case E_COSA.Focus
                    Select Case AreaTematica
                        Case E_AREA_TEMATICA.Energetica
                            Return PreferenzeNotifiche.MostraAlertFocusEnergetici
                        Case E_AREA_TEMATICA.Sicurezza
                            Return PreferenzeNotifiche.MostraAlertFocusSicurezza
                        Case E_AREA_TEMATICA.Strutture
                            Return PreferenzeNotifiche.MostraAlertFocusStrutturali
                        Case E_AREA_TEMATICA.Acustica
                            Return PreferenzeNotifiche.MostraAlertFocusAcustici
                        Case Else
                            Return True
                    End Select
                Case E_COSA.Webinar
                    Return PreferenzeNotifiche.MostraAlertWebinar
                Case E_COSA.Seminario
                    Return PreferenzeNotifiche.MostraAlertSeminari
                Case E_COSA.News
                    Return True
                Case E_COSA.Update
                    Return True
                Case E_COSA.Pubblicità
                    Return True
                Case E_COSA.Videotutorial
                    Return True

                Case Else
            End Select
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Restituisce il testo formattato per l'alert
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AlertText As String
        Get
            ' The limit is a measured text width in the units of HelperTextBox.GetStringWidth with
            ' the standard 10-point font, not a character count.
            Const maxlen = 220
            Dim d As String = Descrizione
            Dim f = clFont.FontStandard(10.0F, False)
            If HelperTextBox.GetStringWidth(d, f, Nothing) > maxlen Then
                ' Truncates to the limit minus the width of the marker and then appends the
                ' marker, so the shortened description still fits within maxlen.
                d = HelperTextBox.TruncateString(d, f, maxlen - HelperTextBox.GetStringWidth("...>>>", f, Nothing), Nothing).Trim & "...>>>"
            End If
            Dim t As String = String.Empty
            If IsEvento Then
                ' Events get their day and full month name after the heading, e.g. " 5 March",
                ' formatted with the current culture.
                t = " " & DataInizio.ToString("d MMMM")
            End If
            ' Returns markup with a bold upper-case heading, followed by the title and the
            ' description on separate lines.
            Return String.Format("<b>{0}</b> {1}<br/>{2}<br/>{3}", CosaToString.ToUpper, t, Titolo, d)
        End Get
    End Property

    Public ReadOnly Property DaNotificare As Boolean
        Get
            ' A notice alerts at most once: Notificata blocks it, and so does the user's
            ' preference.
            If Notificata Then Return False
            If Not AlertAttivo Then Return False
            ' Only Webinar, Seminario and Videotutorial ever raise an alert.
            Select Case Cosa
                Case E_COSA.Focus
                    Return False
                Case E_COSA.Webinar
                    Return True
                Case E_COSA.Seminario
                    Return True
                Case E_COSA.News
                    Return False
                Case E_COSA.Update
                    Return False
                Case E_COSA.Pubblicità
                    Return False
                Case E_COSA.Videotutorial
                    Return True

                Case Else
            End Select
            Return False
        End Get
    End Property

    Public ReadOnly Property DaNotificareAdesso As Boolean
        Get
            If Not DaNotificare Then Return False
            Select Case Cosa
                Case E_COSA.Webinar
                    ' Webinar: due from ten minutes before the start until the start, e.g. a start
                    ' at 15:00 means 14:50 to 15:00.
                    Return OraNotifica <= Now AndAlso DataInizio >= Now
                Case E_COSA.Seminario
                    ' Seminar: due from 07:00 of the previous day until midnight at the beginning
                    ' of the seminar day, since DataInizio.Date is that midnight. For example, a
                    ' seminar on the 12th at 09:00 is due from the 11th at 07:00 to the 12th at
                    ' 00:00.
                    Return OraNotifica <= Now AndAlso DataInizio.Date >= Now
                Case E_COSA.Videotutorial
                    ' OraNotifica returns the current time for video tutorials, so they are due as
                    ' soon as DaNotificare holds.
                    Return OraNotifica <= Now

                Case Else
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The moment an alert becomes due, used by DaNotificareAdesso. Other kinds get Nothing, which
    ''' for a Date is its minimum value.
    ''' </summary>
    Public ReadOnly Property OraNotifica As Date
        Get
            Select Case Cosa
                Case E_COSA.Webinar
                    Return DataInizio.AddMinutes(-10)
                Case E_COSA.Seminario
                    Return DataInizio.AddDays(-1).Date.AddHours(7)
                Case E_COSA.Videotutorial
                    Return Now

                Case Else
            End Select
            Return Nothing
        End Get
    End Property


#End Region

#Region "Funzioni"

    Public Sub AggiornaDaCloud(n As Strumenti.it.logical.www4.Notifica)
        ' Under On Error Resume Next, a failing assignment, such as trimming a missing title, is
        ' skipped: that field keeps its previous value while the rest still update. Letta, Nuova,
        ' Eliminata and Notificata are not touched, so a refresh keeps the local reading state.
        On Error Resume Next
        With n
            Titolo = .Titolo.Trim
            Descrizione = .SottoTitolo.Trim
            Relatori = EstraiRelatori(.Relatori)
            Link = .URLPagina
            Youtube = .YouTube
            Immagine = .URLImmagine
            ' Must follow the Immagine assignment, since the thumbnail is downloaded from that
            ' address.
            Image = CaricaImmagine(Immagine)
            DataInizio = .Inizio
            DataFine = .Fine
            Città = .Citta
            Indirizzo = .Indirizzo
            Iscritto = .Iscritto
        End With
    End Sub

    ''' <summary>
    ''' Toglie i tag di formattazione
    ''' </summary>
    ''' <param name="rel"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function EstraiRelatori(rel As String) As String
        On Error Resume Next
        ' Only the strong and em tags are removed; any other markup stays in the text.
        If String.IsNullOrEmpty(rel) Then Return String.Empty
        Dim s As String = rel
        s = s.Replace("<strong>", "")
        s = s.Replace("</strong>", "")
        s = s.Replace("<em>", "")
        s = s.Replace("</em>", "")
        Return s
    End Function

    Private Function CaricaImmagine(img As String) As Image
        On Error Resume Next
        Dim i = Immagini.CaricaImmagineWeb(img)
        If i Is Nothing Then Return Nothing
        Dim r = My.Resources.alert_eventi
        Dim t As Image = i
        ' The download is scaled to the size of the alert_eventi icon, so thumbnails and built-in
        ' icons have the same dimensions.
        t = Immagini.CaricaImmagineThumb(i, New Rectangle(0, 0, r.Width, r.Height))
        ' The resource image was read only for its size and is released here. The original
        ' download is released only when the thumbnail is a separate object, so the returned image
        ' is never disposed.
        r.Dispose()
        If t IsNot i Then i.Dispose()
        Return t
    End Function

    ''' <summary>
    ''' Registra un click cliente su questa proposta
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RegistraStatisticaClick(Optional email As String = "")
        On Error Resume Next
        ' Only Focus, Webinar, Seminario and Videotutorial are tracked; other kinds record
        ' nothing.
        Select Case Cosa
            Case E_COSA.Focus
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.click_Focus, email)
            Case E_COSA.Webinar
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.click_Webinar, email)
            Case E_COSA.Seminario
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.click_Seminario, email)
            Case E_COSA.Videotutorial
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.click_Video, email)

            Case Else
        End Select
    End Sub

    Public Sub RegistraStatisticaLetta(Optional email As String = "")
        On Error Resume Next
        ' Same kind mapping as RegistraStatisticaClick, using the read codes.
        Select Case Cosa
            Case E_COSA.Focus
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.letto_Focus, email)
            Case E_COSA.Webinar
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.letto_Webinar, email)
            Case E_COSA.Seminario
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.letto_Seminario, email)
            Case E_COSA.Videotutorial
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.letto_Video, email)

            Case Else
        End Select
    End Sub

    Public Sub RegistraStatisticaEliminata(Optional email As String = "")
        On Error Resume Next
        ' Same kind mapping as RegistraStatisticaClick, using the deletion codes.
        Select Case Cosa
            Case E_COSA.Focus
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.eliminato_Focus, email)
            Case E_COSA.Webinar
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.eliminato_Webinar, email)
            Case E_COSA.Seminario
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.eliminato_Seminario, email)
            Case E_COSA.Videotutorial
                RegistraStatistica(Strumenti.Statistica.E_AVVIO.eliminato_Video, email)

            Case Else
        End Select
    End Sub

    Private Sub RegistraStatistica(avvio As Statistica.E_AVVIO, Optional email As String = "")
        On Error Resume Next
        ' Without an explicit address, the logged-in client's email is used.
        If String.IsNullOrEmpty(email) Then
            email = Abilitazione.EmailCliente
        End If
        ' The ID is narrowed to Integer for the statistics call, which runs asynchronously and
        ' carries the client code as text.
        Statistica.generaStatisticheUtilizzoAsync(avvio, CInt(ID), email, Abilitazione.CodiceClienteStrong.ToString)
    End Sub

#End Region

End Class
