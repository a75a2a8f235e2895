' Shows a searchable tree of people and company records, with a detail strip, toolbar actions and
' a cloud tab. A search goes from RicercaNodi to MostraAnagrafiche, which reads rows from
' DAAnagrafica and builds one node per row, nesting it under a path node when the row has a
' Percorso value. A record node keeps the record ID in Name and a TagNodo value in Tag. Nodes
' whose Tag reads "Percorso" count as paths, not records, in GetIDElementoNodo,
' GetDataRowElementoNodo and OnAfterNodeSelect. The toolbar actions work on the selected ID, cloud
' features need SetCloudControl to have stored a ctrCloud first, and ReadVCard turns a .vcf file
' into a new database record.
Imports DevComponents.AdvTree
Imports RensaTra.SearchAndEdit
Imports RensaTra.HelperUserControl
Imports RensaTra.HelperImmagini
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.Elementi

Public Class UcRicercaAnagrafica : Inherits SearchControlTree
#Region "Variables"
    ''' <summary>
    ''' Database name, read once in the constructor and passed to every DAAnagrafica call this
    ''' instance makes; it stays Nothing when the control is built in design mode. ReadVCard and
    ''' GetRicercaLookup read Programma.Nome_db directly instead.
    ''' </summary>
    Private nomeDb As String
    ''' <summary>
    ''' Filter toggle created in AggiungiBottoniRicerca; MostraAnagrafiche passes its Checked state
    ''' to the search query, so that method must have run before any search.
    ''' </summary>
    Private WithEvents btnObsoleti As DevComponents.DotNetBar.ButtonItem
#End Region

#Region "Constructor and Initialize"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The fonts are set before the design-mode exit, so the node styles are set up in the
        ' designer as well.
        pStileNodo.Font = Strumenti.Programma.fontNuovo
        pStileNodo2.Font = Strumenti.Programma.fontNuovo

        ' In the designer, stop here so that no database name is read and no data is loaded.
        If Me.DesignMode Then Exit Sub

        nomeDb = Strumenti.Programma.Nome_db
        Me.PreferitiVisible = False
        Me.OrdinaVisible = False
        Me.DettaglioVisible = True
        Me.AbilitaContextMenu = True
        Me.PanelBottom.Visible = False

        ' Passing Nothing empties the labels and picture and hides the bottom panel, so the
        ' control starts with no detail shown.
        RiempiDatiAnagrafica(Nothing)
    End Sub
#End Region

    ''' <summary>
    ''' Starts from the base class dictionary and adds this control's buttons, where True shows a
    ''' button and False hides it. Dictionary.Add throws on a duplicate key, so none of these keys
    ''' may already be in the base dictionary.
    ''' </summary>
    Public Overrides Function GetVisibilitaBottoni() As System.Collections.Generic.Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        Dim FirstDict As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni

        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Cloud, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Qr, False)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Chiama, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.InviaMail, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Galleria, False)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.segnaSistemazione, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Nuovo, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Modifica, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Elimina, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.Stampa, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.pdf, True)
        FirstDict.Add(UcSearchAndEdit.BottoniToolbar.azioni_in_sequenza, False)

        Return FirstDict
    End Function

    ''' <summary>
    ''' AutoCheckOnClick makes each click flip Checked, and the next search reads that value. The
    ''' button is added hidden, so its Checked value stays False unless it is set from outside.
    ''' </summary>
    Protected Overrides Sub AggiungiBottoniRicerca(ByRef barItems As DevComponents.DotNetBar.SubItemsCollection)
        btnObsoleti = New DevComponents.DotNetBar.ButtonItem("btnObsoleti", "Obsoleti")
        HelperDevComponent.SetToolTip(btnObsoleti, My.Resources.Mostra_nella_ricerca_anche_le_)
        btnObsoleti.AutoCheckOnClick = True
        btnObsoleti.Image = My.Resources.funnel
        btnObsoleti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        btnObsoleti.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnObsoleti.Visible = False
        barItems.Add(btnObsoleti)
    End Sub

    ''' <summary>
    ''' Column order matters: MostraAnagrafiche adds cells in this same order, and
    ''' RiempiDatiAnagrafica reads Cells(1) to Cells(4) by index as address, city, phone and email.
    ''' </summary>
    Protected Overrides Sub InitColonneAlbero(ByRef Colonne As ColumnHeaderCollection)
        Dim Colonna As ColumnHeader

        Colonna = New ColumnHeader
        Colonna.Text = "Nome"
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "Indirizzo"
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "Città"
        Colonna.Width.Absolute = 140
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "Tel."
        Colonna.Width.Absolute = 100
        Colonne.Add(Colonna)

        Colonna = New ColumnHeader
        Colonna.Text = "Email"
        Colonna.Width.Absolute = 100
        Colonne.Add(Colonna)

        ' The three fixed columns take 140+100+100 = 340 px, and 35 px plus the scrollbar width
        ' are also reserved; the rest is split evenly between Nome and Indirizzo. For example, a
        ' 900 px tree with a 17 px scrollbar gives (900-17-340-35)/2 = 254 px each.
        Colonne(0).Width.Absolute = CInt((Colonne(0).AdvTree.Width - SystemInformation.VerticalScrollBarWidth - 340 - 35) / 2)
        Colonne(1).Width.Absolute = Colonne(0).Width.Absolute
    End Sub


#Region "Funzionamento controllo"
    ''' <summary>
    ''' The ID comes from Name, which MostraAnagrafiche sets to IDAnagrafica, and is converted
    ''' implicitly to Integer. A path node or no node gives -1, the value every toolbar action
    ''' checks before it does anything.
    ''' </summary>
    Protected Overrides Function GetIDElementoNodo(ByVal nodo As DevComponents.AdvTree.Node) As Integer
        If Nodo IsNot Nothing Then
            If Nodo.Tag.ToString <> "Percorso" Then
                Return Nodo.Name
            Else
                Return -1
            End If
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Reloads the full row from the database by ID instead of using the node cells, so Chiama and
    ''' InviaMail can read columns the tree does not show.
    ''' </summary>
    Protected Overrides Function GetDataRowElementoNodo(ByVal nodo As DevComponents.AdvTree.Node) As DataRow
        If Nodo IsNot Nothing Then
            If Nodo.Tag.ToString <> "Percorso" Then
                Return DAAnagrafica.GetAnagrafica(nomeDb, Nodo.Name)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Empty text lists every record, disables the record buttons and clears the detail. Search
    ''' text lists only matches, expands the tree and selects the first leaf, enabling the buttons
    ''' only when something was found. The favourites and order arguments are ignored here.
    ''' </summary>
    Protected Overrides Sub RicercaNodi(ByRef nodesCollection As NodeCollection, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)
        If String.IsNullOrEmpty(campoRicerca) Then
            MostraAnagrafiche(nodesCollection)
            AbilitaBottoni(False)
            RiempiDatiAnagrafica(Nothing)
        Else
            MostraAnagrafiche(nodesCollection, campoRicerca)
            If nodesCollection.Count > 0 Then
                Me.TreeRicerca.ExpandAll()
                ' GetPrimoNodoVisibile follows first children down, so with path nodes the
                ' selection lands on the first record under the first path.
                Me.TreeRicerca.SelectedNode = GetPrimoNodoVisibile(nodesCollection)
                AbilitaBottoni(True)
            Else
                AbilitaBottoni(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A path node has no record behind it, so selecting one disables the record buttons and clears
    ''' the detail strip.
    ''' </summary>
    Protected Overrides Sub OnAfterNodeSelect(ByVal nodo As Node)
        If Nodo Is Nothing Then Exit Sub

        If Nodo.Tag.ToString <> "Percorso" Then
            AbilitaBottoni(True)
            RiempiDatiAnagrafica(Nodo)
        Else
            AbilitaBottoni(False)
            RiempiDatiAnagrafica(Nothing)
        End If
    End Sub

    Public Overrides Sub Elimina()
        If GetIDElementoSelezionato() = -1 Then Exit Sub

        ' The cursor is reset in Finally, so the wait cursor goes away even when Delete throws;
        ' the error is only logged.
        Cursor.Current = Cursors.WaitCursor

        Try
            DAAnagrafica.Delete(nomeDb, GetIDElementoSelezionato)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Overrides Sub Chiama()
        If GetIDElementoSelezionato() = -1 Then Exit Sub

        Try
            Dim dr As DataRow = GetDataRowElementoSelezionato()
            If dr Is Nothing Then Exit Sub

            ' A null or empty value shows a notice instead of starting a call. DataRow column
            ' lookup ignores case, so "skype" and "Skype" refer to the same column.
            If dr.IsNull("skype") OrElse String.IsNullOrEmpty(dr.Item("skype").ToString) Then 'attenzione che il campo non è proprio skype
                MsgBox(My.Resources.Nessun_indirizzo_Skype_da_chia, vbInformation, My.Resources.Attenzione)
            Else
                Skype.ChiamaContatto(dr.Item("Skype").ToString)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Public Overrides Sub InviaMail()
        If GetIDElementoSelezionato() = -1 Then Exit Sub

        Try
            Dim dr As DataRow = GetDataRowElementoSelezionato()
            If dr Is Nothing Then Exit Sub

            ' The value must be present and contain "@" before it is handed to Process.Start as a
            ' mailto URI, which opens the default mail handler.
            If dr.IsNull("email") OrElse String.IsNullOrEmpty(dr.Item("email").ToString) OrElse Not dr.Item("email").ToString.Contains("@") Then
                MsgBox(My.Resources.Indirizzo_email_non_presente_o, vbInformation, My.Resources.Attenzione)
            Else
                Process.Start("mailto: " & dr.Item("email").ToString)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Public Overrides Sub Stampa()
        If GetIDElementoSelezionato() = -1 Then Exit Sub

        ' AnagraficaPerStampa builds the document for the selected ID into NomeFileFinale. If the
        ' file exists, it opens with the system's associated program or, when UsaWpSistema_WORD
        ' returns False, in the modal word processor form; a missing file shows a warning.
        Dim ad As New AnagraficaPerStampa(GetIDElementoSelezionato()) 'questo lo usiamo solo per stampare
        Try
            ad.Stampa()
            If IO.File.Exists(ad.NomeFileFinale) Then
                If UsaWpSistema_WORD() Then
                    Process.Start(ad.NomeFileFinale)
                Else
                    Using f As New Bralerex.WordProcessor.frmMain
                        f.Nome = ad.NomeFileFinale
                        f.ShowDialog()
                    End Using
                End If
            Else
                MsgBox(My.Resources.Non_sono_riuscito_a_stampare_l, vbExclamation + vbOKOnly, My.Resources.Attenzione)
            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ad = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Set by SetCloudControl and declared WithEvents so that CtrCloud_DownloadElemento receives
    ''' its downloads; while it is Nothing, every cloud method returns early.
    ''' </summary>
    Private WithEvents CtrCloud As ctrCloud = Nothing
    ''' <summary>
    ''' Only a ctrCloud is accepted; any other control is ignored and the previous reference is
    ''' kept. The "ANAGRAFICA" filter matches the type string used by Condividi and the download
    ''' handler.
    ''' </summary>
    Public Overrides Sub SetCloudControl(ByRef cloud As UserControl)
        If cloud Is Nothing Then Exit Sub
        If TypeOf cloud Is ctrCloud Then
            CtrCloud = CType(cloud, ctrCloud)
            CtrCloud.Filtro = "ANAGRAFICA"
        End If
    End Sub

    ''' <summary>
    ''' Values stored in node Tag. MostraAnagrafiche sets Studio after Persona or Impresa, so it
    ''' takes precedence, and RiempiDatiAnagrafica compares Tag with these values to pick the
    ''' background image.
    ''' </summary>
    Private Enum TagNodo
        Studio
        Persona
        Impresa
    End Enum

    Public Overrides Sub TabCloudSelected()
        If CtrCloud Is Nothing Then Exit Sub
        ' Pending window messages are processed before the cloud call, so the tab switch is
        ' handled first. A connected control is refreshed; otherwise a login is run.
        Application.DoEvents()
        If Not CtrCloud.Connesso Then
            CtrCloud.EseguiLogIN(True)
        Else
            CtrCloud.Aggiorna(True)
        End If
    End Sub

    Public Overrides Sub Condividi()
        If CtrCloud Is Nothing Then Exit Sub

        If GetIDElementoSelezionato() = -1 Then Exit Sub

        ' When not connected, one login attempt is made if login is possible. If it still fails,
        ' or login is not possible, the user is told, the cloud tab is requested and sharing
        ' stops.
        If Not CtrCloud.Connesso Then
            If CtrCloud.canLogIn Then
                CtrCloud.EseguiLogIN(True)
                If Not CtrCloud.Connesso Then
                    MsgBox(My.Resources.Non_riesco_a_connettermi_al_se, vbOKOnly + vbInformation, My.Resources.Attenzione)
                    Me.RaiseRichiestaShowCloud()
                    Exit Sub
                End If
            Else
                MsgBox(My.Resources.Prima_di_condividere_devi_effe, vbOKOnly + vbInformation, My.Resources.Attenzione)
                Me.RaiseRichiestaShowCloud()
                Exit Sub
            End If
        End If

        ' The record is serialised to a fixed temp file name, which is deleted first so that old
        ' content is never read back.
        Dim NomeFileTemp As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, "upload_elemento.xml")
        If IO.File.Exists(NomeFileTemp) Then IO.File.Delete(NomeFileTemp)

        Dim item As New clAnagrafica
        ' The record is loaded fresh from the database by the selected ID, not built from the tree
        ' cells.
        item.RetrieveFromDbSqlce(Me.GetIDElementoSelezionato, False)

        Dim DataModifica As Date = item.DataModifica

        ' The XML writer is closed inside the Using block, so the text is flushed to the file
        ' before ReadAllText reads it.
        Using sw As New IO.StreamWriter(NomeFileTemp)
            Dim writer As New Xml.XmlTextWriter(sw)
            item.WriteXml(writer)
            writer.Close()
        End Using

        Dim NomeElemento As String = item.Nome & " " & item.Cognome
        Dim XmlElemento As String = IO.File.ReadAllText(NomeFileTemp)
        Dim Categoria As String = "Anagrafiche"
        ' Tags are comma-joined fields, and empty fields leave empty entries; for example, with
        ' only citta_studio set to X the string is ",X,,,".
        Dim Tags As String = item.citta_abitazione & "," & item.citta_studio & "," & item.indirizzo_abitazione & "," & item.indirizzo_studio & "," & item.titolo

        ' Uploaded with display name, GUID, XML, type "ANAGRAFICA", category "Anagrafiche",
        ' modification date and tags.
        CtrCloud.Upload(NomeElemento, item.GUID, XmlElemento, "ANAGRAFICA", "", Categoria, DataModifica, Tags, "")

    End Sub

    Public Overrides Sub Importa()
        ImportaDaVCard()
    End Sub

    Private Sub ImportaDaVCard()
        ' On Error Resume Next means any failure in the dialog or the import is skipped without a
        ' message.
        On Error Resume Next
        Using ofd As New OpenFileDialog
            ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            ofd.Title = My.Resources.Importa_un_contatto
            ofd.Filter = My.Resources.Contatto_VCard_vcf_vcf
            ofd.CheckFileExists = True
            ofd.CheckPathExists = True
            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ReadVCard(ofd.FileName)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads lines until END or the end of the file, splits each at ":" and picks the field by the
    ''' first part. Under On Error Resume Next, a line that lacks an expected part (for example
    ''' "N:A" with no ";", so temp(1) is out of range) just skips that statement. Only the first
    ''' contact in a file is read, because END ends the loop.
    ''' </summary>
    Private Sub ReadVCard(ByVal nomeFileVCF As String)
        On Error Resume Next
        '    BEGIN:VCARD
        '    VERSION:2.1
        '    FN:Mario Rossi   (nome e cognome completi)
        '    N:Rossi;Mario ; ; ;   (toglie prima i separatori il cognome e poi il nome)
        '    TITLE:Titolo di lavoro  (se presente)

        '    TEL;WORK;VOICE:030-1234567   (se lo usa) - ci vogliono 1 riga per ogni numeri es.
        '    TEL;CELL;VOICE:049-1234567

        '    ADR;WORK:;;Via Lavoro n. 2;Vicenza;;36100;Italia   (se lo usa)

        '    EMAIL;PREF;INTERNET:...  (se lo usa)
        '    URL:... (se lo usa)
        '    END:VCARD

        Dim Cognome As String = "" 'nella VCard cognome e nome stanno sulla stessa riga N
        Dim Nome As String = ""
        Dim Titolo As String = ""
        Dim Sito As String = ""
        Dim email As String = ""
        Dim TelefonoBusiness As String = ""
        Dim TelefonoCellularBusiness As String = ""
        Dim IndirizzoAbitazione As String = ""
        Dim IndirizzoStudio As String = ""
        Dim CittaStudio As String = ""
        Dim CittaAbitazione As String = ""
        Dim ProvinciaStudio As String = ""
        Dim ProvinciaAbitazione As String = ""
        Dim CapStudio As String = ""
        Dim CapAbitazione As String = ""
        Dim ImmagineBytes As Byte() = Nothing

        Dim sr As New IO.StreamReader(nomeFileVCF)
        Dim line As String
        Dim splitLine As String()
        Dim temp As String()

        Dim BeginVcard As Boolean = False
        Dim var As String = ""

        While sr.Peek <> -1
            line = sr.ReadLine
            ' Resume Next would otherwise keep looping after a failed read, so a read error ends
            ' the loop here.
            If Err.Number <> 0 Then
                Exit While
            End If

            splitLine = Split(line, ":")
            ' Keys with parameters, such as "TEL;CELL;VOICE", match no exact case and fall to the
            ' prefix checks in Case Else.
            Select Case splitLine(0).ToUpper
                Case "BEGIN" 'inizia il contatto 'vedi https://www.textify.it/vcard-vcf-cosa-sono-come-creare/
                    BeginVcard = True
                Case "VERSION" '2.1
                ' N holds the surname first, then the given name: "N:A;B;;;" gives Cognome A and
                ' Nome B.
                Case "N"
                    temp = Split(splitLine(1), ";")
                    Cognome = temp(0)
                    Nome = temp(1)
                Case "FN"
                    ' FN is kept only to name the photo file.
                    var = splitLine(1) 'nome in formato testo
                Case "ORG" 'Organizzazione
                    temp = Split(splitLine(1), ";")
                    ' The organisation fills Cognome only if no surname is set yet; an N line that
                    ' comes later overwrites it.
                    If String.IsNullOrEmpty(Cognome) Then Cognome = temp(0)
                Case "TITLE"
                    Titolo = splitLine(1)
                Case "URL"
                    Sito = line.Substring(line.IndexOf(":") + 1)
                Case "END" 'fine del contatto
                    Exit While
                Case Else
                    ' Later lines overwrite earlier ones, so the last email, last mobile and last
                    ' other phone win. Any TEL without CELL counts as the business phone.
                    If splitLine(0).ToUpper.StartsWith("EMAIL") Then
                        email = splitLine(1)
                    ElseIf splitLine(0).ToUpper.StartsWith("TEL") Then
                        If splitLine(0).ToUpper.Contains("CELL") Then
                            TelefonoCellularBusiness = splitLine(1)
                        Else
                            TelefonoBusiness = splitLine(1)
                        End If
                    ElseIf splitLine(0).ToUpper.StartsWith("ADR") Or splitLine(0).ToUpper.StartsWith("ITEM1.ADR") Then
                        temp = Split(splitLine(1), ";")
                        IndirizzoAbitazione = temp(2) 'se lo lascio vuoto me lo prende sempre come lavoro
                        IndirizzoStudio = temp(2)
                        CittaStudio = temp(3)
                        CittaAbitazione = temp(3)
                        ProvinciaAbitazione = temp(4)
                        ProvinciaStudio = temp(4)
                        CapStudio = temp(5)
                        CapAbitazione = temp(5)

                    ElseIf splitLine(0).ToUpper.StartsWith("ITEM2.ADR") Then
                        temp = Split(splitLine(1), ";")
                        IndirizzoStudio = temp(2)
                        CittaStudio = temp(3)
                        ProvinciaStudio = temp(4)
                        CapStudio = temp(5)

                    ElseIf splitLine(0).ToUpper.StartsWith("PHOTO") Then
                        ' The base64 text starts after the colon and continues on the following
                        ' lines up to a blank line or one starting with END. That END line is read
                        ' here, so the outer loop then runs on to the end of the file.
                        Dim string_b64 As String = splitLine(1)
                        Dim temp_row As String
                        While sr.Peek <> -1
                            temp_row = ""
                            temp_row = sr.ReadLine
                            If temp_row = "" Or temp_row.StartsWith("END") Then Exit While
                            string_b64 += temp_row
                        End While
                        ' The photo is saved in the Pictures folder as FN plus ".jpg", and
                        ' GetFileName drops any directory part. It is decoded, resampled and read
                        ' back as bytes; if no file results, ImmagineBytes stays Nothing.
                        Dim FilePath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, IO.Path.GetFileName(var & ".jpg"))
                        Immagini.DecodeImage(string_b64, FilePath)
                        Immagini.RicampionamentoImmagine(FilePath, 120)
                        If IO.File.Exists(FilePath) Then
                            ImmagineBytes = HelperImmagini.ToByte(FilePath)
                        End If
                    End If

            End Select
        End While

        sr.Close()
        sr.Dispose()
        sr = Nothing

        ' Nothing is saved unless a BEGIN line was seen.
        If BeginVcard Then
            Dim C As New clAnagrafica
            C.Nome = Nome
            C.Cognome = Cognome
            C.titolo = Titolo
            If Not String.IsNullOrEmpty(Titolo) Then
                ' The title is linked to an existing honorific ID, or a new one is inserted when
                ' EsisteAppellativo returns -1.
                Dim ID As Integer = DAAnagrafica.EsisteAppellativo(Strumenti.Programma.Nome_db, Titolo)
                If ID = -1 Then ID = DAAnagrafica.InsertNewAppellativo(Strumenti.Programma.Nome_db, Titolo, "")
                C.IDtitolo = ID
            End If
            C.indirizzo_abitazione = IndirizzoAbitazione
            C.citta_abitazione = CittaAbitazione
            C.cap_abitazione = CapAbitazione
            C.prov_abitazione = ProvinciaAbitazione
            ' The same two phones go to both the home and the studio fields.
            C.tel_abitazione = TelefonoBusiness
            C.cell_abitazione = TelefonoCellularBusiness
            ' The town is looked up by name, and only a match with ID > 0 is linked; otherwise
            ' only the free-text city is kept.
            If Not String.IsNullOrEmpty(CittaAbitazione) Then
                Dim Abitazione As New ComuneSlim
                Abitazione.RetrieveFromDbSqlCE(CittaAbitazione, Strumenti.Programma.Nome_db)
                If Abitazione.ID > 0 Then C.Comune_Abitazione = Abitazione
            End If

            C.indirizzo_studio = IndirizzoStudio
            C.citta_studio = CittaStudio
            C.cap_studio = CapStudio
            C.prov_studio = ProvinciaStudio
            C.tel_studio = TelefonoBusiness
            C.cell_studio = TelefonoCellularBusiness
            If Not String.IsNullOrEmpty(CittaStudio) Then
                Dim Studio As New ComuneSlim
                Studio.RetrieveFromDbSqlCE(CittaStudio, Strumenti.Programma.Nome_db)
                If Studio.ID > 0 Then C.Comune_Studio = Studio
            End If
            C.email = email
            C.Sito = Sito
            C.Immagine = ImmagineBytes
            C.RicavatoDa = Strumenti.Programma.RicavatoDaUtente

            ' Imported contacts are not marked as studio data, so they show as Persona in the
            ' tree.
            C.DatiStudio = False
            C.WriteOnDBSqlce(Strumenti.Programma.Nome_db, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Shared cache for all instances. forza defaults to True, so each call reloads from the
    ''' database unless the caller passes False.
    ''' </summary>
    Private Shared DTLookup As DataTable
    Public Shared Function GetRicercaLookup(Optional ByVal forza As Boolean = True) As DataTable
        If DTLookup Is Nothing OrElse forza Then
            DTLookup = DAAnagrafica.GetAnagraficheLookup(Strumenti.Programma.Nome_db, False)
        End If

        If DTLookup Is Nothing Then Return New DataTable

        Try
            Dim Espressione As String
            ' Computed column: company rows show RagioneSociale, others show Cognome,
            ' Abbreviazione and Nome. For example, A, B, C gives "A B C", and an Abbreviazione
            ' equal to 'null' leaves a single space.
            Espressione = "IIF([Impresa] = True, [RagioneSociale], [Cognome] + IIf([Abbreviazione] = 'null', ' ', ' ' + [Abbreviazione] + ' ') + [Nome])"
            ' The cached table can be reused, so each computed column is added only if absent;
            ' adding the same name again would throw.
            If Not DTLookup.Columns.Contains("Anagrafica") Then DTLookup.Columns.Add(New DataColumn("Anagrafica", Type.GetType("System.String"), Espressione))

            Espressione = "IIF([citta_abitazione] = 'null', '(comune non specificato)', [citta_abitazione] + ' (abitazione)')"
            ' Built from the inside out: studio city with " (studio)" first, else home city with "
            ' (abitazione)", else a placeholder.
            Espressione = "IIF([citta_studio] = 'null', " & Espressione & ", [citta_studio] + ' (studio)')"
            If Not DTLookup.Columns.Contains("Citta") Then DTLookup.Columns.Add(New DataColumn("Citta", Type.GetType("System.String"), Espressione))

            Espressione = "IIF([citta_abitazione] = 'null', '(indirizzo non specificato)', IIF([indirizzo_abitazione] = 'null', '(indirizzo non specificato)', [indirizzo_abitazione]))"
            ' The side is chosen by which city is present, as for Citta, and then that side's
            ' address or a placeholder is shown.
            Espressione = "IIF([citta_studio] = 'null', " & Espressione & ", IIF([indirizzo_studio] = 'null', '(indirizzo non specificato)', [indirizzo_studio]))"
            If Not DTLookup.Columns.Contains("Indirizzo") Then DTLookup.Columns.Add(New DataColumn("Indirizzo", Type.GetType("System.String"), Espressione))

            ' ToTable returns a sorted copy and the cache keeps its own order; on an error the
            ' unsorted cache is returned instead.
            DTLookup.DefaultView.Sort = "Anagrafica"
            Return DTLookup.DefaultView.ToTable()
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return DTLookup
        End Try
    End Function

    Public Overrides Function RicercaLookup(Optional forza As Boolean = True) As DataTable
        Return GetRicercaLookup(forza)
    End Function


    ''' <summary>
    ''' Raises an enable or disable request for each record button. Nuovo, Elimina, Stampa and
    ''' segnaSistemazione are not included, but Galleria and azioni_in_sequenza are.
    ''' </summary>
    Private Sub AbilitaBottoni(ByVal enable As Boolean)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Cloud, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Chiama, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.InviaMail, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Galleria, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Modifica, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.pdf, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.azioni_in_sequenza, enable)
    End Sub

    ''' <summary>
    ''' Recursively follows the first child until it reaches a node without children; callers use it
    ''' only when the collection is not empty.
    ''' </summary>
    Private Function GetPrimoNodoVisibile(ByRef nodesCollection As NodeCollection) As Node
        On Error Resume Next
        Dim nFinale As Node

        Dim n As Node = nodesCollection.Item(0)
        If n.Nodes.Count > 0 Then
            nFinale = GetPrimoNodoVisibile(n.Nodes)
        Else
            Return n
        End If

        Return nFinale
    End Function
#End Region


    ''' <summary>
    ''' pStileNodo is shared by every record node and pStileNodo2 by every path node, so a change to
    ''' either style reaches all nodes that use it.
    ''' </summary>
    Dim pStileNodo As New DevComponents.DotNetBar.ElementStyle
    Dim pStileNodo2 As New DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' Detail values come from the node cells by index: 1 address, 2 city, 3 phone, 4 email. Each
    ''' label is visible only when its text is not empty.
    ''' </summary>
    Private Sub RiempiDatiAnagrafica(ByVal nodo As Node)
        On Error Resume Next

        If Nodo Is Nothing Then
            PanelBottom.BackgroundImage = Nothing
            Label1.Text = ""
            Label2.Text = ""
            Label3.Text = ""
            LinkLabel1.Text = ""
            LinkLabel2.Text = ""
            PictureBox1.Image = Nothing

            PanelBottom.Visible = False
        Else
            ' Tag is compared with TagNodo to choose the background image; Studio is checked
            ' first.
            If Nodo.Tag = TagNodo.Studio Then
                PanelBottom.BackgroundImage = My.Resources.dati_studio_60
            ElseIf Nodo.Tag = TagNodo.Impresa Then
                PanelBottom.BackgroundImage = My.Resources.azienda_60
            Else
                PanelBottom.BackgroundImage = My.Resources.persone_60
            End If

            Label1.Text = Nodo.Text
            ' The city is placed before the address when present: city "X (MI)" and address "Y
            ' (studio)" give "X (MI), Y (studio)".
            Label2.Text = IIf(String.IsNullOrEmpty(Nodo.Cells(2).Text), "", Nodo.Cells(2).Text & ", ") & Nodo.Cells(1).Text
            ' The "Tel: " prefix means this label is never empty for a record node.
            Label3.Text = String.Format("Tel: {0}", Nodo.Cells(3).Text)
            LinkLabel1.Text = Nodo.Cells(4).Text
            PictureBox1.Image = DAAnagrafica.GetImmagineAnagrafica(nomeDb, Nodo.Name)

            PanelBottom.Visible = False
        End If

        SplitContainer.Panel2Collapsed = True

        Label1.Visible = (Label1.Text <> "")
        Label2.Visible = (Label2.Text <> "")
        Label3.Visible = (Label3.Text <> "")
        LinkLabel1.Visible = (LinkLabel1.Text <> "")
        LinkLabel2.Visible = (LinkLabel2.Text <> "")
        PictureBox1.Visible = (PictureBox1.Image IsNot Nothing)
    End Sub

    ''' <summary>
    ''' Hidden rows (Visibile = 0) are skipped unless isLogicalInterno is true. Each node gets the
    ''' ID in Name, company name or "Cognome Nome" as text, a TagNodo in Tag, and cells in column
    ''' order. Each row has its own Try, so a bad row is logged and skipped while the rest still
    ''' load.
    ''' </summary>
    Private Sub MostraAnagrafiche(ByRef nodesCollection As NodeCollection, Optional campoRicerca As String = "")
        Dim DT As DataTable = DAAnagrafica.GetAnagraficheRicerca(nomeDb, campoRicerca, btnObsoleti.Checked)
        Dim Dr As DataRow
        Dim NodoPrincipale As Node
        Dim Nodo As Node

        For Each Dr In DT.Rows
            Try
                If Not Strumenti.Programma.isLogicalInterno(False) AndAlso Dr.Item("Visibile") = 0 Then Continue For

                Nodo = New Node
                Nodo.Name = Dr.Item("IDAnagrafica")
                Nodo.Style = pStileNodo
                If CBool(Dr.Item("Impresa").ToString) Then
                    Nodo.Text = Dr.Item("RagioneSociale")
                    Nodo.Tag = TagNodo.Impresa
                    Nodo.Image = My.Resources.azienda_16
                Else
                    Nodo.Text = String.Format("{0} {1}", Dr.Item("Cognome"), Dr.Item("Nome"))
                    Nodo.Tag = TagNodo.Persona
                    Nodo.Image = My.Resources.persone_16
                End If
                If CBool(Dr.Item("DatiStudio").ToString) Then
                    Nodo.Tag = TagNodo.Studio
                    Nodo.Image = My.Resources.dati_studio_16
                End If
                Nodo.Image = My.Resources.generica_TV_2

                Dim st As String = ""
                Dim ct As String = ""
                ' The studio address is preferred; the home address is used only when the studio
                ' one is empty, and both empty give a placeholder with no city. For example, an
                ' empty studio, home "A", city "B" and code "C" give "A (abitazione)" and "B (C)".
                If (Dr.IsNull("indirizzo_studio") OrElse String.IsNullOrEmpty(Dr.Item("indirizzo_studio").ToString)) AndAlso (Dr.IsNull("indirizzo_abitazione") OrElse String.IsNullOrEmpty(Dr.Item("indirizzo_abitazione").ToString)) Then
                    st = "(indirizzo non specificato)"
                ElseIf (Dr.IsNull("indirizzo_studio") OrElse String.IsNullOrEmpty(Dr.Item("indirizzo_studio").ToString)) Then
                    st = String.Format("{0} (abitazione)", Dr.Item("indirizzo_abitazione").ToString)
                    If Not Dr.IsNull("citta_abitazione") Then ct = String.Format("{0} ({1})", Dr.Item("citta_abitazione").ToString, Dr.Item("sigla_abitazione").ToString)
                Else
                    st = String.Format("{0} (studio)", Dr.Item("indirizzo_studio").ToString)
                    If Not Dr.IsNull("citta_studio") Then ct = String.Format("{0} ({1})", Dr.Item("citta_studio").ToString, Dr.Item("sigla_studio").ToString)
                End If

                Nodo.Cells.Add(New Cell(st))
                Nodo.Cells.Add(New Cell(ct))

                ' Only the studio phone is shown; the home phone is not read here.
                If Dr.IsNull("tel_studio") Then
                    Nodo.Cells.Add(New Cell(""))
                Else
                    Nodo.Cells.Add(New Cell(Dr.Item("tel_studio").ToString))
                End If
                If Dr.IsNull("email") Then
                    Nodo.Cells.Add(New Cell(""))
                Else
                    Nodo.Cells.Add(New Cell(Dr.Item("email").ToString))
                End If

                ' Rows without a path go at the top level; others go under the node returned by
                ' GetNodoPercorso for that path.
                If Dr.IsNull("Percorso") OrElse String.IsNullOrEmpty(Dr.Item("Percorso").ToString) Then
                    nodesCollection.Add(Nodo)
                Else
                    'NODO PRINCIPALE
                    NodoPrincipale = HelperDevComponent.GetNodoPercorso(nodesCollection, Dr.Item("Percorso"), False, 0, 1)

                    NodoPrincipale.ImageIndex = -1
                    NodoPrincipale.ImageExpandedIndex = -1

                    NodoPrincipale.Nodes.Add(Nodo)

                    ' The path node icon follows the flags of the row being added, so the last row
                    ' added under a path decides its image.
                    If CBool(Dr.Item("Impresa").ToString) Then
                        NodoPrincipale.Image = My.Resources.azienda_16
                    Else
                        NodoPrincipale.Image = My.Resources.persone_16
                    End If
                    If CBool(Dr.Item("DatiStudio").ToString) Then NodoPrincipale.Image = My.Resources.dati_studio_16

                    NodoPrincipale.Style = pStileNodo2
                    ' PaddingTop is set on the shared pStileNodo2, so it applies to every path
                    ' node.
                    NodoPrincipale.Style.PaddingTop = 5

                    ' Each path node is expanded so its records are visible right after the
                    ' search.
                    If Not NodoPrincipale.Expanded Then NodoPrincipale.Expand()


                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        Next

        TreeRicerca.GridRowLines = False
        TreeRicerca.GridColumnLines = False

        ' The column header style is rebuilt after every fill.
        TreeRicerca.ColumnStyleNormal = New DevComponents.DotNetBar.ElementStyle
        TreeRicerca.ColumnStyleNormal.Font = Strumenti.Programma.fontNuovo
        TreeRicerca.ColumnStyleNormal.TextColor = Color.Gray
        TreeRicerca.ColumnStyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        TreeRicerca.ColumnStyleNormal.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        TreeRicerca.ColumnStyleNormal.BorderBottomColor = Color.FromArgb(200, 200, 200)
        TreeRicerca.ColumnStyleNormal.BorderBottomWidth = 1
    End Sub

    Public Sub settaRicerca(ByVal stringa As String)
        ' Only the search box text is set here.
        Me.TextBoxRicerca.Text = stringa
    End Sub

    Public Sub nascondiBordi()
        MyBase.nascondiBordi()
    End Sub

    Private Sub LinkLabel1_Click(sender As Object, e As EventArgs) Handles LinkLabel1.Click
        Try
            Dim dr As String = LinkLabel1.Text
            ' Uses the same "@" check as InviaMail, but reads the label text instead of the
            ' database row.
            If String.IsNullOrEmpty(dr) OrElse Not dr.Contains("@") Then
                MsgBox(My.Resources.Indirizzo_email_non_presente_o, vbInformation, My.Resources.Attenzione)
            Else
                Process.Start("mailto: " & dr)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub LinkLabel2_Click(sender As Object, e As EventArgs) Handles LinkLabel2.Click
        Try
            ' The text is passed to the shell as is; any failure, such as empty text, is logged.
            Process.Start(LinkLabel2.Text)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub btnObsoleti_Click(sender As Object, e As EventArgs) Handles btnObsoleti.Click
        ' Reload runs the search again, which now reads the new Checked state of the toggle.
        Me.Reload()
    End Sub


    Private Sub CtrCloud_DownloadElemento(elemento As Strumenti.it.logical.www4.ElementoCommunity) Handles CtrCloud.DownloadElemento
        ' Resume Next lets the cursor reset and the completion call run even if the import fails.
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' Only elements of type "ANAGRAFICA" are imported; other types are ignored, but completion
        ' is still signalled.
        If elemento.Tipo = "ANAGRAFICA" Then
            clAnagrafica.Cloud_DownloadElementoSqlCE(Me.nomeDb, elemento)
        End If

        Me.Cursor = Cursors.Arrow

        Me.CtrCloud.DownalodCompletato()
    End Sub
End Class
