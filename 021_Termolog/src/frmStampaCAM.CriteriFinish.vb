' Collects the inputs for a CAM report wizard and restores them from XML: text boxes for people
' and professional data, chapter and attachment checkboxes, a list of extra documents and a stamp
' image. The checkboxes are mirrored in arrCapitoli and arrAllegati through popolaArrayCapAll and
' leggiArrayCapAll, and ReadXml fills those arrays and the text boxes from an XmlReader. Finish
' copies the list box into listaAllegatiAgg, passes the form to clStampaCAM, then saves state
' through salvaXML and closes. Cancel saves the same state without printing. Default criterion
' descriptions come from a file in the INI folder and can be restored for the criterion selected
' in the tree.
Imports RensaTra
Imports System.Xml
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Data
Imports System.Drawing.Printing
Imports TERMOLOG.Legni
Imports TERMOLOG.Archivi

Imports TERMOLOG.Archivi.Materiali
Imports TERMOLOG.Archivi.Materiali.Elementi
Imports TERMOLOG.Archivi.Materiali.Tipi.Interfacce

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Interfacce
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.Serramenti.Elementi
Imports TERMOLOG.Archivi.Serramenti.Tipi
Imports TERMOLOG.Archivi.Strutture.Opache.Elementi
Imports TERMOLOG.Archivi.Strutture.Opache.Tipi
Imports TERMOLOG.Archivi.Strutture.Opache.Tipi.Interfacce
Imports TERMOLOG.Archivi.Strutture.Verticali
Imports TERMOLOG.Archivi.Strutture.Verticali.Tipi
Imports TERMOLOG.Archivi.Strutture.Verticali.Tipi.Elementi

Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Materiali.Tipi



Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi.Interfacce.comboBox
Imports System.Math
Imports TERMOLOG.Strumenti.UI

Partial Public Class frmStampaCAM
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Values are implicit, running 0 to 8, and serve as indices into arrDescrizioniDefault. In
    ''' LinkLabel7_LinkClicked, value n pairs with child n of the second top-level tree node, so the
    ''' order here must follow the order of those tree children.
    ''' </summary>
    Private Enum E_CRITERIO_CAM
        Prestazione_energetica_DM_Requisiti_Minimi
        Prestazione_energetica_Temperatura_operante_estiva
        Approvvigionamento_energetico
        Illuminazione_naturale
        Areazione_naturale_e_ventilazione_meccanica_controllata
        Dispositivi_di_protezione_solare
        Comfort_acustico
        Comfort_termoigrometrico
        Disassemblabilità_Materia_recuperata_o_riciclata
    End Enum

    ''' <summary>
    ''' Reads the elements in a fixed order. Each If acts only when the reader is positioned on that
    ''' exact element name, so a missing element is simply skipped. An element that appears out of
    ''' order stays unread and blocks every later check from matching. Because of On Error Resume
    ''' Next, a failing read or conversion moves on to the next statement instead of stopping the
    ''' load.
    ''' </summary>
    Private Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        reader.ReadStartElement("DatiInput")

        If reader.Name = "DescrizioneProg" Then txtDescrizioneProgetto.Text = reader.ReadElementString("DescrizioneProg")
        If reader.Name = "Committente" Then txtCommittente.Text = reader.ReadElementString("Committente")
        If reader.Name = "AnagCAM" Then txtAnagCAM.Text = reader.ReadElementString("AnagCAM")
        If reader.Name = "ProgAcustico" Then txtProgAcustico.Text = reader.ReadElementString("ProgAcustico")
        If reader.Name = "ProgIllum" Then txtProgIllum.Text = reader.ReadElementString("ProgIllum")
        If reader.Name = "ProgImpTer" Then txtProgImpTer.Text = reader.ReadElementString("ProgImpTer")
        If reader.Name = "ProgIsolamTer" Then txtProgIsolamTer.Text = reader.ReadElementString("ProgIsolamTer")
        If reader.Name = "ProgSistRicAria" Then txtProgSistRicAria.Text = reader.ReadElementString("ProgSistRicAria")
        If reader.Name = "TecAcusticaAmb" Then txtTecAcusticaAmb.Text = reader.ReadElementString("TecAcusticaAmb")
        If reader.Name = "TecnicoAPE" Then txtTecnicoAPE.Text = reader.ReadElementString("TecnicoAPE")

        If reader.Name = "Sottoscritto" Then txtSottoscritto.Text = reader.ReadElementString("Sottoscritto")
        If reader.Name = "CFPiva" Then txtCFPiva.Text = reader.ReadElementString("CFPiva")
        If reader.Name = "CittaNascita" Then txtNatoA.Text = reader.ReadElementString("CittaNascita")
        If reader.Name = "ProvNascita" Then txtProvincia.Text = reader.ReadElementString("ProvNascita")
        If reader.Name = "DataNascita" Then txtDataNascita.Text = reader.ReadElementString("DataNascita")
        If reader.Name = "Residenza" Then txtResidenza.Text = reader.ReadElementString("Residenza")
        If reader.Name = "Albo" Then txtAlbo.Text = reader.ReadElementString("Albo")
        If reader.Name = "NumAlbo" Then txtNumIscrAlbo.Text = reader.ReadElementString("NumAlbo")
        If reader.Name = "Cellulare" Then txtCellulare.Text = reader.ReadElementString("Cellulare")
        If reader.Name = "email" Then txtEmail.Text = reader.ReadElementString("email")

        If reader.Name = "Timbro" Then txtPercorsoTimbro.Text = reader.ReadElementString("Timbro")

        ' The number of indexed elements read is bounded by each array's current length. Element i
        ' goes to slot i only if the elements appear consecutively from 0.
        For i As Integer = 0 To arrDescrizioni.Length - 1
            If reader.Name = "Descrizione" & i Then arrDescrizioni(i) = reader.ReadElementString("Descrizione" & i)
        Next

        For i As Integer = 0 To arrCapitoli.Length - 1
            ' The element text is stored as read. leggiArrayCapAll later copies these values onto
            ' the checkboxes.
            If reader.Name = "ChkCapitolo" & i Then arrCapitoli(i) = reader.ReadElementString("ChkCapitolo" & i)
        Next

        For i As Integer = 0 To arrAllegati.Length - 1
            If reader.Name = "ChkAllegato" & i Then arrAllegati(i) = reader.ReadElementString("ChkAllegato" & i)
        Next

        ' If NumAllegatiAgg is absent or its text cannot be converted, the count stays 0 and no
        ' extra attachments are read.
        Dim numAllegatiAgg As Integer = 0
        If reader.Name = "NumAllegatiAgg" Then numAllegatiAgg = reader.ReadElementString("NumAllegatiAgg")
        ' The list is emptied first so that loading again does not duplicate entries in
        ' listaAllegatiAgg.
        listaAllegatiAgg.Clear()
        For i As Integer = 0 To numAllegatiAgg - 1
            Dim allegatoAgg As String = ""
            ' Each extra attachment is stored twice: in listaAllegatiAgg, which feeds the report,
            ' and in the list box the user edits.
            If reader.Name = "Allegato" & i Then
                allegatoAgg = reader.ReadElementString("Allegato" & i)
                listaAllegatiAgg.Add(allegatoAgg)
                ListBoxAllegatiAggiuntivi.Items.Add(allegatoAgg)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns the text of the first element whose name equals titolo, after passing it through
    ''' sostituisciTAG. It returns an empty string when the file does not exist or when no element
    ''' with that name is found before the end of the file.
    ''' </summary>
    Private Function CaricaDescrizioneDaXML(titolo As String) As String
        On Error Resume Next

        Dim xmlFilename As String

        'Indipendentemente dalla versione, il file delle descrizioni default risiede sempre nell'Ini...
        xmlFilename = System.IO.Path.Combine(Programma.Folder_INI, "DescrizioniDefaultCAM.xml")

        Dim fInfo As New IO.FileInfo(xmlFilename)
        If fInfo.Exists = False Then Return String.Empty

        Dim reader As New System.IO.StreamReader(xmlFilename)
        Dim txtRead As New XmlTextReader(reader)
        ' With no resolver, external references declared in the file are not fetched while it is
        ' parsed.
        txtRead.XmlResolver = Nothing

        txtRead.ReadStartElement("DescrizioniDefaultCAM")

        ' Read advances one node at a time through the whole document, so the match can be at any
        ' depth below the root. The stream is closed on both exit paths.
        While txtRead.EOF = False

            If txtRead.Name = titolo Then
                Dim testo As String = txtRead.ReadElementString(titolo)
                reader.Close()

                Return sostituisciTAG(testo)
            End If

            txtRead.Read()

        End While

        reader.Close()
        Return String.Empty

    End Function

    ''' <summary>
    ''' Even on cancel, the current checkbox state is copied into the arrays first so that salvaXML
    ''' stores the user's choices.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        popolaArrayCapAll()

        salvaXML()

        Me.Close()
    End Sub
    ''' <summary>
    ''' The wizard is disabled while printing runs so that it cannot be clicked again.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick

        Wizard1.Enabled = False

        popolaArrayCapAll()

        ' listaAllegatiAgg is rebuilt from the list box because the add and remove links change
        ' only the list box, not the list.
        listaAllegatiAgg.Clear()

        For Each itm In ListBoxAllegatiAggiuntivi.Items
            listaAllegatiAgg.Add(itm)
        Next

        ' clStampaCAM receives the whole form, so it reads its input from this form's controls and
        ' arrays.
        Dim StampaCAM As New clStampaCAM(Me)
        StampaCAM.StampaCAM(asseverazione)

        ' The arrays are refreshed from the checkboxes again just before saving, so the saved
        ' state matches what is on screen after printing.
        popolaArrayCapAll()
        salvaXML()

        Wizard1.Enabled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fixed index mapping: chapters use slots 0 to 7 and attachments use slots 0 to 10.
    ''' leggiArrayCapAll uses the same indices in reverse, so adding or moving a checkbox means
    ''' changing both methods, together with the array sizes.
    ''' </summary>
    Private Sub popolaArrayCapAll()
        arrCapitoli(0) = chkCopertina.Checked
        arrCapitoli(1) = chkPremessa.Checked
        arrCapitoli(2) = chkInformazioniGenerali.Checked
        arrCapitoli(3) = chkPrestazioneEnergetica.Checked
        arrCapitoli(4) = chkApprovvEnerg.Checked
        arrCapitoli(5) = chkQualitàAmbInt.Checked
        arrCapitoli(6) = chkSpecificheTecniche.Checked
        arrCapitoli(7) = chkBACS.Checked

        'arrAllegati
        arrAllegati(0) = chkAllStruttOpache.Checked
        arrAllegati(1) = chkAllSerramenti.Checked
        arrAllegati(2) = chkAllVetri.Checked
        arrAllegati(3) = chkAllStruttVerTer.Checked
        arrAllegati(4) = chkAllPontiTer.Checked
        arrAllegati(5) = chkAllPontiTerMuff.Checked
        arrAllegati(6) = chkAllIllNaturale.Checked
        arrAllegati(7) = chkAllComAcust.Checked
        arrAllegati(8) = chkAllSpecTecCompEd.Checked
        arrAllegati(9) = chkAllSpecTecMateriali.Checked
        arrAllegati(10) = chkAllTop.Checked
    End Sub
    ''' <summary>
    ''' Restores the checkboxes from the arrays using the same index mapping as popolaArrayCapAll.
    ''' </summary>
    Private Sub leggiArrayCapAll()

        'arrCapitoli
        chkCopertina.Checked = arrCapitoli(0)
        chkPremessa.Checked = arrCapitoli(1)
        chkInformazioniGenerali.Checked = arrCapitoli(2)
        chkPrestazioneEnergetica.Checked = arrCapitoli(3)
        chkApprovvEnerg.Checked = arrCapitoli(4)
        chkQualitàAmbInt.Checked = arrCapitoli(5)
        chkSpecificheTecniche.Checked = arrCapitoli(6)
        chkBACS.Checked = arrCapitoli(7)

        'arrAllegati
        chkAllStruttOpache.Checked = arrAllegati(0)
        chkAllSerramenti.Checked = arrAllegati(1)
        chkAllVetri.Checked = arrAllegati(2)
        chkAllStruttVerTer.Checked = arrAllegati(3)
        chkAllPontiTer.Checked = arrAllegati(4)
        chkAllPontiTerMuff.Checked = arrAllegati(5)
        chkAllIllNaturale.Checked = arrAllegati(6)
        chkAllComAcust.Checked = arrAllegati(7)
        chkAllSpecTecCompEd.Checked = arrAllegati(8)
        chkAllSpecTecMateriali.Checked = arrAllegati(9)
        chkAllTop.Checked = arrAllegati(10)

    End Sub

    ''' <summary>
    ''' Adds the chosen document path to the list box only. Cancelling the dialog leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim path As String = " "

        Dim openFiledlg As New OpenFileDialog
        With openFiledlg
            .Title = My.Resources.Resources.Seleziona_il_documento_da_inse
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Dim Filtro As String = ""
            Filtro = My.Resources.Resources.Documento_compatibile_con_Word1
            .Filter = Filtro
        End With

        If openFiledlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            path = openFiledlg.FileName
        Else
            Exit Sub
        End If

        ListBoxAllegatiAggiuntivi.Items.Add(path)

    End Sub
    ''' <summary>
    ''' Removes the selected entry. Any error raised here is ignored because of On Error Resume
    ''' Next.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ListBoxAllegatiAggiuntivi.Items.Remove(ListBoxAllegatiAggiuntivi.SelectedItem)
    End Sub

    ''' <summary>
    ''' Checks every chapter checkbox. The arrays are updated only when popolaArrayCapAll next runs.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        chkCopertina.Checked = True
        chkPremessa.Checked = True
        chkInformazioniGenerali.Checked = True
        chkPrestazioneEnergetica.Checked = True
        chkApprovvEnerg.Checked = True
        chkQualitàAmbInt.Checked = True
        chkSpecificheTecniche.Checked = True
        chkBACS.Checked = True
    End Sub
    ''' <summary>
    ''' Clears every chapter checkbox.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        chkCopertina.Checked = False
        chkPremessa.Checked = False
        chkInformazioniGenerali.Checked = False
        chkPrestazioneEnergetica.Checked = False
        chkApprovvEnerg.Checked = False
        chkQualitàAmbInt.Checked = False
        chkSpecificheTecniche.Checked = False
        chkBACS.Checked = False
    End Sub

    ''' <summary>
    ''' Checks every attachment checkbox.
    ''' </summary>
    Private Sub LinkLabel6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        chkAllStruttOpache.Checked = True
        chkAllSerramenti.Checked = True
        chkAllVetri.Checked = True
        chkAllStruttVerTer.Checked = True
        chkAllPontiTer.Checked = True
        chkAllPontiTerMuff.Checked = True
        chkAllIllNaturale.Checked = True
        chkAllComAcust.Checked = True
        chkAllSpecTecCompEd.Checked = True
        chkAllSpecTecMateriali.Checked = True
        chkAllTop.Checked = True
    End Sub
    ''' <summary>
    ''' Clears every attachment checkbox.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        chkAllStruttOpache.Checked = False
        chkAllSerramenti.Checked = False
        chkAllVetri.Checked = False
        chkAllStruttVerTer.Checked = False
        chkAllPontiTer.Checked = False
        chkAllPontiTerMuff.Checked = False
        chkAllIllNaturale.Checked = False
        chkAllComAcust.Checked = False
        chkAllSpecTecCompEd.Checked = False
        chkAllSpecTecMateriali.Checked = False
        chkAllTop.Checked = False
    End Sub

    ''' <summary>
    ''' One handler serves all the address book buttons, and each button's Tag selects which text
    ''' box receives the chosen name. A Tag outside 0 to 8 matches no case and changes nothing. When
    ''' the selection is cancelled, scegliAnag returns an empty string, so the target text box is
    ''' cleared.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAnagCAM.Click, ButTecAcusticaAmb.Click,
        ButProgAcustico.Click, ButTecnicoAPE.Click, ButProgIllum.Click, ButProgSistRicAria.Click, ButProgIsolamTer.Click, ButProgImpTer.Click, ButCommittente.Click
        Select Case sender.Tag
            Case 0 : txtCommittente.Text = scegliAnag()
            Case 1 : txtProgImpTer.Text = scegliAnag()
            Case 2 : txtProgIsolamTer.Text = scegliAnag()
            Case 3 : txtProgSistRicAria.Text = scegliAnag()
            Case 4 : txtProgIllum.Text = scegliAnag()
            Case 5 : txtTecnicoAPE.Text = scegliAnag()
            Case 6 : txtProgAcustico.Text = scegliAnag()
            Case 7 : txtTecAcusticaAmb.Text = scegliAnag()
            Case 8 : txtAnagCAM.Text = scegliAnag()
        End Select
    End Sub
    ''' <summary>
    ''' SelezionaAnagrafica returns a record ID. Zero or a negative value means nothing was chosen.
    ''' The record is then loaded again from the SQL CE database by that ID, and a failed load also
    ''' returns an empty string.
    ''' </summary>
    Private Function scegliAnag() As String

        Dim i As Integer
        Dim anagScelta As clAnagrafica = Nothing
        i = Anagrafiche.helperPersone.SelezionaAnagrafica(anagScelta)

        If i <= 0 Then Return ""

        Dim tec As New clAnagrafica
        If (tec.RetrieveFromDbSqlce(i, False) = False) Then Return ""
        Return tec.Titolo_Nome_e_Cognome
    End Function

    ''' <summary>
    ''' Stores the image path and shows the image, replacing any previous one.
    ''' </summary>
    Private Sub ButtonX1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriTimbro.Click
        On Error Resume Next
        Dim path As String = " "

        Dim openFiledlg As New OpenFileDialog
        With openFiledlg
            .Title = My.Resources.Resources.cam_Seleziona_l_immagine_da_inserire_nella_relazione
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
            .Filter = Programma.FiltroImmagini(My.Resources.Resources.cam_Immagini, True)
        End With


        If openFiledlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            path = openFiledlg.FileName
        Else
            Exit Sub
        End If

        txtPercorsoTimbro.Text = path

        ' If the file cannot be loaded as an image, On Error Resume Next leaves imgTimbro as
        ' Nothing. The picture box is then emptied while the path stays in the text box.
        Dim imgTimbro As System.Drawing.Image = System.Drawing.Image.FromFile(path)

        Dim imgPrecedente As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = imgTimbro
        ' The old image is disposed only after it has been detached from the picture box, so the
        ' control never paints a disposed image.
        If imgPrecedente IsNot Nothing Then imgPrecedente.Dispose()

        PictureBox1.Update()

    End Sub

    ''' <summary>
    ''' Runs on every keystroke, but acts only when the text exactly matches a key of
    ''' dictAnagrafiche.
    ''' </summary>
    Private Sub txtSottoscritto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSottoscritto.TextChanged
        If dictAnagrafiche.ContainsKey(txtSottoscritto.Text) = True Then

            'Imposto tutti i suoi dati
            txtCFPiva.Text = ""
            txtNatoA.Text = ""
            txtProvincia.Text = ""
            txtDataNascita.Text = ""
            txtResidenza.Text = ""
            txtAlbo.Text = ""
            txtNumIscrAlbo.Text = ""
            txtCellulare.Text = ""
            txtEmail.Text = ""

            With dictAnagrafiche(txtSottoscritto.Text)

                Dim EleAn As New clAnagrafica
                ' The full record is loaded by the ID of the dictionary entry. The dictionary
                ' value supplies only that ID.
                EleAn.RetrieveFromDbSqlce(.ID, False)

                txtCFPiva.Text = EleAn.cf

                ' The structured birth municipality is preferred because it also gives the
                ' province. Otherwise the free-text city is used and the province stays empty.
                If EleAn.Comune_Nascita.Nome <> "" Then
                    txtNatoA.Text = EleAn.Comune_Nascita.Nome
                    txtProvincia.Text = EleAn.Comune_Nascita.Provincia
                Else : txtNatoA.Text = EleAn.citta_nascita
                End If

                ' Day and month are written without leading zeros, so a single-digit day or month
                ' appears as one digit.
                txtDataNascita.Text = EleAn.data_nascita.Day & "/" & EleAn.data_nascita.Month & "/" & EleAn.data_nascita.Year
                ' Built as street, house number, comma, city, then province, separated by spaces.
                txtResidenza.Text = EleAn.indirizzo_abitazione & " " & EleAn.CivicoAbitazione & ", " & EleAn.citta_abitazione & " " & EleAn.prov_abitazione
                txtAlbo.Text = EleAn.iscrizionealboprofessionale
                txtNumIscrAlbo.Text = EleAn.Niscrizionealboprofessionale
                txtCellulare.Text = EleAn.cell_abitazione
                txtEmail.Text = EleAn.email

            End With
        End If

    End Sub

    ''' <summary>
    ''' Clears the stamp path and image. The old image is detached before it is disposed, as in the
    ''' load handler.
    ''' </summary>
    Private Sub CancellaTimbro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancellaTimbro.Click
        txtPercorsoTimbro.Text = ""
        Dim imgPrecedente As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If imgPrecedente IsNot Nothing Then imgPrecedente.Dispose()
    End Sub

    ''' <summary>
    ''' Both separator panels share this handler, which draws a gray line along the top edge.
    ''' </summary>
    Private Sub PanelSeparatore_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelSeparatore.Paint, PanelSeparatore2.Paint
        e.Graphics.DrawLine(Pens.Gray, 0, 0, PanelSeparatore.Width, 0)
    End Sub

    Private Sub SplitContainer1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Paint
        ' Draws a white vertical line at the right edge of Panel1. It runs from one pixel below
        ' the top of the wizard footer down to the wizard's bottom.
        e.Graphics.DrawLine(Pens.White, SplitContainer1.Panel1.Width, Wizard1.Height - Wizard1.FooterHeight + 1, SplitContainer1.Panel1.Width, Wizard1.Height)
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked

        ' Select Case True takes the first case whose condition is true. Child n of the second
        ' top-level node maps to enum value n. A node outside that group matches no case, so the
        ' text is left as it is, but focus still moves to the text box.
        Select Case True
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(0)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Prestazione_energetica_DM_Requisiti_Minimi)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(1)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Prestazione_energetica_Temperatura_operante_estiva)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(2)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Approvvigionamento_energetico)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(3)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Illuminazione_naturale)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(4)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Areazione_naturale_e_ventilazione_meccanica_controllata)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(5)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Dispositivi_di_protezione_solare)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(6)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Comfort_acustico)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(7)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Comfort_termoigrometrico)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(8)
                txtDescrizioneCriterio.Text = arrDescrizioniDefault(E_CRITERIO_CAM.Disassemblabilità_Materia_recuperata_o_riciclata)
        End Select

        txtDescrizioneCriterio.Focus()

    End Sub

End Class
