' Provides a person-picker control: a text box whose autocomplete suggestions come from database
' person records without a company name, a button that fills the box from a record chosen in a
' selection dialog, and getIstanza, which turns the box contents back into a clAnagrafica.
' Suggestion strings map to record IDs through dizionario, built per instance. Title abbreviations
' in DictTitolo are shared by all instances and must be loaded before any suggestion string is
' built. The chosen ID lives in the text box Tag, and every text change resets it to 0.
Imports TERMOLOG.Strumenti

Public Class ctrPersona
    ''' <summary>
    ''' Maps a title ID to its abbreviation, and is filled only from rows whose Abbreviazione is not
    ''' null.
    ''' </summary>
    Private Shared DictTitolo As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Stays False if any error occurred while loading, so the next control created tries the load
    ''' again.
    ''' </summary>
    Private Shared TitoliCaricati As Boolean
    ''' <summary>
    ''' Maps each suggestion string to its idanagrafica; when two people produce the same string,
    ''' the first row's ID is kept.
    ''' </summary>
    Public dizionario As New Dictionary(Of String, Integer)


    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If (txtboxCognome.AutoCompleteCustomSource.Count = 0) Then
            AutoComplete_SqlCE()
            txtboxCognome.AutoCompleteMode = AutoCompleteMode.Suggest
            txtboxCognome.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

    End Sub
    Public Property Titolo As String
        Get
            Return lblTitolo.Text
        End Get
        Set(ByVal value As String)
            lblTitolo.Text = value
        End Set
    End Property


    Public Property SottoTitolo As String
        Get
            Return lblcognome.Text
        End Get
        Set(ByVal value As String)
            lblcognome.Text = value
        End Set
    End Property
    Private Sub AutoComplete_SqlCE()
        On Error Resume Next
        ' Titles are loaded first because DatarowToString reads DictTitolo.
        CaricaTitoli()

        txtboxCognome.AutoCompleteCustomSource.Clear()

        Dim autoComplete As AutoCompleteStringCollection = New AutoCompleteStringCollection()

        Dim dt As DataTable = Archivi.ArchivioGenerale.DAAnagrafica.GetAnagraficheOrdered(Programma.Nome_db(), True)

        For Each riga As DataRow In dt.Rows
            ' Only rows with an empty RagioneSociale are added, so here DatarowToString always
            ' uses its title-plus-name format, for example title "Dott.", Nome "A", Cognome "B"
            ' giving "Dott. A B".
            If riga("RagioneSociale").ToString() = "" Then
                autoComplete.Add(DatarowToString(riga))
                If Not dizionario.ContainsKey(autoComplete(autoComplete.Count - 1)) Then
                    dizionario.Add(autoComplete(autoComplete.Count - 1), CInt(riga("idanagrafica").ToString()))
                End If

            End If
        Next

        txtboxCognome.AutoCompleteCustomSource = autoComplete

    End Sub
    Private Sub CaricaTitoli()
        On Error Resume Next
        If Not TitoliCaricati Then
            ' Clears any earlier error so the flag below reflects only this load.
            Err.Clear()
            Dim titoli As New Dictionary(Of Integer, String)
            For Each riga As DataRow In Archivi.ArchivioGenerale.DAAnagrafica.GetAppellativi(Programma.Nome_db).Rows
                If Not riga.IsNull("Abbreviazione") Then
                    ' A repeated IDAppellativo makes Add fail; execution resumes but Err.Number
                    ' stays set, leaving TitoliCaricati False.
                    titoli.Add(CInt(riga.Item("IDAppellativo")), CStr(riga.Item("Abbreviazione")))
                End If
            Next
            DictTitolo = titoli
            TitoliCaricati = (Err.Number = 0)

        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        Dim idAnagra As Integer
        Dim objAnager As Archivi.Elementi.clAnagrafica = Nothing

        idAnagra = Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(objAnager)

        ' A result of 0 or less means no record was chosen.
        If idAnagra <= 0 Then
            Return
        End If

        Dim Anagr As New Archivi.Elementi.clAnagrafica
        If Not Anagr.RetrieveFromDbSqlce(idAnagra, False) Then
            Return
        End If
        txtboxCognome.Clear()
        ' Setting Text raises TextChanged, which sets Tag to 0, so Tag has to be assigned after
        ' Text.
        txtboxCognome.Text = Anagr.Text
        ' Tag holds the chosen record ID, which getIstanza uses before looking up the text.
        txtboxCognome.Tag = Anagr.ID
        Anagr = Nothing
    End Sub
    Private Function DatarowToString(row As DataRow) As String
        On Error Resume Next
        ' With a company name the result is "Company (Title Nome Cognome)"; the title is left out
        ' when it is null or not in DictTitolo.
        If (row("RagioneSociale").ToString() <> "") Then
            If Not row.IsNull("Titolo") AndAlso DictTitolo.ContainsKey(CInt(row("Titolo"))) Then
                Return row("RagioneSociale").ToString() + " (" + DictTitolo(CInt(row("Titolo"))) + " " + row("Nome").ToString() + " " + row("Cognome").ToString() + ")"

            Else
                Return row("RagioneSociale").ToString() + " (" + row("Nome").ToString() + " " + row("Cognome").ToString() + ")"

            End If
        Else
            Return If(Not row.IsNull("Titolo") AndAlso DictTitolo.ContainsKey(CInt(row("Titolo"))),
                                                    DictTitolo(CInt(row("Titolo"))) + " " + row("Nome").ToString() + " " + row("Cognome").ToString(),
                                                    row("Nome").ToString() + " " + row("Cognome").ToString())

        End If
    End Function
    Public Sub SetFromIstanza(ByVal istanza As TERMOLOG.Archivi.Elementi.clAnagrafica)
        On Error Resume Next
        ' Text is set before Tag for the same reason as in Button2_Click; reversing them would
        ' lose the ID.
        txtboxCognome.Text = istanza.ToString
        txtboxCognome.Tag = istanza.ID

    End Sub
    Public Function getIstanza() As TERMOLOG.Archivi.Elementi.clAnagrafica
        On Error Resume Next
        Dim anag As New TERMOLOG.Archivi.Elementi.clAnagrafica

        ' Blank or whitespace-only text returns the new, unfilled clAnagrafica.
        If txtboxCognome.Text.Trim <> "" Then
            ' A chosen ID in Tag is used first; otherwise the match is on the exact text and anything else returns an empty clAnagrafica.
            If txtboxCognome.Tag IsNot Nothing AndAlso CInt(txtboxCognome.Tag) > 0 Then
                anag.RetrieveFromDbSqlce(CInt(txtboxCognome.Tag), False)
            ElseIf dizionario.ContainsKey(txtboxCognome.Text) Then
                anag.RetrieveFromDbSqlce(dizionario.Item(txtboxCognome.Text), False)

            End If
        End If
        Return anag
    End Function

    Private Sub txtboxCognome_TextChanged(sender As Object, e As EventArgs) Handles txtboxCognome.TextChanged
        ' Any edit, typed or accepted from the suggestions, drops the chosen ID, so getIstanza
        ' falls back to the exact-text lookup in dizionario.
        txtboxCognome.Tag = 0
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        txtboxCognome.Text = ""
        txtboxCognome.Tag = 0
    End Sub
End Class
