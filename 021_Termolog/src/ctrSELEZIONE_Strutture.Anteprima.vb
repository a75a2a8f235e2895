' Builds the structure previews and selection actions for two trees in the selection control.
' trvStruA lists the general archive (database from Nome_db()), and AdvTree1 lists the project
' relation (database ClGlobal.File_DB). For the selected node, a two-character prefix of its Name
' chooses the structure family: opaque element, window, thermal bridge or precalculated element.
' That node is drawn into a picture box and described in one of two label sets: Label1/2/3/8/9 for
' the archive, Label7/10/11/12/13 for the relation. Deletion and the U-value and phase-shift check
' boxes pass the selected id to the element classes or their editing forms.
Imports System.Windows.Forms
Imports System.Windows.Forms.TreeNode
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports System.Data.SqlServerCe
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

#Region " SHLWAPI PATH COMPACT"
#End Region

    ''' <summary>
    ''' Preview surface for the relation tree (AdvTree1). Its Image and BackgroundImage are swapped
    ''' through the Anteprima_Sostituisci helpers, which dispose the old image.
    ''' </summary>
    Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Preview surface for the archive tree (trvStruA). Drawing targets the pContestoSTRU buffer
    ''' sized to this box, and a Refresh follows.
    ''' </summary>
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox


#Region "GESTIONE ELEMENTI"

    ''' <summary>
    ''' Deletes from the archive in one of three modes: all checked nodes, several selected nodes,
    ''' or the single selected node. Nodes that are not structures are skipped. Afterwards the
    ''' archive tree is rebuilt from the database so it matches what was removed.
    ''' </summary>
    Public Sub Elimina_Elementi_ArchivioGenerale()
        ' Any failing statement is skipped and execution continues, so one failed deletion does
        ' not stop the loop or the final tree reload.
        On Error Resume Next
        Dim i, j As Integer
        If trvStruA.CheckedNodes.Count > 0 Then
            ' Checked nodes are confirmed once here, so each node below is deleted with messaggio
            ' = False and no second prompt.
            If MsgBox(My.Resources.L_eliminazione_è_una_operazion, vbYesNo + vbQuestion, My.Resources.Attenzione) = vbNo Then Exit Sub
            trvStruA.BeginUpdate()
            For i = 0 To trvStruA.CheckedNodes.Count - 1
                If ElementoSelezionatoIsStruttura(trvStruA.CheckedNodes(i)) = False Then Continue For
                ' The worker reads trvStruA.SelectedNode when indexNodo is -1, so each checked
                ' node must become the selection before the call.
                trvStruA.SelectedNode = trvStruA.CheckedNodes(i)
                Elimina_Elementi_ArchivioGenerale_EliminaNodoSelezionato(False, -1)
            Next
            trvStruA.EndUpdate()
        Else
            If ElementoSelezionatoIsStruttura(trvStruA.SelectedNode) = False Then
                MsgBox(My.Resources.Seleziona_l_elemento_da_elimin, vbInformation, My.Resources.Elimina0)
                Exit Sub
            End If
            If trvStruA.SelectedNodes.Count > 1 Then
                trvStruA.BeginUpdate()
                For j = 0 To trvStruA.SelectedNodes.Count - 1
                    If ElementoSelezionatoIsStruttura(trvStruA.SelectedNodes(j)) = False Then Continue For
                    ' Passing j makes the worker read SelectedNodes(j) rather than SelectedNode.
                    ' messaggio = True leaves each confirmation to the form's Elimina.
                    Elimina_Elementi_ArchivioGenerale_EliminaNodoSelezionato(True, j)
                Next
                trvStruA.EndUpdate()
            Else
                Elimina_Elementi_ArchivioGenerale_EliminaNodoSelezionato(True, -1)
            End If
        End If
        ' Reloads the archive tree so deleted entries vanish and the display matches the database.
        MostraStrutture_ArchivioGenerale(trvStruA, True, True)
    End Sub


    ''' <summary>
    ''' Resolves the node to an id and a table name, then opens the editing form for that family
    ''' without showing it. The form's Elimina does the deletion, and Using disposes the form
    ''' afterwards. An id of 0 means nothing could be resolved, so nothing is deleted. A table name
    ''' matching no Case is also ignored.
    ''' </summary>
    Private Sub Elimina_Elementi_ArchivioGenerale_EliminaNodoSelezionato(ByVal messaggio As Boolean, ByVal indexNodo As Integer)
        On Error Resume Next
        Dim id As Integer = 0
        Dim TipoStru As clProprietaProgetto.E_TIPO_STRUTTURA
        Dim TbStruttura As String = String.Empty
        If indexNodo = -1 Then
            GetElementoSelezionato(trvStruA.SelectedNode, id, TipoStru, TbStruttura)
        Else
            ' indexNodo picks an item of a multi-selection. -1 means the current SelectedNode.
            GetElementoSelezionato(trvStruA.SelectedNodes.Item(indexNodo), id, TipoStru, TbStruttura)
        End If
        If id = 0 Then Exit Sub
        Select Case TbStruttura
            Case tbOPACA, tbOPACA_APERTURA
                Using f As New frm_Progetta(ClGlobal.folderTemp, id, "", Nome_db(), ClGlobal.prog, Nothing, False, Nothing, False, Nothing, "", "")
                    f.Elimina(ClGlobal.edificio, messaggio)
                End Using
            Case tbFINESTRA
                Using f As New frm_FinestraNew(True, id, ClGlobal.edificio, ClGlobal.prog, Nothing, False, ClGlobal.folderTemp, Nothing)
                    ' The window form deletes through istanzaFinestra, so that instance is created
                    ' and loaded from the archive by id before Elimina runs.
                    f.istanzaFinestra = New Finestra(Nome_db, ClGlobal.prog, ClGlobal.folderTemp)
                    f.istanzaFinestra.RetrieveFromId(Nome_db, id, Nothing)
                    f.Elimina(messaggio)
                End Using
            Case tbPONTE
                Using f As New frm_Ponte2(ClGlobal.prog, id, True, False, ClGlobal.folderTemp, False)
                    f.Elimina(messaggio)
                End Using
            Case tbSTRUVSTERRENO
                Using f As New frm_Pavimento(ClGlobal.prog, id, Nothing, False, ClGlobal.folderTemp, Nothing)
                    f.Elimina(messaggio)
                End Using
            Case tbPRECALCOLATA
                Using f As New frm_Precalcolate(id, True, Nothing, False, Nothing, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, "")
                    f.Elimina(messaggio)
                End Using
        End Select
    End Sub

#End Region

#Region "ANTEPRIME DISEGNO"

    ''' <summary>
    ''' Refreshes the relation-side preview for the node selected in AdvTree1. Nothing is drawn when
    ''' the node has no name or the preview panel is collapsed. Opaque elements and windows are
    ''' painted into a new ARGB bitmap sized to PictureBox1. Thermal bridges show a GIF as the
    ''' background. Anything else is treated as a precalculated element and only fills labels.
    ''' </summary>
    Private Sub Anteprima_MostraSelezioneRelazione()
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If AdvTree1.SelectedNode.Name = "" Then Exit Sub

        Dim id As Integer = 0
        Dim TipoStru As E_TIPO_STRUTTURA = E_TIPO_STRUTTURA.NC
        Dim myString As String = ""
        GetElementoSelezionato(AdvTree1.SelectedNode, id, TipoStru, myString)

        If SplitContainerRELAZIONE.Panel2Collapsed = True Then
            Exit Sub
        Else
            PictureBox1.Visible = True
            Dim mybitmap As New Bitmap(PictureBox1.Width, PictureBox1.Height, Imaging.PixelFormat.Format32bppArgb)
            Dim graph As Graphics = Graphics.FromImage(mybitmap)
            ' The first two characters of the node Name are the table prefix that chooses the
            ' drawing routine.
            Select Case Microsoft.VisualBasic.Left(AdvTree1.SelectedNode.Name, 2)
                Case tbOPACA
                    PictureBox1.Tag = ""
                    Anteprima_DisegnaStruttura(id, False, graph, PictureBox1)
                    ' The Graphics is released before the bitmap goes to the PictureBox. The
                    ' helper then disposes the previous image.
                    graph.Dispose()
                    Anteprima_SostituisciImmagine(PictureBox1, mybitmap)
                    Exit Sub
                Case tbFINESTRA
                    PictureBox1.Tag = ""
                    Anteprima_DisegnaFinestra(graph, id, PictureBox1, False)
                    graph.Dispose()
                    Anteprima_SostituisciImmagine(PictureBox1, mybitmap)
                    Exit Sub
                Case tbPONTE
                    ' Tag "A" marks that the picture is a background GIF rather than a drawn
                    ' image.
                    PictureBox1.Tag = "A"
                    Dim [myBase] As String
                    If InStr(AdvTree1.SelectedNode.Text, "[") > 0 Then
                        ' The image name is the node text before "[" and after the first "-",
                        ' trimmed. For "T1 - Angolo [0.12]" this gives "Angolo", so Angolo.gif is
                        ' looked for. With no "-", InStr returns 0 and the whole text is kept.
                        [myBase] = Mid(AdvTree1.SelectedNode.Text, 1, InStr(AdvTree1.SelectedNode.Text, "[") - 1)
                    Else
                        [myBase] = AdvTree1.SelectedNode.Text
                    End If
                    [myBase] = Trim(Mid([myBase], InStr([myBase], "-") + 1))
                    If System.IO.File.Exists(Programma.Folder_Eseguibile_Immagini & "\" & [myBase] & ".gif") = True Then
                        Anteprima_SostituisciSfondo(PictureBox1, Image.FromFile(Programma.Folder_Eseguibile_Immagini & "\" & [myBase] & ".gif"))
                        PictureBox1.BackgroundImageLayout = ImageLayout.Center
                        PictureBox1.Visible = True
                    End If
                    graph.Dispose()
                    mybitmap.Dispose()
                    ' Thermal bridges show only the background picture, so the unused bitmap is
                    ' disposed and any earlier drawn image is cleared.
                    Anteprima_SostituisciImmagine(PictureBox1, Nothing)
                    Anteprima_DisegnaPonteTermico(id, False)
                    Exit Sub
                Case Else
                    graph.Dispose()
                    mybitmap.Dispose()
                    Anteprima_DisegnaPrecalcolate(id, False)
                    Anteprima_SostituisciSfondo(PictureBox1, Nothing)
                    Exit Sub
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Swaps the PictureBox image and disposes the old one. The identity check stops the helper
    ''' from disposing the image it has just assigned when both are the same object.
    ''' </summary>
    Private Shared Sub Anteprima_SostituisciImmagine(ByVal dove As PictureBox, ByVal nuova As Image)
        Dim vecchia As Image = dove.Image
        dove.Image = nuova
        If vecchia IsNot Nothing AndAlso vecchia IsNot nuova Then vecchia.Dispose()
    End Sub

    ''' <summary>
    ''' Same swap-and-dispose rule as Anteprima_SostituisciImmagine, applied to BackgroundImage.
    ''' Passing Nothing clears the background and frees the previous GIF.
    ''' </summary>
    Private Shared Sub Anteprima_SostituisciSfondo(ByVal dove As PictureBox, ByVal nuova As Image)
        Dim vecchia As Image = dove.BackgroundImage
        dove.BackgroundImage = nuova
        If vecchia IsNot Nothing AndAlso vecchia IsNot nuova Then vecchia.Dispose()
    End Sub

    ''' <summary>
    ''' Expands the archive's root nodes, except a root whose Tag converts to -1000, which stays
    ''' collapsed. A root with no Tag counts as 0 and is expanded. With soloStrutture True the loop
    ''' ends after the first root. Finally the selected node is scrolled into view.
    ''' </summary>
    Private Sub ArchivioGenerale_EspandiAlbero(ByVal soloStrutture As Boolean)
        On Error Resume Next
        Dim id As Integer
        Dim i As Integer

        trvStruA.BeginUpdate()
        For i = 0 To trvStruA.Nodes.Count - 1
            id = 0
            If trvStruA.Nodes(i).Tag IsNot Nothing Then id = CInt(trvStruA.Nodes(i).Tag)
            If id <> -1000 Then trvStruA.Nodes(i).ExpandAll()
            If soloStrutture = True Then Exit For
        Next
        trvStruA.EndUpdate()
        trvStruA.SelectedNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Returns the path unchanged when it already fits in maxChars. Otherwise PathCompactPathEx
    ''' writes a shortened form into a 255-character buffer filled with null characters. The text is
    ''' cut at the first null, then trailing blanks are trimmed.
    ''' </summary>
    Public Shared Function ArchivioGenerale_CompactPath(ByVal originalPath As String, ByVal maxChars As Long) As String
        On Error Resume Next
        If originalPath.Length <= maxChars Then Return originalPath
        Dim newPath As String = New String(Char.Parse(0), 255)
        PathCompactPathEx(newPath, originalPath, CUInt(maxChars), 0)
        If newPath.Contains(Char.Parse(vbNullChar)) Then
            Return newPath.Substring(0, newPath.IndexOf(Char.Parse(vbNullChar))).TrimEnd
        Else
            Return newPath.TrimEnd
        End If
    End Function

    ''' <summary>
    ''' Refreshes the archive-side preview for trvStruA's selection and records pTipoStruDrag, the
    ''' family of the parent node. Drawing goes into a buffered graphics context sized to Picture1
    ''' and cleared to white. Picture1 is refreshed at the end.
    ''' </summary>
    Private Sub Anteprima_MostraSelezioneArchivio()
        Dim tranche As String
        On Error Resume Next
        pTipoStruDrag = ""
        If trvStruA.SelectedNode Is Nothing Then Exit Sub
        ' For a leaf whose name has no backslash, the drag type comes from the parent's name. If
        ' the parent name has a backslash, only the part before the first backslash is used. For
        ' example, "XX\sub" gives "XX".
        If trvStruA.SelectedNode.Parent IsNot Nothing AndAlso Not trvStruA.SelectedNode.Name.Contains("\") Then
            If trvStruA.SelectedNode.Parent.Name.Contains("\") Then
                pTipoStruDrag = trvStruA.SelectedNode.Parent.Name.Split(CChar("\"))(0)
            Else
                pTipoStruDrag = trvStruA.SelectedNode.Parent.Name
            End If
        End If
        If SplitContainerARCHIVIO.Panel2Collapsed = True Then
            Exit Sub
        Else
            Picture1.Visible = True
            ' The previous buffer is disposed before a new one is allocated. The new buffer is one
            ' pixel larger than Picture1 in each direction, so it tracks the current size.
            pContestoSTRU.Dispose()
            pContextSTRU = BufferedGraphicsManager.Current
            pContextSTRU.MaximumBuffer = New Size(Picture1.Width + 1, Picture1.Height + 1)
            pContestoSTRU = pContextSTRU.Allocate(Picture1.CreateGraphics,
                                                New Rectangle(0, 0, Picture1.Width, Picture1.Height))
            pContestoSTRU.Graphics.Clear(Color.White)
            ' The id sits between the two-character prefix and a one-character suffix of the node
            ' Name. For a prefix "AB", id 42 and one trailing character, tranche becomes "42".
            tranche = Mid(trvStruA.SelectedNode.Name, 3)
            tranche = Microsoft.VisualBasic.Left(tranche, tranche.Length - 1)
            Select Case Microsoft.VisualBasic.Left(trvStruA.SelectedNode.Name, 2)
                Case tbOPACA
                    Picture1.Tag = ""
                    Anteprima_DisegnaStruttura(CLng(tranche), True)
                Case tbFINESTRA
                    Picture1.Tag = ""
                    Anteprima_DisegnaFinestra(pContestoSTRU.Graphics, CLng(tranche), Picture1, True)
                Case tbPONTE
                    Picture1.Tag = "A"
                    Dim [myBase] As String
                    If InStr(trvStruA.SelectedNode.Text, "[") > 0 Then
                        [myBase] = Mid(trvStruA.SelectedNode.Text, 1, InStr(trvStruA.SelectedNode.Text, "[") - 1)
                    Else
                        [myBase] = trvStruA.SelectedNode.Text
                    End If
                    [myBase] = Trim(Mid([myBase], InStr([myBase], "-") + 1))
                    If System.IO.File.Exists(Programma.Folder_Eseguibile_Immagini() & "\" & [myBase] & ".gif") = True Then
                        Anteprima_SostituisciSfondo(Picture1, Image.FromFile(Programma.Folder_Eseguibile_Immagini() & "\" & [myBase] & ".gif"))
                        Picture1.BackgroundImageLayout = ImageLayout.Center
                        Picture1.Visible = True
                    End If
                    Anteprima_DisegnaPonteTermico(CLng(tranche), True)
                    trvStruA.SelectedNode.EnsureVisible()
                Case Else
                    Anteprima_DisegnaPrecalcolate(CLng(tranche), True)
                    Anteprima_SostituisciSfondo(Picture1, Nothing)
            End Select
            Picture1.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Archive overload: loads the opaque element from Nome_db() or File_DB, draws it into the
    ''' shared pContestoSTRU buffer over Picture1's bounds with scale 0.6, and always fills the
    ''' archive label set.
    ''' </summary>
    Private Sub Anteprima_DisegnaStruttura(ByVal id As Long, ByVal daArchivio As Boolean)
        On Error Resume Next
        Dim miaScala As Single = 0.5
        Dim myWidth, myheight As Single
        myWidth = Picture1.Bounds.Width
        myheight = Picture1.Bounds.Height
        Dim myOpaca As New DrawOpaca(ClGlobal.prog, ClGlobal.folderTemp)
        myOpaca.RetrieveFromId(CStr(IIf(daArchivio, Nome_db(), ClGlobal.File_DB)), CInt(id), False, Nothing)
        myOpaca.DrawFreccia = False
        myOpaca.Ghost = True
        myOpaca.NoFill = False
        ' Ghost = True and NoFill = False are set before Disegna so they apply to this drawing. No
        ' arrow is drawn.
        myOpaca.Disegna(pContestoSTRU.Graphics, New Rectangle(0, 0, CInt(myWidth), CInt(myheight)), 0.6F, False, False)
        Label2.Text = myOpaca.Nome
        ' U is shown with three decimals, so 0.2857 becomes "0.286 [W/mK]". Thickness is rounded
        ' to whole millimetres.
        Label3.Text = myOpaca.U.ToString("0.000") & " [W/mK]"
        Label9.Text = My.Resources.Spessore
        Label8.Text = myOpaca.Spessore.ToString("0") & " [mm]"
        Label1.Text = myOpaca.Note
        Label1.Visible = Not Label1.Text.Trim = ""
    End Sub

    ''' <summary>
    ''' Canvas overload: draws into any Graphics over the bounds of the given box. daArchivio
    ''' chooses both the source database and the label set, so the same code serves the archive and
    ''' the relation previews.
    ''' </summary>
    Private Sub Anteprima_DisegnaStruttura(ByVal id As Long, ByVal daArchivio As Boolean, ByVal Canvas As Graphics, ByVal dove As PictureBox)
        On Error Resume Next
        Dim miaScala As Single = 0.5
        Dim myWidth, myheight As Single
        myWidth = dove.Bounds.Width
        myheight = dove.Bounds.Height
        Dim myOpaca As New DrawOpaca(ClGlobal.prog, ClGlobal.folderTemp)
        myOpaca.RetrieveFromId(CStr(IIf(daArchivio, Nome_db(), ClGlobal.File_DB)), CInt(id), False, Nothing)
        myOpaca.DrawFreccia = False
        myOpaca.Ghost = True
        myOpaca.NoFill = False
        myOpaca.Disegna(Canvas, New Rectangle(0, 0, CInt(myWidth), CInt(myheight)), 0.6F, False, False)
        If daArchivio = True Then
            Label2.Text = myOpaca.Nome
            Label3.Text = myOpaca.U.ToString("0.000") & " [W/mK]"
            Label8.Text = myOpaca.Spessore.ToString("0") & " [mm]"
            Label1.Text = myOpaca.Note
            Label9.Text = My.Resources.Spessore
            Label1.Visible = Not Label1.Text.Trim = ""
        Else
            Label12.Text = myOpaca.Nome
            Label13.Text = myOpaca.U.ToString("0.000") & " [W/mK]"
            Label7.Text = myOpaca.Spessore.ToString("0") & " [mm]"
            Label11.Text = My.Resources.Spessore
            Label10.Text = myOpaca.Note
            Label10.Visible = Not Label10.Text.Trim = ""
        End If
    End Sub

    ''' <summary>
    ''' Thermal bridges have no thickness, so the thickness label shows "-". The value shown is PsiE
    ''' with three decimals.
    ''' </summary>
    Private Sub Anteprima_DisegnaPonteTermico(ByVal id As Long, ByVal daArchivio As Boolean)
        On Error Resume Next
        Dim myPonte As New PonteTermico
        myPonte.RetrieveFromId(CStr(IIf(daArchivio, Nome_db(), ClGlobal.File_DB)), CInt(id), False, Nothing)
        If daArchivio = True Then
            Label2.Text = myPonte.Nome
            Label3.Text = myPonte.PsiE.ToString("0.000") & " [W/mK]"
            Label8.Text = "-"
            Label1.Text = myPonte.Note
            Label1.Visible = Not Label1.Text.Trim = ""
        Else
            Label12.Text = myPonte.Nome
            Label13.Text = myPonte.PsiE.ToString("0.000") & " [W/mK]"
            Label7.Text = "-"
            Label10.Text = myPonte.Note
            Label10.Visible = Not Label10.Text.Trim = ""
        End If
    End Sub

    ''' <summary>
    ''' When Uunica is False there is no single U. The January monthly value U_mensile(0) is shown
    ''' instead, prefixed "(Gen)". daArchividrawo also picks the label set.
    ''' </summary>
    Private Sub Anteprima_DisegnaPrecalcolate(ByVal id As Long, ByVal daArchividrawo As Boolean)
        ' daArchividrawo True reads the archive database (Nome_db()), False reads the project
        ' database (ClGlobal.File_DB).
        On Error Resume Next
        Dim myPrecalcolata As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        myPrecalcolata.RetrieveFromId(CStr(IIf(daArchividrawo, Nome_db(), ClGlobal.File_DB)), CInt(id), Nothing)
        Dim testoU As String = CStr(IIf(myPrecalcolata.Uunica, _
            myPrecalcolata.U.ToString("0.000"), _
            "(Gen)" & myPrecalcolata.U_mensile(0).ToString("0.000"))) & " [W/mK]"
        If daArchividrawo = True Then
            Label2.Text = myPrecalcolata.Nome
            Label3.Text = testoU

            Label8.Text = "-"
            Label1.Text = myPrecalcolata.Note
            Label1.Visible = Not Label1.Text.Trim = ""
        Else
            Label12.Text = myPrecalcolata.Nome
            Label13.Text = testoU
            Label7.Text = "-"
            Label10.Text = myPrecalcolata.Note
            Label10.Visible = Not Label10.Text.Trim = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads the window from the chosen database and computes a fit for its first geometry.
    ''' FinestraPerDisegno then draws it across the whole client area of dove. The labels show U and
    ''' the width × height from primoGeometria.
    ''' </summary>
    Private Sub Anteprima_DisegnaFinestra(ByVal canvas As Graphics, ByVal id As Long, ByVal dove As PictureBox, ByVal daArchivio As Boolean)
        On Error Resume Next
        Dim miaScala, nAlt, width, height As Single
        Dim fromdatabase As String = CStr(IIf(daArchivio, Nome_db(), ClGlobal.File_DB))
        Dim myF As New Finestra(fromdatabase, ClGlobal.prog, ClGlobal.folderTemp)
        myF.RetrieveFromId(fromdatabase, CInt(id), Nothing)
        width = myF.primoGeometria.Larghezza
        height = myF.primoGeometria.Altezza
        ' The fit uses 80% of the client area. For a tall 120×150 window in a 200×100 box,
        ' miaScala = 100·0.8·120/150 = 64 and nAlt = 80. Since 64 ≤ 160, the width limit is not
        ' applied.
        If width > height Then
            miaScala = dove.ClientRectangle.Width * 0.8
            nAlt = dove.ClientRectangle.Width * 0.8 * height / width
        Else
            miaScala = dove.ClientRectangle.Height * 0.8 * width / height
            nAlt = dove.ClientRectangle.Height * 0.8
            If miaScala > dove.ClientRectangle.Width * 0.8 Then
                miaScala = dove.ClientRectangle.Width * 0.8 * width / height
                nAlt = dove.ClientRectangle.Width * 0.8
            End If
        End If
        Dim myFinestra As Archivi.Elementi.FinestraPerDisegno = New Archivi.Elementi.FinestraPerDisegno(CInt(id), fromdatabase, ClGlobal.prog, ClGlobal.folderTemp)
        myFinestra.disegna(canvas, dove.ClientRectangle.Width, dove.ClientRectangle.Height, False, False, True)
        myFinestra = Nothing
        If daArchivio = True Then
            Label2.Text = myF.Nome
            Label3.Text = myF.U.ToString("0.000") & " [W/mK]"
            Label9.Text = My.Resources.Dimensioni
            ' Dimensions are shown as whole numbers with "×" between width and height, for example
            ' "120×150 [cm]".
            Label8.Text = myF.primoGeometria.Larghezza.ToString("0") & "×" & myF.primoGeometria.Altezza.ToString("0") & " [cm]"
            Label1.Text = myF.Note
            Label1.Visible = Not Label1.Text.Trim = ""
        Else
            Label12.Text = myF.Nome
            Label13.Text = myF.U.ToString("0.000") & " [W/mK]"
            Label11.Text = My.Resources.Dimensioni
            Label7.Text = myF.primoGeometria.Larghezza.ToString("0") & "×" & myF.primoGeometria.Altezza.ToString("0") & " [cm]"
            Label10.Text = myF.Note
            Label10.Visible = Not Label10.Text.Trim = ""
        End If
    End Sub

#End Region

#Region "GESTIONE SPUNTE"


    ''' <summary>
    ''' Check-box handler that records whether the relation's selected structure is included in the
    ''' U-value check. It returns at once while pEsci is True. The type from
    ''' GetInfoSelezione_Relazione chooses the class that writes the flag. Thermal bridges go to
    ''' Verifica_Detrazioni instead of Verifica_U.
    ''' </summary>
    Private Sub CambiaU(ByVal sender As Object, ByVal e As System.EventArgs)
        If pEsci = True Then Exit Sub
        On Error Resume Next
        Dim curr As CheckBoxX = CType(sender, CheckBoxX)
        Dim myID As Integer
        Dim myTipoStruttura As frmTermolog.E_QUALE_STRUTTURA
        GetInfoSelezione_Relazione(myID, myTipoStruttura)

        ' These flags always go to the project database, never the archive.
        Dim fromdatabase As String = ClGlobal.File_DB
        Dim isChecked As Boolean = curr.Checked
        Select Case myTipoStruttura
            Case frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                Opaca.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Opaca.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                Finestra.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                Opaca.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                Opaca.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Opaca.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                PonteTermico.Verifica_Detrazioni(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                Opaca.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
                Precalcolata.Verifica_U(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                Pavimento.Verifica_U(myID, isChecked, fromdatabase)
        End Select
    End Sub

    ''' <summary>
    ''' Same routing as CambiaU, but for the phase-shift check. Only opaque-type elements (box,
    ''' roof, wall, floor, ceiling, door) are sent to Opaca.Verifica_Sfasa. For window, bridge,
    ''' precalculated and ground elements the Case is empty, so ticking the box does nothing.
    ''' </summary>
    Private Sub CambiaSfasa(ByVal sender As Object, ByVal e As System.EventArgs)
        If pEsci = True Then Exit Sub
        On Error Resume Next
        Dim curr As CheckBoxX = CType(sender, CheckBoxX)
        Dim myID As Integer
        Dim myTipoStruttura As frmTermolog.E_QUALE_STRUTTURA
        GetInfoSelezione_Relazione(myID, myTipoStruttura)

        Dim fromdatabase As String = ClGlobal.File_DB
        Dim isChecked As Boolean = curr.Checked
        Select Case myTipoStruttura
            Case frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                Opaca.Verifica_Sfasa(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Opaca.Verifica_Sfasa(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                Opaca.Verifica_Sfasa(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                Opaca.Verifica_Sfasa(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Opaca.Verifica_Sfasa(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                Opaca.Verifica_Sfasa(myID, isChecked, fromdatabase)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
        End Select
    End Sub

#End Region

End Class
