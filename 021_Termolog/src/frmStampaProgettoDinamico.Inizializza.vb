' Prepares the dynamic project print form when it is built. The constructor stores the passed
' identifier, clears the final file name, creates empty dictionaries, marks every chapter as
' included, and then runs its setup routines in a fixed order. Default placeholder pictures are
' assigned before the cover image is loaded, so the cover keeps the placeholder when no image path
' is available. The left-hand tree gets five top-level section nodes, and the first node is
' selected at the end.
Imports TERMOLOG.Archivi

Partial Public Class frmStampaProgettoDinamico
    Inherits RensaTra.LogicalForm

    Public Property Disegno3D As List(Of devDept.Eyeshot.Entities.Entity)

    Sub New(pGuid2 As String)
        InitializeComponent()
        ' With On Error Resume Next, a failing step here is skipped and the next one still runs,
        ' so a failed loader leaves the form partly set up instead of throwing.
        On Error Resume Next
        pGUID = pGuid2
        nomeFileFinale = ""
        TERMOLOG.Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)

        AdvTree1.SelectionBoxStyle = 0

        dictLocalizzazione = New Dictionary(Of String, String)
        dictRilievoFotoInv = New Dictionary(Of String, String)
        dictRilievoFotoImp = New Dictionary(Of String, String)
        TERMOLOG.Strumenti.RibbonControl.initExpandable2(ExpandablePanelDocumenti, True, False, False)

        'inizializzo l'array dei capitoli da includere una variabile booleana per ogni capitolo
        For i As Integer = 0 To arrCapitoli.Count - 1
            ' Every chapter flag starts True, so all chapters count as included unless a later
            ' step clears them.
            arrCapitoli(i) = True
        Next

        ' Placeholders must come before caricaImmagineRelazione, which overwrites the cover only
        ' when it finds a path.
        immaginiDefaultPicturebox()
        CaricaXML()
        inizializzaControlli()
        inizializzaAutocomplete()
        caricaImmagineRelazione()
        leggiArrayCapAll()

        ' This flag is reset only after all the loading routines above have run.
        chiestoAggiuntaScatti3d = False

    End Sub

    Private Sub immaginiDefaultPicturebox()
        pctCopertina.Image = Archivi.My.Resources.copertina
        PictureBoxLocalizzazione.Image = Archivi.My.Resources.copertina
        PictureBoxLocalizzazione.Update()
        PictureBoxRilievoEdificio.Image = Archivi.My.Resources.copertina
        PictureBoxRilievoEdificio.Update()
        PictureBoxRilievoImpianto.Image = Archivi.My.Resources.copertina
        PictureBoxRilievoImpianto.Update()
    End Sub

    ''' <summary>
    ''' Carica immagine di copertina per la relazione
    ''' </summary>
    Private Sub caricaImmagineRelazione()
        Dim percork As String
        ' The diagnosis image path takes precedence. Otherwise the project image name is treated
        ' as relative to the temporary folder, so "cop.jpg" becomes folderTemp\cop.jpg.
        If nomeImmagineDiagnosi <> "" Then
            percork = nomeImmagineDiagnosi
        ElseIf ClGlobal.prog.Immagine <> "" Then
            percork = IO.Path.Combine(ClGlobal.prog.folderTemp, ClGlobal.prog.Immagine)
        Else
            ' When neither name is set, the method exits and the cover keeps its placeholder
            ' image.
            Exit Sub
        End If

        Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(percork)
        pctCopertina.Image = img
        ' The Tag keeps the full path of the image that was actually loaded.
        pctCopertina.Tag = percork
        pctCopertina.Update()
    End Sub

    Private Sub inizializzaControlli()
        inizializzaTV()
        ' These style and insulation-detail controls start hidden and unchecked.
        butStile.Visible = False
        chkAllDettIsolam.Visible = False
        chkAllDettIsolamDistr.Visible = False
        chkAllDettIsolam.Checked = False
        chkAllDettIsolamDistr.Checked = False
        chkSalvaImmagini.Checked = True
        ' AllowDrop lets the three picture lists accept items dragged onto them.
        ListBoxLocalizzazione.AllowDrop = True
        ListBoxRilievoEdificio.AllowDrop = True
        ListBoxRilievoImpianto.AllowDrop = True
        btnNuova_copertina.Image = My.Resources.Resources.apri_16
        btnElimina_copertina.Image = My.Resources.Resources.elimina_16
        CueBannerText.SetCueText(txtDidascaliaLocalizzazione, "Inserisci una didascalia")
        CueBannerText.SetCueText(txtDidascaliaRilievoEdificio, "Inserisci una didascalia")
        CueBannerText.SetCueText(txtDidascaliaRilievoImpianto, "Inserisci una didascalia")
        CueBannerText.SetCueText(txtDescrizioneDiagnosi, "Inserisci una didascalia")
        CueBannerText.SetCueText(txtRedattore, "Inserisci il redattore")
        CueBannerText.SetCueText(txtCommittente, "Inserisci il committente")
        CueBannerText.SetCueText(txtDescrizioneContesto, "Inserisci una descrizione per l'inquadramento territoriale")
        CueBannerText.SetCueText(txtLocalizzazioneContestoUrb, "Inserisci una descrizione per la localizzazione dell'edificio nel contesto urbano")
        CueBannerText.SetCueText(txtDescrizioneInvolucro, "Inserisci una descrizione per la descrizione dell'involucro")
        CueBannerText.SetCueText(txtDescrizioneImpianto, "Inserisci una descrizione per la descrizione dell'impianto")

    End Sub

    ''' <summary>
    ''' Inizializza l'albero sulla sinistra: riempie i nodo principali e imposta le proprietà di vista
    ''' </summary>
    Private Sub inizializzaTV()
        ' Errors while adding the style or loading resources are skipped, so the remaining nodes
        ' are still added.
        On Error Resume Next
        AdvTree1.Styles.Add(ElementStyle1)

        Dim eS3 As New DevComponents.DotNetBar.ElementStyle
        ' A single ElementStyle instance is shared by all five nodes.
        eS3.Font = New Font("segoe ui", 10, System.Drawing.FontStyle.Regular)

        Dim Node3 As New DevComponents.AdvTree.Node
        Node3.Text = "Informazioni generali"
        ' The Tag string, not the visible Text, is the key that identifies each section node.
        Node3.Tag = "generale"
        Node3.Image = My.Resources.Resources.generica_TV
        Node3.Style = eS3
        AdvTree1.Nodes.Add(Node3)

        Node3 = New DevComponents.AdvTree.Node
        Node3.Text = "Presentazione generale del sito"
        Node3.Tag = "sito"
        Node3.Image = My.Resources.Resources.generica_TV
        Node3.Style = eS3
        AdvTree1.Nodes.Add(Node3)

        Node3 = New DevComponents.AdvTree.Node
        Node3.Text = "Descrizione dell'involucro"
        Node3.Tag = "involucro"
        Node3.Image = My.Resources.Resources.generica_TV
        Node3.Style = eS3
        AdvTree1.Nodes.Add(Node3)

        Node3 = New DevComponents.AdvTree.Node
        Node3.Text = "Descrizione dell'impianto"
        Node3.Tag = "impianto"
        Node3.Image = My.Resources.Resources.generica_TV
        Node3.Style = eS3
        AdvTree1.Nodes.Add(Node3)

        Node3 = New DevComponents.AdvTree.Node
        Node3.Text = "Stampa"
        Node3.Tag = "stampa"
        Node3.Image = My.Resources.Resources.Document_16
        Node3.Style = eS3
        AdvTree1.Nodes.Add(Node3)

        ' Selecting index 0 opens the form on "Informazioni generali".
        AdvTree1.SelectedNode = AdvTree1.Nodes.Item(0)


    End Sub

End Class
