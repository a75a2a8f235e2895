' Part of frmStampaCAM that steps the user through three wizard pages: general data, one
' description per criterion, and printing. A tree keeps its selection in step with the page, so
' the Wizard1 buttons, AdvTree1 clicks and the description box all work on the same layout:
' Nodes(0) general data, Nodes(1) with one child per nodiCriteri entry, Nodes(2) print. The
' child's position is the index shared by nodiCriteri keys and arrDescrizioni. Stored personal
' records feed name autocompletion for the person fields. The form's inputs are written to and
' read back from StampaCAM.xml in the temp folder, with default descriptions loaded when that file
' is absent.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.IO
Imports System.Xml
Imports RensaTra


Partial Public Class frmStampaCAM
    Inherits LogicalForm


    ''' <summary>
    ''' Builds one shared suggestion list and a lookup dictionary from stored records, then attaches
    ''' the list to every text box that takes a person's name.
    ''' </summary>
    Private Sub inizializzaAutocomplete()
        'ANAGRAFICHE

        On Error Resume Next

        Dim x As New Termolog.Archivi.Elementi.clCollezione_Anagrafica
        x.RetrieveFromDbSqlce(False)

        Dim StrChiave As String

        For Each SingolaPersona As Termolog.Archivi.Elementi.clAnagrafica In x
            ' Only records with an empty RagioneSociale are used, so records that carry a company
            ' name never appear as suggestions.
            If SingolaPersona.RagioneSociale = "" Then

                Me.AutocompleteAnagrafiche.Add(SingolaPersona.Titolo_Nome_e_Cognome)
                ' Second spelling puts the surname first, with the title between spaces when
                ' present: title "Ing.", surname "S", name "N" gives "S Ing. N"; without a title
                ' it gives "S N".
                Me.AutocompleteAnagrafiche.Add(SingolaPersona.Cognome & IIf(SingolaPersona.titolo <> "", " " & SingolaPersona.titolo & " ", " ") & SingolaPersona.Nome)

                StrChiave = SingolaPersona.Titolo_Nome_e_Cognome

                ' Both spellings map to the same record so either typed form can be resolved. When
                ' two records produce the same key, the first one read keeps it and later ones are
                ' ignored.
                If Not dictAnagrafiche.ContainsKey(StrChiave) Then
                    dictAnagrafiche.Add(StrChiave, SingolaPersona)
                End If

                StrChiave = SingolaPersona.Cognome & IIf(SingolaPersona.titolo <> "", " " & SingolaPersona.titolo & " ", " ") & SingolaPersona.Nome

                If Not dictAnagrafiche.ContainsKey(StrChiave) Then
                    dictAnagrafiche.Add(StrChiave, SingolaPersona)
                End If

            End If

        Next

        ' All ten boxes share the same AutocompleteAnagrafiche instance rather than separate
        ' copies of it.
        With Me.txtCommittente
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtProgImpTer
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtProgIsolamTer
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtProgSistRicAria
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtProgIllum
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtTecnicoAPE
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtProgAcustico
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtTecAcusticaAmb
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

        With txtAnagCAM
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With


        With Me.txtSottoscritto
            .AutoCompleteCustomSource = Me.AutocompleteAnagrafiche
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

    End Sub

    ''' <summary>
    ''' Cancelling the built-in step lets this handler choose the next page itself, moving from
    ''' general data through each criterion in turn before reaching the print page.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        e.Cancel = True

        Select Case True
            Case Wizard1.SelectedPage Is pagDatiGenerali

                'selezioniamo il primo nodo
                AdvTree1.SelectedNode = AdvTree1.Nodes(1).Nodes(0)

                Wizard1.SelectedPage = pagCapitoli
                ' Entering the criteria section always starts at position 0, and the page caption,
                ' label and text box all show that same position.
                pagCapitoli.PageDescription = nodiCriteri.Keys(0)

                lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(0)

                txtDescrizioneCriterio.Text = Me.arrDescrizioni(0)

            Case Wizard1.SelectedPage Is pagCapitoli

                ' The selected child's Tag holds its position under Nodes(1). It is converted to
                ' Byte here, so positions must stay within 0 to 255.
                Dim intIndice As Byte = AdvTree1.SelectedNode.Tag

                ' With nine criteria, Count - 1 is 8: a Tag of 3 moves to child 4, and a Tag of 8
                ' goes on to the print page.
                If intIndice < nodiCriteri.Count - 1 Then
                    AdvTree1.SelectedNode = AdvTree1.Nodes(1).Nodes(intIndice + 1)
                    pagCapitoli.PageDescription = nodiCriteri.Keys(intIndice + 1)
                    lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(intIndice + 1)
                    txtDescrizioneCriterio.Text = Me.arrDescrizioni(intIndice + 1)

                ElseIf intIndice = nodiCriteri.Count - 1 Then
                    ' Leaving the last criterion selects the print node so the tree matches the
                    ' page.
                    Wizard1.SelectedPage = pagStampa
                    AdvTree1.SelectedNode = AdvTree1.Nodes(2)

                End If
        End Select

    End Sub

    ''' <summary>
    ''' Mirrors the Next handler in reverse, again cancelling the default step so the tree and page
    ''' stay paired.
    ''' </summary>
    Private Sub Wizard1_BackButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.BackButtonClick
        e.Cancel = True

        Select Case True
            Case Wizard1.SelectedPage Is pagStampa

                'selezioniamo l'ultimo nodo
                AdvTree1.SelectedNode = AdvTree1.Nodes(1).Nodes(nodiCriteri.Count - 1)

                ' Coming back from printing reopens the last criterion rather than the first.
                Wizard1.SelectedPage = pagCapitoli
                pagCapitoli.PageDescription = nodiCriteri.Keys(nodiCriteri.Count - 1)

                lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(nodiCriteri.Count - 1)
                txtDescrizioneCriterio.Text = Me.arrDescrizioni(nodiCriteri.Count - 1)

            Case Wizard1.SelectedPage Is pagCapitoli

                Dim intIndice As Byte = AdvTree1.SelectedNode.Tag

                ' A Tag of 0 has no earlier criterion, so the general data page is shown instead.
                If intIndice > 0 Then
                    AdvTree1.SelectedNode = AdvTree1.Nodes(1).Nodes(intIndice - 1)
                    pagCapitoli.PageDescription = nodiCriteri.Keys(intIndice - 1)
                    lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(intIndice - 1)
                    txtDescrizioneCriterio.Text = Me.arrDescrizioni(intIndice - 1)

                ElseIf intIndice = 0 Then
                    Wizard1.SelectedPage = pagDatiGenerali
                    AdvTree1.SelectedNode = AdvTree1.Nodes(0)

                End If
        End Select
    End Sub


    ''' <summary>
    ''' Lets a click on any tree node jump straight to its page, filling the criterion caption,
    ''' label and text from the position of the clicked child.
    ''' </summary>
    Private Sub AdvTree1_NodeClick(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick

        Select Case True

            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(0)
                Wizard1.SelectedPage = pagDatiGenerali

            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1)
                Wizard1.SelectedPage = pagCapitoli
                ' Clicking the section node itself moves the selection to its first child, so that
                ' later Tag reads see a criterion node.
                AdvTree1.SelectedNode = AdvTree1.Nodes(1).Nodes(0)
                pagCapitoli.PageDescription = nodiCriteri.Keys(0)
                lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(0)
                txtDescrizioneCriterio.Text = Me.arrDescrizioni(0)

            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(2)
                Wizard1.SelectedPage = pagStampa

            Case Else
                ' Children are matched position by position from 0 to 8. Each position selects the
                ' nodiCriteri key and the arrDescrizioni entry that are shown.
                If AdvTree1.Nodes(1).Nodes.Contains(AdvTree1.SelectedNode) Then
                    Wizard1.SelectedPage = pagCapitoli

                    Select Case True

                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(0)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(0)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(0)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(0)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(1)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(1)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(1)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(1)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(2)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(2)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(2)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(2)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(3)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(3)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(3)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(3)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(4)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(4)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(4)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(4)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(5)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(5)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(5)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(5)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(6)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(6)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(6)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(6)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(7)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(7)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(7)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(7)
                        Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(8)
                            pagCapitoli.PageDescription = nodiCriteri.Keys(8)
                            lblDescrizioneCriterio.Text = My.Resources.cam_Descrizione_criterio__ & nodiCriteri.Keys(8)
                            txtDescrizioneCriterio.Text = Me.arrDescrizioni(8)

                    End Select

                End If
        End Select

    End Sub

    ''' <summary>
    ''' Writes the edited text back under whichever criterion node is selected when focus leaves. It
    ''' therefore relies on the selection still pointing at the criterion whose text is displayed.
    ''' When no criterion child is selected, nothing is stored.
    ''' </summary>
    Private Sub txtDescrizioneCriterio_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescrizioneCriterio.LostFocus
        'memorizzo la descrizione

        Select Case True
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(0)
                arrDescrizioni(0) = txtDescrizioneCriterio.Text
                ' The node icon flags completion: generica_TV once a description is present,
                ' generica_TV_arancio while it is empty.
                AdvTree1.Nodes(1).Nodes(0).Image = IIf(arrDescrizioni(0) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(1)
                arrDescrizioni(1) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(1).Image = IIf(arrDescrizioni(1) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(2)
                arrDescrizioni(2) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(2).Image = IIf(arrDescrizioni(2) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(3)
                arrDescrizioni(3) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(3).Image = IIf(arrDescrizioni(3) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(4)
                arrDescrizioni(4) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(4).Image = IIf(arrDescrizioni(4) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(5)
                arrDescrizioni(5) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(5).Image = IIf(arrDescrizioni(5) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(6)
                arrDescrizioni(6) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(6).Image = IIf(arrDescrizioni(6) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(7)
                arrDescrizioni(7) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(7).Image = IIf(arrDescrizioni(7) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)
            Case AdvTree1.SelectedNode Is AdvTree1.Nodes(1).Nodes(8)
                arrDescrizioni(8) = txtDescrizioneCriterio.Text
                AdvTree1.Nodes(1).Nodes(8).Image = IIf(arrDescrizioni(8) <> "", My.Resources.Resources.generica_TV, My.Resources.Resources.generica_TV_arancio)

        End Select
    End Sub

    ''' <summary>
    ''' Saves the form state to StampaCAM.xml in the temp folder, replacing any earlier file there.
    ''' </summary>
    Private Sub salvaXML()
        Dim file As StreamWriter
        file = New StreamWriter(Path.Combine(ClGlobal.folderTemp, "StampaCAM.xml"))
        Dim writer As New XmlTextWriter(file)
        Me.WriteXml(writer)
        ' The XML writer is closed before the stream it wraps.
        writer.Close()
        file.Close()
    End Sub

    ''' <summary>
    ''' Restores the form state saved by salvaXML. On a first run, when no file exists yet, it loads
    ''' the built-in descriptions instead.
    ''' </summary>
    Public Sub CaricaXML()
        ' Errors while reading are skipped statement by statement, so a partly readable file still
        ' loads whatever comes before the failure.
        On Error Resume Next
        Dim strNomeFileCAM As String = Path.Combine(ClGlobal.folderTemp, "StampaCAM.xml")

        Dim fi As New FileInfo(strNomeFileCAM)
        If Not fi.Exists Then
            Me.CaricaDescrizioniDefault()
            Exit Sub
        End If


        Dim file As StreamReader
        file = New StreamReader(strNomeFileCAM)
        Dim reader As New XmlTextReader(file)
        ' With no resolver set, the reader does not fetch external resources referenced by the
        ' document.
        reader.XmlResolver = Nothing
        Me.ReadXml(reader)

        ' This check runs after ReadXml, so it sees the stamp path as it stands once loading has
        ' finished. The stamp image is shown only when asseverazione is set.
        If Me.asseverazione And txtPercorsoTimbro.Text <> "" Then
            Dim image As System.Drawing.Image
            image = System.Drawing.Image.FromFile(txtPercorsoTimbro.Text)
            Me.PictureBox1.Image = image
            Me.PictureBox1.Update()
        End If

        ' The reader and stream are closed even if an earlier statement failed, because errors
        ' resume at the next line.
        reader.Close()
        file.Close()
    End Sub

    ''' <summary>
    ''' Copies the defaults index by index. arrDescrizioni must have at least as many slots as
    ''' arrDescrizioniDefault.
    ''' </summary>
    Private Sub CaricaDescrizioniDefault()
        For i As Integer = 0 To arrDescrizioniDefault.Length - 1
            Me.arrDescrizioni(i) = arrDescrizioniDefault(i)
        Next
    End Sub

    ''' <summary>
    ''' Writes a single DatiInput root holding one element per input field, then numbered elements
    ''' for each array and the extra attachments.
    ''' </summary>
    Private Sub WriteXml(ByVal writer As XmlWriter)

        ' A failing write is skipped and the remaining elements are still written.
        On Error Resume Next


        Dim i, intConta As Integer

        writer.WriteStartDocument()

        writer.WriteStartElement("DatiInput")

        writer.WriteElementString("DescrizioneProg", txtDescrizioneProgetto.Text)
        writer.WriteElementString("Committente", Me.txtCommittente.Text)
        writer.WriteElementString("AnagCAM", Me.txtAnagCAM.Text)
        writer.WriteElementString("ProgAcustico", Me.txtProgAcustico.Text)
        writer.WriteElementString("ProgIllum", Me.txtProgIllum.Text)
        writer.WriteElementString("ProgImpTer", Me.txtProgImpTer.Text)
        writer.WriteElementString("ProgIsolamTer", Me.txtProgIsolamTer.Text)
        writer.WriteElementString("ProgSistRicAria", Me.txtProgSistRicAria.Text)
        writer.WriteElementString("TecAcusticaAmb", Me.txtTecAcusticaAmb.Text)
        writer.WriteElementString("TecnicoAPE", Me.txtTecnicoAPE.Text)

        writer.WriteElementString("Sottoscritto", txtSottoscritto.Text)
        writer.WriteElementString("CFPiva", txtCFPiva.Text)
        writer.WriteElementString("CittaNascita", txtNatoA.Text)
        writer.WriteElementString("ProvNascita", txtProvincia.Text)
        writer.WriteElementString("DataNascita", txtDataNascita.Text)
        writer.WriteElementString("Residenza", txtResidenza.Text)
        writer.WriteElementString("Albo", txtAlbo.Text)
        writer.WriteElementString("NumAlbo", txtNumIscrAlbo.Text)
        writer.WriteElementString("Cellulare", txtCellulare.Text)
        writer.WriteElementString("email", txtEmail.Text)

        writer.WriteElementString("Timbro", txtPercorsoTimbro.Text)

        ' Element names carry the array index as a suffix, for example Descrizione0, Descrizione1,
        ' matching the criterion positions in the tree.
        For i = 0 To arrDescrizioni.Length - 1
            writer.WriteElementString("Descrizione" & CStr(i), arrDescrizioni(i))
        Next

        ' Each flag is stored as its string form produced by CStr.
        For i = 0 To arrCapitoli.Length - 1
            writer.WriteElementString("ChkCapitolo" & CStr(i), CStr(arrCapitoli(i)))
        Next

        For i = 0 To arrAllegati.Length - 1
            writer.WriteElementString("ChkAllegato" & CStr(i), CStr(arrAllegati(i)))
        Next

        ' Records how many AllegatoN elements follow.
        writer.WriteElementString("NumAllegatiAgg", CStr(Me.ListBoxAllegatiAggiuntivi.Items.Count))

        ' Besides writing them, the loop rebuilds listaAllegatiAgg from the list box, so after a
        ' save the list matches what is shown, in the same order.
        listaAllegatiAgg.Clear()
        intConta = 0
        For Each STrTmp As String In ListBoxAllegatiAggiuntivi.Items
            writer.WriteElementString("Allegato" & intConta, STrTmp)
            listaAllegatiAgg.Add(STrTmp)
            intConta += 1
        Next

        ' chiusura nodo principale
        writer.WriteEndElement()

    End Sub


End Class
