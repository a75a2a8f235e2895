' Builds and drives the thermal-bridge navigation panel on the main form. The bridge list is read
' from the database at pNomeDB, either on BackgroundWorker1 or synchronously through
' NavigazioneGetListaElementi, and NavigazioneAggiornaMenu turns it into one titled container per
' category in ItemPanel1, with one button per bridge. Each button keeps the bridge Id in Tag and
' "GUID|FEM file" in Name. The click handler and the previous/next handlers read those values
' back, save pending changes first, set pGUIDPerControllo and then call IO_Apri. The category
' toggles, the sort toggle and the select-all/none/invert buttons each rebuild the whole menu.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports RensaTra
Imports WW.Cad.IO
Imports WW.Cad.Base
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.Drawing
Imports WW.Math
Imports WW.Math.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Serialization
Imports BRALEREX
Imports TERMOLOG.Strumenti

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Nuova navigazione"
    ''' <summary>Modo di funzionamento del form principale</summary>
    Enum E_MODO
        ''' <summary>Visualizza gli ultimi progetti aperti (navigazione)</summary>
        E_SHOW_LASTFILES = 0
        ''' <summary>Visualizza il progetto aperto (progetto)</summary>
        E_PROGETTO_APERTO = 1
    End Enum

    ''' <summary>
    ''' Finds the first button whose Name starts with the GUID of the current bridge, shows it and
    ''' scrolls ItemPanel1 to it, then stops. This works because Name begins with the GUID, as set
    ''' in NavigazioneAggiornaMenu. On Error Resume Next skips any element that fails the cast.
    ''' </summary>
    Private Sub NavigazionePulsanteSiaVisibile()
        On Error Resume Next
        For index2 = 0 To ItemPanel1.Items.Count - 1
            Dim itm As DevComponents.DotNetBar.ItemContainer = ItemPanel1.Items(index2)
            For index = 0 To itm.SubItems.Count - 1
                Dim btn As DevComponents.DotNetBar.ButtonItem = itm.SubItems(index)
                If btn.Name.StartsWith(TERMOLOG.Archivi.Globale.ilPonte.GUID) Then
                    btn.Visible = True
                    ItemPanel1.EnsureVisible(btn)
                    Exit Sub
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Click handler attached to every bridge button in NavigazioneAggiornaMenu. The bridge Id
    ''' comes from the button's Tag, and the full record is then read from the database.
    ''' </summary>
    Private Sub NavigazioneCaricaPonte(sender As Object, e As EventArgs)
        On Error Resume Next
        'Get TAG
        Dim idPonte As Integer = sender.tag
        Dim tmpP As New TERMOLOG.Archivi.Elementi.PonteTermico
        tmpP.RetrieveFromId(pNomeDB, idPonte, False, Nothing)
        If tmpP.FEM Then
            'Salvo eventaulmente se modificato
            If haModificato() Then
                ' A failed save returns here, before any button state changes, so the open bridge
                ' and the checked button stay as they were.
                If Not IO_Salva(False) Then Exit Sub
            End If
            ' Only the file name of the stored FEM path is kept and is joined to the database
            ' folder. For example, a stored path of X\a\p1.fem with the database at D:\prj\db.sdf
            ' opens D:\prj\p1.fem.
            Dim nomeRelativoFEM = System.IO.Path.GetFileName(tmpP.FEM_nomeFile)
            Dim nomeDirFEM = System.IO.Path.GetDirectoryName(pNomeDB)
            Dim nomeAssolutoFEM = System.IO.Path.Combine(nomeDirFEM, nomeRelativoFEM)
            If File.Exists(nomeAssolutoFEM) Then
                ' Set before IO_Apri so the GUID is already in place while the file loads.
                pGUIDPerControllo = tmpP.GUID
                'Carico il ponte
                IO_Apri(nomeAssolutoFEM, True, tmpP.GUID)
            Else
                MsgBox("Non riesco a trovare il ponte che mi hai chiesto", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            End If
        Else
            MsgBox("Il ponte termico richiesto non è un ponte FEM", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
        'Deseleziono tutti i puslanti in naviagzione
        For index2 = 0 To ItemPanel1.Items.Count - 1
            Dim itm As DevComponents.DotNetBar.ItemContainer = ItemPanel1.Items(index2)
            For index = 0 To itm.SubItems.Count - 1
                Dim btn As DevComponents.DotNetBar.ButtonItem = itm.SubItems(index)
                btn.Checked = False
            Next
        Next
        'Seleziono il puslante appena premuto
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = True
        'Chiudo la navigazione
        PanelNavMain.Visible = False
    End Sub

    ''' <summary>
    ''' Handles both Previous and Next. It moves from the checked button to its neighbour and wraps
    ''' across category containers, so navigation runs in a ring over every button.
    ''' </summary>
    Private Sub btnQuick_Next_Click(sender As Object, e As EventArgs) Handles btnQuick_Precedente.Click, btnQuick_Next.Click
        On Error Resume Next
        'Salvo eventualmente se modificato
        If haModificato() Then
            If Not IO_Salva(False) Then Exit Sub
        End If
        Dim index As Integer
        NavigazioneCheckPulsante()
        Dim GUIDElemento As String = ""
        Dim NomeFileRelativo As String = ""
        Dim indexStartSelect As Integer
        For index2 = 0 To ItemPanel1.Items.Count - 1
            Dim itm As DevComponents.DotNetBar.ItemContainer = ItemPanel1.Items(index2)
            For index = 0 To itm.SubItems.Count - 1
                Dim btn As DevComponents.DotNetBar.ButtonItem = itm.SubItems(index)
                'Verifico se premuto
                If btn.Checked Then
                    ' -1 means "past the last item of this container" and -2 means "before the
                    ' first". Both cases are resolved below by switching to another container.
                    Dim newIndex As Integer = index
                    If sender Is btnQuick_Next Then
                        ''INC
                        'Verifico se l'ultimo elemento
                        If index = itm.SubItems.Count - 1 Then
                            newIndex = -1
                        Else
                            newIndex += 1
                        End If
                    Else
                        ''DEC
                        'Verifico se il primo elemento
                        If index = 0 Then
                            newIndex = -2
                        Else
                            newIndex -= 1
                        End If
                    End If
                    '-2 precedente --> ultimo ponte precedente
                    '-1 successivo --> primo ponte successivo
                    If newIndex = -2 Then
                        'Sono sulla prima voce
                        If index2 = 0 Then
                            ' Previous from the first item of the first container wraps to the
                            ' last container. For example, with 3 containers, index2=0 gives
                            ' container 2, and its last sub-item is picked.
                            indexStartSelect = ItemPanel1.Items.Count - 1
                        Else
                            indexStartSelect = index2 - 1
                        End If
                        itm = ItemPanel1.Items(indexStartSelect)
                        indexStartSelect = itm.SubItems.Count - 1
                    ElseIf newIndex = -1 Then
                        'Sono sull'ultima voce
                        If index2 = ItemPanel1.Items.Count - 1 Then
                            ' Next from the last item of the last container wraps to container 0,
                            ' item 0.
                            indexStartSelect = 0
                        Else
                            indexStartSelect = index2 + 1
                        End If
                        itm = ItemPanel1.Items(indexStartSelect)
                        indexStartSelect = 0
                    Else
                        'Sono sull'elemento successivo
                        indexStartSelect = newIndex
                    End If
                    ' Name is "GUID|file", so part (1) is the FEM file and part (0) is the GUID.
                    ' The neighbour is chosen by position alone, whether or not the filter has
                    ' hidden it.
                    NomeFileRelativo = itm.SubItems(indexStartSelect).Name.Split("|")(1)
                    GUIDElemento = itm.SubItems(indexStartSelect).Name.Split("|")(0)
                    ' Exit For leaves only the inner loop, so the outer loop goes on scanning the
                    ' remaining containers.
                    Exit For
                End If
            Next
        Next
        ' If no button was checked, both strings are still empty. The GUID is cleared, and the
        ' later File.Exists test fails, so nothing is opened.
        pGUIDPerControllo = GUIDElemento
        ' For a database named generale.sdf the stored path is used as it is. For any other
        ' database, only the file name is kept and it is resolved in the database folder, as in
        ' NavigazioneCaricaPonte.
        If Not pNomeDB.ToLower.EndsWith("generale.sdf") Then
            NomeFileRelativo = System.IO.Path.GetFileName(NomeFileRelativo)
            Dim nomeDirFEM = System.IO.Path.GetDirectoryName(pNomeDB)
            NomeFileRelativo = System.IO.Path.Combine(nomeDirFEM, NomeFileRelativo)
        End If
        If File.Exists(NomeFileRelativo) Then
            IO_Apri(NomeFileRelativo, True, GUIDElemento)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same query as NavigazioneGetListaElementi off the UI thread. The list is handed
    ''' through e.Result to RunWorkerCompleted, which builds the menu on the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        Dim newList = New TERMOLOG.Archivi.Elementi.clCollezionePontiTermici()
        newList.RetrieveFromDBFastLite_Generale(pNomeDB, False, Now, False, True)
        e.Result = newList
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        NavigazioneAggiornaMenu(e.Result)
    End Sub

    ''' <summary>
    ''' Synchronous version of the background query, used by the sort and filter handlers that
    ''' rebuild the menu at once.
    ''' </summary>
    Private Function NavigazioneGetListaElementi() As TERMOLOG.Archivi.Elementi.clCollezionePontiTermici
        On Error Resume Next
        NavigazioneGetListaElementi = New TERMOLOG.Archivi.Elementi.clCollezionePontiTermici()
        NavigazioneGetListaElementi.RetrieveFromDBFastLite_Generale(pNomeDB, False, Now, False, True)
    End Function
    ''' <summary>
    ''' Rebuilds ItemPanel1 from scratch. BeginUpdate/EndUpdate wrap the whole rebuild, and On Error
    ''' Resume Next lets a single failing item be skipped instead of aborting the rebuild.
    ''' </summary>
    Private Sub NavigazioneAggiornaMenu(lista As TERMOLOG.Archivi.Elementi.clCollezionePontiTermici)
        On Error Resume Next
        ItemPanel1.BeginUpdate()
        ItemPanel1.Items.Clear()
        Dim nomeFEM As String
        Dim Button As DevComponents.DotNetBar.ButtonItem
        Dim nomeDir = Path.GetDirectoryName(pNomeDB)
        Dim frmt = TERMOLOG.Strumenti.Formattazione.FormatU
        ItemPanel1.ItemSpacing = 20
        ItemPanel1.Font = TERMOLOG.Strumenti.Programma.fontNuovo
        ItemPanel1.Visible = True
        ' The list's Reverse is applied only while btnNavAZ is checked, so the toggle flips the
        ' display order of the retrieved list.
        If btnNavAZ.Checked Then lista.Reverse()
        Dim dataUltimaModifica As Date
        ' Holds the categories to show. A key is added for each checked category toggle, the value
        ' 0 is not read, and each key is added at most once.
        Dim FiltroCateorieInclusionale As New Dictionary(Of String, Integer)
        If ButtonX10.Checked Then
            FiltroCateorieInclusionale.Add("PAVIMENTI SU TERRENO", 0)
        End If
        If ButtonX3.Checked Then
            FiltroCateorieInclusionale.Add("ANGOLI", 0)
        End If
        If ButtonX2.Checked Then
            FiltroCateorieInclusionale.Add("BALCONI", 0)
        End If
        If ButtonX4.Checked Then
            FiltroCateorieInclusionale.Add("COMPLUVI-DISPLUVI", 0)
        End If
        If ButtonX5.Checked Then
            FiltroCateorieInclusionale.Add("COPERTURE", 0)
        End If
        If ButtonX6.Checked Then
            FiltroCateorieInclusionale.Add("PARETE CON PILASTRO", 0)
        End If
        If ButtonX7.Checked Then
            FiltroCateorieInclusionale.Add("PARETI INTERNE", 0)
        End If
        If ButtonX8.Checked Then
            FiltroCateorieInclusionale.Add("PAVIMENTI", 0)
        End If
        If ButtonX9.Checked Then
            FiltroCateorieInclusionale.Add("SERRAMENTI", 0)
        End If
        Dim catTmp As DevComponents.DotNetBar.ItemContainer = Nothing
        Dim catTmpStr As String = ""
        Dim altezzaPng As Integer = 80
        Dim rectPng As New Rectangle(0, 0, 200, 200)
        Dim pngThumbnailTemp As String = ""
        Dim dirTemp As String = ""
        Dim dirAnteprime As String = ""
        ' FolderTemp must end with "temp_ponte_fem" (14 characters). Cutting 15 also drops the
        ' separator: "C:\x\temp_ponte_fem" (19 characters) becomes "C:\x". Thumbnails are kept in
        ' its "anteprime" subfolder.
        If FolderTemp <> "" AndAlso FolderTemp.ToLower.EndsWith("temp_ponte_fem") Then
            Dim nlen As Integer = FolderTemp.Length - 15
            dirTemp = FolderTemp.Substring(0, nlen)
            dirAnteprime = System.IO.Path.Combine(dirTemp, "anteprime")
            If Not System.IO.Directory.Exists(dirAnteprime) Then
                System.IO.Directory.CreateDirectory(dirAnteprime)
            End If
            altezzaPng = 120
        End If
        ' Fixed name of the image extracted from each FEM file. It is reused for every item, so it
        ' is deleted before each extraction and once more after the loop.
        Dim NomePngNorm = System.IO.Path.Combine(dirTemp, "png_ponte.png")
        For index = 0 To lista.Count - 1
            Button = New DevComponents.DotNetBar.ButtonItem()
            pngThumbnailTemp = ""
            ' Markup text with the bridge name on the first line and its Ψie value, in FormatU
            ' format, on the second.
            Button.Text = String.Format("{0}<br/>{1}ie = {2} w/mK", lista(index).Nome, "Ψ", lista(index).PsiE.ToString(frmt))
            Button.EnableMarkup = True
            Button.Tag = lista(index).Id
            Button.Cursor = System.Windows.Forms.Cursors.Hand
            Button.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ''GUID + nome file w/o P
            Button.Name = lista(index).GUID & "|" & lista(index).FEM_nomeFile
            'Carico immagine suo disco se presnete altrimenti immagine standard
            If FolderTemp <> "" Then
                ' Large tile with a thumbnail, used when a temp folder exists. Otherwise the
                ' compact 310x80 tile below is used.
                Button.FixedSize = New System.Drawing.Size(400, 200)
                nomeFEM = lista(index).FEM_nomeFile
                nomeFEM = System.IO.Path.GetFileName(nomeFEM)
                ' The FEM file used for the thumbnail is looked up in dirTemp, not in the database
                ' folder checked further down.
                nomeFEM = System.IO.Path.Combine(dirTemp, nomeFEM)
                If System.IO.File.Exists(NomePngNorm) Then
                    System.IO.File.Delete(NomePngNorm)
                End If
                ' The format string has no placeholder, so the extracted name is always
                ' png_ponte.png whatever the index.
                Strumenti.Zip.DecomprimiSingoloFile(dirTemp, nomeFEM, String.Format("png_ponte.png", index.ToString))
                If (System.IO.File.Exists(NomePngNorm)) Then
                    ' Each thumbnail is copied to anteprime\png_ponte_{Id}.png, replacing any
                    ' older copy. It is then loaded from there, and the shared png_ponte.png is
                    ' removed.
                    pngThumbnailTemp = System.IO.Path.Combine(dirAnteprime, "png_ponte_{0}.png")
                    pngThumbnailTemp = String.Format(pngThumbnailTemp, lista(index).Id.ToString)
                    If System.IO.File.Exists(pngThumbnailTemp) Then
                        System.IO.File.Delete(pngThumbnailTemp)
                    End If
                    My.Computer.FileSystem.CopyFile(NomePngNorm, pngThumbnailTemp)
                    System.IO.File.Delete(NomePngNorm)
                End If
            Else
                Button.FixedSize = New System.Drawing.Size(310, 80)
            End If
            ' Falls back to the generic resource image when no thumbnail was produced, including
            ' in the compact tile mode.
            If pngThumbnailTemp <> "" AndAlso System.IO.File.Exists(pngThumbnailTemp) Then
                Button.Image = Strumenti.Immagini.CaricaImmagineThumb(pngThumbnailTemp, rectPng)
                Button.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
            Else
                Button.Image = My.Resources.generica_TV
            End If
            Button.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
            nomeFEM = Path.GetFileName(lista(index).FEM_nomeFile)
            nomeFEM = Path.Combine(nomeDir, nomeFEM)
            ' Availability is judged by the file name in the database folder, the same place
            ' NavigazioneCaricaPonte opens from. Missing files show in gray, but the button keeps
            ' its click handler.
            If File.Exists(nomeFEM) Then
                Button.ForeColor = Color.Black
                Button.Tooltip = "Clicca per visualizzare il ponte: " & lista(index).Nome
            Else
                Button.ForeColor = Color.Gray
                Button.Tooltip = "File del ponte termico non presente"
            End If
            ' A new titled container starts whenever the category differs from the previous
            ' item's. Grouping therefore relies on the list order, and a category that appears in
            ' two separate runs gets two containers with the same title.
            If catTmpStr <> lista(index).Categoria Then
                catTmp = New DevComponents.DotNetBar.ItemContainer()
                catTmp.MultiLine = True
                catTmp.ItemSpacing = 10
                catTmp.TitleVisible = True
                catTmp.TitleStyle.Font = Strumenti.Programma.fontNuovoBold
                catTmp.TitleText = lista(index).Categoria
                ItemPanel1.Items.Add(catTmp)
            End If
            catTmp.SubItems.Add(Button)
            AddHandler Button.Click, AddressOf NavigazioneCaricaPonte
            ' Keeps the latest modification date seen. The index=0 case seeds it with the first
            ' item.
            If dataUltimaModifica < lista(index).dataModifica OrElse index = 0 Then
                dataUltimaModifica = lista(index).dataModifica
            End If
            ' Filtering only hides buttons; every bridge is still added, so the previous/next
            ' navigation counts hidden buttons too.
            Button.Visible = FiltroCateorieInclusionale.ContainsKey(lista(index).Categoria)
            catTmpStr = lista(index).Categoria
        Next
        If File.Exists(NomePngNorm) Then
            File.Delete(NomePngNorm)
        End If
        NavigazioneCheckPulsante()
        ItemPanel1.EndUpdate()
        ItemPanel1.RecalcLayout()
        ' The quick buttons are enabled only after a full rebuild, matching what
        ' NavigazioneAbilita sets.
        btnQuick_Elenco.Enabled = True
        btnQuick_Next.Enabled = True
        btnQuick_Precedente.Enabled = True
    End Sub

    ''' <summary>
    ''' Enables or disables the previous, next and list buttons together.
    ''' </summary>
    Public Sub NavigazioneAbilita(abilita As Boolean)
        btnQuick_Next.Enabled = abilita
        btnQuick_Precedente.Enabled = abilita
        btnQuick_Elenco.Enabled = abilita
    End Sub

    Private Sub btnNavClose_Click(sender As Object, e As EventArgs) Handles btnNavClose.Click
        PanelNavMain.Visible = False
    End Sub

    Private Sub btnNavAZ_Click(sender As Object, e As EventArgs) Handles btnNavAZ.Click
        ' Checked means the tooltip reads ascending A-Z. The menu is rebuilt synchronously with
        ' the new order.
        btnNavAZ.Checked = Not btnNavAZ.Checked
        If btnNavAZ.Checked Then
            btnNavAZ.Tooltip = "Ordine alfabetico ascendente (A-Z)"
        Else
            btnNavAZ.Tooltip = "Ordine alfabetico discendente (Z-A)"
        End If
        'Ricarico
        NavigazioneAggiornaMenu(NavigazioneGetListaElementi)
    End Sub

    ''' <summary>
    ''' Shared toggle for the nine category buttons. A checked button means its category is shown,
    ''' so its tooltip offers "Escludi", followed by the button text.
    ''' </summary>
    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click, ButtonX9.Click, ButtonX8.Click, ButtonX7.Click, ButtonX6.Click, ButtonX5.Click, ButtonX4.Click, ButtonX2.Click, ButtonX10.Click
        On Error Resume Next
        Dim btn As DevComponents.DotNetBar.ButtonX = sender
        btn.Checked = Not btn.Checked
        If btn.Checked Then
            btn.Tooltip = "Escludi "
        Else
            btn.Tooltip = "Includi "
        End If
        btn.Tooltip &= btn.Text
        'Ricarico
        NavigazioneAggiornaMenu(NavigazioneGetListaElementi)
    End Sub

    ''' <summary>
    ''' Sets all filter buttons to checked (Tutti), unchecked (Nessuno) or inverted (Inverti). It
    ''' then refreshes the tooltips and rebuilds the menu. A control in PanelNavFilters that is not
    ''' a ButtonX fails the DirectCast, and that step is skipped.
    ''' </summary>
    Private Sub btnFiltro_Inverti_Click(sender As Object, e As EventArgs) Handles btnFiltro_Tutti.Click, btnFiltro_Nessuno.Click, btnFiltro_Inverti.Click
        On Error Resume Next
        Select Case True
            Case sender Is btnFiltro_Tutti
                For i = 0 To PanelNavFilters.Controls.Count - 1
                    DirectCast(PanelNavFilters.Controls(i), DevComponents.DotNetBar.ButtonX).Checked = True
                Next
            Case sender Is btnFiltro_Inverti
                For i = 0 To PanelNavFilters.Controls.Count - 1
                    DirectCast(PanelNavFilters.Controls(i), DevComponents.DotNetBar.ButtonX).Checked = Not DirectCast(PanelNavFilters.Controls(i), DevComponents.DotNetBar.ButtonX).Checked
                Next
            Case sender Is btnFiltro_Nessuno
                For i = 0 To PanelNavFilters.Controls.Count - 1
                    DirectCast(PanelNavFilters.Controls(i), DevComponents.DotNetBar.ButtonX).Checked = False
                Next
        End Select
        'Aggiorno tooltip
        nav_SistemaTootlip()
        'Ricarico
        NavigazioneAggiornaMenu(NavigazioneGetListaElementi)
    End Sub
    ''' <summary>
    ''' Applies to every filter button the same tooltip rule that ButtonX3_Click uses for a single
    ''' one, so bulk changes leave the tooltips consistent.
    ''' </summary>
    Private Sub nav_SistemaTootlip()
        On Error Resume Next
        Dim btn As DevComponents.DotNetBar.ButtonX
        For i = 0 To PanelNavFilters.Controls.Count - 1
            btn = DirectCast(PanelNavFilters.Controls(i), DevComponents.DotNetBar.ButtonX)
            If btn.Checked Then
                btn.Tooltip = "Escludi "
            Else
                btn.Tooltip = "Includi "
            End If
            btn.Tooltip &= btn.Text
        Next
    End Sub

    Private Sub PanelNavTopTop_Paint(sender As Object, e As PaintEventArgs) Handles PanelNavTop.Paint
        ' Draws the top, left and right edges in silver but not the bottom, giving an open frame
        ' that joins the area below.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelNavTop.Width - 1, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, PanelNavTop.Height)
        e.Graphics.DrawLine(Pens.Silver, PanelNavTop.Width - 1, 0, PanelNavTop.Width - 1, PanelNavTop.Height)
    End Sub

    ''' <summary>
    ''' Same three-sided silver frame as above, drawn with PanelNavTopTop's own size.
    ''' </summary>
    Private Sub PanelNavTop_Paint(sender As Object, e As PaintEventArgs) Handles PanelNavTopTop.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelNavTopTop.Width - 1, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, PanelNavTopTop.Height)
        e.Graphics.DrawLine(Pens.Silver, PanelNavTopTop.Width - 1, 0, PanelNavTopTop.Width - 1, PanelNavTopTop.Height)
    End Sub

    Private Sub ItemPanel1_MouseLeave(sender As Object, e As EventArgs) Handles ItemPanel1.MouseLeave
        ' Hides ToolTip1 when the pointer leaves the panel, so the tooltip does not stay shown
        ' outside the list.
        ToolTip1.Hide(ItemPanel1)
    End Sub

#End Region
End Class

''' <summary>
''' Hidden-lines view for paper output, based on the Eyeshot HiddenLinesViewOnPaper class. Only the
''' work-completed step is changed.
''' </summary>
Friend Class MyHiddenLinesViewPrint
    Inherits devDept.Eyeshot.HiddenLinesViewOnPaper

    ''' <summary>
    ''' Passes the hidden-line settings straight to the base class.
    ''' </summary>
    Public Sub New(data As devDept.Eyeshot.HiddenLinesViewSettings)
        MyBase.New(data)
    End Sub

    ''' <summary>
    ''' An empty override means the base WorkCompleted does not run when the hidden-line computation
    ''' finishes.
    ''' </summary>
    Protected Overrides Sub WorkCompleted(model As devDept.Eyeshot.Environment)
    End Sub
End Class
