' Lists the photovoltaic system schematics published in a remote index, lets the user open one,
' and lets them attach its local .doc file to the project's report. The constructor starts a
' background download of indice.txt. When that finishes, the index is parsed into the categorie
' and schemi dictionaries and the panel is rebuilt from them, with each category getting a title,
' a scheme and a spacer container. Clicking a scheme button stores it in bottoneCorrente,
' downloads and extracts its archive when needed, and shows the detail panel. The attach, view,
' download and arrow controls all act on that current button.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.ItemPanel
Imports System.IO
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports DevComponents.DotNetBar.PopupItem
Imports System.ComponentModel
Imports RensaTra

Namespace TERMOLOG.Solare
Public Class ctrFotovoltaico_Schemi

    ''' <summary>
    ''' Index file fetched by BGWorkerDLIndice and saved as indice.txt in percorsoSchemi.
    ''' </summary>
    Private Const URILista As String = "https://downloads.example/autoupdate/epix15/abbonamento/schemi_impianto/indice.txt"
    ''' <summary>
    ''' Base address for scheme archives, requested as this prefix plus the scheme name plus ".zip".
    ''' </summary>
    Private Const URLSchemi As String = "https://downloads.example/autoupdate/epix15/abbonamento/schemi_impianto/"

    ''' <summary>
    ''' Category name mapped to whether it is shown, as decided by categoriaAbilitata. Stays Nothing
    ''' until leggiTXTIndice finds an indice.txt.
    ''' </summary>
    Private categorie As Dictionary(Of String, Boolean)
    Private percorsoThumb As String
    Private percorsoSchemi As String
    ''' <summary>
    ''' Category name mapped to that category's entries, each kept as "name|date|modules" with the
    ''' first index field dropped. The name part also holds a ";"-separated display text, and it
    ''' becomes the button Tag and the base file name of every related file.
    ''' </summary>
    Private schemi As Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Scheme button last clicked, or Nothing before any click. The detail panel, the attach, view
    ''' and download buttons and the arrow navigation all read it.
    ''' </summary>
    Private bottoneCorrente As ButtonItem

    ' Elenco dei percorsi degli schemi scelte per la stampa
    Public listaSchemiSelezionati As List(Of String)

    ''' <summary>
    ''' Downloads indice.txt off the UI thread. Its completed handler parses the file and builds the
    ''' panel.
    ''' </summary>
    Private BGWorkerDLIndice As BackgroundWorker
    ''' <summary>
    ''' Created in inizializzaBGWs, but no handlers are attached to it.
    ''' </summary>
    Private BGWorkerDLSchema As BackgroundWorker

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Thumbnails, .txt descriptions, .doc, .pdf and .dwg files all share this one folder, so
        ' later code may use either field to build a path.
        percorsoThumb = Programma.Folder_Schemi
        percorsoSchemi = percorsoThumb

        If Not Directory.Exists(percorsoThumb) Then
            Directory.CreateDirectory(percorsoThumb)
        End If
        If Not Directory.Exists(percorsoSchemi) Then
            Directory.CreateDirectory(percorsoSchemi)
        End If

        ' The worker must exist before scaricaListaSchemi calls RunWorkerAsync on it, so
        ' inizializzaBGWs has to run first.
        inizializzaControlli()
        inizializzaBGWs()

        ' When PCConnesso fails, no download starts and the completed handler never runs, so the
        ' panel stays empty even if an older indice.txt is on disk.
        scaricaListaSchemi()

    End Sub

    Private Sub inizializzaControlli()

        txtDescrizione.Border.BorderColor = Color.Silver

    End Sub

    ''' <summary>
    ''' Clears the panel and adds a category group for each entry in categorie whose value is True
    ''' and whose scheme list is not empty. Each group gets one button per scheme. It then restores
    ''' the check marks saved in the project. On Error Resume Next lets it continue past any failing
    ''' step.
    ''' </summary>
    Private Sub mostra()

        On Error Resume Next
        ItemPanel1.Items.Clear()

        For Each c In categorie

            ' Mostro solo le categorie derivate dal file indice.txt che supportano TERMOLOG
            If c.Value = True Then

                ' Mostro solo le categorie con almeno un pulsante 
                If schemi(c.Key).Count > 0 Then

                    Dim nuovaCategoria As ItemContainer = creaCategoria(c.Key)

                    For Each s In schemi(c.Key)
                        ' Only the name part before the first "|" is passed on, and creaPulsante
                        ' splits it again on ";" to get the button text.
                        nuovaCategoria.SubItems.Add(creaPulsante(s.Split("|")(0)))
                    Next
                End If

            End If
        Next

        checkaPulsanti()

        ItemPanel1.Refresh()

    End Sub

    ''' <summary>
    ''' Checks every scheme button whose Tag matches a file name already stored in the project's
    ''' SchemiSelezionati, so saved attachments show as selected when the panel is rebuilt.
    ''' </summary>
    Private Sub checkaPulsanti()

        Dim listaSchemiSelezionatiRelazione As New List(Of String)

        ' Aggiungo i nomi degli schemi selezionati prelevandoli dal progetto
        For Each percorsoSchema As String In clGlobal.impiantoSolareF.SchemiSelezionati
            ' Stored entries are full .doc paths. For example, a path ending in "A;B.doc" becomes
            ' "A;B", which is the Tag form that creaPulsante gives the buttons.
            listaSchemiSelezionatiRelazione.Add(Path.GetFileName(percorsoSchema).Replace(".doc", ""))
        Next

        Dim categoriaCorrente As ItemContainer

        ' Mantengo i check sui pulsanti che erano già selezionati nel progetto
        For Each categoriaCorrente In ItemPanel1.Items
            ' Title and spacer containers are tagged "N" and hold only a 10x1 placeholder button,
            ' so they are skipped here.
            If categoriaCorrente.Tag = "N" Then
                Continue For
            End If
            For Each pulsante As ButtonItem In categoriaCorrente.SubItems
                If listaSchemiSelezionatiRelazione.Contains(CStr(pulsante.Tag)) Then
                    pulsante.Checked = True
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Reloads each button's thumbnail from "&lt;Tag&gt;-MINI.png". A thumbnail that arrived with a
    ''' newly extracted archive then replaces the download placeholder when the user returns to the
    ''' list.
    ''' </summary>
    Private Sub aggiornaThumbPulsanti()

        Dim categoriaCorrente As ItemContainer
        Dim percorsoThumb As String

        For Each categoriaCorrente In ItemPanel1.Items
            If categoriaCorrente.Tag = "N" Then
                Continue For
            End If
            For Each pulsante As ButtonItem In categoriaCorrente.SubItems
                percorsoThumb = Path.Combine(Me.percorsoThumb, pulsante.Tag & "-MINI.png")
                If File.Exists(percorsoThumb) Then
                    pulsante.Image = Immagini.CaricaImmagine(percorsoThumb)
                Else
                    pulsante.Image = My.Resources.download_MINI
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds listaSchemiSelezionati from the checked buttons across all containers and writes it
    ''' to the project, replacing the whole previous selection.
    ''' </summary>
    Private Sub registraSelezione()


        Dim categoriaCorrente As ItemContainer
        listaSchemiSelezionati = New List(Of String)

        For Each categoriaCorrente In ItemPanel1.Items
            For Each pulsante As ButtonItem In categoriaCorrente.SubItems
                If pulsante.Checked Then
                    ' A checked button whose .doc is missing is left out, so the project never
                    ' receives a path to a file that is not there.
                    If File.Exists(Path.Combine(percorsoSchemi, pulsante.Tag & ".doc")) Then
                        ' Registro solo se i file esistono
                        listaSchemiSelezionati.Add(Path.Combine(percorsoSchemi, pulsante.Tag & ".doc"))
                    End If
                End If
            Next
        Next

        clGlobal.impiantoSolareF.SchemiSelezionati = listaSchemiSelezionati

    End Sub

    ''' <summary>
    ''' Builds a fixed 300x190 scheme button. Its Tag is the full scheme name, and every lookup in
    ''' schemi and on disk uses that Tag. The image is the local mini thumbnail, or the download
    ''' icon when the thumbnail is missing.
    ''' </summary>
    Private Function creaPulsante(nomeSchema As String) As ButtonItem

        On Error Resume Next
        Dim btn As New ButtonItem

        btn.Name = "but_" & nomeSchema
        btn.Cursor = Cursors.Hand
        btn.Size = New Size(300, 190)

        Dim dove As String = Path.Combine(percorsoThumb, nomeSchema & "-MINI.png")
        If File.Exists(dove) Then
            btn.Image = Immagini.CaricaImmagine(dove)
        Else
            btn.Image = My.Resources.download_MINI
        End If

        btn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' A name such as "X;Title" shows "Title". A name without ";" makes this index fail, and On
        ' Error Resume Next then skips the assignment.
        btn.Text = nomeSchema.Split(";")(1)
        btn.Tag = nomeSchema
        btn.Tooltip = btn.Text
        ' Clicking a button does not toggle its check. The check changes only through butAllega,
        ' so the selection follows what was attached.
        btn.AutoCheckOnClick = False
        btn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btn.Name = ThumbnailSize.Large
        btn.FixedSize = New Size(300, 190)

        AddHandler btn.Click, AddressOf bottoneSchemaCliccato
        Return btn

    End Function

    ''' <summary>
    ''' Adds three containers to ItemPanel1 in a fixed order (title, schemes, spacer). Their names
    ''' share the category suffix with the prefixes "ItemContainerT_", "ItemContainer_" and
    ''' "ItemContainerS_". toggleExpandable relies on those prefixes to find the title's siblings.
    ''' </summary>
    Private Function creaCategoria(nomeCategoria As String) As ItemContainer

        Dim itemContainerTitolo As New ItemContainer
        itemContainerTitolo.Name = "ItemContainerT_" & nomeCategoria
        itemContainerTitolo.Text = nomeCategoria
        itemContainerTitolo.Expanded = False
        itemContainerTitolo.ShowSubItems = False
        itemContainerTitolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        itemContainerTitolo.TitleVisible = True
        itemContainerTitolo.TitleText = "    " & nomeCategoria
        itemContainerTitolo.TitlePosition = DevComponents.DotNetBar.eTitlePosition.Top
        itemContainerTitolo.AutoExpand = True
        itemContainerTitolo.TitleStyle.Font = fontNuovoBold
        itemContainerTitolo.TitleStyle.PaddingTop = 5
        itemContainerTitolo.TitleStyle.PaddingBottom = 5
        itemContainerTitolo.TitleStyle.PaddingLeft = 10
        itemContainerTitolo.TitleStyle.BackColor = Color.WhiteSmoke
        ' Tag "N" marks containers that hold no scheme buttons, so checkaPulsanti and
        ' aggiornaThumbPulsanti can skip them.
        itemContainerTitolo.Tag = "N"
        itemContainerTitolo.Tooltip = "click per espandere/comprimere la categoria"
        itemContainerTitolo.TitleStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        itemContainerTitolo.TitleStyle.BackgroundImage = My.Resources.aperto_16

        ' A placeholder sub-item of 10x1, so the title container has something to lay out.
        Dim buttonTitolo As New ButtonItem
        buttonTitolo.Size = New Size(10, 1)
        buttonTitolo.FixedSize = New Size(10, 1)
        itemContainerTitolo.SubItems.Add(buttonTitolo)
        AddHandler itemContainerTitolo.Click, AddressOf toggleExpandable
        AddHandler itemContainerTitolo.DoubleClick, AddressOf toggleExpandable
        AddHandler itemContainerTitolo.MouseEnter, AddressOf cursoreMano
        AddHandler itemContainerTitolo.MouseLeave, AddressOf cursoreStandard

        ItemPanel1.Items.Add(itemContainerTitolo)

        Dim itemContainerSchemi As New ItemContainer
        itemContainerSchemi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        itemContainerSchemi.ItemSpacing = 5
        itemContainerSchemi.Name = "ItemContainer_" & nomeCategoria
        itemContainerSchemi.Text = nomeCategoria
        itemContainerSchemi.Expanded = True
        itemContainerSchemi.ShowSubItems = True
        itemContainerSchemi.TitleVisible = False
        itemContainerSchemi.TitleText = nomeCategoria
        itemContainerSchemi.MultiLine = True
        ItemPanel1.Items.Add(itemContainerSchemi)

        Dim itemContainerSpazio As New ItemContainer
        itemContainerSpazio.Name = "ItemContainerS_" & nomeCategoria
        itemContainerSpazio.Text = " "
        itemContainerSpazio.Expanded = False
        itemContainerSpazio.ShowSubItems = False
        itemContainerSpazio.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        itemContainerSpazio.TitleVisible = False
        itemContainerSpazio.TitleText = " "
        itemContainerSpazio.TitlePosition = DevComponents.DotNetBar.eTitlePosition.Top
        itemContainerSpazio.AutoExpand = False
        itemContainerSpazio.Tag = "N"

        Dim buttonSpazio As New ButtonItem
        buttonSpazio.Size = New Size(10, 1)
        buttonSpazio.FixedSize = New Size(10, 1)
        itemContainerSpazio.SubItems.Add(buttonSpazio)

        ItemPanel1.Items.Add(itemContainerSpazio)

        ' Only the schemes container is returned, and mostra fills it with the buttons.
        Return itemContainerSchemi

    End Function

    ''' <summary>
    ''' Called from a title container. It derives the sibling names from the title's name:
    ''' "ItemContainerT_Fotovoltaico" becomes "ItemContainer_Fotovoltaico" and then
    ''' "ItemContainerS_Fotovoltaico". It flips the schemes container's visibility, gives the spacer
    ''' the same state, and swaps the title's open or closed icon.
    ''' </summary>
    Private Sub toggleExpandable(sender As Object, e As EventArgs)

        Dim name As String = DirectCast(sender, ItemContainer).Name
        Dim nameTitolo As Object = name.Replace("ItemContainerT_", "ItemContainer_")
        Dim nameSpazio As String = nameTitolo.Replace("ItemContainer_", "ItemContainerS_")
        Dim show As Boolean

        For Each c As ItemContainer In ItemPanel1.Items
            If c.Name = nameTitolo Then
                ' show takes the new visibility of the schemes container. The spacer loop below
                ' copies it, and the icon loop chooses the image from it.
                show = Not c.Visible
                c.Visible = show
            End If
        Next

        For Each c As ItemContainer In ItemPanel1.Items
            If c.Name = nameSpazio Then
                c.Visible = show
            End If
        Next

        For Each c As ItemContainer In ItemPanel1.Items
            If c.Name = name Then
                If show Then
                    c.TitleStyle.BackgroundImage = My.Resources.aperto_16
                Else
                    c.TitleStyle.BackgroundImage = My.Resources.chiuso_16
                End If
            End If
        Next

        ' Lets pending layout messages run before the panel and the control are redrawn.
        Application.DoEvents()

        ItemPanel1.Refresh()
        Refresh()
        Application.DoEvents()

    End Sub

    Private Sub cursoreMano(sender As Object, e As EventArgs)
        Cursor = Cursors.Hand
    End Sub

    Private Sub cursoreStandard(sender As Object, e As EventArgs)
        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Sets the clicked button as current and opens its detail, with a wait cursor while any
    ''' download and extraction runs.
    ''' </summary>
    Private Sub bottoneSchemaCliccato(sender As Object, e As EventArgs)
        UseWaitCursor = True
        bottoneCorrente = CType(sender, ButtonItem)
        mostraDettaglio(CStr(bottoneCorrente.Tag))
        UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Clears the detail fields first, so a scheme that is not enabled, or one that fails to load,
    ''' leaves nothing from the previous scheme on screen. The detail panel comes to the front only
    ''' when the scheme is enabled and retrieved.
    ''' </summary>
    Private Sub mostraDettaglio(nomeSchema As String)

        On Error Resume Next
        lblTitolo.Text = ""
        lblAutore.Text = ""
        lblUltimaModifica.Text = ""
        txtDescrizione.Text = ""
        pctDettaglio.Image = Nothing

        If downloadAbilitato(nomeSchema) Then

            If recuperaSchema(nomeSchema) Then

                pctDettaglio.Image = Immagini.CaricaImmagine(Path.Combine(percorsoThumb, nomeSchema & ".png"))
                ' The label and text box properties are passed ByRef. VB copies the values read
                ' from the file back into those properties when the call returns.
                leggiTxtImpianto(nomeSchema, lblTitolo.Text, lblAutore.Text, lblUltimaModifica.Text, txtDescrizione.Text)
                sistemaBottoneAllega()
                PanelDettaglio.BringToFront()

            Else
                MsgBox("Non è possibile recuperare lo schema richiesto", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            End If

        Else

            ' Non abilitato

        End If

    End Sub

    ''' <summary>
    ''' Returns True when the local .txt exists and is not older than the index date. Otherwise it
    ''' downloads "&lt;name&gt;.zip" into percorsoSchemi and returns the result of Zip.Decomprimi.
    ''' Any exception gives False.
    ''' </summary>
    Private Function recuperaSchema(nomeSchema As String)

        Try
            Dim percorsoTXT As String = Path.Combine(percorsoThumb, nomeSchema & ".txt")
            ' OrElse skips the date check when the .txt is missing. When it exists, nonAggiornato
            ' compares its third line with the index date.
            If Not File.Exists(percorsoTXT) OrElse nonAggiornato(nomeSchema) Then
                If PCConnesso() Then
                    Dim wcl As New Net.WebClient
                    wcl.DownloadFile(URLSchemi & nomeSchema & ".zip", Path.Combine(percorsoSchemi, nomeSchema & ".zip"))
                    Return Zip.Decomprimi(percorsoSchemi, ".zip", Path.Combine(percorsoSchemi, nomeSchema & ".zip"), True, False, Nothing)

                Else

                    ' Il computer non è connesso

                    Return False

                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the result of Programma.ConnessoInternet and shows a message when that result is
    ''' False. The output values in connesso and messaggio are not used.
    ''' </summary>
    Private Function PCConnesso() As Boolean

        Dim connesso As Boolean = False
        Dim messaggio As String = ""

        If Not Programma.ConnessoInternet(connesso, messaggio) Then
            MsgBox("Il computer non è connesso ad internet", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns True when the local .txt date is earlier than the date on this scheme's index entry.
    ''' When no entry matches, the function ends without a Return, so it gives False and no download
    ''' is forced.
    ''' </summary>
    Private Function nonAggiornato(nomeSchema As String) As Boolean

        Dim data As DateTime = leggiTXTSoloData(nomeSchema)

        For Each k As KeyValuePair(Of String, List(Of String)) In schemi
            For Each s As String In k.Value
                If s.Split("|")(0) = nomeSchema Then
                    Dim splittata = s.Split("|")(1).Split("/")
                    ' The index date is read as day/month/year. The third, second and first "/"
                    ' parts become year, month and day.
                    Dim dataTXTIndice As New DateTime(CInt(splittata(2)), CInt(splittata(1)), CInt(splittata(0)))
                    Return data < dataTXTIndice
                End If
            Next
        Next

    End Function

    ''' <summary>
    ''' Reads the scheme's .txt with the system default encoding. Line one is the title, line two
    ''' the author, line three the date, and the rest is the description. Returns False and leaves
    ''' the ByRef values unchanged when the file is missing.
    ''' </summary>
    Private Function leggiTxtImpianto(nomeSchema As String, ByRef Titolo As String, ByRef Autore As String, ByRef data As String, ByRef descrizione As String) As Boolean

        Dim percorsoTXT As String = Path.Combine(percorsoSchemi, nomeSchema & ".txt")

        If Not File.Exists(percorsoTXT) Then
            Return False
        End If

        Dim sr As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(percorsoTXT, System.Text.Encoding.Default)
        Titolo = sr.ReadLine
        Autore = sr.ReadLine
        data = sr.ReadLine
        descrizione = sr.ReadToEnd
        sr.Close()

        Return True

    End Function

    ''' <summary>
    ''' Reads the third line of the .txt as a day/month/year date, in the same format that
    ''' nonAggiornato parses from the index.
    ''' </summary>
    Private Function leggiTXTSoloData(nomeSchema As String) As DateTime

        On Error Resume Next
        Dim percorsoTXT As String = Path.Combine(percorsoSchemi, nomeSchema & ".txt")

        If Not File.Exists(percorsoTXT) Then
            ' Faccio in modo che un eventuale file da sovrascrivere sia sovrascritto.
            Return New DateTime(2000, 1, 1)
        End If

        Dim sr As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(percorsoTXT)

        sr.ReadLine()
        sr.ReadLine()

        ' On Error Resume Next means a malformed line does not stop the method, so the value
        ' returned then depends on which statement failed.
        Dim splittata = sr.ReadLine().Split("/")
        sr.Close()
        Return New DateTime(CInt(splittata(2)), CInt(splittata(1)), CInt(splittata(0)))

    End Function

    ''' <summary>
    ''' Toggles the current button's check, updates the attach button's tooltip, and saves the
    ''' selection to the project at once.
    ''' </summary>
    Private Sub butAllega_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAllega.Click

        ' Needs a scheme to have been opened first, because bottoneCorrente is Nothing until a
        ' button is clicked.
        bottoneCorrente.Checked = Not bottoneCorrente.Checked
        sistemaBottoneAllega()
        registraSelezione()

    End Sub

    Private Sub sistemaBottoneAllega()

        If bottoneCorrente.Checked Then
            butAllega.Text = "Allega"
            butAllega.Tooltip = "Scollega"
        Else
            butAllega.Text = "Allega"
            butAllega.Tooltip = "Allega alla relazione"
        End If

    End Sub

    ''' <summary>
    ''' Opens "&lt;Tag&gt;.pdf" through Process.Start, which uses the application associated with
    ''' the file type.
    ''' </summary>
    Private Sub butVisualizza_Click(sender As Object, e As EventArgs) Handles butVisualizza.Click

        If File.Exists(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf")) Then
            Process.Start(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf"))
        Else
            MsgBox("Il file richiesto non è disponibile", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
        End If

    End Sub

    ''' <summary>
    ''' Collects the current scheme's .pdf and .dwg, when present, asks for a destination folder,
    ''' and copies them there, overwriting files of the same name. The logo is added only when at
    ''' least one scheme file exists.
    ''' </summary>
    Private Sub butScarica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butScarica.Click

        On Error Resume Next
        Dim elementiDaScaricare As New List(Of String)

        If File.Exists(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf")) Then
            elementiDaScaricare.Add(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".pdf"))
        End If

        If File.Exists(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".dwg")) Then
            elementiDaScaricare.Add(Path.Combine(percorsoSchemi, bottoneCorrente.Tag & ".dwg"))
        End If

        If elementiDaScaricare.Count > 0 Then

            elementiDaScaricare.Add(IO.Path.Combine(Programma.Folder_Schemi(), "LOGO_LOGICAL_VECT.png")) 'aggiungo logo

            Using flb As New LogicalFolderBrowser
                flb.RootFolder = Environment.SpecialFolder.MyComputer
                flb.SelectedPath = Programma.Folder_Progetti()
                If flb.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    For Each elem In elementiDaScaricare
                        ' With On Error Resume Next active, Err is cleared before each copy, so a
                        ' failure is reported for that file alone and the remaining files are
                        ' still copied.
                        Err.Clear()
                        IO.File.Copy(elem,
                                     Path.Combine(flb.SelectedPath, Path.GetFileName(elem)),
                                     True)
                        If Err.Number <> 0 Then
                            MsgBox("Impossibile copiare il file " & Path.GetFileName(elem), MsgBoxStyle.Information, My.Resources.ATTENZIONE)
                            Err.Clear()
                        End If
                    Next
                End If
            End Using

        Else
            MsgBox("File non disponibili per il download", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
        End If

    End Sub

    ''' <summary>
    ''' Starts the index download only when the machine is online. Otherwise PCConnesso has already
    ''' shown its message.
    ''' </summary>
    Private Sub scaricaListaSchemi()

        If PCConnesso() Then
            BGWorkerDLIndice.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Parses indice.txt, where each line is "category|name|date|modules". For example,
    ''' "Fotovoltaico|X;Title|d/m/y|SOLARE" sets categorie("Fotovoltaico") to True and appends
    ''' "X;Title|d/m/y|SOLARE" to schemi("Fotovoltaico"). When the file is missing it returns early
    ''' and both dictionaries keep their old values.
    ''' </summary>
    Private Sub leggiTXTIndice()

        Dim percorsoTXT As String = Path.Combine(percorsoSchemi, "indice.txt")
        If Not File.Exists(percorsoTXT) Then
            Return
        End If

        ' Both dictionaries are rebuilt from scratch, so a reload never mixes old and new entries.
        categorie = New Dictionary(Of String, Boolean)
        schemi = New Dictionary(Of String, List(Of String))

        Dim sr As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(percorsoTXT, System.Text.Encoding.UTF8)
        Dim stringRead As String = ""

        ' Riempio il dictionary delle categorie e quello degli elementi 
        ' a partire dal file indice.txt
        While sr.Peek <> -1
            stringRead = sr.ReadLine
            ' A repeated category key overwrites its flag with the same computed value instead of
            ' calling Add, which would throw on a duplicate key.
            If Not categorie.ContainsKey(stringRead.Split("|")(0)) Then
                ' Mostro solo le categorie che riguardano TERMOLOG
                categorie.Add(stringRead.Split("|")(0), categoriaAbilitata(stringRead.Split("|")(0)))
            Else
                categorie(stringRead.Split("|")(0)) = categoriaAbilitata(stringRead.Split("|")(0))
            End If

            If Not schemi.ContainsKey(stringRead.Split("|")(0)) Then
                schemi.Add(stringRead.Split("|")(0), New List(Of String))
            End If
            ' Entries keep the index's order within each category, and mostra creates the buttons
            ' in that order. A line with fewer than four "|" fields throws here.
            schemi(stringRead.Split("|")(0)).Add(stringRead.Split("|")(1) & "|" & stringRead.Split("|")(2) & "|" & stringRead.Split("|")(3))
        End While

        sr.Close()

    End Sub

    ''' <summary>
    ''' Only the exact, case-sensitive name "Fotovoltaico" is shown.
    ''' </summary>
    Private Function categoriaAbilitata(ByVal categoria As String) As Boolean

        If categoria = "Fotovoltaico" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Splits the scheme's module list and returns True when any listed module is enabled in the
    ''' license cache. For example, "SOLARE,IMPIANTI" is enough when either solar or plant is
    ''' enabled. Unknown names are ignored, and an empty list gives False.
    ''' </summary>
    Private Function downloadAbilitato(ByVal nomeSchema As String) As Boolean

        'Ritorna la lista dei moduli
        Dim moduli As String() = dammiModuli(nomeSchema)
        Dim abilitato As Boolean = False

        ' The loop does not stop at the first match, so every listed module is checked against the
        ' cache.
        For Each s As String In moduli

            ' Modules are compared in upper case, so the index may use any letter case. Spaces are
            ' not trimmed, so a value such as " SOLARE" after a comma matches no case.
            Select Case s.ToUpper

                Case "SOLARE"
                    If Cache.AbilitatoSolare(True) Then
                        abilitato = True
                    End If
                Case "PROGETTISTA", "LEGGE 10"
                    If Cache.AbilitatoProgettista(True) Then
                        abilitato = True
                    End If
                Case "CERTIFICATORE", "LOMBARDIA"
                    If Cache.AbilitatoCertificatore(True) Then
                        abilitato = True
                    End If
                Case "IMPIANTI"
                    If Cache.AbilitatoImpianti(True) Then
                        abilitato = True
                    End If
                Case "CONTABILIZZAZIONE"
                    If Cache.AbilitatoContabilizzazione(True) Then
                        abilitato = True
                    End If
                Case "INAIL"
                    If Cache.AbilitatoINAIL(True) Then
                        abilitato = True
                    End If
                Case "RETI GAS"
                    If Cache.AbilitatoRetiGas(True) Then
                        abilitato = True
                    End If
                Case "CANNE FUMARIE", "CAMINI"
                    If Cache.AbilitatoCamini(True) Then
                        abilitato = True
                    End If
                Case "CAM"
                    If Cache.AbilitatoCAM(True) Then
                        abilitato = True
                    End If
                Case "LIBRETTO"
                    If Cache.AbilitatoComunitaEnergetiche(True) Then
                        abilitato = True
                    End If
                Case "PONTI TERMICI FEM"
                    If Cache.AbilitatoPontiTermiciFEM(True) Then
                        abilitato = True
                    End If
                Case "PONTI TERMICI"
                    If Cache.AbilitatoPontiTermici(True) Then
                        abilitato = True
                    End If

                Case "DIAGNOSI"
                    If Cache.AbilitatoDiagnosi(True) Then
                        abilitato = True
                    End If

                Case "DIAGNOSI DINAMICA"
                    If Cache.AbilitatoMotoreDinamico(True) Then
                        abilitato = True
                    End If

                Case "ESTIVO"
                    If Cache.AbilitatoEstivo(True) Then
                        abilitato = True
                    End If

            End Select

        Next

        Return abilitato

    End Function

    ''' <summary>
    ''' Finds the scheme by exact name across all categories and returns its third field split on
    ''' ",". When no entry matches, it returns an empty array.
    ''' </summary>
    Private Function dammiModuli(ByVal nomeSchema As String) As String()

        For Each elem As KeyValuePair(Of String, List(Of String)) In schemi
            For Each impiantoGruppo As String In elem.Value
                If impiantoGruppo.Split("|")(0) = nomeSchema Then
                    Return impiantoGruppo.Split("|")(2).Split(",")
                End If
            Next
        Next

        Return {}

    End Function

    ''' <summary>
    ''' Only the index worker gets DoWork and completion handlers.
    ''' </summary>
    Private Sub inizializzaBGWs()

        BGWorkerDLIndice = New BackgroundWorker
        AddHandler BGWorkerDLIndice.DoWork, AddressOf BGWorkerDLIndice_DoWork
        AddHandler BGWorkerDLIndice.RunWorkerCompleted, AddressOf BGWorkerDLIndice_Completed

        BGWorkerDLSchema = New BackgroundWorker

    End Sub

    ''' <summary>
    ''' This runs on the worker thread. The index is downloaded to a temporary file and replaces the
    ''' old one only on success, so a failed download keeps the previous indice.txt. The error stays
    ''' in e.Error, which the completed handler reports.
    ''' </summary>
    Private Sub BGWorkerDLIndice_DoWork(sender As Object, e As DoWorkEventArgs)

        Dim wcl As New Net.WebClient
        Dim dove As String = Path.Combine(percorsoSchemi, "indice.txt")
        Dim doveTemp As String = dove & ".tmp"
        wcl.DownloadFile(URILista, doveTemp)
        If File.Exists(dove) Then
            File.Delete(dove)
        End If
        File.Move(doveTemp, dove)

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It parses and shows the index even after a download error, because
    ''' the failed download left the previous indice.txt in place.
    ''' </summary>
    Private Sub BGWorkerDLIndice_Completed(sender As Object, e As RunWorkerCompletedEventArgs)

        If e.Error IsNot Nothing Then
            MsgBox("Non è possibile scaricare l'elenco degli schemi", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
        End If
        ' leggiTXTIndice must run before mostra, which reads categorie and schemi.
        leggiTXTIndice()
        mostra()

    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame inside the detail picture. The minus one keeps the right and
    ''' bottom edges within the drawable area.
    ''' </summary>
    Private Sub pctDettaglio_Paint(sender As Object, e As PaintEventArgs) Handles pctDettaglio.Paint

        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctDettaglio.Bounds.Width - 1, pctDettaglio.Bounds.Height - 1)

    End Sub

    ''' <summary>
    ''' Returns from the detail panel to the list, refreshing thumbnails first so images from newly
    ''' extracted archives appear.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

        aggiornaThumbPulsanti()
        PanelMain.BringToFront()

    End Sub

    ''' <summary>
    ''' Moves to the previous or next scheme inside the current button's container and wraps at both
    ''' ends. With four buttons, going back from index 0 gives -1, which wraps to 3.
    ''' </summary>
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox2.Click, SymbolBox1.Click

        On Error Resume Next
        Dim contenitore As ItemContainer = bottoneCorrente.Parent
        Dim iPulsante As Integer = contenitore.SubItems.IndexOf(bottoneCorrente)

        Select Case True
            Case sender Is SymbolBox1
                iPulsante -= 1
                If iPulsante < 0 Then
                    iPulsante = contenitore.SubItems.Count - 1
                End If
            Case sender Is SymbolBox2
                iPulsante += 1
                If iPulsante > contenitore.SubItems.Count - 1 Then
                    iPulsante = 0
                End If
        End Select

        ' The target is opened through the same click handler, so the download, detail loading and
        ' bottoneCorrente update all stay in one place.
        bottoneSchemaCliccato(contenitore.SubItems(iPulsante), New EventArgs())

    End Sub

    ''' <summary>
    ''' Darkens the arrow under the mouse, and MouseLeave below restores it to silver.
    ''' </summary>
    Private Sub SymbolBox2_MouseEnter(sender As Object, e As EventArgs) Handles SymbolBox2.MouseEnter, SymbolBox1.MouseEnter

        On Error Resume Next
        DirectCast(sender, DevComponents.DotNetBar.Controls.SymbolBox).SymbolColor = Color.Black

    End Sub

    Private Sub SymbolBox2_MouseLeave(sender As Object, e As EventArgs) Handles SymbolBox2.MouseLeave, SymbolBox1.MouseLeave

        On Error Resume Next
        DirectCast(sender, DevComponents.DotNetBar.Controls.SymbolBox).SymbolColor = Color.Silver

    End Sub
End Class
End Namespace
