' Drives the cloud catalogue panel: searching elements or groups, showing one element's details,
' liking and unliking, keeping a search history for autocomplete, and loading thumbnails and the
' account picture on background workers. Pressing Enter in txtCerca goes through Cerca, which
' either rebuilds the group tree or resets the page and reloads the element list. Clicking a tree
' node leads to Elemento_Mostra, which fetches the element through _ws and fills the detail panel.
' Every web call passes pUserName and pPwd, pElemento holds the element on display, and the lists
' pListaGUID, pListaTitoli, pListaAutori, pListanLike and pListanUnLike are read together by the
' same index.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.it.logical
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Kaliko.ImageLibrary
Imports System.Xml.Serialization
Imports System.Text

Partial Public Class ctrCloud
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Turns a server type code into a display label. Any code not listed falls back to the code
    ''' with underscores replaced by spaces, so a code "OPACA_ALTRO" would show as "OPACA ALTRO".
    ''' </summary>
    Private Function UmanizzaTipo(ByVal tipo As String) As String
        Select Case tipo
            Case "ANAGRAFICA" : Return "Anagrafica"
            Case "MATERIALE" : Return "Materiale"
            Case "SERRAMENTO" : Return "Serramento"
            Case "GENERATORE" : Return "Generatore di calore"
            Case "PANNELLO_SOLARE" : Return "Pannello solare termico"
            Case "PANNELLO_FOTOVOLTAICO" : Return "Pannello solare fotovoltaico"
            Case "OPACA_PARETE" : Return "Parete"
            Case "OPACA_PORTA" : Return "Porta"
            Case "OPACA_COPERTURA" : Return "Copertura"
            Case "OPACA_PAVIMENTO" : Return "Pavimento"
            Case "OPACA_VETRO" : Return "Elemento vetrato"
            Case "PONTE_TERMICO" : Return "Ponte termico"
            Case "COMBUSTIBILE" : Return "Combustibile"
            Case Else : Return tipo.Replace("_", " ")
        End Select
    End Function

    ''' <summary>
    ''' Shows the detail panel for one element. A selected tree node always wins over LaGuid, so the
    ''' argument is used only when nothing is selected. The method exits at once when there is
    ''' neither a selection nor a GUID.
    ''' </summary>
    Private Sub Elemento_Mostra(Optional ByVal LaGuid As String = "")
        ' With Resume Next, each failing statement is skipped. If the fetch fails and pElemento
        ' stays Nothing, the cursor is restored and the panel is not shown.
        On Error Resume Next
        If LaGuid = "" And AdvTreeElementi.SelectedNode Is Nothing Then Exit Sub
        txtCerca.Visible = False
        pElemento = Nothing
        ' Lets the hidden search box repaint before the blocking web call below.
        Application.DoEvents()

        Cursor = Cursors.WaitCursor
        Dim LaGuid_ As String
        If AdvTreeElementi.SelectedNode Is Nothing Then
            LaGuid_ = LaGuid
        Else
            LaGuid_ = AdvTreeElementi.SelectedNode.Name
        End If
        pElemento = Nothing
        ' If the server returns nothing, the search box comes back, the cursor is restored and the
        ' panel stays hidden.
        pElemento = _ws.Elemento_GetElemento(pUserName, pPwd, LaGuid_, False)
        If pElemento Is Nothing Then
            txtCerca.Visible = True
            Cursor = Cursors.Arrow
            Exit Sub
        End If

        pctImmagineElemento.Image = Nothing
        pctImmagineElemento.Image = Strumenti.Immagini.DecodeImage(pElemento.Immagine)

        lblNomeElemento.Text = pElemento.Nome

        ' Brand and model are cleared first so a previous generator's values never remain on a
        ' non-generator element.
        lblTipologia.Text = ""
        lblMarca.Text = ""
        lblModello.Text = ""

        ' Only generators show brand and model, with the download count placed one pixel under the
        ' model label. Other types move the download label up to the brand label's position and
        ' bring it to the front over the empty brand and model labels.
        If pElemento.Tipo = "GENERATORE" Then
            Dim marca As String = ""
            Dim modello As String = ""
            GetMarcaModello(pElemento.Elemento, marca, modello)
            lblMarca.Text = My.Resources.Marca & marca
            lblModello.Text = My.Resources.Modello & modello
            lblnDownload.Top = lblModello.Top + lblModello.Height + 1
        Else
            lblnDownload.BringToFront()
            lblnDownload.Top = lblMarca.Top
        End If

        lblTipologia.Text = My.Resources.Tipo & UmanizzaTipo(pElemento.Tipo)
        lblnDownload.Text = My.Resources.n_di_download & Format(pElemento.numDownLoad, "#,##0")
        lblDescrizione.Text = pElemento.Descrizione

        ' Authors with an empty nickname are shown as "(anonimo)".
        lblAutore.Text = My.Resources.inserito_da + IIf(pElemento.NickAutore = "", "(anonimo)", pElemento.NickAutore)


        lblDate.Text = My.Resources.Data_inserimento & Format(pElemento.DataCreazione, "dd/MM/yyyy HH:mm:ss")
        ' Counts as never modified when the modification time is at most 5 seconds after creation.
        ' For example, created at 10:00:00 and modified at 10:00:04 gives 4, which is 5 or less,
        ' so "(mai modificato)" is appended.
        If DateDiff(DateInterval.Second, pElemento.DataCreazione, pElemento.DataModifica) <= 5 Then
            lblDate.Text &= " (mai modificato)"
        Else
            lblDate.Text &= My.Resources._modificato & Format(pElemento.DataModifica, "dd/MM/yyyy HH:mm:ss")
        End If
        If pElemento.Chiavi <> "" Then
            lblChiavi.Text = My.Resources.Chiavi_di_ricerca & pElemento.Chiavi
        Else
            lblChiavi.Text = ""
        End If
        Application.DoEvents()

        ' The detail panel and the back panel are shown and the sort/search bar is hidden.
        ' BringToFront puts the detail panel above the tree.
        PanelElemento.Visible = True

        PanelIndietro.Visible = True
        PanelFindOrdina.Visible = False

        PanelElemento.BringToFront()

        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Checks on the server that the selected element can still be fetched before sending the like.
    ''' The like count on pElemento is raised only when the like call itself raised no error.
    ''' </summary>
    Public Sub DoLIKE()
        On Error Resume Next
        If AdvTreeElementi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim laGuid As String = AdvTreeElementi.SelectedNode.Name

        Dim el As Strumenti.it.logical.www4.ElementoCommunity = _ws.Elemento_GetElemento(pUserName, pPwd, laGuid, False)
        If Not el Is Nothing Then
            ' Clears errors skipped earlier under Resume Next, so Err.Number below reflects only
            ' the like call.
            Err.Clear()
            _ws.Elementi_LIKE(pUserName, pPwd, laGuid)
            If Err.Number = 0 Then pElemento.nLike += 1
        Else
            MsgBox(My.Resources.Errore_durante_la_comunicazion, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors DoLIKE. The element is fetched first, and nUnLike on pElemento is raised only if the
    ''' unlike call raised no error.
    ''' </summary>
    Public Sub DoUnLIKE()
        On Error Resume Next
        If AdvTreeElementi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim laGuid As String = AdvTreeElementi.SelectedNode.Name

        Dim el As Strumenti.it.logical.www4.ElementoCommunity = _ws.Elemento_GetElemento(pUserName, pPwd, laGuid, False)
        If Not el Is Nothing Then
            Err.Clear()
            _ws.Elementi_UNLIKE(pUserName, pPwd, laGuid)
            If Err.Number = 0 Then pElemento.nUnLike += 1
        Else
            MsgBox(My.Resources.Errore_durante_la_comunicazion, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Runs on BackgroundWorker2. It first sets the placeholder picture, then, for a user with Id
    ''' above 0, saves any server picture as a JPEG to the account image file and reloads it from
    ''' that file in Zoom mode. pNickName is stored here and read on the UI thread once the worker
    ''' completes.
    ''' </summary>
    Private Sub Utente_ScaricaImmagine()
        On Error Resume Next
        Dim utente As Strumenti.it.logical.www4.Utente = _ws.Utente_Get(pUserName, pPwd)
        Utente_ImpostaImmagine(My.Resources.accedi, PictureBoxSizeMode.CenterImage)
        If utente.Id > 0 Then
            If utente.Immagine <> "" Then
                Dim img As Image = Strumenti.Immagini.DecodeImage(utente.Immagine)
                img.Save(Strumenti.Programma.Nome_ImmagineAccount, Imaging.ImageFormat.Jpeg)
            End If
            pNickName = utente.NickName
            Utente_ImpostaImmagine(Strumenti.Immagini.CaricaImmagine(Strumenti.Programma.Nome_ImmagineAccount), PictureBoxSizeMode.Zoom)
        End If
    End Sub

    ''' <summary>
    ''' This can be called from a worker thread, so the call is re-sent to the picture box's UI
    ''' thread with Invoke before the image is touched.
    ''' </summary>
    Private Sub Utente_ImpostaImmagine(ByVal img As Image, ByVal modo As PictureBoxSizeMode)
        If pctUtente.InvokeRequired Then
            pctUtente.Invoke(New Action(Of Image, PictureBoxSizeMode)(AddressOf Utente_ImpostaImmagine), img, modo)
            Exit Sub
        End If
        pctUtente.Image = img
        pctUtente.SizeMode = modo
    End Sub

    ''' <summary>
    ''' Called on BackgroundWorker1 for one list position. The thumbnail arrives in the fifth,
    ''' by-reference argument of Elemento_GetDescrizione and is decoded to &lt;guid&gt;.jpg in
    ''' pcartellaProgettiWeb. The title, author and counts at the same index go to
    ''' CreaImmagineSovraimpressa, with Nothing as the image when the server sent none.
    ''' </summary>
    Private Sub ScaricaImmagineElemento(ByVal nome As String, ByVal index As Integer)
        On Error Resume Next

        Dim laGuid As String = nome
        nome = Path.Combine(pcartellaProgettiWeb, nome & ".jpg")

        Dim imgB64 As String = ""
        _ws.Elemento_GetDescrizione(pUserName, pPwd, laGuid, "", imgB64, "", "", "")
        If imgB64 <> "" Then
            TERMOLOG.Strumenti.Immagini.DecodeImage(imgB64, nome)
            CreaImmagineSovraimpressa(laGuid, pListaTitoli(index), pListaAutori(index), Strumenti.Immagini.CaricaImmagine(nome), pListanLike(index), pListanUnLike(index))
        Else
            CreaImmagineSovraimpressa(laGuid, pListaTitoli(index), pListaAutori(index), Nothing, pListanLike(index), pListanUnLike(index))
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread from ProgressChanged. It looks up the node whose Name is the GUID at
    ''' this index, searching every level, and loads the "_bis.jpg" file for that GUID into it. If
    ''' no node matches, nothing changes.
    ''' </summary>
    Private Sub AggiornaImmagine(ByVal index As Integer)
        On Error Resume Next
        Dim fileName As String = Path.Combine(pcartellaProgettiWeb, pListaGUID(index) & "_bis.jpg")
        Dim nodi() As DevComponents.AdvTree.Node = AdvTreeElementi.Nodes.Find(pListaGUID(index), True)
        If nodi.Length > 0 Then nodi(0).Image = Strumenti.Immagini.CaricaImmagine(fileName)
    End Sub

    ''' <summary>
    ''' Loads the search history from a "|"-separated file in the INI folder and skips blank
    ''' entries. If the file does not exist, the autocomplete source is left as it was.
    ''' </summary>
    Private Sub Cerca_CaricaAutocomplete()
        On Error Resume Next
        txtCerca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtCerca.AutoCompleteSource = AutoCompleteSource.CustomSource
        Dim fileName As String = Path.Combine(Strumenti.Programma.Folder_INI, "cloud_cerca.txt")
        If File.Exists(fileName) Then
            Dim list() As String = File.ReadAllText(fileName).Split("|")
            Dim mySource As New AutoCompleteStringCollection()
            For i As Integer = 0 To list.Length - 1
                If list(i).Trim <> "" Then mySource.Add(list(i))
            Next
            txtCerca.AutoCompleteCustomSource = mySource
        End If
    End Sub

    ''' <summary>
    ''' Writes the history back as entries each followed by "|". The loop stops once the index
    ''' passes 50, so at most 51 entries (indices 0 to 50) are saved. The trailing "|" leaves an
    ''' empty last piece that the loader skips.
    ''' </summary>
    Private Sub Cerca_SalvaAutocomplete()
        On Error Resume Next
        txtCerca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtCerca.AutoCompleteSource = AutoCompleteSource.CustomSource
        Dim fileName As String = Path.Combine(Strumenti.Programma.Folder_INI, "cloud_cerca.txt")
        Dim sb As New StringBuilder
        For i As Integer = 0 To txtCerca.AutoCompleteCustomSource.Count - 1
            If i > 50 Then Exit For
            sb.Append(txtCerca.AutoCompleteCustomSource(i) & "|")
        Next
        File.WriteAllText(fileName, sb.ToString)
    End Sub

    ''' <summary>
    ''' Adds the current text only if it is not blank and not already present, compared without
    ''' regard to case. With "caldaia" stored, typing "Caldaia" adds nothing and skips the save.
    ''' </summary>
    Private Sub Cerca_AggiungiAutocomplete()
        On Error Resume Next
        If txtCerca.Text.Trim = "" Then Exit Sub
        For i As Integer = 0 To txtCerca.AutoCompleteCustomSource.Count - 1
            If txtCerca.AutoCompleteCustomSource(i).ToLower = txtCerca.Text.ToLower Then Exit Sub
        Next
        txtCerca.AutoCompleteCustomSource.Add(txtCerca.Text)
        Cerca_SalvaAutocomplete()
    End Sub

    ''' <summary>
    ''' Tab index 2 lists groups filtered by the search text. Otherwise the text is recorded in the
    ''' history and the page number returns to 0, so every new search starts from the first page.
    ''' </summary>
    Private Sub Cerca()
        If Indice() = 2 Then
            Gruppi_Mostra()
        Else
            Cerca_AggiungiAutocomplete()
            pNumPag = 0
            Elementi_Mostra()
        End If
    End Sub

    Public Sub DownalodCompletato()
        WarningBox1.Visible = False
    End Sub

    Public Function ConFocus() As Boolean
        Return txtCerca.Focused
    End Function

    ''' <summary>
    ''' Mirrors BackgroundWorker3's reported progress on the circular indicator.
    ''' </summary>
    Private Sub BackgroundWorker3_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker3.ProgressChanged
        CircularProgress1.Value = e.ProgressPercentage
    End Sub

    Private Sub btnCloud_Aggiorna_Click(sender As Object, e As EventArgs)
        Aggiorna(True)
    End Sub

    ''' <summary>
    ''' The layout is recomputed both on resize and when the control becomes visible.
    ''' </summary>
    Private Sub ctrCloud_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SistemaForm()
    End Sub

    Private Sub ctrCloud_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        SistemaForm()
    End Sub

    ''' <summary>
    ''' ReportProgress carries the list index, not a percentage. ProgressChanged uses it to find the
    ''' GUID, so each image is downloaded before its index is reported.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        For i As Integer = 0 To pListaGUID.Count - 1
            ScaricaImmagineElemento(pListaGUID(i), i)
            BackgroundWorker1.ReportProgress(i)
        Next
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        On Error Resume Next
        AggiornaImmagine(e.ProgressPercentage)
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Utente_ScaricaImmagine()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so the button can be updated directly. The button keeps its current
    ''' text when no nickname was read.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next
        If pNickName <> "" Then
            ButtonX1.Text = pNickName
        End If
    End Sub

    Private Sub txtCerca_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCerca.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Cerca()
        End If
    End Sub

    ''' <summary>
    ''' A left click opens the element, except when pCliccatoSuDownload is set or the node's Tag is
    ''' "A". Other buttons do nothing here.
    ''' </summary>
    Private Sub AdvTree1_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeElementi.NodeClick
        On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Left And Not pCliccatoSuDownload Then
            Dim tag As String = e.Node.Tag

            If tag <> "A" Then
                Elemento_Mostra()
            End If
        Else

        End If
    End Sub

    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeElementi.NodeDoubleClick
        DownLoad()
    End Sub

    Private Sub AggiornaElencoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaElencoToolStripMenuItem.Click
        Aggiorna(True)
    End Sub

    ''' <summary>
    ''' The bottom-right 20 by 20 pixel corner of a node is the download hotspot. For a node at
    ''' (0,0) sized 200 by 60, the mouse at (185,45) gives 185 &gt; 180 and 45 &gt; 40, so the hand
    ''' cursor and the download tooltip appear. Anywhere else gets the arrow and the view tooltip.
    ''' </summary>
    Private Sub AdvTree1_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeElementi.NodeMouseMove
        On Error Resume Next
        Dim W As Single = e.Node.Bounds.Width
        Dim h As Single = e.Node.Bounds.Height
        If e.X - e.Node.Bounds.X > W - 20 Then
            If e.Y - e.Node.Bounds.Y > h - 20 Then
                AdvTreeElementi.Cursor = Cursors.Hand
                e.Node.Tooltip = My.Resources.Clicca_per_scaricare
                Exit Sub
            End If
        End If
        AdvTreeElementi.Cursor = Cursors.Arrow
        e.Node.Tooltip = My.Resources.Clicca_per_visualizzare_l_elem
    End Sub

    ''' <summary>
    ''' Handles all eight sort items. It unchecks every sub-item, checks the clicked one, copies its
    ''' Tag onto ButtonOrdinamento, and reloads from page 0.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles _
        ButtonItem1.Click, ButtonItem2.Click, ButtonItem3.Click, ButtonItem4.Click, ButtonItem5.Click,
        ButtonItem6.Click, ButtonItem7.Click, ButtonItem8.Click

        On Error Resume Next
        Dim sender_ As ButtonItem = sender

        For i As Integer = 0 To ButtonOrdinamento.SubItems.Count - 1
            CType(ButtonOrdinamento.SubItems(i), ButtonItem).Checked = False
        Next
        pNumPag = 0
        sender_.Checked = True
        ButtonOrdinamento.Tag = sender_.Tag
        Elementi_Mostra()

    End Sub

    Private Sub pctImmagineElemento_Paint(sender As Object, e As PaintEventArgs) Handles pctImmagineElemento.Paint
        ' Width-1 and Height-1 keep the right and bottom edges of the border inside the picture
        ' box.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagineElemento.Width - 1, pctImmagineElemento.Height - 1)
    End Sub

    Private Sub PanelElimina_Click(sender As Object, e As EventArgs) Handles PanelElimina.Click
        Elementi_Elimina()
    End Sub

    Private Sub PanelModifica_Click(sender As Object, e As EventArgs) Handles PanelModifica.Click
        Elementi_Modifica()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Refresh follows the same tab rule as Cerca: groups on tab 2, otherwise a full element
        ' reload.
        If Indice() = 2 Then
            Gruppi_Mostra()
        Else
            Aggiorna(True)
        End If
    End Sub

    Private Sub PanelElimina_Paint(sender As Object, e As PaintEventArgs) Handles PanelElimina.Paint
        On Error Resume Next
        e.Graphics.DrawString(My.Resources.Elimina, pFont, Brushes.Black, PanelElimina.Width / 2, PanelElimina.Height / 2, pFormato)
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelElimina.Width - 1, PanelElimina.Height - 1)
    End Sub

    Private Sub PanelModifica_Paint(sender As Object, e As PaintEventArgs) Handles PanelModifica.Paint
        On Error Resume Next
        e.Graphics.DrawString(My.Resources.Modifica, pFont, Brushes.Black, PanelModifica.Width / 2, PanelModifica.Height / 2, pFormato)
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelModifica.Width - 1, PanelModifica.Height - 1)
    End Sub

    Private Sub PanelScarica_Click(sender As Object, e As EventArgs) Handles PanelScarica.Click
        DownLoad()
    End Sub

    Private Sub PanelScarica_Paint(sender As Object, e As PaintEventArgs) Handles PanelScarica.Paint
        On Error Resume Next
        ' The label is moved 10 pixels left of centre to leave room for the 16 by 17 download icon
        ' drawn 25 pixels from the right edge and centred vertically.
        e.Graphics.DrawString(My.Resources.Scarica, pFont, Brushes.Black, PanelScarica.Width / 2 - 10, PanelScarica.Height / 2, pFormato)
        e.Graphics.DrawImage(My.Resources.cloud_download, PanelScarica.Width - 25, CInt(PanelScarica.Height / 2 - 10), 16, 17)
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelScarica.Width - 1, PanelScarica.Height - 1)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        ' Lets pending paint messages run before going back to the list.
        Application.DoEvents()
        Elemento_TornaIndietro()
    End Sub

    ''' <summary>
    ''' Asks before leaving unsaved group edits, and a No answer exits without clearing
    ''' pGruppoModificato. Otherwise the new group's participants are fetched through by-reference
    ''' arrays and the modified flag is reset.
    ''' </summary>
    Private Sub AdvTree2_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTreeGruppi.AfterNodeSelect
        On Error Resume Next
        If pGruppoModificato Then
            If MsgBox(My.Resources.Abbandoni_le_modifiche_al_grup, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If
        Dim laGuid As String = AdvTreeGruppi.SelectedNode.Name
        Dim arrElementi() As String
        Dim arrLoginPartecipanti() As String
        Dim isCreatore As Boolean
        _ws.Gruppi_GetElencoPartecipanti(pUserName, pPwd, laGuid, arrElementi, arrLoginPartecipanti, isCreatore)
        pGruppoModificato = False
    End Sub

    Private Sub AdvTree2_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeGruppi.NodeDoubleClick
        Elementi_Modifica()
    End Sub

    Private Sub DataGridView1_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
        ' Cancelling the data error stops the grid from raising its default error dialog for bad
        ' cell values.
        e.Cancel = True
    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' Any key press or name change marks the group as modified, which AdvTree2_AfterNodeSelect
        ' checks before switching groups.
        pGruppoModificato = True
    End Sub

    Private Sub txtNomeGruppo_TextChanged(sender As Object, e As EventArgs)
        pGruppoModificato = True
    End Sub

    Private Sub Gruppi_Mostra()
        On Error Resume Next
        AdvTreeGruppi.View = DevComponents.AdvTree.eView.Tree
        AdvTreeGruppi.TileSize = New Size(200, 48)
        AdvTreeGruppi.BeginUpdate()
        AdvTreeGruppi.Nodes.Clear()

        Dim lelistaCreatieMe As New List(Of String)

        Dim arrGruppi() As Strumenti.it.logical.www4.Gruppo = Nothing
        Dim laGUID As String = ""
        ' arrGruppi is filled by reference, and the loops below read it.
        laGUID = _ws.Gruppi_GetElencoCreatiDaMe(pUserName, pPwd, arrGruppi)
        Dim cerca As String = txtCerca.Text.ToLower
        Dim faiFiltro As Boolean = (cerca <> "")
        Dim ok As Boolean = True
        For i As Integer = 0 To arrGruppi.Length - 1
            ' Case-insensitive substring filter on the group name, applied only when the search
            ' box has text.
            If faiFiltro Then If Not arrGruppi(i).Gruppo1.ToLower.Contains(cerca) Then Continue For
            If ok Then
                ok = False
                Dim ND As New Node
                ND.Text = My.Resources.GRUPPI_CREATI_DA_ME
                ND.Name = "log&&A"
                ND.Tag = -1
                ND.Style = AdvTreeGruppi.Styles("groupstyle")
                ND.Expand()
                AdvTreeGruppi.Nodes.Add(ND)
            End If
            Dim nd2 As New Node
            nd2.Text = arrGruppi(i).Gruppo1
            nd2.Name = arrGruppi(i).GUID
            nd2.Tag = 0
            nd2.Image = My.Resources.Folder_16x16
            nd2.Style = AdvTreeGruppi.Styles("subitemstyle")
            nd2.Cells.Add(New DevComponents.AdvTree.Cell(arrGruppi(i).DataCreazione))
            nd2.Cells.Add(New DevComponents.AdvTree.Cell(arrGruppi(i).DataModifica))
            nd2.Cells(1).StyleNormal = AdvTreeGruppi.Styles("cella")
            nd2.Cells(2).StyleNormal = AdvTreeGruppi.Styles("cella")
            ' Created groups always go under Nodes(0), which is this section's header added just
            ' above.
            AdvTreeGruppi.Nodes(0).Nodes.Add(nd2)
            ' An empty child gives the group node an expand marker.
            nd2.Nodes.Add(New Node)

            ' The names of created groups are kept so the subscribed section can skip them.
            lelistaCreatieMe.Add(nd2.Text)
        Next

        laGUID = _ws.Gruppi_GetElencoACuiSonoIscritto(pUserName, pPwd, arrGruppi)
        ok = True
        For i As Integer = 0 To arrGruppi.Length - 1
            ' The subscribed header is added before the duplicate check, so it appears even when
            ' every matching group was already listed as created by me.
            If faiFiltro Then If Not arrGruppi(i).Gruppo1.ToLower.Contains(cerca) Then Continue For
            If ok Then
                ok = False
                Dim ND As New Node
                ND.Text = My.Resources.GRUPPI_A_CUI_SONO_ISCRITTO
                ND.Name = "log&&B"
                ND.Tag = -2
                ND.Style = AdvTreeGruppi.Styles("groupstyle")
                ND.Expand()
                AdvTreeGruppi.Nodes.Add(ND)
            End If
            ' Duplicates are matched by group name, not GUID, so a subscribed group sharing a name
            ' with a created one is never shown in this section.
            If lelistaCreatieMe.Contains(arrGruppi(i).Gruppo1) Then Continue For
            Dim nd2 As New Node
            nd2.Text = arrGruppi(i).Gruppo1
            nd2.Name = arrGruppi(i).GUID
            nd2.Tag = 0
            nd2.Image = My.Resources.Folder_16x16
            nd2.Style = AdvTreeGruppi.Styles("subitemstyle")
            ' Goes under the second header when one exists, otherwise under the first. The first
            ' is the subscribed header when no created group passed the filter.
            If AdvTreeGruppi.Nodes(1) Is Nothing Then
                AdvTreeGruppi.Nodes(0).Nodes.Add(nd2)
            Else
                AdvTreeGruppi.Nodes(1).Nodes.Add(nd2)
            End If

            nd2.Cells.Add(New DevComponents.AdvTree.Cell(arrGruppi(i).DataCreazione))
            nd2.Cells.Add(New DevComponents.AdvTree.Cell(arrGruppi(i).DataModifica))

            nd2.Cells(1).StyleNormal = AdvTreeGruppi.Styles("cella")
            nd2.Cells(2).StyleNormal = AdvTreeGruppi.Styles("cella")


            nd2.Nodes.Add(New Node)
        Next

        ' The name column takes the rest of the tree width after the scrollbar, a 30 pixel margin
        ' and 260 plus 180 pixels. A 1000 pixel tree with a 17 pixel scrollbar gives 1000 - 17 -
        ' 30 - 260 - 180 = 513.
        AdvTreeGruppi.Columns(0).Width.Absolute = AdvTreeGruppi.Width - SystemInformation.VerticalScrollBarWidth - 30 - 260 - 180

        AdvTreeGruppi.EndUpdate()
        ' Re-enables the control and clears the modified flag, since a freshly built tree holds no
        ' edits.
        Me.Enabled = True

        pGruppoModificato = False
    End Sub

End Class
