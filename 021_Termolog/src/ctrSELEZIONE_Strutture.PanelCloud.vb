' Provides the context-menu actions shared by two structure trees, and a drop panel that shares a
' dragged archive element to the cloud. ContextMenuStrip1.Tag picks the target: "A" sends each
' action to trvStruA and its archive helpers, and any other value sends it to AdvTree1 and the
' relation helpers. A drop on PanelCloud maps the node's parent folder to a type code and loads
' the record by the id held in the node name. It then serialises the record, with any glasses or
' linked structures, to XML, encodes its image and uploads it using the stored cloud login. The
' drag handlers and Paint share PanelCloud.Tag, which holds the hint text drawn in the panel.
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.AdvTree
Imports System.Xml
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl


    Private Sub TrasferisciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrasferisciToolStripMenuItem.Click
        ' Errors raised inside either transfer helper are ignored, so a failed transfer ends
        ' silently with no message.
        On Error Resume Next
        ' Tag is compared as text, so Nothing or any value other than "A" takes the relation
        ' branch on AdvTree1.
        If ContextMenuStrip1.Tag = "A" Then
            gestiscoDragDropDaArchivioARelNew(trvStruA.SelectedNode, True)
        Else
            gestiscoDragDropDaRelAArchivio(AdvTree1.SelectedNode, "", True)
        End If
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        ' Same routing rule as the transfer item: "A" deletes from the general archive, anything
        ' else from the relation tree.
        If ContextMenuStrip1.Tag = "A" Then
            Elimina_Elementi_ArchivioGenerale()
        Else
            Elimina_Elementi_Relazione()
        End If
    End Sub

    Private Sub ContraiTuttoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContraiTuttoToolStripMenuItem.Click
        If ContextMenuStrip1.Tag = "A" Then
            trvStruA.CollapseAll()
        Else
            AdvTree1.CollapseAll()
        End If
    End Sub

    Private Sub EspandiTuttoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EspandiTuttoToolStripMenuItem.Click
        If ContextMenuStrip1.Tag = "A" Then
            ' The archive tree expands through its own helper rather than a plain ExpandAll.
            ArchivioGenerale_EspandiAlbero(False)
        Else
            AdvTree1.ExpandAll()
        End If
    End Sub

    Private Sub EspandoSoloLaSelezioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EspandoSoloLaSelezioneToolStripMenuItem.Click
        On Error Resume Next
        If ContextMenuStrip1.Tag = "A" Then
            ' The key is read before CollapseAll so the same node can be found again afterwards by
            ' name.
            Dim my_key = trvStruA.SelectedNode.Name
            ' With a structure selected, the parent's subtree is expanded so its siblings stay in
            ' view; otherwise only the node's own subtree opens.
            If Archivio_StrutturaSelezionata Then
                trvStruA.CollapseAll()
                ' Find with True searches every level and (0) takes the first match; with no
                ' match, the index error is skipped by On Error Resume Next.
                trvStruA.SelectedNode = trvStruA.Nodes.Find(my_key, True)(0)
                trvStruA.SelectedNode.Parent.ExpandAll()
            Else
                trvStruA.CollapseAll()
                trvStruA.SelectedNode = trvStruA.Nodes.Find(my_key, True)(0)
                trvStruA.SelectedNode.ExpandAll()
            End If
            ' EnsureVisible scrolls the tree so the reselected node is shown after the collapse.
            trvStruA.SelectedNode.EnsureVisible()
        Else
            Dim my_key = AdvTree1.SelectedNode.Name
            If Archivio_StrutturaSelezionata Then
                AdvTree1.CollapseAll()
                AdvTree1.SelectedNode = AdvTree1.Nodes.Find(my_key, True)(0)
                AdvTree1.SelectedNode.Parent.ExpandAll()
            Else
                AdvTree1.CollapseAll()
                AdvTree1.SelectedNode = AdvTree1.Nodes.Find(my_key, True)(0)
                AdvTree1.SelectedNode.ExpandAll()
            End If
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub PanelCloud_DragDrop(sender As Object, e As DragEventArgs) Handles PanelCloud.DragDrop
        On Error Resume Next
        ' Only AdvTree nodes are shared; any other dropped data gets an explanatory message and
        ' nothing is uploaded.
        If Not e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            MsgBox(My.Resources.Nella_cloud_puoi_condividere_s, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' WinForms does not raise DragLeave after a drop, so the idle look (empty hint, white
        ' background, cloud icon) is restored here.
        PanelCloud.Tag = ""
        PanelCloud.BackColor = Color.White
        PanelCloud.BackgroundImage = My.Resources.Resources.cloud_16
        PanelCloud.Invalidate()

        Dim my_node As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")

        Dim nome As String = String.Empty
        Dim guid As String = String.Empty
        Dim contenuto_xml As String = String.Empty
        Dim immagine As String = String.Empty
        ' A single fixed temp file carries the XML of the types that serialise through WriteXml;
        ' any copy left from a previous upload is removed first.
        Dim path_temp_file_xml As String = Path.Combine(Programma.Folder_Temp2, "upload_elemento.xml")
        If File.Exists(path_temp_file_xml) Then File.Delete(path_temp_file_xml)

        Dim tipoElemento As String = String.Empty
        Dim categoria As String = ""
        Dim tipo As Integer

        ' Root folders have no parent and cannot be classified, so they are ignored.
        If my_node Is Nothing OrElse my_node.Parent Is Nothing Then Exit Sub
        ' The lower-cased parent folder text selects the matching root in AdvTree1 and the type
        ' code. Folder names not listed leave tipo at its default 0, which is handled like a wall.
        Select Case my_node.Parent.Text.ToLower
            Case ("pareti") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiavePARETE) : tipo = 0
            Case ("coperture") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiaveCOPERTURA) : tipo = 1
            Case ("pavimenti") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiavePAVIMENTO) : tipo = 2
            Case ("soffitti") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiaveSOFFITTO) : tipo = 2
            Case ("porte") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiavePORTA) : tipo = 3
            Case ("vetri") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiaveVETRO) : tipo = 4
            Case ("cassonetti") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiaveCASSONETTO) : tipo = 11
            Case ("serramenti") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiaveFINESTRA) : tipo = 5
            Case ("ponti termici") : Me.AdvTree1.SelectedNode = AdvTree1.Nodes(chiavePONTE) : tipo = 6
        End Select

        ' For codes 0 to 3 (walls, roofs, floors or ceilings, doors), a node name starting with
        ' the tbPRECALCOLATA prefix switches to the precalculated type 7.
        If tipo < 4 Then
            If my_node.Name.StartsWith(tbPRECALCOLATA) Then tipo = 7
        End If


        ' The id sits between a two-character prefix and one trailing character; for example
        ' "xy123z" becomes "123z", then "123", giving id 123. Names too short for this fail here
        ' and, with errors ignored, reach the TryParse exit below.
        Dim idString = my_node.Name.Substring(2)
        idString = idString.Substring(0, idString.Length - 1)

        ' A non-numeric remainder leaves without uploading anything.
        Dim id As Integer
        If Not Integer.TryParse(idString, id) Then Exit Sub
        Select Case tipo
            Case 0, 1, 2, 3, 4, 11

                ' Opaque types are loaded by id, written with an XmlTextWriter into the temp file,
                ' and then read back as plain text.
                Dim op As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
                op.RetrieveFromId(Programma.Nome_db, id, True, Nothing)
                Using str As New StreamWriter(path_temp_file_xml)
                    Dim w As New XmlTextWriter(str)
                    op.WriteXml(w)
                    w.Close()
                End Using

                nome = op.Nome
                guid = op.GUID
                contenuto_xml = File.ReadAllText(path_temp_file_xml)
                ' The label comes from the selected tab, not from tipo. For example, index 0 gives
                ' "OPACA_PARETE" and index 4 gives "OPACA_CASSONETTO". An index outside 0 to 4
                ' makes Choose return Nothing, which leaves just "OPACA_".
                tipoElemento = "OPACA_" + Choose(Me.TabControlAdv2.SelectedIndex + 1, "PARETE", "COPERTURA", "PAVIMENTO", "PORTA", "CASSONETTO")
                If op.Immagine <> "" Then
                    immagine = op.Immagine
                Else
                    ' The fallback bitmap path is used only if that file exists; the check comes
                    ' after the Select.
                    immagine = Path.Combine(Programma.Folder_Immagini(), "opaca-" & op.id.ToString & ".bmp")
                End If
                ' The category names follow the same tab order as the type labels above.
                categoria = Choose(Me.TabControlAdv2.SelectedIndex + 1, "Pareti", "Coperture", "Pavimenti", "Porte", "Cassonetti") + "/" + op.DisperdeVerso
            Case 5
                ' A window is sent as a group: the window entry plus one material entry for each
                ' glass whose name is not empty. Each glass is looked up by description, so the
                ' group holds one to three entries.
                Dim f As New Archivi.Elementi.Finestra(Programma.Nome_db, ClGlobal.prog, ClGlobal.folderTemp)
                f.RetrieveFromId(Programma.Nome_db, id, Nothing)
                Dim el As New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.finestra, f.Nome, f.ToXML)
                Dim gr As New Cloud.ElementiCloud
                gr.Add(el)
                If f.primoVetro.NomeOpaca_Vetro <> "" Then
                    Dim vetro As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
                    vetro.RetrieveFromDescrizione(Programma.Nome_db, f.primoVetro.NomeOpaca_Vetro, False, Nothing)
                    el = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Materiale, vetro.Nome, vetro.ToXML)
                    gr.Add(el)
                End If
                If f.secondoVetro.NomeOpaca_Vetro <> "" Then
                    Dim vetro As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
                    vetro.RetrieveFromDescrizione(Programma.Nome_db, f.secondoVetro.NomeOpaca_Vetro, False, Nothing)
                    el = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Materiale, vetro.Nome, vetro.ToXML)
                    gr.Add(el)
                End If
                nome = f.Nome
                guid = f.GUID
                contenuto_xml = gr.ToXML
                tipoElemento = "SERRAMENTO"
                If f.immagine <> "" Then
                    immagine = f.immagine
                Else
                    immagine = Path.Combine(Programma.Folder_Immagini(), "fin-" & f.id.ToString & ".bmp")
                End If
                categoria = "Serramenti" & "/" & f.DisperdeVerso
            Case 6
                ' A thermal bridge is sent together with its abacus structure whenever
                ' Abaco_IDStruttura is positive.
                Dim pt As New Archivi.Elementi.PonteTermico
                pt.RetrieveFromId(Programma.Nome_db, id, True, Nothing)
                Dim el As New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.pontetermico, pt.Nome, pt.ToXML)
                Dim gr As New Cloud.ElementiCloud
                gr.Add(el)
                If pt.Abaco_IDStruttura > 0 Then
                    Dim op As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
                    op.RetrieveFromId(Programma.Nome_db, pt.Abaco_IDStruttura, True, Nothing)
                    el = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Materiale, op.Nome, op.ToXML)
                    gr.Add(el)
                End If
                nome = pt.Nome
                guid = pt.GUID
                contenuto_xml = gr.ToXML
                tipoElemento = "PONTE_TERMICO"
                If pt.Immagine = "" Then
                    ' Without a stored image, the picture is looked up by bridge code as a .gif in
                    ' the bridges image folder.
                    immagine = Path.Combine(Programma.Folder_ImmaginiPonti, pt.Codice & ".gif")
                Else
                    immagine = pt.Immagine
                End If
                categoria = "Ponti termici" & "/" & pt.Categoria

            Case 7
                ' A precalculated structure carries up to two component structures, and each is
                ' added only when its id is positive.
                Dim pr As New Archivi.Elementi.Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
                pr.RetrieveFromId(Programma.Nome_db, id, Nothing)
                Dim el As New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Precalcolata, pr.Nome, pr.ToXML)
                Dim gr As New Cloud.ElementiCloud
                gr.Add(el)
                If pr.Comp_Id1 > 0 Then
                    Dim op As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
                    op.RetrieveFromId(Programma.Nome_db, pr.Comp_Id1, True, Nothing)
                    el = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Materiale, op.Nome, op.ToXML)
                    gr.Add(el)
                End If
                If pr.Comp_Id2 > 0 Then
                    Dim op As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
                    op.RetrieveFromId(Programma.Nome_db, pr.Comp_Id2, True, Nothing)
                    el = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Materiale, op.Nome, op.ToXML)
                    gr.Add(el)
                End If
                nome = pr.Nome
                guid = pr.GUID
                contenuto_xml = gr.ToXML
                tipoElemento = "OPACA_PRECALCOLATA"
                immagine = pr.Immagine
                ' Precalculated types not listed here leave categoria empty.
                Select Case pr.Tipo
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.copertura : categoria = "Coperture/" & pr.DisperdeVerso
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.parete : categoria = "Pareti/" & pr.DisperdeVerso
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.pavimento : categoria = "Pavimenti/" & pr.DisperdeVerso
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.porta : categoria = "Porte/" & pr.DisperdeVerso
                End Select

            Case 8

                ' The fuel picture is written from the bundled gasolio resource to
                ' combustibile.bmp on every upload, overwriting any earlier copy.
                Dim combu As New clCombustibile
                combu.readFromDB(id, Nothing)
                Using str As New StreamWriter(path_temp_file_xml)
                    Dim w As New XmlTextWriter(str)
                    combu.WriteXml(w)
                    w.Close()
                End Using
                nome = combu.NomeCombustibile
                guid = combu.GUID
                contenuto_xml = File.ReadAllText(path_temp_file_xml)
                tipoElemento = "COMBUSTIBILE"
                Dim percorso = Path.Combine(Programma.Folder_Immagini(), "combustibile.bmp")
                Archivi.My.Resources.gasolio.Save(percorso)
                immagine = percorso
                categoria = "Combustibili"

            Case 9, 10
                ' Materials follow the same temp-file route as opaque structures, with the
                ' category taken from the material itself.
                Dim mat As New Archivi.Elementi.Materiale
                mat.RetrieveFromId(Programma.Nome_db, id, False)
                Using str As New StreamWriter(path_temp_file_xml)
                    Dim w As New XmlTextWriter(str)
                    mat.WriteXml(w)
                    w.Close()
                End Using
                nome = mat.Nome
                guid = mat.GUID
                contenuto_xml = File.ReadAllText(path_temp_file_xml)
                tipoElemento = "MATERIALE"
                immagine = mat.Immagine
                categoria = "Materiali" & "/" & mat.Categoria

        End Select

        ' The path is replaced by the encoded image content. A missing file sends an empty string,
        ' so the upload goes ahead without a picture.
        If File.Exists(immagine) Then
            immagine = Immagini.EncodeImage(Immagini.CaricaImmagine(immagine))
        Else
            immagine = ""
        End If
        ' The loop exists only to retry the login. Each pass ends in Exit Do unless the settings
        ' dialog returns OK, so at most one upload takes place.
        Do
            Dim email As String = String.Empty
            Dim pass As String = String.Empty
            Dim confermata As Boolean
            Dim nomeazienda As String = String.Empty
            Dim codicefiscalesocieta As String = String.Empty
            Dim telefono As String = String.Empty
            Dim nominativo As String = String.Empty

            Abilitazione.Cloud_CaricaInfoLogin(email, pass, confermata, nomeazienda, codicefiscalesocieta, telefono, nominativo, "")
            ' Missing credentials open the settings dialog on its Cloud tab. OK loops back to
            ' reload them, and any other result abandons the upload.
            If email = "" Or pass = "" Then
                MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, MsgBoxStyle.Information, My.Resources.Attenzione)
                Using f As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then Continue Do
                End Using
                Exit Do
            Else
                ' Every value gathered above is passed on to the shared cloud control in a single
                ' call.
                ctrCloud.Upload_DaEsterno(email, pass, nome, guid, contenuto_xml, tipoElemento, immagine, categoria, "")
            End If
            Exit Do
        Loop

        ' The cursor is set back to the arrow once the upload attempt has finished.
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub PanelCloud_DragEnter(sender As Object, e As DragEventArgs) Handles PanelCloud.DragEnter
        On Error Resume Next
        ' Data that is not an AdvTree node is refused here, so the panel is not highlighted for
        ' it.
        If Not e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        PanelCloud.BackgroundImage = Nothing
        ' The hint is kept in Tag, where Paint reads it and draws it centred; the background image
        ' is cleared so the text can be seen.
        PanelCloud.Tag = "Rilascia qui per condividere nella cloud"
        e.Effect = DragDropEffects.All
        PanelCloud.BackColor = Color.Silver
        PanelCloud.Invalidate()
    End Sub

    Private Sub PanelCloud_DragLeave(sender As Object, e As EventArgs) Handles PanelCloud.DragLeave
        On Error Resume Next
        ' Restores the same idle look that DragDrop sets, so the panel returns to normal whether
        ' the drag leaves or drops.
        PanelCloud.BackgroundImage = My.Resources.Resources.cloud_16
        PanelCloud.Tag = ""
        PanelCloud.BackColor = Color.White
        PanelCloud.Invalidate()
    End Sub

    Private Sub PanelCloud_DragOver(sender As Object, e As DragEventArgs) Handles PanelCloud.DragOver
        On Error Resume Next
        ' The type check is repeated on every move so the effect stays None for data the drop
        ' would refuse.
        If Not e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub PanelCloud_Paint(sender As Object, e As PaintEventArgs) Handles PanelCloud.Paint
        On Error Resume Next
        Dim sf As New StringFormat
        ' Width - 1 and Height - 1 keep the right and bottom edges of the border inside the client
        ' area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelCloud.Width - 1, PanelCloud.Height - 1)
        sf.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center
        ' Text is centred on the panel's midpoint through the StringFormat alignments; an empty
        ' Tag draws nothing, which gives the idle look.
        e.Graphics.DrawString(PanelCloud.Tag, Me.Font, Brushes.Black, PanelCloud.Width / 2, PanelCloud.Height / 2, sf)
        e.Graphics.ResetTransform()
        sf.Dispose()
    End Sub
End Class
