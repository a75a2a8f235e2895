' Collects the text, images, chapter and attachment choices and extra documents for a dynamic
' project report through a multi-page wizard, then hands everything to clProgettoDinamicoPerStampa
' for printing. The Next, Back and NodeClick handlers keep the wizard page and the side tree's
' selected node in step, so both must list pages in the same order. The form state is kept between
' sessions in one XML file in ClGlobal.folderTemp: salvaXML writes it on cancel and after
' printing, and CaricaXML reads it back through ReadXml, which expects elements in the exact order
' WriteXml emits them. Checkbox choices pass through arrCapitoli and arrAllegati via
' popolaArrayCapAll and leggiArrayCapAll. Anagrafica records feed both the autocomplete lists and
' the selection buttons of the client and author fields.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml
Imports DevComponents.DotNetBar

Imports Syncfusion.Windows.Forms
Imports Syncfusion.Grid
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.GridHelperClasses

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Anagrafiche
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports TERMOLOG.IFC_Export
Imports RensaTra

Partial Public Class frmStampaProgettoDinamico
    Inherits LogicalForm

    ''' <summary>
    ''' Loads every anagrafica record and, for those with an empty RagioneSociale, registers two
    ''' spellings of the name in both the autocomplete list and dictAnagrafiche. The second spelling
    ''' is "Cognome titolo Nome": with Cognome C, titolo T and Nome N it gives "C T N", and with an
    ''' empty titolo it gives "C N".
    ''' </summary>
    Private Sub inizializzaAutocomplete()
        ' dictAnagrafiche.Add raises on a repeated key (two records with the same name, or both
        ' spellings equal). Resume Next skips that Add and keeps looping, and the string is
        ' already in the autocomplete list because it is added first.
        On Error Resume Next

        Dim collAnag As New clCollezione_Anagrafica
        collAnag.RetrieveFromDbSqlce(False)

        For Each anag As clAnagrafica In collAnag
            If anag.RagioneSociale = "" Then
                autocompleteAnagrafiche.Add(anag.Titolo_Nome_e_Cognome)
                autocompleteAnagrafiche.Add(CStr(anag.Cognome + IIf(anag.titolo <> "", " " + anag.titolo + " ", " ") + anag.Nome))
                dictAnagrafiche.Add(anag.Titolo_Nome_e_Cognome, anag)
                dictAnagrafiche.Add(CStr(anag.Cognome + IIf(anag.titolo <> "", " " + anag.titolo + " ", " ") + anag.Nome), anag)
            End If
        Next

        ' Both text boxes share the same collection, so they suggest the same names.
        txtCommittente.AutoCompleteCustomSource = autocompleteAnagrafiche
        txtCommittente.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtCommittente.AutoCompleteSource = AutoCompleteSource.CustomSource

        txtRedattore.AutoCompleteCustomSource = autocompleteAnagrafiche
        txtRedattore.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtRedattore.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub

    ''' <summary>
    ''' Runs on the page being left, so each case selects the node one step after the current page's
    ''' node (page order 0 info, 1 localization, 2 envelope, 3 plant, 4 print). pagStampa has no
    ''' case, so the tree is unchanged when Next is pressed there.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick

        Select Case True
            Case Wizard1.SelectedPage Is pagInfoGenerali
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(1)
            Case Wizard1.SelectedPage Is pagLocalizzazione
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(2)
            Case Wizard1.SelectedPage Is pagInvolucro
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(3)
            Case Wizard1.SelectedPage Is pageImpianto
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(4)
        End Select

    End Sub

    ''' <summary>
    ''' Mirror of the Next handler: selects the node one step before the current page's node.
    ''' pagInfoGenerali has no case, since there is no earlier page.
    ''' </summary>
    Private Sub Wizard1_BackButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.BackButtonClick

        Select Case True
            Case Wizard1.SelectedPage Is pagLocalizzazione
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(0)
            Case Wizard1.SelectedPage Is pagInvolucro
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(1)
            Case Wizard1.SelectedPage Is pageImpianto
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(2)
            Case Wizard1.SelectedPage Is pagStampa
                AdvTree1.SelectedNode = AdvTree1.Nodes.Item(3)
        End Select

    End Sub

    ''' <summary>
    ''' Reverse mapping from tree node index to wizard page. Node indexes 0 to 4 must stay in the
    ''' same order as the pages used by the Next and Back handlers, or the tree and wizard drift
    ''' apart.
    ''' </summary>
    Private Sub AdvTree1_NodeClick(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick

        Select Case True
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes.Item(0)
                Wizard1.SelectedPage = pagInfoGenerali
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes.Item(1)
                Wizard1.SelectedPage = pagLocalizzazione
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes.Item(2)
                Wizard1.SelectedPage = pagInvolucro
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes.Item(3)
                Wizard1.SelectedPage = pageImpianto
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes.Item(4)
                Wizard1.SelectedPage = pagStampa
        End Select

    End Sub

    ''' <summary>
    ''' Runs salvaImmaginiInTemp before serializing when the checkbox is set, so the image copies
    ''' are in the temp folder by the time ReadXml later looks for them there.
    ''' </summary>
    Private Sub salvaXML()

        If chkSalvaImmagini.Checked Then salvaImmaginiInTemp()

        Dim nomeFileComp As String = ""

        nomeFileComp = "StampaRelazioneProgettoDinamico.xml"

        ' The fixed file name means there is one saved state per temp folder, and the StreamWriter
        ' path constructor replaces any earlier file.
        Dim stream As StreamWriter = New StreamWriter(System.IO.Path.Combine(ClGlobal.folderTemp, nomeFileComp))
        Dim writer As XmlTextWriter = New XmlTextWriter(stream)

        Me.WriteXml(writer)

        ' The XML writer is closed first so its buffered output is flushed into the stream before
        ' the stream is closed.
        writer.Close()
        stream.Close()

    End Sub

    ''' <summary>
    ''' Restores the form from the saved XML. When no file exists, only the diagnosis description is
    ''' filled, from the current project's description. Under Resume Next any failure while reading
    ''' leaves the fields loaded so far in place and the rest at their current values.
    ''' </summary>
    Public Sub CaricaXML()
        On Error Resume Next

        Dim nomeFileComp As String = ""

        nomeFileComp = "StampaRelazioneProgettoDinamico.xml"
        Dim percorsoXml As String = System.IO.Path.Combine(ClGlobal.folderTemp, nomeFileComp)

        Dim fi As New FileInfo(percorsoXml)
        If Not fi.Exists Then
            txtDescrizioneDiagnosi.Text = ClGlobal.prog.Descrizione
        Else
            Dim sr As New StreamReader(percorsoXml)
            Dim reader As XmlTextReader = New XmlTextReader(sr)
            ' With no resolver, the reader does not fetch external resources such as DTDs
            ' referenced by the file.
            reader.XmlResolver = Nothing

            Me.ReadXml(reader)

            reader.Close()
            sr.Dispose()
            sr.Close()
            sr = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Element order here is the contract with ReadXml, which only reads an element when the reader
    ''' is positioned on it. Each indexed group is preceded by its count so the reader knows how
    ''' many entries to expect.
    ''' </summary>
    Private Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartDocument()
        writer.WriteStartElement("DatiInput")

        writer.WriteElementString("DescrizioneDiagnosi", txtDescrizioneDiagnosi.Text)

        writer.WriteElementString("ImmagineDiagnosi", nomeImmagineDiagnosi)

        writer.WriteElementString("Committente", txtCommittente.Text)
        writer.WriteElementString("Redattore", txtRedattore.Text)

        writer.WriteElementString("DescrizioneContesto", txtDescrizioneContesto.Text)
        writer.WriteElementString("LocalizzazioneContestoUrb", txtLocalizzazioneContestoUrb.Text)

        writer.WriteElementString("DescrizioneInvolucro", txtDescrizioneInvolucro.Text)

        writer.WriteElementString("DescrizioneImpianto", txtDescrizioneImpianto.Text)

        ' CStr of a Boolean yields "True" or "False", which CBool in ReadXml converts back.
        writer.WriteElementString("ChkSalvaImmagini", CStr(chkSalvaImmagini.Checked))

        Dim cont As Integer = 0

        ' For example, two localization images produce NumImgLocalizzazione = 2, then
        ' ImgLocalizzazione0 and ImgLocalizzazione1, numbered in the dictionary's enumeration
        ' order.
        writer.WriteElementString("NumImgLocalizzazione", CStr(dictLocalizzazione.Count))
        For Each kvp As KeyValuePair(Of String, String) In dictLocalizzazione
            ' Key and value are joined with "|". ReadXml splits on every "|" and uses only the
            ' first two parts.
            writer.WriteElementString("ImgLocalizzazione" + cont.ToString, kvp.Key + "|" + kvp.Value)
            cont += 1
        Next

        cont = 0

        writer.WriteElementString("NumImgRilievoFotoInv", CStr(dictRilievoFotoInv.Count))
        For Each kvp As KeyValuePair(Of String, String) In dictRilievoFotoInv
            writer.WriteElementString("ImgRilievoFotoInv" + cont.ToString, kvp.Key + "|" + kvp.Value)
            cont += 1
        Next

        cont = 0

        writer.WriteElementString("NumImgRilievoFotoImp", CStr(dictRilievoFotoImp.Count))
        For Each kvp As KeyValuePair(Of String, String) In dictRilievoFotoImp
            writer.WriteElementString("ImgRilievoFotoImp" + cont.ToString, kvp.Key + "|" + kvp.Value)
            cont += 1
        Next

        ' No count is written for chapters and attachments. The reader loops over the same arrays,
        ' so their lengths must match between save and load.
        For i = 0 To arrCapitoli.Length - 1
            writer.WriteElementString("ChkCapitolo" + CStr(i), CStr(arrCapitoli(i)))
        Next

        For i = 0 To arrAllegati.Length - 1
            writer.WriteElementString("ChkAllegato" + CStr(i), CStr(arrAllegati(i)))
        Next

        writer.WriteElementString("NumAllegatiAgg", CStr(ListBoxAllegatiAggiuntivi.Items.Count))

        ' listaAllegatiAgg is only emptied here. The saved entries come from the list box Tag1
        ' paths, and the finish handler rebuilds the list from the list box.
        listaAllegatiAgg.Clear()
        cont = 0

        For Each elem As listboxCustomItem In ListBoxAllegatiAggiuntivi.Items
            writer.WriteElementString("Allegato" + CStr(cont), elem.Tag1)
            cont += 1
        Next

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Each field is read only if the reader currently sits on its element name. ReadElementString
    ''' advances to the next element, so a missing element just leaves that field untouched. An
    ''' element in an unexpected place stops all later checks from matching, because nothing moves
    ''' the reader past it.
    ''' </summary>
    Private Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next

        ' ReadStartElement moves past the XML declaration to the root element before consuming it.
        reader.ReadStartElement("DatiInput")

        If reader.Name = "DescrizioneDiagnosi" Then
            txtDescrizioneDiagnosi.Text = reader.ReadElementString("DescrizioneDiagnosi")
        End If

        If reader.Name = "ImmagineDiagnosi" Then
            nomeImmagineDiagnosi = reader.ReadElementString("ImmagineDiagnosi")
        End If

        If reader.Name = "Committente" Then
            txtCommittente.Text = reader.ReadElementString("Committente")
        End If
        If reader.Name = "Redattore" Then
            txtRedattore.Text = reader.ReadElementString("Redattore")
        End If

        If reader.Name = "DescrizioneContesto" Then txtDescrizioneContesto.Text = reader.ReadElementString("DescrizioneContesto")
        If reader.Name = "LocalizzazioneContestoUrb" Then txtLocalizzazioneContestoUrb.Text = reader.ReadElementString("LocalizzazioneContestoUrb")

        If reader.Name = "DescrizioneInvolucro" Then
            txtDescrizioneInvolucro.Text = reader.ReadElementString("DescrizioneInvolucro")
        End If

        If reader.Name = "DescrizioneImpianto" Then
            txtDescrizioneImpianto.Text = reader.ReadElementString("DescrizioneImpianto")
        End If

        If reader.Name = "ChkSalvaImmagini" Then
            chkSalvaImmagini.Checked = CBool(reader.ReadElementString("ChkSalvaImmagini"))
        End If

        Dim numElem As Integer = 0
        Dim percorsoImgTemp As String
        ' arrImg is shared across all three image loops and is not reset between iterations.
        Dim arrImg() As String = Nothing

        If reader.Name = "NumImgLocalizzazione" Then numElem = CInt(reader.ReadElementString("NumImgLocalizzazione"))

        ' The dictionary is cleared, but the list box is not, so loaded items are appended to
        ' whatever it already holds.
        dictLocalizzazione.Clear()
        For i = 0 To numElem - 1
            ' If the expected entry element is not under the reader, arrImg keeps the value from
            ' the previous iteration.
            If reader.Name = "ImgLocalizzazione" + i.ToString Then
                arrImg = reader.ReadElementString("ImgLocalizzazione" + i.ToString).Split(CChar("|"))
            End If
            ' Prefers the copy in the temp folder with the same file name. For example, the key
            ' "D:\foto\a.jpg" with "a.jpg" present in ClGlobal.folderTemp is stored under the temp
            ' path; otherwise the original path is kept.
            percorsoImgTemp = System.IO.Path.Combine(ClGlobal.folderTemp, System.IO.Path.GetFileName(arrImg(0)))
            Dim customItem As New listboxCustomItem
            If File.Exists(percorsoImgTemp) Then
                dictLocalizzazione.Add(percorsoImgTemp, arrImg(1))
                customItem.Text = System.IO.Path.GetFileName(percorsoImgTemp)
                customItem.Tag1 = percorsoImgTemp
                ListBoxLocalizzazione.Items.Add(customItem)
            Else
                dictLocalizzazione.Add(arrImg(0), arrImg(1))
                customItem.Text = System.IO.Path.GetFileName(arrImg(0))
                customItem.Tag1 = arrImg(0)
                ListBoxLocalizzazione.Items.Add(customItem)
            End If
        Next

        ' Selects the first item whenever at least one was loaded.
        If ListBoxLocalizzazione.Items.Count > 0 Then
            ListBoxLocalizzazione.SelectedIndex = 0
        End If

        ' Reset so that a missing count element yields zero iterations instead of reusing the
        ' previous group's count.
        numElem = 0

        If reader.Name = "NumImgRilievoFotoInv" Then numElem = CInt(reader.ReadElementString("NumImgRilievoFotoInv"))

        dictRilievoFotoInv.Clear()
        For i = 0 To numElem - 1
            If reader.Name = "ImgRilievoFotoInv" + i.ToString Then
                arrImg = reader.ReadElementString("ImgRilievoFotoInv" + i.ToString).Split(CChar("|"))
            End If
            percorsoImgTemp = System.IO.Path.Combine(ClGlobal.folderTemp, System.IO.Path.GetFileName(arrImg(0)))
            Dim customItem As New listboxCustomItem
            If File.Exists(percorsoImgTemp) Then
                dictRilievoFotoInv.Add(percorsoImgTemp, arrImg(1))
                customItem.Text = System.IO.Path.GetFileName(percorsoImgTemp)
                customItem.Tag1 = percorsoImgTemp
                ListBoxRilievoEdificio.Items.Add(customItem)
            Else
                dictRilievoFotoInv.Add(arrImg(0), arrImg(1))
                customItem.Text = System.IO.Path.GetFileName(arrImg(0))
                customItem.Tag1 = arrImg(0)
                ListBoxRilievoEdificio.Items.Add(customItem)
            End If
        Next

        If ListBoxRilievoEdificio.Items.Count > 0 Then
            ListBoxRilievoEdificio.SelectedIndex = 0
        End If

        numElem = 0

        If reader.Name = "NumImgRilievoFotoImp" Then numElem = CInt(reader.ReadElementString("NumImgRilievoFotoImp"))

        dictRilievoFotoImp.Clear()
        For i = 0 To numElem - 1
            If reader.Name = "ImgRilievoFotoImp" + i.ToString Then
                arrImg = reader.ReadElementString("ImgRilievoFotoImp" + i.ToString).Split(CChar("|"))
            End If
            percorsoImgTemp = System.IO.Path.Combine(ClGlobal.folderTemp, System.IO.Path.GetFileName(arrImg(0)))
            Dim customItem As New listboxCustomItem
            If File.Exists(percorsoImgTemp) Then
                dictRilievoFotoImp.Add(percorsoImgTemp, arrImg(1))
                customItem.Text = System.IO.Path.GetFileName(percorsoImgTemp)
                customItem.Tag1 = percorsoImgTemp
                ListBoxRilievoImpianto.Items.Add(customItem)
            Else
                dictRilievoFotoImp.Add(arrImg(0), arrImg(1))
                customItem.Text = System.IO.Path.GetFileName(arrImg(0))
                customItem.Tag1 = arrImg(0)
                ListBoxRilievoImpianto.Items.Add(customItem)
            End If
        Next

        If ListBoxRilievoImpianto.Items.Count > 0 Then
            ListBoxRilievoImpianto.SelectedIndex = 0
        End If

        ' Only the arrays are updated here; the checkboxes take these values when leggiArrayCapAll
        ' runs.
        For i = 0 To arrCapitoli.Length - 1
            If reader.Name = "ChkCapitolo" + CStr(i) Then arrCapitoli(i) = CBool(reader.ReadElementString("ChkCapitolo" + CStr(i)))
        Next

        For i = 0 To arrAllegati.Length - 1
            If reader.Name = "ChkAllegato" + CStr(i) Then arrAllegati(i) = CBool(reader.ReadElementString("ChkAllegato" + CStr(i)))
        Next

        Dim numAllAgg As Integer = 0
        If reader.Name = "NumAllegatiAgg" Then numAllAgg = CInt(reader.ReadElementString("NumAllegatiAgg"))

        ' Rebuilt from the file together with the list box, which again is appended to rather than
        ' cleared.
        listaAllegatiAgg.Clear()
        For i = 0 To numAllAgg - 1
            Dim percAllegato As String = ""
            ' An entry whose element is not at the reader is skipped, so fewer items than
            ' numAllAgg may be loaded.
            If reader.Name = "Allegato" + CStr(i) Then
                percAllegato = reader.ReadElementString("Allegato" + CStr(i))
                listaAllegatiAgg.Add(percAllegato)
                Dim customItem As New listboxCustomItem
                customItem.Text = System.IO.Path.GetFileName(percAllegato)
                customItem.Tag1 = percAllegato
                ListBoxAllegatiAggiuntivi.Items.Add(customItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Cancel still saves the form state rather than discarding it. popolaArrayCapAll must run
    ''' first so WriteXml writes the current checkbox choices.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        popolaArrayCapAll()
        salvaXML()
        Me.Close()
    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        ' The wizard is disabled during printing so no navigation or second click can happen, and
        ' it is enabled again only after the final save.
        Wizard1.Enabled = False
        popolaArrayCapAll()

        ' Rebuilt from the list box here because WriteXml empties this list on every save.
        listaAllegatiAgg.Clear()
        For Each elem As listboxCustomItem In ListBoxAllegatiAggiuntivi.Items
            listaAllegatiAgg.Add(elem.Tag1)
        Next

        Dim PDS As New clProgettoDinamicoPerStampa(ClGlobal.prog.folderTemp, ClGlobal.prog)
        PDS.MotoreOrario = MotoreOrario

        Dim listaCapitoli As New List(Of String)
        ' Chapters are passed as index strings: with arrCapitoli = {True, False, True, False,
        ' False, False, False} the list is "0", "2". Attachments follow the same scheme below.
        For i = 0 To arrCapitoli.Count - 1
            If arrCapitoli(i) Then listaCapitoli.Add(i.ToString)
        Next

        Dim listaAllegati As New List(Of String)
        For i = 0 To arrAllegati.Count - 1
            If arrAllegati(i) Then listaAllegati.Add(i.ToString)
        Next

        ' Fills dictDatiForm before it is handed to the print object two statements below.
        popolaDictDatiForm()

        PDS.listaAllegatiAgg = listaAllegatiAgg
        PDS.listaAllegati = listaAllegati

        ' The dictionaries are reference types, so PDS receives the same objects the form holds,
        ' not copies.
        PDS.dictLocalizzazione = dictLocalizzazione
        PDS.dictRilievoFotoInv = dictRilievoFotoInv
        PDS.dictRilievoFotoImp = dictRilievoFotoImp

        PDS.dictDatiForm = dictDatiForm

        PDS.pGUID_CERTIFICAZIONE = pGUID

        ' Printing runs synchronously on this thread, with ProgressBar1 and the chosen font and
        ' colour passed along.
        PDS.stampaRelazioneProgettoDinamico(listaCapitoli, nomeFileFinale, ProgressBar1, fontModificato, butStile.Font, butStile.ForeColor)

        ' The state is saved again after printing, so the next session reopens with the choices
        ' just used.
        popolaArrayCapAll()
        salvaXML()

        Wizard1.Enabled = True
        ' Reports OK to the caller only after a completed print; the cancel path closes without
        ' setting a result.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the checkboxes into the arrays at fixed indexes: chapter 0 is the cover and 1 to 6
    ''' are the chapters, and attachments run 0 to 6. Both arrays need at least seven elements.
    ''' </summary>
    Private Sub popolaArrayCapAll()

        arrCapitoli(0) = chkCopertina.Checked
        arrCapitoli(1) = chkCapitolo1.Checked
        arrCapitoli(2) = chkCapitolo2.Checked
        arrCapitoli(3) = chkCapitolo3.Checked
        arrCapitoli(4) = chkCapitolo4.Checked
        arrCapitoli(5) = chkCapitolo5.Checked
        arrCapitoli(6) = chkCapitolo6.Checked

        arrAllegati(0) = chkAllDettIsolam.Checked
        arrAllegati(1) = chkAllDettIsolamDistr.Checked
        arrAllegati(2) = chkAllStruttureOpache.Checked
        arrAllegati(3) = chkAllSerramenti.Checked
        arrAllegati(4) = chkAllVetri.Checked
        arrAllegati(5) = chkAllStruttVersoTerr.Checked
        arrAllegati(6) = chkAllPontiTermici.Checked

        ' The first two attachment flags are set to False whatever the checkboxes show, so those
        ' attachments are never requested from printing.
        arrAllegati(0) = False
        arrAllegati(1) = False

    End Sub

    ''' <summary>
    ''' Reverse of popolaArrayCapAll. Like it, this unchecks the first two attachment boxes after
    ''' restoring them.
    ''' </summary>
    Private Sub leggiArrayCapAll()

        chkCopertina.Checked = arrCapitoli(0)
        chkCapitolo1.Checked = arrCapitoli(1)
        chkCapitolo2.Checked = arrCapitoli(2)
        chkCapitolo3.Checked = arrCapitoli(3)
        chkCapitolo4.Checked = arrCapitoli(4)
        chkCapitolo5.Checked = arrCapitoli(5)
        chkCapitolo6.Checked = arrCapitoli(6)

        chkAllDettIsolam.Checked = arrAllegati(0)
        chkAllDettIsolamDistr.Checked = arrAllegati(1)
        chkAllStruttureOpache.Checked = arrAllegati(2)
        chkAllSerramenti.Checked = arrAllegati(3)
        chkAllVetri.Checked = arrAllegati(4)
        chkAllStruttVersoTerr.Checked = arrAllegati(5)
        chkAllPontiTermici.Checked = arrAllegati(6)

        chkAllDettIsolam.Checked = False
        chkAllDettIsolamDistr.Checked = False

    End Sub

    ''' <summary>
    ''' Adds one document chosen by the user to the extra attachments. Cancelling the dialog leaves
    ''' the list unchanged. The file-type filter comes from a resource string.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        Dim path As String = " "

        Dim openFile As New OpenFileDialog

        openFile.Title = My.Resources.Seleziona_il_documento_da_inse

        openFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        Dim testo As String = ""
        testo = My.Resources.Documento_compatibile_con_Word1

        openFile.Filter = CStr(testo)
        If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            path = openFile.FileName
        Else
            Exit Sub
        End If

        ' The displayed text is only the file name, while Tag1 holds the full path that is saved
        ' and passed to printing.
        Dim customItem As New listboxCustomItem
        customItem.Text = System.IO.Path.GetFileName(path)
        customItem.Tag1 = path
        ListBoxAllegatiAggiuntivi.Items.Add(customItem)
    End Sub

    ''' <summary>
    ''' Removes the selected extra attachment. Any error from the removal is ignored by Resume Next.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next

        ListBoxAllegatiAggiuntivi.Items.Remove(ListBoxAllegatiAggiuntivi.SelectedItem)
    End Sub

    ''' <summary>
    ''' Checks the cover and all six chapters; the handler below clears the same set.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        chkCopertina.Checked = True
        chkCapitolo1.Checked = True
        chkCapitolo2.Checked = True
        chkCapitolo3.Checked = True
        chkCapitolo4.Checked = True
        chkCapitolo5.Checked = True
        chkCapitolo6.Checked = True
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        chkCopertina.Checked = False
        chkCapitolo1.Checked = False
        chkCapitolo2.Checked = False
        chkCapitolo3.Checked = False
        chkCapitolo4.Checked = False
        chkCapitolo5.Checked = False
        chkCapitolo6.Checked = False
    End Sub

    ''' <summary>
    ''' Checks all seven attachment boxes, though popolaArrayCapAll still drops the first two when
    ''' the choices are stored.
    ''' </summary>
    Private Sub LinkLabel6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        chkAllDettIsolam.Checked = True
        chkAllDettIsolamDistr.Checked = True
        chkAllStruttureOpache.Checked = True
        chkAllSerramenti.Checked = True
        chkAllVetri.Checked = True
        chkAllStruttVersoTerr.Checked = True
        chkAllPontiTermici.Checked = True
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        chkAllDettIsolam.Checked = False
        chkAllDettIsolamDistr.Checked = False
        chkAllStruttureOpache.Checked = False
        chkAllSerramenti.Checked = False
        chkAllVetri.Checked = False
        chkAllStruttVersoTerr.Checked = False
        chkAllPontiTermici.Checked = False
    End Sub

    ''' <summary>
    ''' One handler for both buttons. The sender's Tag, read late-bound, picks the field: 0 fills
    ''' the client, 1 fills the author, and any other value does nothing. An empty result from
    ''' scegliAnag clears the chosen field.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRedattore.Click, ButCommittente.Click

        Select Case sender.Tag
            Case 0
                txtCommittente.Text = scegliAnag()
            Case 1
                txtRedattore.Text = scegliAnag()
        End Select

    End Sub

    ''' <summary>
    ''' Opens the selection helper and uses only the returned id. The record it passes back through
    ''' anag is ignored. An id of zero or less yields "". Otherwise the record is reloaded by id,
    ''' and its formatted name is returned, or "" if loading fails.
    ''' </summary>
    Private Function scegliAnag() As String

        Dim idAnag As Integer
        Dim anag As clAnagrafica = Nothing
        idAnag = helperPersone.SelezionaAnagrafica(anag)

        If idAnag <= 0 Then Return ""

        Dim anagScelta As New clAnagrafica
        If anagScelta.RetrieveFromDbSqlce(idAnag, False) Then
            Return anagScelta.Titolo_Nome_e_Cognome
        End If

        Return ""

    End Function

End Class
