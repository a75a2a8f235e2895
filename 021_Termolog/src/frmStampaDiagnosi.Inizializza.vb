' Builds and restores the setup form for printing a diagnosis report, which is a wizard whose
' pages are mirrored by a five-node side tree. The constructor loads the scenarios, reads the last
' saved inputs through CaricaXML, and then fills the controls, the autocomplete lists and the
' cover image. The order matters: the print type picks the XML file name, so it is set before the
' file is read. The form settings are written to and read from one XML file in the temp folder,
' and the name depends on whether the report is the standard or the dynamic diagnosis. Wizard
' buttons and tree clicks keep page and node in step through fixed index mappings.
Imports System.IO
Imports System.Drawing
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Tools
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports Termolog.Strumenti
Imports TERMOLOG.Archivi
Imports DevComponents.Editors
Imports RensaTra
Imports Syncfusion.Grid
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi

Partial Public Class frmStampaDiagnosi
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Ten chapter flags (indices 0 to 9), written as ChkCapitolo0 to ChkCapitolo9 by WriteXml.
    ''' </summary>
    Private arrCapitoli(9) As Boolean
    ''' <summary>
    ''' Fifteen attachment flags (indices 0 to 14), written as ChkAllegato0 to ChkAllegato14.
    ''' </summary>
    Private arrAllegati(14) As Boolean
    Private listaAllegatiAgg As New List(Of String)
    ''' <summary>
    ''' One collection shared by the committente and redattore textboxes, so both suggest the same
    ''' names.
    ''' </summary>
    Private autocompleteAnagrafiche As New AutoCompleteStringCollection
    ''' <summary>
    ''' Maps both name orders offered by autocomplete to the same registry record.
    ''' </summary>
    Private dictAnagrafiche As New Dictionary(Of String, TERMOLOG.Archivi.Elementi.clAnagrafica)
    Private fontModificato As Boolean = False
    ''' <summary>
    ''' Starts at the current user's Pictures folder.
    ''' </summary>
    Private directoryImmagini As String = My.Computer.FileSystem.SpecialDirectories.MyPictures



    Public Sub New(ByVal guidScenari As String, ByVal pGuid2 As String, ByVal chiamatoDa As clDiagnosiPerStampa.E_TIPO_STAMPA, Optional ByVal normalizza As Boolean = False)

        ' La chiamata è richiesta dalla finestra di progettazione.
        Me.InitializeComponent()


        Try
            ' The scenarios are loaded before inizializzaCombo runs, because that method lists
            ' them.
            Dim Scenari1 As New TERMOLOG.Archivi.Certificazione.Scenari(guidScenari, ClGlobal.folderTemp)
            Scenari1.Carica(True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable2(Me.ExpandablePanelDocumenti)
            pGUID = pGuid2
            pGUIDscenari = guidScenari
            scenari = Scenari1
            nomeFileFinale = ""

            ' Must be set before CaricaXML, which chooses the XML file name from this value.
            pChiamatoDa = chiamatoDa
            Me.normalizza = normalizza
            TERMOLOG.Archivi.helper.advTree_SistemaColori(Me.AdvTree1)
            Me.AdvTree1.CollapseAll()
            Me.AdvTree1.SelectionBoxStyle = eSelectionStyle.FullRowSelect

            dictLocalizzazione = New Dictionary(Of String, String)
            dictRilievoFotoInv = New Dictionary(Of String, String)
            dictRilievoFotoImp = New Dictionary(Of String, String)

            ' setta tutte le variabili booleane
            For i As Integer = 0 To arrCapitoli.Count - 1
                arrCapitoli(i) = True
            Next

            immaginiDefaultPicturebox()
            inizializzaCombo()
            ' Runs after the combo is filled, so a saved scenario index has items to point at.
            Me.CaricaXML()

            inizializzaControlli()
            inizializzaAutocomplete()
            popolaLVScenari()

            ' Runs after CaricaXML, so a diagnosis image path restored from the file takes
            ' priority over the project image.
            caricaImmagineRelazione()

            ' The chapter 8 state that results from this call decides whether the scenario list,
            ' its two links and the solar attachment option are usable.
            leggiArrayCapAll()
            clbScenari.Enabled = chkCapitolo8.Checked
            Me.LinkLabel7.Enabled = chkCapitolo8.Checked
            Me.LinkLabel8.Enabled = chkCapitolo8.Checked
            Me.chkAllSolare.Enabled = chkCapitolo8.Checked

            ' With chapter 8 off, the solar attachment is also forced off, so it cannot be printed
            ' alone.
            If chkCapitolo8.Checked = False Then
                chkAllSolare.Checked = False
            End If
            Me.chiestoAggiuntaScatti3d = False
        Catch ex As Exception
            ' The callers run under On Error Resume Next and would not see a rethrow, so the form
            ' says why it opens incomplete.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End Try

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Draws a one-pixel silver separator down the left edge, from y=0 to the panel height.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Panel1.Height)
    End Sub

    ''' <summary>
    ''' Puts the same placeholder picture in the cover box and the three photo boxes;
    ''' caricaImmagineRelazione may later replace the cover.
    ''' </summary>
    Private Sub immaginiDefaultPicturebox()

        pctCopertina.Image = Archivi.My.Resources.Resources.copertina
        PictureBoxLocalizzazione.Image = Archivi.My.Resources.Resources.copertina
        PictureBoxLocalizzazione.Update()
        PictureBoxRilievoEdificio.Image = Archivi.My.Resources.Resources.copertina
        PictureBoxRilievoEdificio.Update()
        PictureBoxRilievoImpianto.Image = Archivi.My.Resources.Resources.copertina
        PictureBoxRilievoImpianto.Update()

    End Sub
    ''' <summary>
    ''' Chooses the cover picture: first the stored diagnosis image path, then the project image in
    ''' the project temp folder; with neither, the placeholder stays. The chosen path is kept in
    ''' Tag.
    ''' </summary>
    Private Sub caricaImmagineRelazione()
        Dim percorsoImmagine As String
        If nomeImmagineDiagnosi <> "" Then
            percorsoImmagine = nomeImmagineDiagnosi
        ElseIf ClGlobal.prog.Immagine <> "" Then
            percorsoImmagine = Path.Combine(ClGlobal.prog.folderTemp, ClGlobal.prog.Immagine)
        Else
            Exit Sub
        End If
        Dim img = Immagini.CaricaImmagine(percorsoImmagine)
        pctCopertina.Image = CType(img, Image)
        pctCopertina.Tag = percorsoImmagine
        pctCopertina.Update()
    End Sub
    Private Sub inizializzaCombo()
        Me.cmbScenarioDaRealizzare.Items.Clear()
        For Each elem As TERMOLOG.Archivi.Certificazione.Scenario In Me.scenari
            ' Skips scenarios whose dynamic flag differs from the project's, so a dynamic project
            ' lists only dynamic scenarios and a static one only static ones.
            If (ClGlobal.prog.isDinamico = False AndAlso elem.Dinamico = True) OrElse (ClGlobal.prog.isDinamico AndAlso elem.Dinamico = False) Then
                Continue For
            End If

            Dim elemBox As New comboboxCustomItem
            elemBox.Text = elem.Descrizione
            elemBox.Tag1 = elem.GUID
            cmbScenarioDaRealizzare.Items.Add(elemBox)

        Next
        ' Prefers the item with exactly this text. FindStringExact gives -1 when it is absent, and
        ' then the first item is taken if any exist; an empty list stays at -1.
        cmbScenarioDaRealizzare.SelectedIndex = cmbScenarioDaRealizzare.FindStringExact("Scenario collettivo")
        If cmbScenarioDaRealizzare.Items.Count > 0 AndAlso cmbScenarioDaRealizzare.SelectedIndex = -1 Then
            cmbScenarioDaRealizzare.SelectedIndex = 0
        End If
    End Sub
    Private Sub inizializzaControlli()


        ' Builds the five tree nodes whose order the wizard and node-click handlers depend on.
        inizializzaTV()
        butStile.Visible = False
        ' The two insulation detail options are hidden and unchecked, so they always count as not
        ' selected.
        chkAllDettIsolam.Visible = False
        chkAllDettIsolamDistr.Visible = False
        chkAllDettIsolam.Checked = False
        chkAllDettIsolamDistr.Checked = False
        chkSalvaImmagini.Checked = True

        ' Drag-and-drop is enabled on the three photo lists.
        ListBoxLocalizzazione.AllowDrop = True
        ListBoxRilievoEdificio.AllowDrop = True
        ListBoxRilievoImpianto.AllowDrop = True
        btnNuova_copertina.Image = My.Resources.Resources.apri_16
        btnElimina_copertina.Image = My.Resources.Resources.elimina_16

        Me.clbScenari.CheckOnClick = True

        'imposta il cuebanner

        CueBannerText.SetCueText(Me.txtDidascaliaLocalizzazione, "Inserisci una didascalia")
        CueBannerText.SetCueText(Me.txtDidascaliaRilievoEdificio, "Inserisci una didascalia")
        CueBannerText.SetCueText(Me.txtDidascaliaRilievoImpianto, "Inserisci una didascalia")
        CueBannerText.SetCueText(Me.txtDescrizioneDiagnosi, "Inserisci una didascalia")

        CueBannerText.SetCueText(Me.txtRedattore, "Inserisci il redattore")
        CueBannerText.SetCueText(Me.txtCommittente, "Inserisci il committente")

        CueBannerText.SetCueText(Me.txtDescrizioneContesto, "Inserisci una descrizione per l'inquadramento territoriale")
        CueBannerText.SetCueText(Me.txtLocalizzazioneContestoUrb, "Inserisci una descrizione per la localizzazione dell'edificio nel contesto urbano")

        CueBannerText.SetCueText(Me.txtDescrizioneInvolucro, "Inserisci una descrizione per la descrizione dell'involucro")
        CueBannerText.SetCueText(Me.txtDescrizioneImpianto, "Inserisci una descrizione per la descrizione dell'impianto")

    End Sub
    Private Sub inizializzaTV()
        ' A failing step is skipped and the rest still run, so the other nodes are still added.
        On Error Resume Next
        'inizializza il treeview
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Dim stileVoci As New ElementStyle
        stileVoci.Font = New Font("segoe ui", 10, FontStyle.Regular)
        Dim nodo = New Node
        nodo.Text = "Informazioni generali"
        nodo.Tag = "generale"
        nodo.Style = stileVoci
        nodo.Image = My.Resources.Resources.generica_TV
        ' Node positions 0 to 4 are general, site, envelope, system and print, matching the
        ' indices used in the navigation handlers.
        Me.AdvTree1.Nodes.Add(nodo)

        nodo = New Node
        nodo.Text = "Presentazione generale del sito"
        nodo.Tag = "sito"
        nodo.Style = stileVoci
        nodo.Image = My.Resources.Resources.generica_TV
        Me.AdvTree1.Nodes.Add(nodo)

        nodo = New Node
        nodo.Text = "Descrizione dell'involucro"
        nodo.Tag = "involucro"
        nodo.Style = stileVoci
        nodo.Image = My.Resources.Resources.generica_TV
        Me.AdvTree1.Nodes.Add(nodo)

        nodo = New Node
        nodo.Text = "Descrizione dell'impianto"
        nodo.Tag = "impianto"
        nodo.Style = stileVoci
        nodo.Image = My.Resources.Resources.generica_TV
        Me.AdvTree1.Nodes.Add(nodo)

        nodo = New Node
        nodo.Text = "Stampa"
        nodo.Tag = "stampa"
        nodo.Style = stileVoci
        nodo.Image = My.Resources.Resources.Document_16
        Me.AdvTree1.Nodes.Add(nodo)

        Me.AdvTree1.SelectedNode = Me.AdvTree1.Nodes.Item(0)

    End Sub
    Private Sub inizializzaAutocomplete()
        ' A failure here, such as a duplicate key in dictAnagrafiche.Add, skips only that
        ' statement, so loading continues with the next one.
        On Error Resume Next
        Dim anagrafiche As New Termolog.Archivi.Elementi.clCollezione_Anagrafica
        anagrafiche.RetrieveFromDbSqlce()

        For Each ana In anagrafiche
            ' Only records with an empty RagioneSociale are offered.
            If ana.RagioneSociale = "" Then
                ' A name already in the list is skipped, so the same full name is not added twice.
                If autocompleteAnagrafiche.Contains(ana.Titolo_Nome_e_Cognome) Then
                    Continue For
                Else
                    autocompleteAnagrafiche.Add(ana.Titolo_Nome_e_Cognome)
                    ' Adds the surname-first form. For Cognome "X", titolo "Dott." and Nome "Y"
                    ' this gives "X Dott. Y"; with no title it gives "X Y".
                    autocompleteAnagrafiche.Add(ana.Cognome & IIf(ana.titolo <> "", " " & ana.titolo & " ", " ") & ana.Nome)
                    dictAnagrafiche.Add(ana.Titolo_Nome_e_Cognome, ana)
                    dictAnagrafiche.Add(ana.Cognome & IIf(ana.titolo <> "", " " & ana.titolo & " ", " ") & ana.Nome, ana)
                End If
            End If
        Next

        txtCommittente.AutoCompleteCustomSource = autocompleteAnagrafiche
        txtCommittente.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtCommittente.AutoCompleteSource = AutoCompleteSource.CustomSource


        txtRedattore.AutoCompleteCustomSource = autocompleteAnagrafiche
        txtRedattore.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtRedattore.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        ' Select Case True runs the first case whose condition is True.
        Dim pred As Boolean = True
        ' Each case maps the page still shown to the tree node one step ahead, so the tree follows
        ' the wizard going forward.
        Select Case pred
            Case Wizard1.SelectedPage Is pagInfoGenerali
                AdvTree1.SelectedNode = AdvTree1.Nodes(1)
            Case Wizard1.SelectedPage Is pagLocalizzazione
                AdvTree1.SelectedNode = AdvTree1.Nodes(2)
            Case Wizard1.SelectedPage Is pagInvolucro
                AdvTree1.SelectedNode = AdvTree1.Nodes(3)
            Case Wizard1.SelectedPage Is pageImpianto
                AdvTree1.SelectedNode = AdvTree1.Nodes(4)
        End Select
    End Sub

    Private Sub Wizard1_BackButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.BackButtonClick
        Dim pred As Boolean = True
        ' Mirror of the Next handler: the page still shown selects the node one step back.
        Select Case pred
            Case Wizard1.SelectedPage Is pagLocalizzazione
                AdvTree1.SelectedNode = AdvTree1.Nodes(0)
            Case Wizard1.SelectedPage Is pagInvolucro
                AdvTree1.SelectedNode = AdvTree1.Nodes(1)
            Case Wizard1.SelectedPage Is pageImpianto
                AdvTree1.SelectedNode = AdvTree1.Nodes(2)
            Case Wizard1.SelectedPage Is pagStampa
                AdvTree1.SelectedNode = AdvTree1.Nodes(3)
        End Select
    End Sub

    Private Sub AdvTree1_NodeClick(ByVal sender As Object, ByVal e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        Dim pred As Boolean = True
        ' Maps node index to wizard page; this must stay aligned with the node order built in
        ' inizializzaTV.
        Select Case pred
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(0)
                Wizard1.SelectedPage = pagInfoGenerali
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1)
                Wizard1.SelectedPage = pagLocalizzazione
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(2)
                Wizard1.SelectedPage = pagInvolucro
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(3)
                Wizard1.SelectedPage = pageImpianto
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(4)
                Wizard1.SelectedPage = pagStampa
        End Select
    End Sub

    Private Sub salvaXML()

        ' Photos are copied to temp before writing, when that option is checked.
        If chkSalvaImmagini.Checked = True Then salvaImmaginiInTemp()
        Dim nomeFileXml As String = ""
        ' The file names must match those in CaricaXML, or saved settings will not be found on the
        ' next opening.
        Select Case pChiamatoDa
            Case clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI
                nomeFileXml = "StampaRelazioneDiagnosi.xml"
            Case clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI_DINAMICA
                nomeFileXml = "StampaRelazioneDiagnosiDinamica.xml"
        End Select
        Dim fileSalva As New StreamWriter(Path.Combine(ClGlobal.folderTemp, nomeFileXml))
        Dim writer As New XmlTextWriter(fileSalva)

        Me.WriteXml(writer)

        ' The XML writer is closed before the underlying stream.
        writer.Close()
        fileSalva.Close()

    End Sub

    Public Sub CaricaXML()
        ' Any failing statement is skipped, so the form still opens with default values.
        On Error Resume Next
        Dim nomeFileXml As String = ""
        Select Case pChiamatoDa
            Case clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI
                nomeFileXml = "StampaRelazioneDiagnosi.xml"
            Case clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI_DINAMICA
                nomeFileXml = "StampaRelazioneDiagnosiDinamica.xml"
        End Select

        Dim fileName As String = System.IO.Path.Combine(ClGlobal.folderTemp, nomeFileXml)
        Dim fileBrowse As New FileInfo(fileName)
        ' With no saved file, only the description is seeded, from the project description, and
        ' the rest keeps its defaults.
        If fileBrowse.Exists = False Then
            txtDescrizioneDiagnosi.Text = ClGlobal.prog.Descrizione
            Exit Sub
        End If

        Dim fileBrowser As New StreamReader(fileName)
        Dim reader As New XmlTextReader(fileBrowser)
        ' Turning off the resolver stops the reader from fetching external DTDs or entities.
        reader.XmlResolver = Nothing

        Me.ReadXml(reader)

        reader.Close()
        fileBrowser.Close()

    End Sub


    ''' <summary>
    ''' Writes one DatiInput element. Each list is saved as a count followed by numbered elements:
    ''' two location photos give NumImgLocalizzazione=2, ImgLocalizzazione0 and ImgLocalizzazione1.
    ''' </summary>
    Private Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("DatiInput")

        writer.WriteElementString("DescrizioneDiagnosi", txtDescrizioneDiagnosi.Text)
        writer.WriteElementString("ImmagineDiagnosi", nomeImmagineDiagnosi)
        writer.WriteElementString("Committente", txtCommittente.Text)
        writer.WriteElementString("Redattore", txtRedattore.Text)
        ' An integer; -1 when no scenario is selected.
        writer.WriteElementString("IndiceScenarioDaRealizzare", cmbScenarioDaRealizzare.SelectedIndex)
        writer.WriteElementString("DescrizioneContesto", txtDescrizioneContesto.Text)
        writer.WriteElementString("LocalizzazioneContestoUrb", txtLocalizzazioneContestoUrb.Text)
        writer.WriteElementString("DescrizioneInvolucro", txtDescrizioneInvolucro.Text)
        writer.WriteElementString("DescrizioneImpianto", txtDescrizioneImpianto.Text)

        ' The Boolean is written as text, "True" or "False".
        writer.WriteElementString("ChkSalvaImmagini", chkSalvaImmagini.Checked)

        Dim cont As Integer = 0
        writer.WriteElementString("NumImgLocalizzazione", dictLocalizzazione.Count)
        For Each elem As KeyValuePair(Of String, String) In dictLocalizzazione
            ' Key and value are joined with "|", so a reader splits each entry on that character.
            writer.WriteElementString("ImgLocalizzazione" & cont.ToString, elem.Key & "|" & elem.Value)
            cont += 1
        Next

        cont = 0
        writer.WriteElementString("NumImgRilievoFotoInv", dictRilievoFotoInv.Count)
        For Each elem As KeyValuePair(Of String, String) In dictRilievoFotoInv
            writer.WriteElementString("ImgRilievoFotoInv" & cont.ToString, elem.Key & "|" & elem.Value)
            cont += 1
        Next

        cont = 0
        writer.WriteElementString("NumImgRilievoFotoImp", dictRilievoFotoImp.Count)
        For Each elem As KeyValuePair(Of String, String) In dictRilievoFotoImp
            writer.WriteElementString("ImgRilievoFotoImp" & cont.ToString, elem.Key & "|" & elem.Value)
            cont += 1
        Next

        For i As Integer = 0 To arrCapitoli.Length - 1
            writer.WriteElementString("ChkCapitolo" & i.ToString, arrCapitoli(i))
        Next

        For i As Integer = 0 To arrAllegati.Length - 1
            writer.WriteElementString("ChkAllegato" & i.ToString, arrAllegati(i))
        Next


        ' Extra attachments are saved from each list item's Tag1, not from listaAllegatiAgg.
        writer.WriteElementString("NumAllegatiAgg", ListBoxAllegatiAggiuntivi.Items.Count)
        listaAllegatiAgg.Clear()

        cont = 0

        For Each elemLista As listboxCustomItem In ListBoxAllegatiAggiuntivi.Items
            writer.WriteElementString("Allegato" & cont, elemLista.Tag1)
            cont += 1
        Next

        writer.WriteEndElement()
    End Sub

End Class
