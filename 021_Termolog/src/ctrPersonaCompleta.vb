' A WinForms user control that shows a person's name box and, optionally, a set of detail fields
' (tax code, birthplace and its province, birth date, address, professional register name and
' number, mobile, email), chosen by a backslash-separated list passed to the constructor. The
' constructor fills autocomplete sources; the name suggestions come from AutoComplete_SqlCE, which
' first loads the shared title table and then maps each display string built by DatarowToString to
' its registry row in DictPersona. The detail fields are filled in two ways: leaving the name box
' on an exact suggestion reads the cached row, while the button asks a selection helper for a code
' and loads that record from the database. Both paths write only to fields that are currently
' visible. The validation handlers show warnings but never block input.
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Web
Imports System.Text.RegularExpressions
Imports System.Data.SqlServerCe

Public Class ctrPersonaCompleta
#Region "Variabili"
    ''' <summary>
    ''' Maps each suggestion string from DatarowToString to the registry row it came from;
    ''' txtboxCognome_Validated reads it to turn a chosen suggestion back into data.
    ''' </summary>
    Private DictPersona As Dictionary(Of String, DataRow)

    ''' <summary>
    ''' Shared by every instance, so the title table is read from the database once per process;
    ''' CaricaTitoli fills it only while it is Nothing.
    ''' </summary>
    Private Shared DictTitolo As Dictionary(Of Integer, String)
#End Region

#Region "Costruttore"
    ''' <summary>
    ''' elencoDamostrare names the optional fields to show, for example "CF\NatoA\Email". Because
    ''' every statement runs under On Error Resume Next, a failing step is skipped and construction
    ''' carries on.
    ''' </summary>
    Public Sub New(ByVal persona As String, ByVal elencoDamostrare As String)
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        lblTitolo.Text = persona
        txtbox_data.CustomFormat = "dd MMMM yyyy"
        txtbox_data.Format = DateTimePickerFormat.Custom

        ' The sources are filled only when they are still empty.
        If txtbox_Nato.AutoCompleteCustomSource.Count = 0 Then
            Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(txtbox_Nato)
            txtbox_Nato.AutoCompleteMode = AutoCompleteMode.Suggest
            txtbox_Nato.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

        If txtbox_NatoPROV.AutoCompleteCustomSource.Count = 0 Then
            Archivi.Elementi.Comune.elencaProvincieAutoComplete_SqlCE(txtbox_NatoPROV)
            txtbox_NatoPROV.AutoCompleteMode = AutoCompleteMode.Suggest
            txtbox_NatoPROV.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

        If txtboxCognome.AutoCompleteCustomSource.Count = 0 Then
            AutoComplete_SqlCE()
            txtboxCognome.AutoCompleteMode = AutoCompleteMode.Suggest
            txtboxCognome.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

        ' Every optional field starts hidden, and the checks below turn back on only the ones that
        ' are listed; the name box is always shown.
        txtbox_CF.Visible = False
        lbl_CF.Visible = False
        txtbox_Nato.Visible = False
        lbl_Nato.Visible = False
        txtbox_NatoPROV.Visible = False
        lbl_NatoPROV.Visible = False
        txtbox_data.Visible = False
        lbl_data.Visible = False
        txtbox_indirizzo.Visible = False
        lbl_indirizzo.Visible = False
        txtbox_Alboprof.Visible = False
        lbl_Alboprof.Visible = False
        txtbox_AlboprofN.Visible = False
        lbl_AlboprofN.Visible = False
        txtbox_cell.Visible = False
        lbl_cell.Visible = False
        txtbox_email.Visible = False
        lbl_email.Visible = False


        Dim mystringlist As List(Of String) = New List(Of String)()
        Dim elencoferiti As String = elencoDamostrare.ToUpper
        ' The list is upper-cased and then split on backslashes, so matching ignores case:
        ' "cf\email" becomes {"CF","EMAIL"}. An empty list yields one empty token that matches
        ' nothing, which leaves all fields hidden. A token with surrounding spaces does not match
        ' either.
        Dim elencoVariableDaMostrare As String() = elencoferiti.Split("\"c)
        For index As Integer = 0 To elencoVariableDaMostrare.Count() - 1
            mystringlist.Add(elencoVariableDaMostrare(index))
        Next



        If mystringlist.Contains("CF".ToUpper) Then
            txtbox_CF.Visible = True
            lbl_CF.Visible = True
        End If
        If mystringlist.Contains("NatoA".ToUpper) Then
            txtbox_Nato.Visible = True
            lbl_Nato.Visible = True
        End If
        If mystringlist.Contains("NatoPROV".ToUpper) Then
            txtbox_NatoPROV.Visible = True
            lbl_NatoPROV.Visible = True
        End If
        If mystringlist.Contains("NatoData".ToUpper) Then
            txtbox_data.Visible = True
            lbl_data.Visible = True
        End If
        If mystringlist.Contains("Indirizzo".ToUpper) Then
            txtbox_indirizzo.Visible = True
            lbl_indirizzo.Visible = True
        End If
        ' Contains matches whole tokens, so "ALBOPROF" shows only the register name and
        ' "ALBOPROFN" is needed for the number.
        If mystringlist.Contains("Alboprof".ToUpper) Then
            txtbox_Alboprof.Visible = True
            lbl_Alboprof.Visible = True
        End If
        If mystringlist.Contains("AlboprofN".ToUpper) Then
            txtbox_AlboprofN.Visible = True
            lbl_AlboprofN.Visible = True
        End If
        If mystringlist.Contains("Cell".ToUpper) Then
            txtbox_cell.Visible = True
            lbl_cell.Visible = True
        End If

        If mystringlist.Contains("Email".ToUpper) Then
            txtbox_email.Visible = True
            lbl_email.Visible = True
        End If


    End Sub
#End Region

#Region "Autocomplete"


#Region "AutoComplete_SqlCE"

    ''' <summary>
    ''' CaricaTitoli must run first, because DatarowToString reads DictTitolo to prefix titles.
    ''' </summary>
    Private Sub AutoComplete_SqlCE()
        On Error Resume Next
        CaricaTitoli()
        Me.txtboxCognome.AutoCompleteCustomSource.Clear()
        Dim aoSource As New AutoCompleteStringCollection

        ' The map is rebuilt from scratch on each call, so it mirrors exactly the rows loaded
        ' here.
        DictPersona = New Dictionary(Of String, DataRow)
        Dim cSuggerimentoPersona As String = ""

        Dim dtAnagrafica As DataTable = Archivi.ArchivioGenerale.DAAnagrafica.GetAnagraficheOrdered(Strumenti.Programma.Nome_db, True)

        For Each row As DataRow In dtAnagrafica.Rows
            cSuggerimentoPersona = DatarowToString(row)
            ' When two rows produce the same display string, such as two people with the same name
            ' and title, only the first is kept. The second cannot be reached through autocomplete
            ' and can only be picked with the button.
            If Me.DictPersona.ContainsKey(cSuggerimentoPersona) Then
                Continue For
            Else
                aoSource.Add(cSuggerimentoPersona)
                Me.DictPersona.Add(cSuggerimentoPersona, row)
            End If
        Next
        ' The new collection is assigned only after the loop, so the box receives the complete
        ' list in one step.
        Me.txtboxCognome.AutoCompleteCustomSource = aoSource


    End Sub

#End Region


    Private Sub CaricaTitoli()
        On Error Resume Next
        If DictTitolo Is Nothing Then
            DictTitolo = New Dictionary(Of Integer, String)


            For Each row As DataRow In Archivi.ArchivioGenerale.DAAnagrafica.GetAppellativi(Strumenti.Programma.Nome_db).Rows
                ' If an ID appears more than once, its first abbreviation is kept.
                If DictTitolo.ContainsKey(row("IDAppellativo")) Then
                    Continue For
                Else
                    DictTitolo.Add(row("IDAppellativo"), row("Abbreviazione"))
                End If
            Next
        End If
    End Sub


#End Region

#Region "Click"
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        On Error Resume Next
        Dim anagrafica As Archivi.Elementi.clAnagrafica = Nothing
        ' The helper returns a code, and only a positive value counts as a selection; zero or less
        ' leaves every field unchanged.
        Dim codice As Integer = Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(anagrafica)


        If codice > 0 Then
            Dim persona As Archivi.Elementi.clAnagrafica = New Archivi.Elementi.clAnagrafica

            ' If the record cannot be read, the method exits before anything is cleared, so the
            ' fields keep what they showed before.
            If Not persona.RetrieveFromDbSqlce(codice, False) Then
                Exit Sub
            End If

            ' All text boxes are cleared, including hidden ones, so that no data from the previous
            ' person survives. The date picker is not in this list and changes only when it is
            ' visible.
            txtboxCognome.Clear()
            txtbox_Alboprof.Clear()
            txtbox_AlboprofN.Clear()
            txtbox_cell.Clear()
            txtbox_CF.Clear()
            txtbox_email.Clear()
            txtbox_indirizzo.Clear()
            txtbox_Nato.Clear()
            txtbox_NatoPROV.Clear()

            txtboxCognome.Text = persona.Text

            If txtbox_CF.Visible = True Then
                txtbox_CF.Text = persona.cf
            End If

            If txtbox_Nato.Visible = True Then
                txtbox_Nato.Text = persona.Comune_Nascita.Nome
            End If

            If txtbox_NatoPROV.Visible = True Then
                txtbox_NatoPROV.Text = persona.Comune_Nascita.Provincia
            End If

            If txtbox_data.Visible = True Then
                ' The picker still displays the value with the custom "dd MMMM yyyy" format set in
                ' the constructor.
                txtbox_data.Text = persona.data_nascita.ToShortDateString
            End If

            If txtbox_indirizzo.Visible = True Then
                ' Address, house number and town are joined like this: "Via Roma", "12", "Torino"
                ' gives "Via Roma, 12 Torino".
                txtbox_indirizzo.Text = persona.indirizzo_abitazione + ", " + persona.CivicoAbitazione + " " + persona.Comune_Abitazione.Nome
            End If

            If txtbox_Alboprof.Visible = True Then
                ' The register name is looked up separately by its ID, which costs an extra
                ' database query.
                txtbox_Alboprof.Text = Archivi.ArchivioGenerale.DAAnagrafica.GetAlboProfessionale(Strumenti.Programma.Nome_db, persona.IDAlboProfessionale)
            End If

            If txtbox_AlboprofN.Visible = True Then
                txtbox_AlboprofN.Text = persona.Niscrizionealboprofessionale
            End If

            If txtbox_email.Visible = True Then
                txtbox_email.Text = persona.email
            End If

            If txtbox_cell.Visible = True Then
                txtbox_cell.Text = persona.cell_studio
            End If

            persona = Nothing

        End If
    End Sub
#End Region

#Region "Validation"
    Private Sub txtbox_CF_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtbox_CF.Validated
        On Error Resume Next
        If Not txtbox_CF.Text = "" Then
            ' The pattern requires 16 upper-case characters in the form six letters, two digits, a
            ' letter, two digits, a letter, three digits and a letter. Lower-case input therefore
            ' triggers the warning. An empty box is skipped.
            If Not Regex.IsMatch(txtbox_CF.Text, "^[A-Z]{6}[0-9]{2}[A-Z][0-9]{2}[A-Z][0-9]{3}[A-Z]$") Then
                MsgBox("Verificare il codice fiscale")
            End If
        End If
    End Sub

    Private Sub txtbox_email_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtbox_email.Validated
        On Error Resume Next
        If Not txtbox_email.Text = "" Then
            ' The only check is for an "@" character; the text keeps its value either way.
            If Not txtbox_email.Text.Contains("@") Then
                MsgBox("Verificare l'email")
            End If
        End If
    End Sub


    Private Sub txtbox_Nato_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtbox_Nato.Validated
        On Error Resume Next
        ' This runs every time the birthplace box is validated, even when it is empty, and passes
        ' the province box's current text to the lookup.
        Archivi.Elementi.Comune.GetCAPeProvincia_SqlCE(txtbox_Nato.Text, "", txtbox_NatoPROV.Text)
    End Sub
#End Region

#Region "key_down"
    Private Sub txtboxCognome_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtboxCognome.KeyDown
        On Error Resume Next
        ' Pressing Enter moves to the tax code only when that field is shown; otherwise the
        ' keypress does nothing here.
        If e.KeyCode = Keys.Enter Then
            If txtbox_CF.Visible = True Then
                txtbox_CF.Focus()
            End If

        End If
    End Sub
#End Region

#Region "validated"
    Private Sub txtboxCognome_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtboxCognome.Validated
        On Error Resume Next
        ' Only text that exactly matches a suggestion key triggers a fill. Free text returns here
        ' and leaves every field as it was.
        If Not DictPersona.ContainsKey(txtboxCognome.Text) Then
            Exit Sub
        End If

        Dim persona As Archivi.Elementi.clAnagrafica = New Archivi.Elementi.clAnagrafica
        ' The person is built from the row cached when the suggestions were loaded, not read again
        ' from the database. Unlike the button path, this path clears nothing first; it only
        ' overwrites the visible fields.
        persona.RecuperaDatiFromRow(DictPersona(txtboxCognome.Text), Nothing, True)


        If txtbox_CF.Visible = True Then
            txtbox_CF.Text = persona.cf
        End If

        If txtbox_Nato.Visible = True Then
            txtbox_Nato.Text = persona.Comune_Nascita.Nome
        End If

        If txtbox_NatoPROV.Visible = True Then
            txtbox_NatoPROV.Text = persona.Comune_Nascita.Provincia
        End If

        If txtbox_data.Visible = True Then
            txtbox_data.Text = persona.data_nascita.ToShortDateString
        End If

        If txtbox_indirizzo.Visible = True Then
            txtbox_indirizzo.Text = persona.indirizzo_abitazione + ", " + persona.CivicoAbitazione + " " + persona.Comune_Abitazione.Nome
        End If

        If txtbox_Alboprof.Visible = True Then
            txtbox_Alboprof.Text = Archivi.ArchivioGenerale.DAAnagrafica.GetAlboProfessionale(Strumenti.Programma.Nome_db, persona.IDAlboProfessionale)
        End If

        If txtbox_AlboprofN.Visible = True Then
            txtbox_AlboprofN.Text = persona.Niscrizionealboprofessionale
        End If

        If txtbox_email.Visible = True Then
            txtbox_email.Text = persona.email
        End If

        If txtbox_cell.Visible = True Then
            txtbox_cell.Text = persona.cell_studio
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Builds the suggestion text shown for a row and used as the DictPersona key. A row with
    ''' company name "Alfa Srl", title "Dott.", first name "Anna" and surname "Neri" gives "Alfa Srl
    ''' (Dott. Anna Neri)"; without a company name it gives "Dott. Anna Neri".
    ''' </summary>
    Private Function DatarowToString(ByVal row As DataRow) As String
        On Error Resume Next

        If row("RagioneSociale").ToString <> "" Then
            ' The title is added only when the column is not null and its ID is in DictTitolo;
            ' otherwise it is left out, giving "Alfa Srl (Anna Neri)".
            If Not row.IsNull("Titolo") AndAlso DictTitolo.ContainsKey(row("Titolo")) Then
                DatarowToString = row("RagioneSociale").ToString + " (" + DictTitolo(row("Titolo")) + " " + row("Nome").ToString + " " + row("Cognome").ToString + ")"
            Else
                DatarowToString = row("RagioneSociale").ToString + " (" + row("Nome").ToString + " " + row("Cognome").ToString + ")"
            End If
        Else
            If Not row.IsNull("Titolo") AndAlso DictTitolo.ContainsKey(row("Titolo")) Then
                DatarowToString = DictTitolo(row("Titolo")) + " " + row("Nome").ToString + " " + row("Cognome").ToString
            Else
                ' A null name column turns into an empty string here, so a row with only a surname
                ' gives " Neri" with a leading space.
                DatarowToString = row("Nome").ToString + " " + row("Cognome").ToString
            End If
        End If
    End Function

End Class
