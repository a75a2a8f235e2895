' A user control that edits the general data of the current project held in frmMAIN.ilProgetto:
' construction period, building and heating-system type, fuel, discomfort, location, client and
' designer details, project photos and a cover image. The constructor fills autocomplete sources
' and combo lists, New_Load copies project values into the controls, and Registra writes them
' back. btnAvanti and GoForward both save and then raise Avanti. Leaving a name box, or pressing
' Enter in it, looks the text up in dictionaries filled at start-up. On a match it replaces the
' whole Committente or Progettista with a record read from the database. Cover images are copied
' into ClGlobal.folderTemp, and only the file name is kept in the project.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Public Class ctrDatiGenerali
    Public Event Avanti(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Set True by any TextChanged in the handled text boxes and reset to False at the end of
    ''' New_Load and Registra; combo changes and the address and street-number boxes do not set it.
    ''' </summary>
    Public Modificato As Boolean
    '
    Private dizAnagraficheNome As Dictionary(Of String, Integer)
    Private dizAnagraficheCognome As Dictionary(Of String, Integer)

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' The autocomplete setup sits in a Try so a failure reading towns or contacts is only written
    ''' to Debug and RiempiCombo still runs afterwards.
    ''' </summary>
    Private Sub initForm()
        ' 
        ' Controlli autocomplete
        Try

            txtComune.AutoCompleteMode = Windows.Forms.AutoCompleteMode.SuggestAppend
            txtComune.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
            txtComune.AutoCompleteCustomSource = Comune.elencaComuniAutoComplete_SqlCE(False)
            '
            Dim AcsNome As AutoCompleteStringCollection = clAnagrafica.elencaAnagrafichePerAutocomplete(True, dizAnagraficheNome)
            Dim AcsCognome As AutoCompleteStringCollection = clAnagrafica.elencaAnagrafichePerAutocomplete(False, dizAnagraficheCognome)
            '
            txtCommittenteNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
            ' Suggest only shows a drop-down without appending text, so what reaches the LostFocus
            ' lookup is exactly what the user typed or picked.
            txtCommittenteNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
            txtCommittenteNome.AutoCompleteCustomSource = AcsNome
            '
            txtCommittenteCognome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
            txtCommittenteCognome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
            txtCommittenteCognome.AutoCompleteCustomSource = AcsCognome
            '
            txtProgettistaNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
            txtProgettistaNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
            txtProgettistaNome.AutoCompleteCustomSource = AcsNome
            '
            txtProgettistaCognome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
            txtProgettistaCognome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
            txtProgettistaCognome.AutoCompleteCustomSource = AcsCognome
            '
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
        RiempiCombo()
    End Sub

    ''' <summary>
    ''' The item order in every list is significant: cmbPeriodo indices are matched by New_Load and
    ''' Registra, and the tipologia, system and fuel indices are stored as-is in the project.
    ''' </summary>
    Private Sub RiempiCombo()
        On Error Resume Next
        '
        cmbPeriodo.Items.Clear()
        ' Eight bands, indices 0 to 7, that the Select Case blocks in New_Load and Registra map to
        ' and from years.
        cmbPeriodo.Items.Add("Fino al 1900")
        cmbPeriodo.Items.Add("1901-1920")
        cmbPeriodo.Items.Add("1921-1945")
        cmbPeriodo.Items.Add("1946-1960")
        cmbPeriodo.Items.Add("1961-1975")
        cmbPeriodo.Items.Add("1976-1990")
        cmbPeriodo.Items.Add("1991-2005")
        cmbPeriodo.Items.Add("Dopo il 2005")
        '
        cmbTitolo.Items.Add("")
        cmbTitolo.Items.Add("Arch.")
        cmbTitolo.Items.Add("Avv.")
        cmbTitolo.Items.Add("Cav.")
        cmbTitolo.Items.Add("Chiar.mo")
        cmbTitolo.Items.Add("Comm.")
        cmbTitolo.Items.Add("Dott.")
        cmbTitolo.Items.Add("Egr.")
        cmbTitolo.Items.Add("Geom.")
        cmbTitolo.Items.Add("Ing.")
        cmbTitolo.Items.Add("On.")
        cmbTitolo.Items.Add("Per.")
        cmbTitolo.Items.Add("Prof.")
        cmbTitolo.Items.Add("Prof.ssa")
        cmbTitolo.Items.Add("Rag.")
        cmbTitolo.Items.Add("Sig.ra")
        cmbTitolo.Items.Add("Sig.")
        cmbTitolo.Items.Add("Sig.na")
        cmbTitolo.Items.Add("Spett.")
        cmbTitolo.Items.Add("")
        '
        cmbTipologia.Items.Clear()
        cmbTipologia.Items.Add("Appartamento - Impianto autonomo")
        cmbTipologia.Items.Add("Villetta")
        cmbTipologia.Items.Add("Singola unità residenziale")
        '
        cmbTipologia.SelectedIndex = 0
        cmbTipoImpianto.Items.Clear()

        ' The position of each entry is the tipologiaImpianto value saved by Registra.
        cmbTipoImpianto.Items.Add("Distribuzione verticale a colonne montanti") 'tradievlarix con zonizzazione
        cmbTipoImpianto.Items.Add("Distribuzione orizzontale monotubo")
        cmbTipoImpianto.Items.Add("Distribuzione orizzontale bitubo")
        cmbTipoImpianto.Items.Add("Distribuzione orizzontale a collettore")
        '
        cmbTipoImpianto.SelectedIndex = 0
        cmbCombustibile.SelectedIndex = 0
        '
    End Sub
    ''' <summary>
    ''' Copies the project into the controls; under On Error Resume Next a stored index out of a
    ''' combo's range just leaves that combo as it was. Modificato is reset last because the Text
    ''' assignments raise TextChanged and set it True.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        '
        Select Case True
            ' Val turns the stored year into a number; for example "1950" gives 1950, which falls
            ' in the fourth case and selects index 3 "1946-1960", while an empty or non-numeric
            ' value gives 0 and selects index 0.
            Case Val(frmMAIN.ilProgetto.annoCostruzione) <= 1900
                cmbPeriodo.SelectedIndex = 0
            Case Val(frmMAIN.ilProgetto.annoCostruzione) > 1900 AndAlso Val(frmMAIN.ilProgetto.annoCostruzione) <= 1920
                cmbPeriodo.SelectedIndex = 1
            Case Val(frmMAIN.ilProgetto.annoCostruzione) > 1920 AndAlso Val(frmMAIN.ilProgetto.annoCostruzione) <= 1945
                cmbPeriodo.SelectedIndex = 2
            Case Val(frmMAIN.ilProgetto.annoCostruzione) > 1945 AndAlso Val(frmMAIN.ilProgetto.annoCostruzione) <= 1960
                cmbPeriodo.SelectedIndex = 3
            Case Val(frmMAIN.ilProgetto.annoCostruzione) > 1960 AndAlso Val(frmMAIN.ilProgetto.annoCostruzione) <= 1975
                cmbPeriodo.SelectedIndex = 4
            Case Val(frmMAIN.ilProgetto.annoCostruzione) > 1975 AndAlso Val(frmMAIN.ilProgetto.annoCostruzione) <= 1990
                cmbPeriodo.SelectedIndex = 5
            Case Val(frmMAIN.ilProgetto.annoCostruzione) > 1990 AndAlso Val(frmMAIN.ilProgetto.annoCostruzione) <= 2005
                cmbPeriodo.SelectedIndex = 6
            Case Val(frmMAIN.ilProgetto.annoCostruzione) > 2005
                cmbPeriodo.SelectedIndex = 7
        End Select
        '
        cmbTipologia.SelectedIndex = frmMAIN.ilProgetto.tipologiaCostruzione
        cmbTipoImpianto.SelectedIndex = frmMAIN.ilProgetto.tipologiaImpianto
        cmbCombustibile.SelectedIndex = frmMAIN.ilProgetto.tipologiaCombustibile
        cmbDiscomfort.SelectedIndex = frmMAIN.ilProgetto.discomfort
        '
        txtComune.Text = frmMAIN.ilProgetto.Comune
        txtIndirizzo.Text = frmMAIN.ilProgetto.Indirizzo
        txtCivico.Text = frmMAIN.ilProgetto.civico
        '
        mostraCommittente()
        mostraProgettista()
        MostraFoto()
        '
        mostraImmagineCopertina()
        '
        Modificato = False
    End Sub

    ''' <summary>
    ''' Writes every control back into frmMAIN.ilProgetto; any failing step is skipped by On Error
    ''' Resume Next and the rest still run.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        '
        If frmMAIN.ilProgetto.tipologiaCombustibile <> cmbCombustibile.SelectedIndex Then
            Select Case cmbCombustibile.SelectedIndex
                Case 0
                    frmMAIN.ilProgetto.costocombustibileVirtualeUnitario = 0.89
                Case 1
                    frmMAIN.ilProgetto.costocombustibileVirtualeUnitario = 2.8
                Case 2
                    frmMAIN.ilProgetto.costocombustibileVirtualeUnitario = 1.08
            End Select
        End If
        ' Each band is stored as its first year, which New_Load maps back to the same band; for
        ' example index 3 stores "1946", and 1946 > 1945 and ≤ 1960 selects index 3 again. With no
        ' selection (-1) the year is left unchanged.
        Select Case cmbPeriodo.SelectedIndex
            Case 0
                frmMAIN.ilProgetto.annoCostruzione = "1900"
            Case 1
                frmMAIN.ilProgetto.annoCostruzione = "1901"
            Case 2
                frmMAIN.ilProgetto.annoCostruzione = "1921"
            Case 3
                frmMAIN.ilProgetto.annoCostruzione = "1946"
            Case 4
                frmMAIN.ilProgetto.annoCostruzione = "1961"
            Case 5
                frmMAIN.ilProgetto.annoCostruzione = "1976"
            Case 6
                frmMAIN.ilProgetto.annoCostruzione = "1991"
            Case 7
                frmMAIN.ilProgetto.annoCostruzione = "2006"
        End Select
        ' Any year below 1 or above 2100 is replaced by 2020.
        If frmMAIN.ilProgetto.annoCostruzione <= 0 OrElse frmMAIN.ilProgetto.annoCostruzione > 2100 Then frmMAIN.ilProgetto.annoCostruzione = 2020
        frmMAIN.ilProgetto.tipologiaCostruzione = cmbTipologia.SelectedIndex
        frmMAIN.ilProgetto.tipologiaImpianto = cmbTipoImpianto.SelectedIndex
        frmMAIN.ilProgetto.tipologiaCombustibile = cmbCombustibile.SelectedIndex
        frmMAIN.ilProgetto.Comune = txtComune.Text
        frmMAIN.ilProgetto.Indirizzo = txtIndirizzo.Text
        frmMAIN.ilProgetto.civico = txtCivico.Text
        ' These assignments write into whatever object Committente currently holds, which after an
        ' autocomplete is the record loaded from the database.
        frmMAIN.ilProgetto.Committente.Nome = txtCommittenteNome.Text
        frmMAIN.ilProgetto.Committente.Cognome = txtCommittenteCognome.Text
        frmMAIN.ilProgetto.Committente.tel_abitazione = txtCommittenteTelefono.Text
        frmMAIN.ilProgetto.Committente.email = txtCommittenteEmail.Text
        frmMAIN.ilProgetto.Progettista.Nome = txtProgettistaNome.Text
        frmMAIN.ilProgetto.Progettista.Cognome = txtProgettistaCognome.Text
        frmMAIN.ilProgetto.Progettista.tel_abitazione = txtProgettistaTelefono.Text
        frmMAIN.ilProgetto.Progettista.email = txtProgettistaEmail.Text
        ' The title is taken from the combo's text, not its index.
        frmMAIN.ilProgetto.Progettista.titolo = cmbTitolo.Text
        frmMAIN.ilProgetto.discomfort = cmbDiscomfort.SelectedIndex
        '
        Modificato = False
    End Sub

    Public Sub sistema()
        '
    End Sub

    Public Sub GoBack()
        '
    End Sub

    ''' <summary>
    ''' True when any of the nine listed text boxes has focus; the combos and the address and
    ''' street-number boxes are not checked.
    ''' </summary>
    Public Function hafocus() As Boolean
        hafocus = txtCommittenteCognome.Focused Or txtCommittenteNome.Focused Or txtCommittenteEmail.Focused
        hafocus = hafocus Or txtCommittenteTelefono.Focused Or txtComune.Focused
        hafocus = hafocus Or txtProgettistaCognome.Focused Or txtProgettistaNome.Focused Or txtProgettistaEmail.Focused Or txtProgettistaTelefono.Focused
    End Function

    ''' <summary>
    ''' Goes through the button so the same Registra-then-Avanti path runs.
    ''' </summary>
    Public Sub GoForward()
        btnAvanti.PerformClick()
    End Sub

    ''' <summary>
    ''' One handler serves nine text boxes.
    ''' </summary>
    Private Sub txtComune_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProgettistaTelefono.TextChanged, txtProgettistaNome.TextChanged, txtProgettistaEmail.TextChanged, txtProgettistaCognome.TextChanged, txtCommittenteTelefono.TextChanged, txtCommittenteNome.TextChanged, txtCommittenteEmail.TextChanged, txtCommittenteCognome.TextChanged, txtComune.TextChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Saving before raising Avanti means handlers of the event see the project already updated.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As System.EventArgs) Handles btnAvanti.Click
        Registra()
        RaiseEvent Avanti(Me, New EventArgs)

    End Sub

    Private Sub txtComune_LostFocus(sender As Object, e As System.EventArgs) Handles txtComune.LostFocus
        ' vbProperCase capitalises each word and lowercases the rest, e.g. "reggio emilia" becomes
        ' "Reggio Emilia"; a change in casing raises TextChanged and sets Modificato.
        txtComune.Text = StrConv(txtComune.Text, vbProperCase)
    End Sub

    ''' <summary>
    ''' Asks for image files, copies them with CopiaFile to "DocumentazioneFotografica", lists each
    ''' one in the first photo chapter and refreshes the count label; a cancelled or empty choice
    ''' does nothing.
    ''' </summary>
    Private Sub btnFoto_Click(sender As System.Object, e As System.EventArgs) Handles btnFoto.Click
        Dim filenames() As String
        ' Nasconde l'import delle foto
        ' #1005 - non chiede il titolo al progetto ma aggiunge le immagini nel primo capitolo della documentazione fotografica
        '
        filenames = ctrFoto_Collezione.ChiediIMG("", "Immagini del progetto")
        If Not filenames Is Nothing AndAlso filenames.Length > 0 Then
            ctrFoto_Collezione.CopiaFile(filenames, "DocumentazioneFotografica")
            '
            ' Aggiunge le immagini in elenco nella documentazione fotografica
            '
            For Each nf As String In filenames
                AggiungiAElenco(nf)
            Next nf
            MostraFoto()

        End If
        '
    End Sub

    ''' <summary>
    ''' Photos are matched by file name alone, so a second file with the same name from another
    ''' folder is not added again. Any exception, for instance when there is no first chapter, is
    ''' swallowed and the photo is simply not listed.
    ''' </summary>
    Private Sub AggiungiAElenco(nf As String)
        Try
            Dim URL As String = System.IO.Path.GetFileName(nf)


            Dim Capitolo As Archivio.clDocumentazioneFotograficaCapitolo = frmMAIN.ilProgetto.docs.Capitoli(0)
            Dim F As Archivio.clDocumentazioneFotograficaFoto = Capitolo.Fotografie.Find(Function(p) p.URL = URL)
            If Not F Is Nothing Then Exit Sub
            '
            F = New Archivio.clDocumentazioneFotograficaFoto(System.IO.Path.GetFileName(nf), System.IO.Path.GetFileName(nf))
            Capitolo.Fotografie.Add(F)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For example a count of 3 shows "Hai selezionato 3 foto", while 0 or less shows the
    ''' not-yet-selected message; on error the label keeps its previous text.
    ''' </summary>
    Private Sub MostraFoto()
        Dim nf As Integer

        On Error Resume Next
        nf = frmMAIN.ilProgetto.docs.numeroFoto
        If nf > 0 Then lblFoto.Text = String.Format("Hai selezionato {0} foto", nf.ToString) Else lblFoto.Text = "Non hai ancora selezionato le foto"
    End Sub

    Private Sub pctImmagine_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint
        ' Draws a one-pixel silver border. Width - 1 and Height - 1 keep the right and bottom
        ' edges inside the box, and sender's size is read late-bound.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.width - 1, sender.height - 1)
    End Sub

    Private Sub cmbTipologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologia.SelectedIndexChanged
        ' Only the first building type disables the system combo, e.g. "Appartamento - Impianto
        ' autonomo" disables it and "Villetta" enables it; Registra still saves its index either
        ' way.
        cmbTipoImpianto.Enabled = (cmbTipologia.SelectedIndex > 0)
    End Sub

    '
    ' Autocompilazione
    '
    Private Function autocompletaDaNome(nome As String) As clAnagrafica
        ' Returns a freshly loaded record when the text is a key in the first-name dictionary and
        ' RetrieveFromDbSqlce succeeds; a missing key, a failed load or any exception gives
        ' Nothing.
        Dim A As clAnagrafica

        Try
            If dizAnagraficheNome.ContainsKey(nome) Then
                A = New clAnagrafica
                If A.RetrieveFromDbSqlce(dizAnagraficheNome(nome), False) Then
                    Return A
                End If

            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same as autocompletaDaNome but looks the text up in the surname dictionary.
    ''' </summary>
    Private Function autocompletaDaCognome(cognome As String) As clAnagrafica
        Dim A As clAnagrafica

        Try
            If dizAnagraficheCognome.ContainsKey(cognome) Then
                A = New clAnagrafica
                If A.RetrieveFromDbSqlce(dizAnagraficheCognome(cognome), False) Then
                    Return A
                End If

            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Setting these Text values raises TextChanged, so showing a record marks the control as
    ''' modified.
    ''' </summary>
    Private Sub mostraCommittente()
        On Error Resume Next
        '
        txtCommittenteNome.Text = frmMAIN.ilProgetto.Committente.Nome
        txtCommittenteCognome.Text = frmMAIN.ilProgetto.Committente.Cognome
        txtCommittenteTelefono.Text = frmMAIN.ilProgetto.Committente.tel_abitazione
        txtCommittenteEmail.Text = frmMAIN.ilProgetto.Committente.email
        '
    End Sub

    Private Sub mostraProgettista()
        On Error Resume Next
        '
        cmbTitolo.Text = frmMAIN.ilProgetto.Progettista.titolo
        txtProgettistaNome.Text = frmMAIN.ilProgetto.Progettista.Nome
        txtProgettistaCognome.Text = frmMAIN.ilProgetto.Progettista.Cognome
        txtProgettistaTelefono.Text = frmMAIN.ilProgetto.Progettista.tel_abitazione
        txtProgettistaEmail.Text = frmMAIN.ilProgetto.Progettista.email
        '
    End Sub

    ''' <summary>
    ''' Shared by the four name boxes; Select Case True picks the branch by which box sent the
    ''' event. On a match the whole Committente or Progettista object is replaced, so phone and
    ''' email typed before are overwritten by the stored ones. The boxes are then refilled.
    ''' </summary>
    Private Sub txtCommittenteNome_LostFocus(sender As Object, e As System.EventArgs) Handles txtCommittenteNome.LostFocus, txtCommittenteCognome.LostFocus, txtProgettistaNome.LostFocus, txtProgettistaCognome.LostFocus
        Dim A As clAnagrafica
        '
        On Error Resume Next
        '
        Select Case True
            Case sender Is txtCommittenteNome
                A = autocompletaDaNome(sender.text)
                If Not IsNothing(A) Then
                    frmMAIN.ilProgetto.Committente = A
                    mostraCommittente()
                End If
            Case sender Is txtCommittenteCognome
                A = autocompletaDaCognome(sender.text)
                If Not IsNothing(A) Then
                    frmMAIN.ilProgetto.Committente = A
                    mostraCommittente()
                End If
            Case sender Is txtProgettistaNome
                A = autocompletaDaNome(sender.text)
                If Not IsNothing(A) Then
                    frmMAIN.ilProgetto.Progettista = A
                    mostraProgettista()
                End If
            Case sender Is txtProgettistaCognome
                A = autocompletaDaCognome(sender.text)
                If Not IsNothing(A) Then
                    frmMAIN.ilProgetto.Progettista = A
                    mostraProgettista()
                End If
        End Select
        '
    End Sub

    ''' <summary>
    ''' Enter runs the same lookup as leaving the box, without moving the focus.
    ''' </summary>
    Private Sub txtCommittenteNome_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCommittenteNome.KeyDown, txtCommittenteCognome.KeyDown, txtProgettistaNome.KeyDown, txtProgettistaCognome.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCommittenteNome_LostFocus(sender, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen image into ClGlobal.folderTemp, overwriting a file with the same name, and
    ''' stores only the file name; if the copy fails the cover is cleared and the default image is
    ''' shown.
    ''' </summary>
    Private Sub pctImmagine_Click(sender As Object, e As EventArgs) Handles pctImmagine.Click
        Dim OPENDLG As New OpenFileDialog
        '
        OPENDLG.Title = "Scegli immagine"
        OPENDLG.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        OPENDLG.Filter = "Immagine (*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF|File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|TIFF (*.tiff;*.tif)|*.tiff;*.tif|GIF (*.gif)|*.gif|PNG (*.png)|*.png"
        OPENDLG.DefaultExt = ".JPG"
        OPENDLG.CheckPathExists = True
        OPENDLG.FileName = ""
        OPENDLG.Multiselect = False
        ' 
        If OPENDLG.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            If System.IO.File.Exists(OPENDLG.FileName) Then
                Try
                    System.IO.File.Copy(OPENDLG.FileName, System.IO.Path.Combine( _
                                    ClGlobal.folderTemp, System.IO.Path.GetFileName(OPENDLG.FileName)), True)
                    frmMAIN.ilProgetto.imgCopertina = System.IO.Path.GetFileName(OPENDLG.FileName)
                    mostraImmagineCopertina()
                Catch ex As Exception
                    frmMAIN.ilProgetto.imgCopertina = ""
                    mostraImmagineCopertina()
                End Try
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the cover file from the temp folder, or the built-in copertina resource when that file
    ''' doesn't exist. When no cover name is set, the combined path is the folder itself, and
    ''' File.Exists reports false for it.
    ''' </summary>
    Private Sub mostraImmagineCopertina()
        On Error Resume Next
        Dim path As String = IO.Path.Combine(ClGlobal.folderTemp, frmMAIN.ilProgetto.imgCopertina)
        Dim im As Image
        Dim vecchia As Image = pctImmagine.Image
        If IO.File.Exists(path) Then

            im = Immagini.CaricaImmagine(path)
            ' The picture box keeps a clone and the loaded instance is disposed at once.
            pctImmagine.Image = DirectCast(im.Clone(), System.Drawing.Image)
            im.Dispose()
            '
        Else
            pctImmagine.Image = DirectCast(My.Resources.Resources.copertina, System.Drawing.Image)
        End If
        ' The previous image is disposed only after it has been replaced, and never when it is the
        ' very object now shown.
        If vecchia IsNot Nothing AndAlso vecchia IsNot pctImmagine.Image Then vecchia.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the cover file from the temp folder if present, clears the stored name and shows the
    ''' default image.
    ''' </summary>
    Private Sub eliminaCopertina()
        On Error Resume Next
        Dim path As String = IO.Path.Combine(ClGlobal.folderTemp, frmMAIN.ilProgetto.imgCopertina)
        If IO.File.Exists(path) Then
            IO.File.Delete(path)
        End If
        frmMAIN.ilProgetto.imgCopertina = ""
        mostraImmagineCopertina()
    End Sub

    Private Sub pctCopertina_MouseEnter(sender As Object, e As EventArgs) Handles pctImmagine.MouseEnter
        ' The link appears only while a cover is set.
        If frmMAIN.ilProgetto.imgCopertina <> "" Then
            LinkLabel1.Visible = True
        End If
    End Sub

    Private Sub pctCopertina_MouseLeave(sender As Object, e As EventArgs) Handles pctImmagine.MouseLeave
        LinkLabel1.Visible = False
    End Sub

    Private Sub pctCopertina_MouseUp(sender As Object, e As MouseEventArgs) Handles pctImmagine.MouseUp
        ' A release to the right of and below LinkLabel1's top-left corner removes the cover. It
        ' fires even with no cover set, and then only the default image is reloaded.
        If e.X > LinkLabel1.Left AndAlso e.Y > LinkLabel1.Top Then
            '
            ' Svuota l'immagine
            '
            eliminaCopertina()
        End If
    End Sub
End Class
