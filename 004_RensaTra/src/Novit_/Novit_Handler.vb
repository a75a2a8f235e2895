' Shows "what's new" popups whose content comes from novità.xls in a given folder. The constructor
' loads the sheet once; ReadCodice resets the fields and loads the single row matching a code;
' ShowNovità then shows the Italian or English texts and, for show-once entries, sets that row's
' attivatore to 0 and rewrites the file. ShowNovità before any ReadCodice does nothing, since
' attivatore starts at 0 (disattivato).
Imports System.IO
Imports RensaTra.Classi
Imports RensaTra.Excel

Namespace Novità
Public Class NovitàHandler
    ''' <summary>
    ''' Values must match the numbers in the sheet's attivatore column, read with CInt.
    ''' </summary>
    Enum E_ATTIVATORE As Integer
        disattivato = 0
        mostraUnaVolta = 1
        mostraSempre = 2
    End Enum
    ''' <summary>
    ''' Passed to the popup as the display position; must match the numbers in the posizione column.
    ''' </summary>
    Enum E_POSIZIONE As Integer
        sovrapposto = 0
        sinistra = 1
        destra = 2
        sopra = 3
        sotto = 4
        ND = 99
    End Enum

    Private table As DataTable = Nothing
    Private codice As String
    Private attivatore As E_ATTIVATORE
    Private Titolo As String
    Private Testo As String
    Private Titolo_Inglese As String
    Private Testo_Inglese As String
    Private link As String
    Private durata As Integer
    Private ritardoComparsa As Integer
    Private fileXLS As String
    Private path As String
    Private posizione As E_POSIZIONE
    Private posizioneX As Integer
    Private posizioneY As Integer
    Private testoHtml As Boolean

    Public Sub New(xls As String)
        ' A backslash is appended, so xls should be a folder path without a trailing separator.
        fileXLS = xls & "\novità.xls"
        path = xls
        If File.Exists(fileXLS) Then
            ' leggo la tabella
            table = CSVReader.Excel_toTable(fileXLS, "novità", True)
        End If
    End Sub

    ReadOnly Property IsCodiceSettato As Boolean
        Get
            Return Not String.IsNullOrEmpty(codice)
        End Get
    End Property

    Sub ReadCodice(cod As String)
        On Error Resume Next
        ' Reset first, so a code that is not found leaves empty texts and ShowNovità shows
        ' nothing. codice is not reset and keeps the last successfully read code.
        ResetDati()
        If table Is Nothing Then Exit Sub

        ' estraggo le righe con il codice selezionato... dovrebbe essere una sola!
        Dim filteredRow As DataRow() = table.Select(String.Format("codice = '{0}'", If(cod, String.Empty).Replace("'", "''")))
        If filteredRow.Count = 1 Then
            codice = cod
            With filteredRow(0)
                ' Under Resume Next, a missing column or non-numeric cell skips only that
                ' assignment and keeps the ResetDati default.
                attivatore = CInt(.Item("attivatore").ToString)
                Titolo = .Item("titolo").ToString
                Testo = .Item("testo").ToString
                Titolo_Inglese = .Item("Titolo_Inglese").ToString
                Testo_Inglese = .Item("Testo_Inglese").ToString
                link = .Item("link").ToString
                posizione = CInt(.Item("posizione").ToString)
            End With
        End If
        filteredRow = Nothing
    End Sub

    Sub ShowNovità(Optional parent As Object = Nothing)
        On Error Resume Next
        ' Only the Italian text is checked, so an entry with just English text is never shown,
        ' even in an English UI.
        If attivatore = E_ATTIVATORE.disattivato Or Testo = "" Then Exit Sub

        ' scelgo la lingua... utilizzo quella corrente!
        Dim popupNovità As novitàPopup
        Dim p As Popup
        ' Any English culture, such as "en" or "en-US", picks English; others get the Italian texts.
        Select Case Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            Case "en"
                popupNovità = New novitàPopup(Titolo_Inglese, Testo_Inglese, link)
            Case Else
                popupNovità = New novitàPopup(Titolo, Testo, link)
        End Select
        p = New Popup(popupNovità, True, True)

        ' mostro il messaggio
        p.Show(parent, posizione)
        ' controllo se deve essere vista una sola volta
        If attivatore = E_ATTIVATORE.mostraUnaVolta Then
            ' Runs after the popup is shown, using the code stored by ReadCodice.
            disattivaVisualizzazione(codice)
        End If
    End Sub

    ''' <summary>
    ''' Disables the first row with this code in memory, so later ReadCodice calls see it as off,
    ''' then writes the whole table back to the sheet.
    ''' </summary>
    Private Sub disattivaVisualizzazione(codice As String)
        Dim updated As Boolean = False
        For i As Integer = 0 To table.Rows.Count - 1
            If table.Rows(i).Item("codice") = codice Then
                table.Rows(i).Item("attivatore") = 0
                updated = True
                Exit For
            End If
        Next
        If updated Then
            ' salvo il nuovo file
            If File.Exists(fileXLS) Then File.Delete(fileXLS)
            CSVReader.Table_toExcel(table, fileXLS, True)
        End If
    End Sub

    Private Sub ResetDati()
        ' Defaults: always show, on the right, with empty texts.
        attivatore = E_ATTIVATORE.mostraSempre
        Titolo = String.Empty
        Testo = String.Empty
        Titolo_Inglese = String.Empty
        Testo_Inglese = String.Empty
        link = String.Empty
        posizione = E_POSIZIONE.destra
    End Sub

End Class
End Namespace
