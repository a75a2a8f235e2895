' Shares the selected archive element to the cloud and handles the archive window's ribbon,
' filter, list and sync events. Condividi reads the element id from the tree or the list, makes
' sure the cloud control is logged in, then loads the element by tab type. It turns the element
' into XML, an image path and a category, and hands them to CtrCloud1.Upload. A BackgroundWorker
' runs the cloud sync steps in a fixed order and passes the total it gets back to its completion
' handler through Me.Tag. Most handlers end by reloading the archive view with
' MostraElementiArchivio(-1).
Imports System.IO
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports System.Data.DataSetExtensions
Imports System.Math
Imports System.Xml
Imports TERMOLOG.LogicalTool
Imports TERMOLOG.Strumenti
Imports System.DirectoryServices
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Cloud
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.Elementi
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe

Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Builds the upload payload for whichever element is selected on the current tab and sends it
    ''' through CtrCloud1. Each tab branch fills the same set of locals (nome, GUID, xml, tipo,
    ''' immagine, categoria, time, note), and the shared tail then encodes the image and calls
    ''' Upload with them.
    ''' </summary>
    Private Sub Condividi()

        ' With Resume Next, a failing statement is skipped and execution continues. If nothing is
        ' selected in the list, both the SelectedItems(0) read and Tag(0) fail, progetto stays 0,
        ' and the "not selected" message at the end is shown.
        On Error Resume Next

        Dim Tag As String() = Nothing

        Dim progetto As Integer

        Dim MD5 As String = ""

        Dim selezionaCertificato As Boolean = False

        Dim err As String = ""

        ' The connectivity check comes before anything is read, so with no connection the method
        ' returns without a message of its own.
        If Not Programma.ConnessoInternet(selezionaCertificato, err) Then
            Exit Sub
        End If

        ' Materials and adductances are shown in AdvTree1, whose node Tag holds the id directly.
        ' All other tabs use ListView1 items.
        If TabControlCOSA.SelectedTab Is TabMATERIALI Or TabControlCOSA.SelectedTab Is TabADDUTTANZE Then
            progetto = AdvTree1.SelectedNode.Tag
        Else
            ' A list item's Tag is a "|"-separated string whose first field is the element id. For
            ' example "57|..." yields progetto = 57.
            Tag = Split(ListView1.SelectedItems(0).Tag, "|")
            progetto = Tag(0)
        End If

        ' Only a positive id goes ahead. Zero shows the "not selected" message below, and a
        ' negative id does nothing at all.
        If progetto > 0 Then

            Cursor = Cursors.WaitCursor

            ' If the cloud control is not connected, one login is tried when canLogIn allows it.
            ' On failure, or when login isn't possible, the user is sent to the cloud tab and
            ' nothing is uploaded.
            If Not CtrCloud1.Connesso Then
                If CtrCloud1.canLogIn Then
                    CtrCloud1.EseguiLogIN(True)
                    If Not CtrCloud1.Connesso Then
                        Cursor = Cursors.Arrow
                        MsgBox(My.Resources.Non_riesco_a_connettermi_al_se, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Me.TABCloud.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                        Exit Sub
                    End If
                Else
                    Cursor = Cursors.Arrow
                    MsgBox(My.Resources.Prima_di_condividere_devi_effe, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Me.TABCloud.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    Exit Sub
                End If
            End If


            Dim nome As String = String.Empty
            Dim GUID As String = String.Empty
            Dim xml As String = String.Empty
            Dim immagine As String = String.Empty
            Dim note As String = String.Empty
            Dim time As DateTime
            ' The same temp file is reused on every share. It is deleted first so that branches
            ' which serialize through WriteXml start from an empty file and read back only what
            ' they wrote.
            Dim fileTemp As String = Path.Combine(Programma.Folder_Temp2(), "upload_elemento.xml")
            If File.Exists(fileTemp) Then File.Delete(fileTemp)
            Dim tipo As String = String.Empty

            Dim categoria As String = ""

            Select Case TabControlCOSA.SelectedTab.Name

                ' These six tabs all hold opaque elements. They share one loading and
                ' serialization path and differ only in tipo and the category prefix.
                Case TabPARETI.Name,
                    TabCOPERTURE.Name,
                    TabPAVIMENTI.Name,
                    TabPORTE.Name,
                    TabCASSONETTI.Name,
                    TabSoffitti.Name

                    Dim opaca As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                    opaca.RetrieveFromId(nomeDB, progetto, True, Nothing)

                    ' The writer is closed inside the Using block so its output is flushed to
                    ' fileTemp before File.ReadAllText reads it back as the XML payload.
                    Dim writer As XmlTextWriter
                    Using sw = New StreamWriter(fileTemp)
                        writer = New XmlTextWriter(sw)
                        opaca.WriteXml(writer)
                        writer.Close()
                    End Using

                    nome = opaca.Nome
                    GUID = opaca.GUID
                    xml = File.ReadAllText(fileTemp)
                    time = opaca.DataModifica
                    note = opaca.Note

                    Select Case TabControlCOSA.SelectedTab.Name

                        Case TabPARETI.Name
                            tipo = "OPACA_PARETE"
                        Case TabCOPERTURE.Name
                            tipo = "OPACA_COPERTURA"
                        Case TabPAVIMENTI.Name
                            tipo = "OPACA_PAVIMENTO"
                        Case TabSoffitti.Name
                            tipo = "OPACA_SOFFITTO"
                        Case TabPORTE.Name
                            tipo = "OPACA_PORTA"
                        Case TabCASSONETTI.Name
                            tipo = "OPACA_CASSONETTO"

                    End Select

                    ' With no stored image, a bitmap named from the element id is looked for
                    ' instead. For example, Id 12 gives "opaca-12.bmp" in the images folder. It is
                    ' used only if that file exists (see the check after the Select).
                    If opaca.Immagine <> "" Then
                        immagine = opaca.Immagine
                    Else
                        immagine = Path.Combine(Programma.Folder_Immagini(), "opaca-" & opaca.Id.ToString() & ".bmp")
                    End If

                    ' The category is a two-level path: a tab-specific prefix, then the element's
                    ' DisperdeVerso value. For example, a wall gives "Pareti/" followed by that
                    ' value.
                    Select Case TabControlCOSA.SelectedTab.Name

                        Case TabPARETI.Name
                            categoria = "Pareti/" & opaca.DisperdeVerso

                        Case TabCOPERTURE.Name
                            categoria = "Coperture/" & opaca.DisperdeVerso

                        Case TabPAVIMENTI.Name
                            categoria = "Pavimenti/" & opaca.DisperdeVerso

                        Case TabSoffitti.Name
                            categoria = "Soffitti/" & opaca.DisperdeVerso

                        Case TabPORTE.Name
                            categoria = "Porte/" & opaca.DisperdeVerso

                        Case TabCASSONETTI.Name
                            categoria = "Cassonetti/" & opaca.DisperdeVerso

                    End Select

                Case TabFINESTRE.Name

                    ' Windows are not serialized through the temp file. Instead they are sent as
                    ' an ElementiCloud collection, so the window and the glass records it refers
                    ' to travel together in one XML.
                    Dim elemento As New Archivi.Elementi.Finestra(nomeDB, progettoCorrente, folderTemp)
                    elemento.RetrieveFromId(nomeDB, progetto, Nothing)

                    time = elemento.DataModifica
                    note = elemento.Note

                    'Nome e vetri
                    Dim elemCloud As New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.Finestra, elemento.Nome, elemento.ToXML())
                    Dim composizione As New Archivi.Cloud.ElementiCloud
                    composizione.Add(elemCloud)

                    ' Each of the two glazing slots is added only when it names a glass. The glass
                    ' Opaca is looked up by that name, not by id, so the collection ends up with
                    ' one to three entries.
                    If elemento.primoVetro.NomeOpaca_Vetro <> "" Then
                        Dim vetro As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                        vetro.RetrieveFromDescrizione(nomeDB, elemento.primoVetro.NomeOpaca_Vetro, False, Nothing)
                        elemCloud = New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.Opaca, vetro.Nome, vetro.ToXML())
                        composizione.Add(elemCloud)
                    End If

                    If elemento.secondoVetro.NomeOpaca_Vetro <> "" Then
                        Dim vetro As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                        vetro.RetrieveFromDescrizione(nomeDB, elemento.secondoVetro.NomeOpaca_Vetro, False, Nothing)
                        elemCloud = New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.Opaca, vetro.Nome, vetro.ToXML())
                        composizione.Add(elemCloud)
                    End If

                    nome = elemento.Nome
                    GUID = elemento.GUID

                    xml = composizione.ToXML()

                    tipo = "SERRAMENTO"

                    If elemento.immagine <> "" Then
                        immagine = elemento.immagine
                    Else
                        immagine = Path.Combine(Programma.Folder_Immagini(), "fin-" & elemento.Id.ToString() & ".bmp")
                    End If

                    categoria = "Serramenti/" & elemento.DisperdeVerso

                Case TabPONTI.Name

                    ' A thermal bridge is sent together with the opaque structure its abaco points
                    ' to, when Abaco_IDStruttura is positive.
                    Dim ponte As New Archivi.Elementi.PonteTermico()
                    ponte.RetrieveFromId(nomeDB, progetto, True, Nothing)

                    note = ponte.Note
                    time = ponte.dataModifica

                    'Nome e abaco
                    Dim elemCloud As New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.PonteTermico, ponte.Nome, ponte.ToXML())
                    Dim composizione As New Archivi.Cloud.ElementiCloud
                    composizione.Add(elemCloud)


                    If ponte.Abaco_IDStruttura > 0 Then
                        Dim opaca As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                        opaca.RetrieveFromId(nomeDB, ponte.Abaco_IDStruttura, True, Nothing)

                        ' The protection check sits inside the structure block. A protected bridge
                        ' is refused only when it has a linked structure, and then the method
                        ' returns before any upload.
                        If ponte.Protetto Then
                            Cursor = Cursors.Arrow
                            MsgBox(My.Resources.I_ponti_termici_di_archivio_ch, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Exit Sub
                        End If

                        elemCloud = New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.Opaca, opaca.Nome, opaca.ToXML())
                        composizione.Add(elemCloud)
                    End If

                    nome = ponte.Nome
                    GUID = ponte.GUID
                    xml = composizione.ToXML()
                    tipo = "PONTE_TERMICO"

                    ' With no stored image, the bridge's Codice picks a GIF from the
                    ' thermal-bridge image folder.
                    If ponte.Immagine = "" Then

                        immagine = Path.Combine(Programma.Folder_ImmaginiPonti(), ponte.Codice & ".gif")

                    Else

                        immagine = ponte.Immagine

                    End If

                    categoria = "Ponti termici/" & ponte.Categoria

                ' A precalculated element is sent with up to two component opaque elements, added
                ' only for the component ids that are positive.
                Case TabPRECALCOLATE.Name

                    Dim precalcolata As New Archivi.Elementi.Precalcolata(progettoCorrente, folderTemp)
                    precalcolata.RetrieveFromId(nomeDB, progetto, Nothing)

                    note = precalcolata.Note
                    time = precalcolata.dataModifica

                    'Nome e opache componenti
                    Dim elemCloud As New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.Precalcolata, precalcolata.Nome, precalcolata.ToXML())
                    Dim composizione As New Archivi.Cloud.ElementiCloud
                    composizione.Add(elemCloud)

                    If precalcolata.Comp_Id1 > 0 Then
                        Dim opaca As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                        opaca.RetrieveFromId(nomeDB, precalcolata.Comp_Id1, True, Nothing)
                        elemCloud = New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.Opaca, opaca.Nome, opaca.ToXML())
                        composizione.Add(elemCloud)
                    End If

                    If precalcolata.Comp_Id2 > 0 Then
                        Dim opaca As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                        opaca.RetrieveFromId(nomeDB, precalcolata.Comp_Id2, True, Nothing)
                        elemCloud = New Archivi.Cloud.ElementoCloud(ElementoCloud.E_ELEMENTO.Opaca, opaca.Nome, opaca.ToXML())
                        composizione.Add(elemCloud)
                    End If

                    nome = precalcolata.Nome
                    GUID = precalcolata.GUID
                    xml = composizione.ToXML()
                    tipo = "OPACA_PRECALCOLATA"
                    immagine = precalcolata.Immagine

                    ' The category prefix comes from the element's own Tipo, not from the tab. A
                    ' type not listed here leaves categoria empty.
                    Select Case precalcolata.Tipo

                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                            categoria = "Coperture/" & precalcolata.DisperdeVerso

                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                            categoria = "Pareti/" & precalcolata.DisperdeVerso

                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                            categoria = "Pavimenti/" & precalcolata.DisperdeVerso

                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                            categoria = "Porte/" & precalcolata.DisperdeVerso

                    End Select

                ' A glass is serialized like the opaque tabs, through the temp file, but it always
                ' goes under the single category "Elementi vetrati".
                Case TabVETRI.Name

                    Dim vetro As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                    vetro.RetrieveFromId(nomeDB, progetto, True, Nothing)

                    note = vetro.Note
                    time = vetro.DataModifica

                    Dim writer As XmlTextWriter
                    Using sw = New StreamWriter(fileTemp)
                        writer = New XmlTextWriter(sw)
                        vetro.WriteXml(writer)
                        writer.Close()
                    End Using

                    nome = vetro.Nome
                    GUID = vetro.GUID
                    xml = File.ReadAllText(fileTemp)
                    tipo = "OPACA_VETRO"

                    If vetro.Immagine <> "" Then
                        immagine = vetro.Immagine
                    Else
                        immagine = Path.Combine(Programma.Folder_Immagini(), "opaca-" & vetro.Id.ToString() & ".bmp")
                    End If

                    categoria = "Elementi vetrati"

                Case TabCOMBUSTIBILI.Name

                    Dim combustibile As New clCombustibile()
                    combustibile.readFromDB(progetto, Nothing)

                    note = combustibile.Note
                    time = combustibile.DataModifica

                    Dim writer As XmlTextWriter
                    Using sw = New StreamWriter(fileTemp)
                        writer = New XmlTextWriter(sw)
                        combustibile.WriteXml(writer)
                        writer.Close()
                    End Using

                    nome = combustibile.NomeCombustibile
                    GUID = combustibile.GUID
                    xml = File.ReadAllText(fileTemp)
                    tipo = "COMBUSTIBILE"
                    ' Fuels have no stored image. The list item's ImageIndex (0 to 9) picks a
                    ' bundled bitmap, which is saved over combustibile.bmp and then used as the
                    ' image path. For another index nothing is saved here, and the image sent is
                    ' whatever combustibile.bmp already holds, or none if the file is missing.
                    Dim path_ As String = Path.Combine(Programma.Folder_Immagini(), "combustibile.bmp")

                    Select Case ListView1.SelectedItems(0).ImageIndex

                        Case 0

                            Archivi.My.Resources.Resources.teleriscaldamento.Save(path_)

                        Case 1

                            My.Resources.biomasse.Save(path_)

                        Case 2

                            My.Resources.butano.Save(path_)

                        Case 3

                            My.Resources.energia_elettica.Save(path_)

                        Case 4

                            My.Resources.etano.Save(path_)

                        Case 5

                            Archivi.My.Resources.Resources.gas_naturale.Save(path_)

                        Case 6

                            Archivi.My.Resources.Resources.gasolio.Save(path_)

                        Case 7

                            Archivi.My.Resources.Resources.gpl.Save(path_)

                        Case 8

                            My.Resources.propano.Save(path_)

                        Case 9

                            Archivi.My.Resources.Resources.olio_combustibile.Save(path_)

                    End Select

                    immagine = path_

                    categoria = "Combustibili"

                ' Materials and adductances share one path. Protected archive materials are
                ' refused before they are serialized.
                Case TabMATERIALI.Name, TabADDUTTANZE.Name

                    Dim materiale As New Archivi.Elementi.Materiale()

                    materiale.RetrieveFromId(nomeDB, progetto, False)

                    time = materiale.dataModifica

                    If materiale.Protetto Then
                        Cursor = Cursors.Arrow
                        MsgBox(My.Resources.I_materiali_di_archivio_che_so, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Exit Sub
                    End If

                    Dim writer As XmlTextWriter
                    Using sw = New StreamWriter(fileTemp)
                        writer = New XmlTextWriter(sw)
                        materiale.WriteXml(writer)
                        writer.Close()
                    End Using

                    nome = materiale.Nome
                    GUID = materiale.GUID
                    xml = File.ReadAllText(fileTemp)
                    tipo = "MATERIALE"
                    immagine = materiale.Immagine
                    categoria = "Materiali/" & materiale.Categoria
                    note = materiale.Note

            End Select

            ' The image goes to Upload as encoded text. A path that does not exist on disk becomes
            ' an empty string, so the upload goes ahead without an image.
            If File.Exists(immagine) Then
                immagine = Immagini.EncodeImage(Immagini.CaricaImmagine(immagine))
            Else
                immagine = ""
            End If

            CtrCloud1.Upload(nome, GUID, xml, tipo, immagine, categoria, time, MD5, note)
            ' The flag records that a share happened during this session. It is set after the
            ' Upload call returns.
            paggiornaCloud = True
            Cursor = Cursors.Arrow

        ElseIf progetto = 0 Then

            MsgBox(My.Resources.L_elemento_non_è_stato_selezio, MsgBoxStyle.Information, My.Resources.Attenzione)

        End If

    End Sub

    Private Sub btnImportaCened_Click(sender As Object, e As EventArgs) Handles btnImportaCened.Click

        On Error Resume Next

        Dim form As New TERMOLOG.Archivi.frmImportaDBDaCENED2()

        If form.ShowDialog = Windows.Forms.DialogResult.OK Then

        End If

    End Sub

    Private Sub RibbonControl1_ExpandedChanged(sender As Object, e As EventArgs) Handles RibbonControl1.ExpandedChanged

        RibbonControl1.Refresh()

    End Sub

    ''' <summary>
    ''' Closing the cloud panel gives its space back to the ribbon.
    ''' </summary>
    Private Sub btnCloud_Chiudi_Click(sender As Object, e As EventArgs) Handles btnCloud_Chiudi.Click

        PanelCloud.Visible = False
        RibbonControl1.Visible = True

    End Sub

    ''' <summary>
    ''' Opens the cloud browser modally over this window, using the same size, position and current
    ''' filter. The archive list is then reloaded, since items may have been fetched while it was
    ''' open.
    ''' </summary>
    Private Sub btnCloudNew_Click(sender As Object, e As EventArgs) Handles btnCloudNew.Click

        On Error Resume Next

        Dim formCloud As New frmCloud

        formCloud.Size = Me.Size

        formCloud.Location = Me.Location

        formCloud.CtrCloud1.Filtro = Filtro
        formCloud.ShowDialog()

        MostraElementiArchivio(-1)

    End Sub

    ''' <summary>
    ''' All eight filter buttons share this handler so that they behave as a radio group: every
    ''' sub-item of btnFiltro is unchecked, then only the one clicked is checked.
    ''' </summary>
    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1.Click, ButtonItem2.Click, ButtonItem3.Click, ButtonItem4.Click, ButtonItem5.Click, ButtonItem6.Click, ButtonItem7.Click, ButtonItem8.Click

        On Error Resume Next

        For i As Integer = 0 To btnFiltro.SubItems.Count - 1

            CType(btnFiltro.SubItems(i), DevComponents.DotNetBar.ButtonItem).Checked = False

        Next

        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = True

        Select Case TabControlCOSA.SelectedTab.Name

            ' On the tree-based tabs the existing nodes are cleared and disposed before the
            ' reload, so the refreshed tree is built from scratch.
            Case TabMATERIALI.Name, TabADDUTTANZE.Name

                AdvTree1.ClearAndDisposeAllNodes()

            Case Else

        End Select

        MostraElementiArchivio(-1)

        ' The chosen sort order is saved right away, so it is restored on the next start.
        My.Settings.OpacheOrdine = cmbOrdina_SelectedIndex()
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver separator along the bottom edge. For example, with a height of 40
    ''' the line runs at y = 39 across the full width.
    ''' </summary>
    Private Sub PanelCerca_Paint(sender As Object, e As PaintEventArgs) Handles PanelCerca.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, PanelCerca.Height - 1, PanelCerca.Width, PanelCerca.Height - 1)
    End Sub

    ''' <summary>
    ''' Runs the cloud sync steps one after another on the worker and adds up the values they
    ''' return. The total is passed to RunWorkerCompleted through Me.Tag.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles backgroundworker1.DoWork

        On Error Resume Next

        ' Me.Tag is reset at the start, so a sync that stops early leaves no count from the
        ' previous run.
        Me.Tag = 0

        Dim msg As Integer = 0

        Dim sw As New Stopwatch
        sw.Reset()
        sw.Start()

        LogWriter.Log.WriteMessage("Start SYNC", TraceEventType.Information)

        msg += CtrCloud.Sincronizza_Materiali()

        ' The progress percentages are fixed milestones after each step (20, 40, 60, 80, 90, 95,
        ' 100), not measured amounts of work.
        backgroundworker1.ReportProgress(20)

        msg += CtrCloud.Sincronizza_Precalcolate()

        backgroundworker1.ReportProgress(40)

        msg += CtrCloud.Sincronizza_PontiTermici()

        backgroundworker1.ReportProgress(60)

        msg += CtrCloud.Sincronizza_Opache()

        backgroundworker1.ReportProgress(80)

        msg += CtrCloud.Sincronizza_Finestre()

        backgroundworker1.ReportProgress(90)

        msg += CtrCloud.Sincronizza_Combustibili()

        backgroundworker1.ReportProgress(95)

        msg += CtrCloud.Sincronizza_Anagrafiche()

        backgroundworker1.ReportProgress(100)

        sw.Stop()
        LogWriter.Log.WriteMessage("END SYNC: " & sw.ElapsedMilliseconds.ToString("N0") & " ms", TraceEventType.Information)

        ' This total is read back by RunWorkerCompleted, which reloads the list only when it is
        ' above zero.
        Me.Tag = msg

    End Sub

    ''' <summary>
    ''' Moves the circular progress indicator to the milestone reported by DoWork.
    ''' </summary>
    Private Sub backgroundworker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles backgroundworker1.ProgressChanged

        CircularProgressItem1.Value = e.ProgressPercentage
        CircularProgressItem1.Refresh()

    End Sub

    ''' <summary>
    ''' Hides the progress indicator and refreshes the archive view only when the sync reported a
    ''' positive total. For example, a total of 0 leaves the current list as it is.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles backgroundworker1.RunWorkerCompleted

        On Error Resume Next

        CircularProgressItem1.Visible = False

        ' CInt turns the Tag value set by DoWork back into a count. A Tag still at 0 skips the
        ' reload.
        Dim nCaricati As Integer = CInt(Me.Tag)

        If nCaricati > 0 Then

            MostraElementiArchivio(-1)

        End If

    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick

        Modifica()

    End Sub

    ''' <summary>
    ''' Starts a drag with the dragged ListViewItem itself as the data, allowing every drop effect.
    ''' </summary>
    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag

        On Error Resume Next

        ListView1.DoDragDrop(CType(e.Item, System.Windows.Forms.ListViewItem), DragDropEffects.All)

    End Sub

    ''' <summary>
    ''' The share button's pulse stops on the first mouse movement over the list.
    ''' </summary>
    Private Sub ListView1_MouseMove(sender As Object, e As MouseEventArgs) Handles ListView1.MouseMove

        If btnCondividi.IsPulsing Then
            btnCondividi.StopPulse()
        End If

    End Sub

    ''' <summary>
    ''' Each selection change updates the selection display through MostraSelezione.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

        MostraSelezione()

    End Sub

    Private Sub NuovaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaToolStripMenuItem.Click

        Nuova(False)

    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click

        Modifica()

    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click

        Duplica()

    End Sub

    Private Sub ELiminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ELiminaToolStripMenuItem.Click

        Elimina()

    End Sub

    Private Sub StampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaToolStripMenuItem.Click

        Stampa()

    End Sub

End Class
