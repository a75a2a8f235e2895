' Lets the user browse plant-scheme templates grouped by category, view a scheme's details and
' attach chosen schemes to the project. On construction a background worker downloads an index
' file. leggiTXTIndice then parses it into categorie and schemi, and mostra builds a panel of
' collapsible category sections with one tile per scheme. Clicking a tile checks the modules the
' scheme needs, downloads and unpacks its zip when the local copy is missing or older than the
' index, and shows a detail panel. The detail buttons act on bottoneCorrente, the last clicked
' tile, and every attachment change rewrites prog.SchemiSelezionati.
Imports System.IO
Imports System.Net
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.LogicalTool
Imports TERMOLOG.Strumenti

Public Class frmSchemi
    Inherits LogicalForm

    ''' <summary>
    ''' Address of the index file, one line per scheme in the form category|name|date|modules.
    ''' </summary>
    Const URILista As String = "https://downloads.example/autoupdate/epix15/abbonamento/schemi_impianto/indice.txt"
    ''' <summary>
    ''' Base address for the scheme archives: each scheme is fetched as this prefix plus its name
    ''' plus ".zip".
    ''' </summary>
    Const URLSchemi As String = "https://downloads.example/autoupdate/epix15/abbonamento/schemi_impianto/"

    ''' <summary>
    ''' Category name mapped to whether it is shown; mostra skips categories mapped to False.
    ''' </summary>
    Dim categorie As Dictionary(Of String, Boolean)
    Dim percorsoThumb As String
    Dim percorsoSchemi As String
    ''' <summary>
    ''' Category name mapped to its schemes, each stored as "name|date|modules", with the category
    ''' field dropped from the index line.
    ''' </summary>
    Dim schemi As Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Tile last clicked in the panel; the detail panel's attach, view and download buttons all act
    ''' on it, so they assume a tile was clicked first.
    ''' </summary>
    Dim bottoneCorrente As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Full .doc paths of the checked schemes whose file exists locally, rebuilt by
    ''' registraSelezione on every attach toggle.
    ''' </summary>
    Public listaSchemiSelezionati As List(Of String)

#Region "FUNZIONI BACKGROUND WORKERS"
    Private BGWorkerDLIndice As ComponentModel.BackgroundWorker
    Private BGWorkerDLSchema As ComponentModel.BackgroundWorker

#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Thumbnails and scheme files share one folder, so each path below is built against the
        ' same directory whichever field is used.
        percorsoThumb = Programma.Folder_Schemi()
        percorsoSchemi = percorsoThumb

        If Not Directory.Exists(percorsoThumb) Then Directory.CreateDirectory(percorsoThumb)
        ' Since both fields hold the same path, this second check finds the folder already
        ' created.
        If Not Directory.Exists(percorsoSchemi) Then Directory.CreateDirectory(percorsoSchemi)

        inizializzaControlli()
        ' The workers must exist before scaricaListaSchemi, which starts BGWorkerDLIndice.
        inizializzaBGWs()
        scaricaListaSchemi()
    End Sub

    Private Sub inizializzaControlli()
        txtDescrizione.Border.BorderColor = Color.Silver

    End Sub

#Region "COSTRUZIONE PANNELLO"
    ''' <summary>
    ''' Rebuilds the whole panel from categorie and schemi, so it can only run after leggiTXTIndice
    ''' has filled them; errors are skipped rather than aborting the build.
    ''' </summary>
    Private Sub mostra()
        On Error Resume Next
        ItemPanel1.Items.Clear()
        Dim c As KeyValuePair(Of String, Boolean)

        For Each c In categorie
            If c.Value = True Then
                ' An empty category gets no section at all, not even a title bar.
                If schemi(c.Key).Count > 0 Then
                    Dim IC As DevComponents.DotNetBar.ItemContainer = creaCategoria(c.Key)
                    Dim s As String
                    For Each s In schemi(c.Key)
                        ' The tile only needs the name, the first "|" field; date and modules are
                        ' looked up again later through schemi.
                        IC.SubItems.Add(creaPulsante(s.Split("|")(0)))
                    Next

                End If
            End If
        Next
        checkaPulsanti()
        ItemPanel1.Refresh()
    End Sub

    ''' <summary>
    ''' Marks as checked every tile whose Tag matches a file already in prog.SchemiSelezionati, so
    ''' earlier attachments show up when the panel is rebuilt.
    ''' </summary>
    Private Sub checkaPulsanti()
        Dim listaCheccati As New List(Of String)
        Dim s As String
        Dim IC As DevComponents.DotNetBar.ItemContainer
        Dim SI As DevComponents.DotNetBar.ButtonItem
        For Each s In prog.SchemiSelezionati
            ' Reduces a stored path such as "folder\X.doc" to "X", the same form as a tile Tag.
            listaCheccati.Add(Path.GetFileName(s).Replace(".doc", ""))
        Next
        For Each IC In ItemPanel1.Items
            ' Title bars and spacer containers carry Tag "N" and hold only placeholder buttons, so
            ' they are skipped.
            If IC.Tag = "N" Then Continue For
            For Each SI In IC.SubItems
                If listaCheccati.Contains(SI.Tag) Then SI.Checked = True
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reloads each tile's thumbnail, picking up images that recuperaSchema unpacked since the
    ''' panel was built; tiles without one keep the download icon.
    ''' </summary>
    Private Sub aggiornaThumbPulsanti()
        Dim IC As DevComponents.DotNetBar.ItemContainer
        Dim SI As DevComponents.DotNetBar.ButtonItem
        Dim percorso As String
        For Each IC In ItemPanel1.Items
            If IC.Tag = "N" Then Continue For
            For Each SI In IC.SubItems
                percorso = Path.Combine(percorsoThumb, SI.Tag & "-MINI.png")
                If File.Exists(percorso) Then
                    SI.Image = Immagini.CaricaImmagine(percorso)
                Else
                    SI.Image = My.Resources.download_MINI
                End If

            Next
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the selection from the checked state of every tile and stores it in
    ''' prog.SchemiSelezionati, replacing the previous list.
    ''' </summary>
    Private Sub registraSelezione()
        listaSchemiSelezionati = New List(Of String)
        Dim IC As DevComponents.DotNetBar.ItemContainer
        Dim SI As DevComponents.DotNetBar.ButtonItem
        For Each IC In ItemPanel1.Items
            For Each SI In IC.SubItems
                If SI.Checked Then
                    ' A checked tile whose .doc is not in the folder is left out of the list even
                    ' though it stays checked on screen.
                    If File.Exists(Path.Combine(percorsoSchemi, SI.Tag & ".doc")) Then
                        listaSchemiSelezionati.Add(Path.Combine(percorsoSchemi, SI.Tag & ".doc"))
                    End If
                End If
            Next
        Next
        prog.SchemiSelezionati = listaSchemiSelezionati
    End Sub

#Region "CREA PULSANTE"
    ''' <summary>
    ''' Builds one fixed 240x170 tile; nomeSchema doubles as the file stem for the thumbnail,
    ''' preview, text, document, PDF, drawing and zip files.
    ''' </summary>
    Private Function creaPulsante(ByVal nomeSchema As String) As DevComponents.DotNetBar.ButtonItem
        On Error Resume Next
        Dim b As DevComponents.DotNetBar.ButtonItem = New DevComponents.DotNetBar.ButtonItem

        b.Name = "but_" & nomeSchema
        b.Size = New Size(240, 170)
        Dim percorso As String = Path.Combine(percorsoThumb, nomeSchema & "-MINI.png")
        If File.Exists(percorso) Then
            b.Image = Immagini.CaricaImmagine(percorso)
        Else
            b.Image = My.Resources.download_MINI
        End If

        ' The caption is the second ";" field of the name: a name "A;B" shows "B", while the Tag
        ' keeps "A;B".
        b.Text = nomeSchema.Split(";")(1)
        b.Tag = nomeSchema
        ' Clicking a tile only opens its details; checking happens through butAllega, which
        ' toggles Checked by hand.
        b.AutoCheckOnClick = False
        b.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        b.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        b.FixedSize = New Size(240, 170)
        AddHandler b.Click, AddressOf bottoneSchemaCliccato
        Return b
    End Function

    ''' <summary>
    ''' Adds three containers to the panel in order: a clickable title bar, the content container
    ''' returned for the tiles, and an invisible spacer after it. The name prefixes ItemContainerT_,
    ''' ItemContainer_ and ItemContainerS_ are what toggleExpandable uses to find a section's parts.
    ''' </summary>
    Private Function creaCategoria(ByVal nomeCategoria As String) As DevComponents.DotNetBar.ItemContainer

        Dim IC As DevComponents.DotNetBar.ItemContainer = New DevComponents.DotNetBar.ItemContainer
        IC.Name = "ItemContainerT_" & nomeCategoria
        IC.Text = nomeCategoria
        IC.Expanded = False
        IC.ShowSubItems = False
        IC.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        IC.TitleVisible = True
        IC.TitleText = "    " & nomeCategoria
        IC.TitlePosition = DevComponents.DotNetBar.eTitlePosition.Top
        IC.AutoExpand = False
        IC.TitleStyle.Font = Programma.fontNuovoBold
        IC.TitleStyle.PaddingTop = 5
        IC.TitleStyle.PaddingBottom = 5
        IC.TitleStyle.PaddingLeft = 10
        IC.TitleStyle.BackColor = Color.WhiteSmoke
        IC.Tag = "N"
        IC.Tooltip = My.Resources.schIdr_Doppio_click_per_espandere_comprimere_la_categoria
        IC.TitleStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomLeft
        IC.TitleStyle.BackgroundImage = My.Resources.aperto_16
        ' A tiny 10x1 placeholder button gives the title container an item to lay out.
        Dim b As New DevComponents.DotNetBar.ButtonItem
        b.Size = New Size(10, 1)
        b.FixedSize = New Size(10, 1)
        IC.SubItems.Add(b)
        ' Double-clicking the title hides or shows this category's content and spacer.
        AddHandler IC.DoubleClick, AddressOf toggleExpandable
        AddHandler IC.MouseEnter, AddressOf cursoreMano
        AddHandler IC.MouseLeave, AddressOf cursoreStandard
        ItemPanel1.Items.Add(IC)

        Dim IC1 As New DevComponents.DotNetBar.ItemContainer
        IC1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        IC1.ItemSpacing = 5
        IC1.Name = "ItemContainer_" & nomeCategoria
        IC1.Text = nomeCategoria

        ' Unlike the title, this container shows its sub-items and wraps them over several lines,
        ' so tiles flow in a grid.
        IC1.Expanded = True
        IC1.ShowSubItems = True
        IC1.TitleVisible = False
        IC1.TitleText = nomeCategoria
        IC1.MultiLine = True
        ItemPanel1.Items.Add(IC1)

        'Aggiungo un ulteriore container invisibile e senza titolo per sistemare meglio gli elementi nella duedimensioni
        Dim IC2 As New DevComponents.DotNetBar.ItemContainer
        IC2.Name = "ItemContainerS_" & nomeCategoria
        IC2.Text = " "
        IC2.Expanded = False
        IC2.ShowSubItems = False
        IC2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        IC2.TitleVisible = False
        IC2.TitleText = " "
        IC2.TitlePosition = DevComponents.DotNetBar.eTitlePosition.Top
        IC2.AutoExpand = False

        ' Tagged "N" like the title so the thumbnail and check loops skip it.
        IC2.Tag = "N"

        b = New DevComponents.DotNetBar.ButtonItem
        b.Size = New Size(10, 1)
        b.FixedSize = New Size(10, 1)
        IC2.SubItems.Add(b)
        ItemPanel1.Items.Add(IC2)
        Return IC1
    End Function

    ''' <summary>
    ''' Derives the sibling names from the title's name, so "ItemContainerT_X" gives content
    ''' "ItemContainer_X" and spacer "ItemContainerS_X". The content's new visibility is then copied
    ''' to the spacer, and the title icon switches between open and closed.
    ''' </summary>
    Private Sub toggleExpandable(ByVal sender As Object, ByVal e As EventArgs)
        Dim nomeT As String = CType(sender, DevComponents.DotNetBar.ItemContainer).Name
        Dim nome1 = nomeT.Replace("ItemContainerT_", "ItemContainer_")
        Dim nome2 = nome1.Replace("ItemContainer_", "ItemContainerS_")
        Dim visibile As Boolean
        Dim IC As DevComponents.DotNetBar.ItemContainer
        For Each IC In ItemPanel1.Items
            If IC.Name = nome1 Then
                visibile = Not IC.Visible
                IC.Visible = visibile
            End If
        Next
        For Each IC In ItemPanel1.Items
            If IC.Name = nome2 Then
                IC.Visible = visibile
            End If
        Next
        For Each IC In ItemPanel1.Items
            If IC.Name = nomeT Then
                If visibile Then IC.TitleStyle.BackgroundImage = My.Resources.aperto_16 Else IC.TitleStyle.BackgroundImage = My.Resources.chiuso_16
            End If
        Next

        ' Pumps pending messages around the refresh so the panel repaints with its new layout at
        ' once.
        Application.DoEvents()
        ItemPanel1.Refresh()
        Refresh()
        Application.DoEvents()

    End Sub

    Private Sub cursoreMano(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub cursoreStandard(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region
#End Region

#Region "GESTIONE PULSANTI ALLEGATI"
    ''' <summary>
    ''' Records the clicked tile before anything else, since the detail panel buttons read
    ''' bottoneCorrente.
    ''' </summary>
    Private Sub bottoneSchemaCliccato(ByVal sender As Object, ByVal e As EventArgs)
        bottoneCorrente = sender
        mostraDettaglio(bottoneCorrente.Tag)
    End Sub

    ''' <summary>
    ''' Shows details only when at least one module listed for the scheme is enabled; otherwise it
    ''' names the required modules. The preview, text and attach button are filled only after
    ''' recuperaSchema reports the files are in place.
    ''' </summary>
    Private Sub mostraDettaglio(ByVal nomeSchema As String)
        If downloadAbilitato(nomeSchema) Then
            Dim result As Object = recuperaSchema(nomeSchema)
            ' recuperaSchema returns an untyped value, so it is converted to Boolean here.
            If CBool(result) Then
                pctDettaglio.Image = Immagini.CaricaImmagine(Path.Combine(percorsoThumb, nomeSchema & ".png"))


                ' VB copies ByRef property arguments back on return, so the label and text box
                ' texts receive the values read from the file.
                leggiTxtImpianto(nomeSchema, lblTitolo.Text, lblAutore.Text, lblUltimaModifica.Text, txtDescrizione.Text)

                sistemaBottoneAllega()
                PanelDettaglio.BringToFront()
            Else
                MsgBox(My.Resources.schIdr_Non_e_possibile_recuperare_lo_schema_richiesto, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        Else
            Dim moduli() As String = dammiModuli(nomeSchema)
            If moduli.Count = 1 Then
                MsgBox(My.Resources.schIdr_Per_visualizzare_questo_schema_e_necessario_il_modulo_ & moduli(0).ToUpper, MsgBoxStyle.Information, My.Resources.Attenzione)
            Else
                ' Joins the modules with ", " and drops the trailing separator: modules solare and
                ' cam give "solare, cam, ", then "solare, cam", shown in upper case.
                Dim listaModuli As String = ""
                For Each m As String In moduli
                    listaModuli = listaModuli & m & ", "
                Next
                listaModuli = listaModuli.Substring(0, listaModuli.Length - 2)
                MsgBox(My.Resources.schIdr_Per_visualizzare_questo_schema_e_necessario_uno_dei_seguenti_moduli_ & listaModuli.ToUpper, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Downloads and unpacks the scheme's zip only when its .txt is absent or nonAggiornato finds
    ''' it older than the index; otherwise the local files are used as they are. It returns the
    ''' unzip result, False when offline, and False on any exception.
    ''' </summary>
    Private Function recuperaSchema(ByVal nomeSchema As String)
        Try
            Dim TXTIdentificativo = Path.Combine(percorsoThumb, nomeSchema + ".txt")
            If Not File.Exists(TXTIdentificativo) OrElse nonAggiornato(nomeSchema) Then
                If Not PCConnesso() Then Return False
                Dim WC As New WebClient
                WC.DownloadFile(URLSchemi & nomeSchema & ".zip", Path.Combine(percorsoSchemi, nomeSchema & ".zip"))
                Return Zip.Decomprimi(percorsoSchemi, ".zip", Path.Combine(percorsoSchemi, nomeSchema & ".zip"), True, False, Nothing)
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the offline message itself, so every caller that gets False has already informed the
    ''' user.
    ''' </summary>
    Private Function PCConnesso() As Boolean
        Dim errorLog As String = ""
        If Not Programma.ConnessoInternet(False, errorLog) Then
            MsgBox(My.Resources.schIdr_Il_computer_non_e_connesso_ad_internet_impossibile_scaricare_lo_schema, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' True only when the scheme is in schemi and the date read locally is strictly earlier than
    ''' its index date; a scheme not in the index counts as up to date.
    ''' </summary>
    Private Function nonAggiornato(ByVal nomeSchema As String) As Boolean
        Dim dataLocale = leggiTXTSoloData(nomeSchema)
        Dim pcopia As KeyValuePair(Of String, List(Of String))
        Dim s As String
        For Each pcopia In schemi
            For Each s In pcopia.Value
                If s.Split("|")(0) = nomeSchema Then
                    ' The index date is split on "/" as day, month, year, which is why the
                    ' DateTime below takes the fields in reverse order.
                    Dim d1() = s.Split("|")(1).Split("/")

                    Dim dataLive = New DateTime(CInt(d1(2)), CInt(d1(1)), CInt(d1(0)))
                    Return dataLocale < dataLive
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' The text file holds the title, author and date on its first three lines; everything after
    ''' them is the description. It returns False, leaving the arguments untouched, when the file is
    ''' missing.
    ''' </summary>
    Private Function leggiTxtImpianto(ByVal nomeSchema As String, ByRef Titolo As String, ByRef Autore As String, ByRef data As String, ByRef descrizione As String) As Boolean
        If Not File.Exists(Path.Combine(percorsoSchemi, nomeSchema & ".txt")) Then Return False
        Dim TR As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(Path.Combine(percorsoSchemi, nomeSchema & ".txt"), System.Text.Encoding.Default)

        Titolo = TR.ReadLine
        Autore = TR.ReadLine
        data = TR.ReadLine

        descrizione = TR.ReadToEnd


        TR.Close()
        Return True
    End Function

    ''' <summary>
    ''' Reads only the third line of the scheme's text file as a day/month/year date. A missing file
    ''' yields a fixed early date, so nonAggiornato treats it as older than any index date.
    ''' </summary>
    Private Function leggiTXTSoloData(ByVal nomeSchema As String) As DateTime
        On Error Resume Next
        If Not File.Exists(Path.Combine(percorsoSchemi, nomeSchema & ".txt")) Then Return #1/1/2000#
        Dim TR As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(Path.Combine(percorsoSchemi, nomeSchema & ".txt"))
        TR.ReadLine()
        TR.ReadLine()
        Dim D() = TR.ReadLine().Split("/")
        TR.Close()
        Return New DateTime(CInt(D(2)), CInt(D(1)), CInt(D(0)))
    End Function


    ''' <summary>
    ''' Toggles attachment of the current tile, updates the button caption to match, and re-saves
    ''' the full selection.
    ''' </summary>
    Private Sub butAllega_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAllega.Click
        bottoneCorrente.Checked = Not bottoneCorrente.Checked
        sistemaBottoneAllega()
        registraSelezione()
    End Sub
    ''' <summary>
    ''' The caption offers the opposite of the tile's state: a checked tile shows the detach text,
    ''' an unchecked one the attach text.
    ''' </summary>
    Private Sub sistemaBottoneAllega()
        If bottoneCorrente.Checked Then
            butAllega.Text = My.Resources.schIdr_Scollega
            butAllega.Tooltip = My.Resources.schIdr_Scollega_dalla_relazione_ex_Legge_10
        Else
            butAllega.Text = My.Resources.schIdr_Allega
            butAllega.Tooltip = My.Resources.schIdr_Allega_alla_relazione_ex_Legge_10
        End If
    End Sub

    Private Sub butVisualizza_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butVisualizza.Click
        If File.Exists(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf")) Then
            Process.Start(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf"))
        Else
            MsgBox(My.Resources.schIdr_Il_file_richiesto_non_e_disponibile, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Copies the current scheme's PDF and DWG, when present, to a folder the user picks. A logo
    ''' image is added to the list only when at least one of them exists, and existing targets are
    ''' overwritten.
    ''' </summary>
    Private Sub butScarica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butScarica.Click
        On Error Resume Next
        Dim daScaricare As New List(Of String)
        If File.Exists(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf")) Then daScaricare.Add(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf"))
        If File.Exists(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".dwg")) Then daScaricare.Add(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".dwg"))
        If daScaricare.Count > 0 Then
            daScaricare.Add(Path.Combine(Programma.Folder_Schemi(), "LOGO_LOGICAL_VECT.png"))
            Using FBD As New LogicalFolderBrowser
                FBD.RootFolder = Environment.SpecialFolder.MyComputer
                FBD.SelectedPath = Programma.Folder_Progetti()
                If FBD.ShowDialog <> DialogResult.OK Then Exit Sub

                For Each s In daScaricare
                    ' Clearing the error before each copy makes each failure produce its own
                    ' message without stopping the other files.
                    Err.Clear()
                    File.Copy(s, Path.Combine(FBD.SelectedPath, Path.GetFileName(s)), True)
                    If Err.Number <> 0 Then MsgBox(My.Resources.schIdr_Il_file_richiesto_non_e_disponibile & " " & Path.GetFileName(s), MsgBoxStyle.Information, My.Resources.Attenzione)
                Next
            End Using

        Else
            MsgBox(My.Resources.schIdr_I_file_richiesti_non_sono_disponibili_per_il_download, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub


#End Region

#Region "RECUPERO DATI DAL SERVER"
    ''' <summary>
    ''' Starts the index download only when online; offline, the panel stays empty and PCConnesso
    ''' has already shown a message.
    ''' </summary>
    Private Sub scaricaListaSchemi()
        If PCConnesso() Then BGWorkerDLIndice.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Parses the index into fresh dictionaries. Each line must have at least four "|" fields, and
    ''' a category seen again has its flag refreshed and its schemes appended. It does nothing when
    ''' no index file is present.
    ''' </summary>
    Private Sub leggiTXTIndice()
        If Not File.Exists(Path.Combine(percorsoSchemi, "indice.txt")) Then Exit Sub
        categorie = New Dictionary(Of String, Boolean)
        schemi = New Dictionary(Of String, List(Of String))
        Dim TR As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(Path.Combine(percorsoSchemi, "indice.txt"), System.Text.Encoding.UTF8)
        Dim st As String = ""
        While TR.Peek <> -1
            st = TR.ReadLine
            If Not categorie.ContainsKey(st.Split("|")(0)) Then
                categorie.Add(st.Split("|")(0), categoriaAbilitata(st.Split("|")(0)))
            Else
                categorie(st.Split("|")(0)) = categoriaAbilitata(st.Split("|")(0))

            End If
            If Not schemi.ContainsKey(st.Split("|")(0)) Then
                schemi.Add(st.Split("|")(0), New List(Of String))
            End If
            schemi(st.Split("|")(0)).Add(st.Split("|")(1) & "|" & st.Split("|")(2) & "|" & st.Split("|")(3))
        End While
        TR.Close()
    End Sub

    ''' <summary>
    ''' Every category is currently enabled, so mostra shows all non-empty ones.
    ''' </summary>
    Private Function categoriaAbilitata(ByVal categoria As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' True when any module listed for the scheme is enabled in the cache. Module names are
    ''' compared in upper case, names not in the Select are ignored, and a scheme with no modules
    ''' gives False.
    ''' </summary>
    Private Function downloadAbilitato(ByVal nomeSchema As String) As Boolean
        Dim abilitato As Boolean = False
        Dim s() = dammiModuli(nomeSchema)
        For Each sa In s
            Select Case sa.ToUpper
                Case "SOLARE"
                    If AbilitazioneCache.Cache.AbilitatoSolare(True) Then abilitato = True
                Case "LEGGE 10", "PROGETTISTA"
                    If AbilitazioneCache.Cache.AbilitatoProgettista(True) Then abilitato = True
                Case "CERTIFICATORE", "LOMBARDIA"
                    If AbilitazioneCache.Cache.AbilitatoCertificatore(True) Then abilitato = True
                Case "IMPIANTI"
                    If AbilitazioneCache.Cache.AbilitatoImpianti(True) Then abilitato = True
                Case "CONTABILIZZAZIONE"
                    If AbilitazioneCache.Cache.AbilitatoContabilizzazione(True) Then abilitato = True
                Case "INAIL"
                    If AbilitazioneCache.Cache.AbilitatoINAIL(True) Then abilitato = True
                Case "RETI GAS"
                    If AbilitazioneCache.Cache.AbilitatoRetiGas(True) Then abilitato = True
                Case "CANNE FUMARIE", "CAMINI"
                    If AbilitazioneCache.Cache.AbilitatoCamini(True) Then abilitato = True
                Case "CAM"
                    If AbilitazioneCache.Cache.AbilitatoCAM(True) Then abilitato = True
                Case "PONTI TERMICI FEM"
                    If AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) Then abilitato = True
                Case "PONTI TERMICI"
                    If AbilitazioneCache.Cache.AbilitatoPontiTermici(True) Then abilitato = True
                Case "DIAGNOSI"
                    If AbilitazioneCache.Cache.AbilitatoDiagnosi(True) Then abilitato = True
                Case "DIAGNOSI DINAMICA"
                    If AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then abilitato = True
                Case "ESTIVO"
                    If AbilitazioneCache.Cache.AbilitatoEstivo(True) Then abilitato = True
            End Select
        Next
        Return abilitato
    End Function

    ''' <summary>
    ''' Returns the third stored field, the modules, split on ","; a scheme not found in any
    ''' category gives an empty array.
    ''' </summary>
    Private Function dammiModuli(ByVal nomeSchema As String) As String()
        For Each pcopia In schemi
            For Each s In pcopia.Value
                If s.Split("|")(0) = nomeSchema Then Return s.Split("|")(2).Split(",")
            Next
        Next
        Return New String() {}
    End Function
#End Region

#Region "GESTIONE BACKGROUNDWORKERS"
    Private Sub inizializzaBGWs()
        BGWorkerDLIndice = New ComponentModel.BackgroundWorker
        AddHandler BGWorkerDLIndice.DoWork, AddressOf BGWorkerDLIndice_DoWork
        AddHandler BGWorkerDLIndice.RunWorkerCompleted, AddressOf BGWorkerDLIndice_Completed
        BGWorkerDLSchema = New ComponentModel.BackgroundWorker
    End Sub

    ''' <summary>
    ''' Runs off the UI thread. The old index is deleted first, so after a failed download no stale
    ''' index is left for leggiTXTIndice to read.
    ''' </summary>
    Private Sub BGWorkerDLIndice_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim WC As New WebClient
        Dim pathIndice As String = Path.Combine(percorsoSchemi, "indice.txt")
        If File.Exists(pathIndice) Then File.Delete(pathIndice)
        WC.DownloadFile(URILista, pathIndice)
    End Sub

    ''' <summary>
    ''' Runs once the worker finishes, on the UI thread that started it, whether or not the download
    ''' raised. Parsing and then building the panel here keeps control updates off the worker
    ''' thread.
    ''' </summary>
    Private Sub BGWorkerDLIndice_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        leggiTXTIndice()
        mostra()
    End Sub

#End Region

#Region "DISEGNO DEL BORDO SULLA PICTUREBOX"
    Private Sub pctDettaglio_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctDettaglio.Paint
        On Error Resume Next
        ' DrawRectangle outlines width+1 by height+1 pixels, so subtracting one keeps the border
        ' inside the box; a 200-wide box is drawn from 0 to 199.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctDettaglio.Bounds.Width - 1, pctDettaglio.Bounds.Height - 1)

    End Sub
#End Region

    ''' <summary>
    ''' Returns from the detail panel to the tile panel, first refreshing thumbnails that
    ''' recuperaSchema may have unpacked.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

        aggiornaThumbPulsanti()
        PanelMain.BringToFront()

    End Sub
End Class
