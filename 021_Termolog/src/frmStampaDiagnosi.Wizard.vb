' The form drives the diagnosis-report wizard. It restores saved inputs from XML into the
' controls, lets the user collect captioned pictures, extra attachment documents and chapter and
' annex choices, and on Finish passes all of it to clDiagnosiPerStampa.StampaRelazioneDiagnosi.
' Three image groups (localization, building survey, plant survey) each pair a path-to-caption
' dictionary with a list box and a picture box, and in the image handlers a sender Tag of 0, 1 or
' 2 picks the group. Chapter and annex checkboxes are mirrored into arrCapitoli and arrAllegati by
' popolaArrayCapAll and leggiArrayCapAll, which must keep the same index order. Both Finish and
' Cancel refresh those arrays before calling salvaXML.
#Region " Imports "

Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.ImgDiag
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Diagnosi
Imports TERMOLOG.Strumenti.Immagini
Imports TERMOLOG.Strumenti.MsgBox

#End Region

Partial Public Class frmStampaDiagnosi
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Restores the form from a DatiInput element read strictly in sequence. Each field is taken
    ''' only if the reader is positioned on that exact element name, so the elements must come in
    ''' this order. A missing element is just skipped, but an unexpected one leaves the reader where
    ''' it is, so every later check fails too. On Error Resume Next makes any failing statement,
    ''' such as a bad number or a short split, be skipped alone. The dictionaries are cleared first,
    ''' but the list boxes are only appended to.
    ''' </summary>
    Private Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next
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
        If reader.Name = "IndiceScenarioDaRealizzare" Then
            cmbScenarioDaRealizzare.SelectedIndex = CInt(reader.ReadElementString("IndiceScenarioDaRealizzare"))
        End If
        If reader.Name = "DescrizioneContesto" Then
            txtDescrizioneContesto.Text = reader.ReadElementString("DescrizioneContesto")
        End If
        If reader.Name = "LocalizzazioneContestoUrb" Then
            txtLocalizzazioneContestoUrb.Text = reader.ReadElementString("LocalizzazioneContestoUrb")
        End If
        If reader.Name = "DescrizioneInvolucro" Then
            txtDescrizioneInvolucro.Text = reader.ReadElementString("DescrizioneInvolucro")
        End If
        If reader.Name = "DescrizioneImpianto" Then
            txtDescrizioneImpianto.Text = reader.ReadElementString("DescrizioneImpianto")
        End If

        If reader.Name = "ChkSalvaImmagini" Then
            chkSalvaImmagini.Checked = CBool(reader.ReadElementString("ChkSalvaImmagini"))
        End If

        ' numImmagini stays 0 when the count element is absent, so the loop below runs no
        ' iterations.
        Dim numImmagini As Integer = 0
        If reader.Name = "NumImgLocalizzazione" Then
            numImmagini = CInt(reader.ReadElementString("NumImgLocalizzazione"))
        End If
        Dim appo() As String = Nothing

        dictLocalizzazione.Clear()

        ' Each numbered element holds "path|caption". For example, "foto\a.jpg|Facciata nord"
        ' splits into appo(0) "foto\a.jpg" and appo(1) "Facciata nord". If element i is missing,
        ' appo keeps the previous iteration's value, or Nothing on the first pass, which makes the
        ' following statements fail and be skipped.
        For i As Integer = 0 To numImmagini - 1
            If reader.Name = "ImgLocalizzazione" & i.ToString Then
                appo = reader.ReadElementString("ImgLocalizzazione" & i.ToString).Split("|"c)
            End If
            ' A file with the same name in the program's temp folder is preferred. If
            ' folderTemp\a.jpg exists, it becomes the dictionary key and list entry; otherwise the
            ' stored path is used unchanged. Under On Error Resume Next, Add on a key already
            ' present fails silently, yet the list box item is still added.
            Dim nomeImg As String = Path.Combine(ClGlobal.folderTemp, Path.GetFileName(appo(0)))
            Dim item As New listboxCustomItem

            If IO.File.Exists(nomeImg) Then
                dictLocalizzazione.Add(nomeImg, appo(1))
                item.Text = IO.Path.GetFileName(nomeImg)
                item.Tag1 = nomeImg
                ListBoxLocalizzazione.Items.Add(item)
            Else
                dictLocalizzazione.Add(appo(0), appo(1))
                item.Text = IO.Path.GetFileName(appo(0))
                item.Tag1 = appo(0)
                ListBoxLocalizzazione.Items.Add(item)
            End If

        Next

        ' The list starts on its first image whenever at least one was loaded.
        If ListBoxLocalizzazione.Items.Count > 0 Then
            ListBoxLocalizzazione.SelectedIndex = 0
        End If


        numImmagini = 0
        If reader.Name = "NumImgRilievoFotoInv" Then
            numImmagini = CInt(reader.ReadElementString("NumImgRilievoFotoInv"))
        End If

        dictRilievoFotoInv.Clear()

        ' The building-survey images follow the same "path|caption" and temp-folder rules as the
        ' localization group.
        For i As Integer = 0 To numImmagini - 1
            If reader.Name = "ImgRilievoFotoInv" & i.ToString Then
                appo = reader.ReadElementString("ImgRilievoFotoInv" & i.ToString).Split("|"c)
            End If
            Dim nomeImg As String = Path.Combine(ClGlobal.folderTemp, Path.GetFileName(appo(0)))
            Dim item As New listboxCustomItem
            If IO.File.Exists(nomeImg) Then
                dictRilievoFotoInv.Add(nomeImg, appo(1))
                item.Text = IO.Path.GetFileName(nomeImg)
                item.Tag1 = nomeImg
                ListBoxRilievoEdificio.Items.Add(item)
            Else
                dictRilievoFotoInv.Add(appo(0), appo(1))
                item.Text = IO.Path.GetFileName(appo(0))
                item.Tag1 = appo(0)
                ListBoxRilievoEdificio.Items.Add(item)
            End If

        Next

        If ListBoxRilievoEdificio.Items.Count > 0 Then
            ListBoxRilievoEdificio.SelectedIndex = 0
        End If

        numImmagini = 0
        If reader.Name = "NumImgRilievoFotoImp" Then
            numImmagini = CInt(reader.ReadElementString("NumImgRilievoFotoImp"))
        End If

        dictRilievoFotoImp.Clear()

        ' The plant-survey images follow the same rules again, with their own count, dictionary
        ' and list box.
        For i As Integer = 0 To numImmagini - 1
            If reader.Name = "ImgRilievoFotoImp" & i.ToString Then
                appo = reader.ReadElementString("ImgRilievoFotoImp" & i.ToString).Split("|"c)
            End If
            Dim nomeImg As String = Path.Combine(ClGlobal.folderTemp, Path.GetFileName(appo(0)))
            Dim item As New listboxCustomItem
            If IO.File.Exists(nomeImg) Then
                dictRilievoFotoImp.Add(nomeImg, appo(1))
                item.Text = IO.Path.GetFileName(nomeImg)
                item.Tag1 = nomeImg
                ListBoxRilievoImpianto.Items.Add(item)
            Else
                dictRilievoFotoImp.Add(appo(0), appo(1))
                item.Text = IO.Path.GetFileName(appo(0))
                item.Tag1 = appo(0)
                ListBoxRilievoImpianto.Items.Add(item)
            End If

        Next

        If ListBoxRilievoImpianto.Items.Count > 0 Then
            ListBoxRilievoImpianto.SelectedIndex = 0
        End If


        ' Chapter and annex flags are loaded into the arrays only, not into the checkboxes, under
        ' names ChkCapitolo0, ChkCapitolo1 and so on. A flag whose element is absent keeps its
        ' current array value. The loop runs over the full array length, so the flags must appear
        ' in index order.
        For i As Integer = 0 To arrCapitoli.Length - 1
            If reader.Name = "ChkCapitolo" & i Then
                arrCapitoli(i) = CBool(reader.ReadElementString("ChkCapitolo" & i))
            End If
        Next

        For i As Integer = 0 To arrAllegati.Length - 1
            If reader.Name = "ChkAllegato" & i Then
                arrAllegati(i) = CBool(reader.ReadElementString("ChkAllegato" & i))
            End If
        Next

        ' Extra attachments are plain paths with no temp-folder lookup. If the element for index i
        ' is missing, that index is skipped and nothing is added.
        Dim numAllegatiAgg As Integer = 0
        If reader.Name = "NumAllegatiAgg" Then
            numAllegatiAgg = CInt(reader.ReadElementString("NumAllegatiAgg"))
        End If

        listaAllegatiAgg.Clear()
        For i As Integer = 0 To numAllegatiAgg - 1
            Dim allegato As String = ""
            If reader.Name = "Allegato" & i Then
                allegato = reader.ReadElementString("Allegato" & i)
                listaAllegatiAgg.Add(allegato)

                Dim item As New listboxCustomItem
                item.Text = Path.GetFileName(allegato)
                item.Tag1 = allegato

                ListBoxAllegatiAggiuntivi.Items.Add(item)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Cancel still saves. The arrays are refreshed from the checkboxes first, so salvaXML runs
    ''' after them, and the form closes without setting DialogResult.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        popolaArrayCapAll()
        salvaXML()
        Me.Close()

    End Sub

    ''' <summary>
    ''' The wizard is disabled while the report is produced, so it cannot be clicked again mid-run.
    ''' It is re-enabled only after saving.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        Wizard1.Enabled = False
        popolaArrayCapAll()

        'Salva la lista con tutti gli allegati aggiuntivi
        listaAllegatiAgg.Clear()
        ' The attachment list is rebuilt from the list box Tag1 paths, so additions and removals
        ' made through LinkLabel1 and LinkLabel2 are reflected.
        For Each item As listboxCustomItem In ListBoxAllegatiAggiuntivi.Items
            listaAllegatiAgg.Add(item.Tag1)
        Next

        Dim ele As New clDiagnosiPerStampa(pGUIDscenari, pGUID, ClGlobal.prog.folderTemp, pChiamatoDa, normalizza)

        ele.MotoreOrario = MotoreOrario
        ele.istanzaINVOLUCRO_SDF_TAILORED = istanzaINVOLUCRO_SDF_TAILORED
        ' Chapters are passed as the index strings of the true flags. For example, with
        ' arrCapitoli(0) and (2) true, listaCap is {"0","2"}, which by popolaArrayCapAll's mapping
        ' means the short report and chapter 1. Annexes are built the same way, but indices 0 and
        ' 1 are always False at this point, so they never appear.
        Dim listaCap As New List(Of String)
        For i As Integer = 0 To arrCapitoli.Count - 1
            If arrCapitoli(i) = True Then
                listaCap.Add(i.ToString)
            End If
        Next

        Dim listaAll As New List(Of String)
        For i As Integer = 0 To arrAllegati.Count - 1
            If arrAllegati(i) Then
                listaAll.Add(i.ToString)
            End If
        Next

        popolaDictDatiForm()

        'El#5287
        If cmbScenarioDaRealizzare.SelectedIndex <> -1 Then
            ' The scenario to realize is identified by the Tag1 of the selected combo item. It is
            ' an empty string when nothing is selected.
            ele.GUIDScenarioDaRealizzare = CType(cmbScenarioDaRealizzare.SelectedItem, comboboxCustomItem).Tag1
        Else
            ele.GUIDScenarioDaRealizzare = ""
        End If
        listaGUIDScenariSelezionati = New List(Of String)
        ' Scenarios are collected only when chapter 8 is checked; otherwise the list stays empty.
        ' The scenario to realize goes first. The others follow in the order of scenari, not of
        ' the checked list box. A scenario is skipped when its Dinamico flag differs from the
        ' program's isDinamico, and the Contains check keeps the scenario to realize from being
        ' added twice.
        If chkCapitolo8.Checked Then
            'prima metto lo scenario da realizzare (se c'è)
            If cmbScenarioDaRealizzare.SelectedIndex <> -1 Then
                listaGUIDScenariSelezionati.Add(CType(cmbScenarioDaRealizzare.SelectedItem, comboboxCustomItem).Tag1)
            End If

            'poi tutti gli altri (per ora)
            For z As Integer = 0 To scenari.Count - 1
                If ClGlobal.prog.isDinamico = False AndAlso scenari(z).Dinamico Then
                    Continue For
                End If
                If ClGlobal.prog.isDinamico AndAlso scenari(z).Dinamico = False Then
                    Continue For
                End If
                ' For each scenario every list item is scanned, and only checked items whose GUID
                ' matches count, so the work grows with scenarios times items.
                For y As Integer = 0 To clbScenari.Items.Count - 1
                    If clbScenari.CheckedIndices.Contains(y) Then
                        If CType(clbScenari.Items.Item(y), checkedListBoxCustomItem).GUID = scenari(z).GUID Then
                            If listaGUIDScenariSelezionati.Contains(scenari(z).GUID) = False Then
                                listaGUIDScenariSelezionati.Add(scenari(z).GUID)
                            End If
                        End If
                    End If
                Next
            Next
        End If
        ele.listaAllegatiAgg = listaAllegatiAgg

        ele.listaAllegati = listaAll
        ele.dictLocalizzazione = dictLocalizzazione
        ele.dictRilievoFotoInv = dictRilievoFotoInv
        ele.dictRilievoFotoImp = dictRilievoFotoImp
        ele.dictDatiForm = dictDatiForm

        ele.listaGUIDScenariSelezionati = listaGUIDScenariSelezionati
        ele.istanzaINVOLUCRO_SDF_TAILORED = istanzaINVOLUCRO_SDF_TAILORED
        ' The output file name, the wizard's progress bar and the font and colour of butStile are
        ' passed to StampaRelazioneDiagnosi, together with the chosen chapters.
        ele.StampaRelazioneDiagnosi(listaCap, nomeFileFinale, ProgressBar1, fontModificato, butStile.Font, butStile.ForeColor)

        ' The arrays are refreshed again before saving, then the dialog closes with OK.
        popolaArrayCapAll()
        salvaXML()
        Wizard1.Enabled = True

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies the checkbox states into fixed slots. arrCapitoli uses slot 0 for the short report, 1
    ''' for the cover and 2 to 9 for chapters 1 to 8. arrAllegati uses slots 0 to 14. The arrays
    ''' therefore need at least 10 and 15 elements, and leggiArrayCapAll must use the same map.
    ''' </summary>
    Private Sub popolaArrayCapAll()
        arrCapitoli(0) = chkRelazioneBreve.Checked
        arrCapitoli(1) = chkCopertina.Checked
        arrCapitoli(2) = chkCapitolo1.Checked
        arrCapitoli(3) = chkCapitolo2.Checked
        arrCapitoli(4) = chkCapitolo3.Checked
        arrCapitoli(5) = chkCapitolo4.Checked
        arrCapitoli(6) = chkCapitolo5.Checked
        arrCapitoli(7) = chkCapitolo6.Checked
        arrCapitoli(8) = chkCapitolo7.Checked
        arrCapitoli(9) = chkCapitolo8.Checked

        arrAllegati(0) = chkAllDettIsolam.Checked
        arrAllegati(1) = chkAllDettIsolamDistr.Checked
        arrAllegati(2) = chkAllStruttureOpache.Checked
        arrAllegati(3) = chkAllSerramenti.Checked
        arrAllegati(4) = chkAllVetri.Checked
        arrAllegati(5) = chkAllStruttVersoTerr.Checked
        arrAllegati(6) = chkAllPontiTermici.Checked
        arrAllegati(7) = chkAllSolare.Checked
        arrAllegati(8) = chkAllStruttureOpacheInt.Checked
        arrAllegati(9) = chkAllSerramentiInt.Checked
        arrAllegati(10) = chkAllVetriInt.Checked
        arrAllegati(11) = chkAllStruttVersoTerrInt.Checked
        arrAllegati(12) = chkAllPontiTermiciInt.Checked
        arrAllegati(13) = chkAllPontiTermiciFEM.Checked
        arrAllegati(14) = chkAllPontiTermiciFEMInt.Checked

        ' The first two annex flags are forced to False after the copy, whatever their boxes show,
        ' so they are neither saved nor printed as selected.
        arrAllegati(0) = False
        arrAllegati(1) = False
    End Sub

    ''' <summary>
    ''' Performs the reverse of popolaArrayCapAll with the identical index map, pushing the array
    ''' values back into the checkboxes.
    ''' </summary>
    Private Sub leggiArrayCapAll()
        chkRelazioneBreve.Checked = arrCapitoli(0)
        chkCopertina.Checked = arrCapitoli(1)
        chkCapitolo1.Checked = arrCapitoli(2)
        chkCapitolo2.Checked = arrCapitoli(3)
        chkCapitolo3.Checked = arrCapitoli(4)
        chkCapitolo4.Checked = arrCapitoli(5)
        chkCapitolo5.Checked = arrCapitoli(6)
        chkCapitolo6.Checked = arrCapitoli(7)
        chkCapitolo7.Checked = arrCapitoli(8)
        chkCapitolo8.Checked = arrCapitoli(9)

        chkAllDettIsolam.Checked = arrAllegati(0)
        chkAllDettIsolamDistr.Checked = arrAllegati(1)
        chkAllStruttureOpache.Checked = arrAllegati(2)
        chkAllSerramenti.Checked = arrAllegati(3)
        chkAllVetri.Checked = arrAllegati(4)
        chkAllStruttVersoTerr.Checked = arrAllegati(5)
        chkAllPontiTermici.Checked = arrAllegati(6)
        chkAllSolare.Checked = arrAllegati(7)
        chkAllStruttureOpacheInt.Checked = arrAllegati(8)
        chkAllSerramentiInt.Checked = arrAllegati(9)
        chkAllVetriInt.Checked = arrAllegati(10)
        chkAllStruttVersoTerrInt.Checked = arrAllegati(11)
        chkAllPontiTermiciInt.Checked = arrAllegati(12)
        chkAllPontiTermiciFEM.Checked = arrAllegati(13)
        chkAllPontiTermiciFEMInt.Checked = arrAllegati(14)

        ' The same two annex boxes end up unchecked after loading, matching the forced False
        ' values in the array.
        chkAllDettIsolam.Checked = False
        chkAllDettIsolamDistr.Checked = False
    End Sub

    ''' <summary>
    ''' Lets the user pick one document and appends it to the extra-attachments list, keeping the
    ''' full path in Tag1 for Finish. Cancelling the dialog leaves the list unchanged.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim percorsoFileSelezionato As String = " "
        Dim openFile As New OpenFileDialog
        openFile.Title = My.Resources.Seleziona_il_documento_da_inse
        openFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Dim FiltroImmagini As String = ""
        FiltroImmagini = My.Resources.Documento_compatibile_con_Word1
        openFile.Filter = FiltroImmagini

        If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            percorsoFileSelezionato = openFile.FileName
        Else
            Exit Sub
        End If

        Dim item As New listboxCustomItem
        item.Text = Path.GetFileName(percorsoFileSelezionato)
        item.Tag1 = percorsoFileSelezionato

        ListBoxAllegatiAggiuntivi.Items.Add(item)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ' With no selection, Remove receives Nothing; any error here is suppressed by On Error
        ' Resume Next.
        ListBoxAllegatiAggiuntivi.Items.Remove(ListBoxAllegatiAggiuntivi.SelectedItem)


    End Sub

    ''' <summary>
    ''' Checks every chapter box, including the short report and the cover.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        chkRelazioneBreve.Checked = True
        chkCopertina.Checked = True
        chkCapitolo1.Checked = True
        chkCapitolo2.Checked = True
        chkCapitolo3.Checked = True
        chkCapitolo4.Checked = True
        chkCapitolo5.Checked = True
        chkCapitolo6.Checked = True
        chkCapitolo7.Checked = True
        chkCapitolo8.Checked = True
    End Sub

    ''' <summary>
    ''' Unchecks every chapter box, including the short report and the cover.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        chkRelazioneBreve.Checked = False
        chkCopertina.Checked = False
        chkCapitolo1.Checked = False
        chkCapitolo2.Checked = False
        chkCapitolo3.Checked = False
        chkCapitolo4.Checked = False
        chkCapitolo5.Checked = False
        chkCapitolo6.Checked = False
        chkCapitolo7.Checked = False
        chkCapitolo8.Checked = False
    End Sub

    ''' <summary>
    ''' Checks only the base annex boxes, not the Int variants. chkAllSolare is checked only when it
    ''' is enabled.
    ''' </summary>
    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        chkAllDettIsolam.Checked = True
        chkAllDettIsolamDistr.Checked = True
        chkAllStruttureOpache.Checked = True
        chkAllSerramenti.Checked = True
        chkAllVetri.Checked = True
        chkAllStruttVersoTerr.Checked = True
        chkAllPontiTermici.Checked = True
        chkAllPontiTermiciFEM.Checked = True
        If chkAllSolare.Enabled Then chkAllSolare.Checked = True
    End Sub

    ''' <summary>
    ''' Clears all fifteen annex boxes, including the Int variants and chkAllSolare regardless of
    ''' its Enabled state.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        chkAllDettIsolam.Checked = False
        chkAllDettIsolamDistr.Checked = False
        chkAllStruttureOpache.Checked = False
        chkAllSerramenti.Checked = False
        chkAllVetri.Checked = False
        chkAllStruttVersoTerr.Checked = False
        chkAllPontiTermici.Checked = False
        chkAllPontiTermiciFEM.Checked = False
        chkAllSolare.Checked = False
        chkAllStruttureOpacheInt.Checked = False
        chkAllSerramentiInt.Checked = False
        chkAllVetriInt.Checked = False
        chkAllStruttVersoTerrInt.Checked = False
        chkAllPontiTermiciInt.Checked = False
        chkAllPontiTermiciFEMInt.Checked = False
    End Sub

    ''' <summary>
    ''' Shared by two buttons. The sender's Tag decides the target: 0 fills the commissioner field
    ''' and 1 fills the editor field. Any other Tag changes nothing.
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
    ''' Opens the registry selection. It returns an empty string when the returned code is zero or
    ''' negative or the record cannot be loaded; otherwise it returns the record's
    ''' Titolo_Nome_e_Cognome.
    ''' </summary>
    Private Function scegliAnag() As String
        Dim CodStruttura As Integer
        Dim oggStruttura As Archivi.Elementi.clAnagrafica = Nothing
        CodStruttura = Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(oggStruttura)

        If CodStruttura <= 0 Then Return ""

        oggStruttura = New Archivi.Elementi.clAnagrafica
        If Not oggStruttura.RetrieveFromDbSqlce(CodStruttura, False) Then
            Return ""
        End If

        Return CStr(oggStruttura.Titolo_Nome_e_Cognome)
    End Function

    ''' <summary>
    ''' Allows several files at once. directoryImmagini is set to the folder of the first chosen
    ''' file, so the next dialog opens there. Each path is then handed to AggiungiImmagine with the
    ''' clicked link's Tag (0, 1 or 2).
    ''' </summary>
    Private Sub LinkLabelAggiungi_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAggiungiRilievoImpianto.LinkClicked, llAggiungiLocalizzazione.LinkClicked, llAggiungiRilievoEdificio.LinkClicked
        On Error Resume Next
        Dim percorsoImmagine() As String
        Using openFile As New OpenFileDialog
            openFile.Title = "Seleziona l'immagine da inserire"
            openFile.InitialDirectory = directoryImmagini
            openFile.Filter = Programma.FiltroImmagini(My.Resources.cam_Immagini, False)
            openFile.Multiselect = True

            If openFile.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                percorsoImmagine = openFile.FileNames
                directoryImmagini = Path.GetDirectoryName(percorsoImmagine(0))
            End If
        End Using

        Dim numTotImg As Integer = percorsoImmagine.Length - 1

        For j As Integer = 0 To numTotImg
            AggiungiImmagine(CInt(sender.tag), percorsoImmagine(j))
        Next
    End Sub

    ''' <summary>
    ''' Adds a path to the group chosen by senderTag. A path already in that group's dictionary is
    ''' ignored, so a file cannot appear twice in one group. A new entry starts with an empty
    ''' caption. The preview then shows the image just added, and its Tag holds the path so the
    ''' caption handler knows which entry to update. The caption box is cleared. A Tag outside 0 to
    ''' 2 does nothing.
    ''' </summary>
    Private Sub AggiungiImmagine(ByVal senderTag As Integer, ByVal percorso As String)
        On Error Resume Next
        Select Case senderTag
            Case 0
                If Not dictLocalizzazione.ContainsKey(percorso) Then
                    dictLocalizzazione.Add(percorso, "")

                    Dim item As New listboxCustomItem
                    item.Text = Path.GetFileName(percorso)
                    item.Tag1 = percorso

                    ListBoxLocalizzazione.Items.Add(item)

                    Dim img As Image = CaricaImmagine(percorso)
                    PictureBoxLocalizzazione.Image = img
                    PictureBoxLocalizzazione.Tag = percorso
                    PictureBoxLocalizzazione.Update()
                    txtDidascaliaLocalizzazione.Text = ""
                End If
            Case 1
                If Not dictRilievoFotoInv.ContainsKey(percorso) Then
                    dictRilievoFotoInv.Add(percorso, "")

                    Dim item As New listboxCustomItem
                    item.Text = Path.GetFileName(percorso)
                    item.Tag1 = percorso

                    ListBoxRilievoEdificio.Items.Add(item)

                    Dim img As Image = CaricaImmagine(percorso)
                    PictureBoxRilievoEdificio.Image = img
                    PictureBoxRilievoEdificio.Tag = percorso
                    PictureBoxRilievoEdificio.Update()
                    txtDidascaliaRilievoEdificio.Text = ""
                End If
            Case 2
                If Not dictRilievoFotoImp.ContainsKey(percorso) Then
                    dictRilievoFotoImp.Add(percorso, "")

                    Dim item As New listboxCustomItem
                    item.Text = Path.GetFileName(percorso)
                    item.Tag1 = percorso

                    ListBoxRilievoImpianto.Items.Add(item)

                    Dim img As Image = CaricaImmagine(percorso)
                    PictureBoxRilievoImpianto.Image = img
                    PictureBoxRilievoImpianto.Tag = percorso
                    PictureBoxRilievoImpianto.Update()
                    txtDidascaliaRilievoImpianto.Text = ""
                End If
        End Select
    End Sub

    ''' <summary>
    ''' When a caption box loses focus, its text is stored under the path held in the matching
    ''' picture box's Tag. If that path is not a key, nothing is written. The text boxes' Tags must
    ''' be 0, 1 and 2 in the same group order as the image links.
    ''' </summary>
    Private Sub txtDidascaliaLocalizzazione_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDidascaliaRilievoImpianto.LostFocus, txtDidascaliaLocalizzazione.LostFocus, txtDidascaliaRilievoEdificio.LostFocus
        On Error Resume Next
        Select Case sender.tag
            Case 0
                If dictLocalizzazione.ContainsKey(CStr(PictureBoxLocalizzazione.Tag)) Then
                    dictLocalizzazione(CStr(PictureBoxLocalizzazione.Tag)) = txtDidascaliaLocalizzazione.Text
                End If
            Case 1
                If dictRilievoFotoInv.ContainsKey(CStr(PictureBoxRilievoEdificio.Tag)) Then
                    dictRilievoFotoInv(CStr(PictureBoxRilievoEdificio.Tag)) = txtDidascaliaRilievoEdificio.Text
                End If
            Case 2
                If dictRilievoFotoImp.ContainsKey(CStr(PictureBoxRilievoImpianto.Tag)) Then
                    dictRilievoFotoImp(CStr(PictureBoxRilievoImpianto.Tag)) = txtDidascaliaRilievoImpianto.Text
                End If
        End Select


    End Sub


End Class
