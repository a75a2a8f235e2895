' Copies the structures selected on the current level into a set of "appunti" XML files, and
' drives the level tab strip. It also estimates a Z height for a clicked point.
' Selezione_SalvaStruttureSelezionate duplicates the level's structures and drops the floor/roof
' planes and stairs. It writes the rest, then loads the project's template collections and writes
' only the templates those structures reference, each to its own file. The tab handlers assume the
' tabs are ordered as the levels, then a show-case tab, then an add-level tab. They keep the tab
' index equal to the index in pEdificio.Livelli. hitTest_ScopriZ combines earlier 3D clicks in
' pListaCLIC3D with roof vertices and walls whose dimensions are set by hand.
Imports devDept.Eyeshot
Imports System.ComponentModel

Imports devDept.Geometry

Imports devDept.Graphics
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Designer

Imports Syncfusion
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools

Imports System.Drawing
Imports System.IO

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
    Partial Public Class IG
        Inherits UserControl


        Sub Selezione_SalvaStruttureSelezionate()
            ' With On Error Resume Next any statement that throws is passed over and execution
            ' continues, so later files are still attempted after an earlier step fails.
            On Error Resume Next

            Dim pStrutture As Strutture
            pStrutture = pEdificio.Livelli(Me.LivelloCorrente).Strutture.Duplica(Me.LivelloCorrente, True, 0, 0, False, -1, False, Nothing)


            'Elimino tutti gli elementi che non siano piani/pareti/volte e quindi elimino i piani/pareti/volte orizzontali
            For k As Integer = (pStrutture.Count - 1) To 0 Step -1
                ' Walking k from the end means RemoveAt(k) only shifts entries already checked;
                ' with 5 items, removing index 3 moves index 4 down to 3, which was already
                ' visited. Only PIANO_PAVIMENTO_COPERTURA and SCALA are dropped here.
                Select Case pStrutture(k).Tipo
                    'Piani Orizzontali
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PIANO_PAVIMENTO_COPERTURA,
                    Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SCALA
                        pStrutture.RemoveAt(k)
                End Select
            Next


            ' Every output file has a fixed name in Folder_INI, and the StreamWriter constructor
            ' overwrites it, so each copy replaces the previous one.
            Dim sFilename As String = IO.Path.Combine(Programma.Folder_INI, "appunti.xml")


            Dim nomeFileXML As IO.StreamWriter
            Dim xmlTextWriter As Xml.XmlTextWriter

            nomeFileXML = New IO.StreamWriter(sFilename)
            ''' Scrive il File XML
            xmlTextWriter = New Xml.XmlTextWriter(nomeFileXML)

            pStrutture.WriteXml(xmlTextWriter)

            ' The XmlTextWriter wraps the StreamWriter, so it is closed first to push its pending
            ' XML into the stream before the file is closed.
            xmlTextWriter.Close()
            nomeFileXML.Close()


            'Adesso vedo quali Strutture MODELLO dell'archivio sono utilizzate e copio le strutture XML nella directory temp con il Nome File della strutture modello
            'le strutture modello andranno disegnate come Oggetti Grafici Escuti nel caso non esista il modello
            Dim DbRel As String = Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp)

            Dim CollFin As New Elementi.clCollezioneFinestre(IO.Path.GetDirectoryName(DbRel))

            ' These full collections are lookup sources loaded from the current project's database
            ' for ClGlobal.prog; only the Co* subsets built below are written out.
            CollFin.RetrieveFromDB(DbRel, ClGlobal.prog, , "")


            Dim CollOpa As New Elementi.clCollezioneOpache
            CollOpa.RetrieveFromDB(DbRel, ClGlobal.prog)

            Dim CollPrecal As New Elementi.clCollezionePrecalcolate
            CollPrecal.RetrieveFromDB(DbRel, ClGlobal.prog, IO.Path.GetDirectoryName(DbRel))

            Dim CollPonTer As New Elementi.clCollezionePontiTermici
            CollPonTer.RetrieveFromDB(DbRel)

            Dim CollPavimenti As New Elementi.clCollezionePavimenti(ClGlobal.folderTemp)
            CollPavimenti.RetrieveFromDB(DbRel, ClGlobal.prog)

            '''Pulisco le Collezioni e tengo solo le strutture modello utilizzate nella selezione corrente
            Dim CoOpache As New Elementi.clCollezioneOpache
            Dim CoPrecalcolate As New Elementi.clCollezionePrecalcolate
            Dim CoFinestre As New Elementi.clCollezioneFinestre(ClGlobal.folderTemp)
            Dim CoPonti As New Elementi.clCollezionePontiTermici
            Dim CoTerreno As New Elementi.clCollezionePavimenti(ClGlobal.folderTemp)


            ' For each kept structure, the template id idDb (converted with CInt) is looked up in
            ' the matching full collection. It is added to its subset only when not already
            ' present, so a template shared by many structures is written once. FINESTRE,
            ' LOCALI_CONFINANTI, PIANO_TERRA, S_APERTURA and S_RIPARTITORE add nothing.
            For Each _str As Archivi.ElementiGrafici.Struttura In pStrutture
                Select Case _str.Tipo
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRE

                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETI,
                        Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_ELEGANT_IN_AREA_NETTA,
                        Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_ELEGANT_IN_AREA_NETTA,
                        Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_ELEGANT_IN_AREA_NETTA,
                        Struttura.E_TIPO_OGGETTO_DISPERSIONI.VOLTA

                        ' TabellaDB chooses the source: "KS" or "KA" send the id to the opaque
                        ' collection, any other value to the precalculated one; a wall with
                        ' TabellaDB "KA" and idDb "12" adds opaque 12.
                        Select Case _str.TabellaDB
                            Case "KS", "KA"
                                If Not CoOpache.Contains(CInt(_str.idDb)) Then
                                    CoOpache.Add(CollOpa.Find(CInt(_str.idDb)))
                                End If
                            Case Else
                                If Not CoPrecalcolate.Contains(CInt(_str.idDb)) Then
                                    CoPrecalcolate.Add(CollPrecal.Find(CInt(_str.idDb)))
                                End If
                        End Select


                    ' A masked window brings along the opaque elements named by both glazings and
                    ' every element listed in its associations, so the written files hold
                    ' everything the window record points to.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.FinestraConMaschera

                        If Not CoFinestre.Contains(CInt(_str.idDb)) Then
                            CoFinestre.Add(CollFin.Find(CInt(_str.idDb)))

                            'Se uno dei due vetri è monoparete aggiungo l'opaca se non è già stata inserita
                            Dim _opaca As Archivi.Elementi.Opaca = CollOpa.FindByDesc(CollFin.Find(CInt(_str.idDb)).primoVetro.NomeOpaca_Vetro)
                            ' The glazing opaque is matched by its description NomeOpaca_Vetro,
                            ' not by id; the IsNothing check skips it when no match comes back.
                            If Not IsNothing(_opaca) Then
                                If Not CoOpache.Contains(_opaca) Then
                                    CoOpache.Add(_opaca)
                                End If
                            End If

                            _opaca = CollOpa.FindByDesc(CollFin.Find(CInt(_str.idDb)).secondoVetro.NomeOpaca_Vetro)
                            If Not IsNothing(_opaca) Then
                                If Not CoOpache.Contains(_opaca) Then
                                    CoOpache.Add(_opaca)
                                End If
                            End If


                            ' Each association is typed as thermal bridge, structure (opaque) or
                            ' precalculated, and its IDStruttura is looked up in the matching full
                            ' collection before being added once.
                            For Each _ass As Archivi.Elementi.Finestra.E_ASSOCIAZIONE In CollFin.Find(CInt(_str.idDb)).Finestre_Associazioni
                                Select Case _ass.Tipo
                                    Case Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico
                                        Dim _ponte As Archivi.Elementi.PonteTermico = CollPonTer.Find(_ass.IDStruttura)
                                        If Not IsNothing(_ponte) Then
                                            If Not CoPonti.Contains(_ponte) Then
                                                CoPonti.Add(_ponte)
                                                ' For a FEM bridge, the file with the same name in
                                                ' folderTemp is copied beside the clipboard files
                                                ' with an "appunti_fem_" prefix, overwriting;
                                                ' FEM_nomeFile "dir\ponte1.fem" yields
                                                ' Folder_INI\appunti_fem_ponte1.fem. When the source
                                                ' file is absent nothing is copied.
                                                If _ponte.FEM Then
                                                    Dim fileFem As String = IO.Path.Combine(Programma.Folder_INI, "appunti_fem_" & IO.Path.GetFileName(_ponte.FEM_nomeFile))
                                                    If IO.File.Exists(IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(_ponte.FEM_nomeFile))) Then IO.File.Copy(IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(_ponte.FEM_nomeFile)), fileFem, True)
                                                End If

                                            End If
                                        End If

                                    Case Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura
                                        _opaca = CollOpa.Find(_ass.IDStruttura)
                                        If Not IsNothing(_opaca) Then
                                            If Not CoOpache.Contains(_opaca) Then
                                                CoOpache.Add(_opaca)
                                            End If
                                        End If

                                    Case Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Precalcolata
                                        Dim _preca As Archivi.Elementi.Precalcolata = CollPrecal.Find(_ass.IDStruttura)
                                        If Not IsNothing(_preca) Then
                                            If Not CoPrecalcolate.Contains(_preca) Then
                                                CoPrecalcolate.Add(_preca)
                                            End If
                                        End If
                                End Select
                            Next
                        End If

                    ' Bridges placed directly as structures add only their record; no FEM file is
                    ' copied on this path.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTO_TERMICO,
                        Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTO_TERMICO_GEOMETRICO
                        If Not CoPonti.Contains(CInt(_str.idDb)) Then
                            CoPonti.Add(CollPonTer.Find(CInt(_str.idDb)))
                        End If

                    ' A ground floor adds its own record plus up to four opaque elements named by
                    ' description: perimeter wall against ground, wall to outside above ground,
                    ' floor against ground and suspended slab; duplicates are checked by Id.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                        If Not CoTerreno.Contains(CInt(_str.idDb)) Then
                            CoTerreno.Add(CollPavimenti.Find(CInt(_str.idDb)))
                        End If

                        Dim _opaca As Archivi.Elementi.Opaca = CollOpa.FindByDesc(CollPavimenti.Find(CInt(_str.idDb)).ParetePerimetraleControterra)
                        If Not IsNothing(_opaca) Then
                            If Not CoOpache.Contains(_opaca.Id) Then
                                CoOpache.Add(_opaca)
                            End If
                        End If

                        _opaca = CollOpa.FindByDesc(CollPavimenti.Find(CInt(_str.idDb)).PareteVsEsternoSopraTerreno)
                        If Not IsNothing(_opaca) Then
                            If Not CoOpache.Contains(_opaca.Id) Then
                                CoOpache.Add(_opaca)
                            End If
                        End If

                        _opaca = CollOpa.FindByDesc(CollPavimenti.Find(CInt(_str.idDb)).PavimentoControterra)
                        If Not IsNothing(_opaca) Then
                            If Not CoOpache.Contains(_opaca.Id) Then
                                CoOpache.Add(_opaca)
                            End If
                        End If

                        _opaca = CollOpa.FindByDesc(CollPavimenti.Find(CInt(_str.idDb)).SolettaSospesa)
                        If Not IsNothing(_opaca) Then
                            If Not CoOpache.Contains(_opaca.Id) Then
                                CoOpache.Add(_opaca)
                            End If
                        End If

                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALI_CONFINANTI


                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PIANO_PAVIMENTO_COPERTURA
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PIANO_TERRA

                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.S_APERTURA
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.S_RIPARTITORE

                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.SCALA
                End Select
            Next

            'Ora salvo le Collezioni
            sFilename = IO.Path.Combine(Programma.Folder_INI, "appunti_opache.xml")
            ' Each subset goes to its own fixed-name file with the same write-then-close sequence;
            ' an empty subset still recreates its file, so contents from a previous copy do not
            ' survive.
            nomeFileXML = New IO.StreamWriter(sFilename)
            ''' Scrive il File XML
            xmlTextWriter = New Xml.XmlTextWriter(nomeFileXML)
            CoOpache.WriteXml(xmlTextWriter)
            xmlTextWriter.Close()
            nomeFileXML.Close()


            'Precalcolate
            sFilename = IO.Path.Combine(Programma.Folder_INI, "appunti_precalcolate.xml")
            nomeFileXML = New IO.StreamWriter(sFilename)
            ''' Scrive il File XML
            xmlTextWriter = New Xml.XmlTextWriter(nomeFileXML)
            CoPrecalcolate.WriteXml(xmlTextWriter)
            xmlTextWriter.Close()
            nomeFileXML.Close()

            'Finestre
            sFilename = IO.Path.Combine(Programma.Folder_INI, "appunti_finestre.xml")

            nomeFileXML = New IO.StreamWriter(sFilename)
            ''' Scrive il File XML
            xmlTextWriter = New Xml.XmlTextWriter(nomeFileXML)
            CoFinestre.WriteXml(xmlTextWriter)
            xmlTextWriter.Close()
            nomeFileXML.Close()

            'Ponti Termici
            sFilename = IO.Path.Combine(Programma.Folder_INI, "appunti_ponti.xml")

            nomeFileXML = New IO.StreamWriter(sFilename)
            ''' Scrive il File XML
            xmlTextWriter = New Xml.XmlTextWriter(nomeFileXML)
            CoPonti.WriteXml(xmlTextWriter)
            xmlTextWriter.Close()
            nomeFileXML.Close()

            'Pavimenti
            sFilename = IO.Path.Combine(Programma.Folder_INI, "appunti_terreno.xml")

            nomeFileXML = New IO.StreamWriter(sFilename)
            ''' Scrive il File XML
            xmlTextWriter = New Xml.XmlTextWriter(nomeFileXML)
            CoTerreno.WriteXml(xmlTextWriter)
            xmlTextWriter.Close()
            nomeFileXML.Close()

            ' The system clipboard is emptied after writing, so the copied structures are carried
            ' only by the appunti files.
            System.Windows.Forms.Clipboard.Clear()

        End Sub

#Region "TabControl"

        'http://demo.syncfusion.com/winforms/tabcontrol
        'http://getsyncfusion.com/resources/desktopguide/tabcontrol
        'http://www.codeproject.com/KB/cs/TabControl_CSharp.aspx
        'http://msdn.microsoft.com/en-us/library/system.windows.forms.tabcontrol.selectedindex(v=vs.71).aspx
        'http://msdn.microsoft.com/en-us/library/system.windows.forms.tabcontrol.hittesttabs(v=vs.71).aspx

        Private Sub TabControlAdv1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TabControlAdv1.DoubleClick
            Edificio_ModificaLivello(True)
        End Sub

        ''' <summary>
        ''' Choosing the show-case tab (index Count-2) is cancelled so the level tab stays selected,
        ''' and the show-case panel is built and shown over it instead. With 2 levels (4 tabs),
        ''' NewSelectedIndex 2 opens the panel. Otherwise the panel is hidden and pLastSelectedIndex
        ''' records the tab being left, since SelectedIndex still holds it during Changing.
        ''' </summary>
        Private Sub TabControlAdv1_SelectedIndexChanging(ByVal sender As Object, ByVal args As SelectedIndexChangingEventArgs) Handles TabControlAdv1.SelectedIndexChanging
            On Error Resume Next

            ' With no tabs Count-2 is -2 and there is nothing to handle.
            If Me.TabControlAdv1.TabPages.Count = 0 Then Exit Sub

            If args.NewSelectedIndex = (Me.TabControlAdv1.TabPages.Count - 2) Then

                interfaccia_CreaShowCase()
                Me.GroupBarPanelShowCase.Visible = True
                Me.GroupBarPanelShowCase.BringToFront()
                Me.ctrShowCase1.Livelli_ShowCase()
                args.Cancel = True

            Else
                If Not (Me.GroupBarPanelShowCase Is Nothing) Then Me.GroupBarPanelShowCase.Visible = False
                Me.pLastSelectedIndex = Me.TabControlAdv1.SelectedIndex
            End If
        End Sub


        Private Sub TabControlAdv1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlAdv1.MouseClick
            On Error Resume Next
            Dim i As Integer
            ' HitTestTabs gives the index of the tab under the pointer, or a negative value when
            ' the click is off every tab.
            i = Me.TabControlAdv1.HitTestTabs(New Point(e.X, e.Y))
            If i >= 0 Then

                ' When the add tab ends up selected and the control is not in viewer mode, a level
                ' is created and selection moves to Count-3, the last tab before the show-case and
                ' add tabs.
                If (Me.TabControlAdv1.SelectedIndex = (Me.TabControlAdv1.TabPages.Count - 1)) And Not Me.pViewer Then
                    Me.Edificio_NuovoLivello()
                    Me.TabControlAdv1.SelectedIndex = Me.TabControlAdv1.TabPages.Count - 3
                ElseIf i = (Me.TabControlAdv1.TabCount - 1) Or i = (Me.TabControlAdv1.TabCount - 2) Then
                Else
                    ' Show-case and add tabs do nothing further. On a level tab, a click in the
                    ' rightmost 24 pixels or a middle-click deletes the level, outside viewer
                    ' mode. With a tab whose right edge is at 300, a click at x=280 is at or past
                    ' 276 and deletes.
                    If (e.X >= (Me.TabControlAdv1.GetTabRect(i).Right - 24) Or e.Button = MouseButtons.Middle) And Not Me.pViewer Then
                        ' The only remaining level is never removed.
                        If Me.pEdificio.Livelli.Count = 1 Then
                            MsgBox(My.Resources.Non_posso_eliminare_l_unico_li, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, My.Resources.Attenzione)
                            Exit Sub
                        End If

                        ' Nothing is changed unless the user answers Yes; undo history is cleared
                        ' before the removal.
                        If MsgBox(My.Resources.Elimino_il_livello & pEdificio.Livelli(i).Nome & "] ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
                        Undo_Clear()

                        ' Plant objects are matched to the level by its Nome string. After each
                        ' RemoveAt, c returns to 0 and the scan restarts; the loop ends when c
                        ' reaches the count or the collection is empty. For [A(lvl1), B(lvl2),
                        ' C(lvl1)] deleting lvl1: A removed, B kept, C removed, B checked again,
                        ' exit.
                        If Me.OttimizzaPerImpianti Then
                            'Elimino tutti gli elementi dell'impianto che hanno livello = al livello eliminato
                            Dim _coll As New List(Of Archivi.clClasseBase)
                            Dim _strLivello As String = Me.pEdificio.Livelli(i).Nome
                            Dim c As Integer
                            Do
                                If Me.pImpianto.collOggetti(c).istanzaDisegno.Livello = _strLivello Then
                                    Me.pImpianto.collOggetti.RemoveAt(c)
                                    c = 0
                                Else
                                    c = c + 1
                                End If

                                If c >= Me.pImpianto.collOggetti.Count Or Me.pImpianto.collOggetti.Count = 0 Then Exit Do

                            Loop

                        End If

                        ' Index i is used both as tab index and level index, relying on tabs and
                        ' Livelli sharing order. The view, level list and level control are then
                        ' rebuilt, with DoEvents letting pending painting run between steps.
                        Me.pEdificio.Livelli.RemoveAt(i)
                        Me.Edificio_Mostra()

                        Me.Edificio_MostraLivelli()
                        Me.Livelli_CreaControllo()

                        Me.ctrLivelli1.New_Load("")
                        Application.DoEvents()

                        Me.Aggiorna(True)

                        Me.TabControlAdv1.Refresh()

                        Application.DoEvents()
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Uses the same hit zones as the click handler so the tooltip matches the action:
        ''' rightmost 24 pixels or middle button shows the delete hint, elsewhere the double-click
        ''' edit hint. The show-case and add tabs keep their tooltips.
        ''' </summary>
        Private Sub TabControlAdv1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlAdv1.MouseMove
            On Error Resume Next
            Dim i As Integer
            i = Me.TabControlAdv1.HitTestTabs(New Point(e.X, e.Y))
            If i >= 0 Then
                If i = (Me.TabControlAdv1.TabCount - 1) Then
                ElseIf i = (Me.TabControlAdv1.TabCount - 2) Then
                Else
                    If e.X >= (Me.TabControlAdv1.GetTabRect(i).Right - 24) Or e.Button = MouseButtons.Middle Then
                        Me.TabControlAdv1.TabPages(i).ToolTipText = My.Resources.CLIC_per_eliminare_questo_live
                        Me.TabControlAdv1.Cursor = Cursors.Hand
                    Else
                        Me.TabControlAdv1.TabPages(i).ToolTipText = My.Resources.DOPPIO_CLIC_per_modificare
                        Me.TabControlAdv1.Cursor = Cursors.Hand
                    End If
                End If
            End If
        End Sub

        Private Sub TabControlAdv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged
            On Error Resume Next
            ' Tag works as a reentrancy guard: "A" while the 2D overlays are reset, back to "" at
            ' the end of that block, so only that first part is shielded from nested calls.
            If Me.TabControlAdv1.Tag <> "" Then Exit Sub
            Me.TabControlAdv1.Tag = "A"

            If Not (Me.GroupBarPanelShowCase Is Nothing) Then Me.GroupBarPanelShowCase.Visible = False

            ' When the right group bar is on item 3, the layers control is resynchronised to the
            ' current level.
            If Me.GroupBarDestra.SelectedItem = 3 Then
                If Not (Me.ctrLayersNew1 Is Nothing) Then
                    Me.ctrLayersNew1.Livelli_LivelloCorrente = Me.Livelli_LivelloCorrente
                    Me.ctrLayersNew1.Aggiorna()
                End If
            End If

            If Not (Me.ctrLivelli1 Is Nothing) Then
                ' The tab index is passed straight through as the level index, which holds only
                ' while tabs mirror Livelli.
                Me.ctrLivelli1.Livelli_LivelloCorrente = (Me.TabControlAdv1.SelectedIndex)
            End If

            ' The background bitmap name and the text and line lists of the 2D drawing are cleared
            ' so the previous level's overlays are not drawn on the new one.
            Me.D2DImpianto.pNomeFileBMP = ""

            Me.D2DImpianto.ListaTesti.Clear()
            Me.D2DImpianto.ListaLinee.Clear()
            Me.TabControlAdv1.Tag = ""


            Undo_Clear()

            ' Codes are recomputed before the view, full refresh and tree update; focus then
            ' returns to the drawing.
            Me.pEdificio.CalcolaCodici()


            Me.Visualizzazione_Aggiorna()

            Me.Aggiorna(True)


            Me.Edificio_AggiornaAlbero()
            Me.D2DImpianto.Focus()
        End Sub

#End Region

        ''' <summary>
        ''' Returns True at the first earlier click with nonzero Z; an empty list or all-zero Z
        ''' gives False. Z values 0, 0, 2.5 return True on the third.
        ''' </summary>
        Private Function hitTest_Punti3DNonBanali() As Boolean
            If Me.pListaCLIC3D.Count = 0 Then Return False
            For z As Integer = 0 To Me.pListaCLIC3D.Count - 1
                If Me.pListaCLIC3D(z).Z <> 0.0! Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Estimates Z for pixel (x, y). The order is: a plane through earlier clicks, then roof
        ''' vertices and walls on the current level, then the last click's Z. Drawing Y is negated
        ''' (-pYRisult) everywhere it is compared with structure coordinates.
        ''' </summary>
        Private Function hitTest_ScopriZ(x As Single, y As Single) As Single
            On Error Resume Next
            ' Single.MinValue marks "nothing found", so Math.Max with any real candidate replaces
            ' it.
            Dim retVal As Single = Single.MinValue

            Dim pXRisult, pYRisult, pXPrec, pYPrec As Single

            'calcolo coord pixel
            Me.D2DImpianto.FromPixelToUser(x, y, pXRisult, pYRisult)

            Dim _newP As New Plane()

            Dim h As Integer

            ' The first two clicks plus each later click are tried until IsValid holds, and Z
            ' solves a·x + b·y + c·z + D = 0. With Equation X=0, Y=0, Z=1, D=-1 every point
            ' returns 1.
            If pListaCLIC3D.Count >= 3 Then
                For z As Integer = 2 To pListaCLIC3D.Count - 1
                    _newP.CreateFromPoints(pListaCLIC3D(0).toPoint3d, pListaCLIC3D(1).toPoint3d, pListaCLIC3D(z).toPoint3d)
                    If _newP.IsValid Then
                        retVal = -(_newP.Equation.D + _newP.Equation.X * pXRisult + _newP.Equation.Y * -pYRisult) / _newP.Equation.Z
                        Return retVal
                    End If

                Next
            End If

            h = Me.Livelli_LivelloCorrente
            ' The current level's height is what OnVertex receives for walls below.
            Dim newLivello As Single = (Me.Livelli_GetHimp(h))

            Dim retVal2 As Single


            Dim facciata As Struttura
            Dim trovatoZ As Boolean

            For i As Integer = 0 To Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Count - 1
                facciata = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(i)

                Select Case True
                    ' For a roof, among vertices within 0.05 of the point on both X and Y, the
                    ' nearest by distance supplies Z. Point (1.00, 2.00) with vertices (1.03,
                    ' 2.01, 3.2) and (0.99, 1.98, 3.5) gives distances about 0.032 and 0.022, so
                    ' 3.5. With no vertex in range the structure is skipped.
                    Case facciata.IsCopertura
                        Dim diffo As Single = Single.MaxValue
                        For t As Integer = 0 To facciata.Grafica.Punti3D.Count - 1
                            pXPrec = Math.Abs(pXRisult - facciata.Grafica.Punti3D(t).X)
                            pYPrec = Math.Abs(-pYRisult - facciata.Grafica.Punti3D(t).Y)

                            If pXPrec < 0.05 AndAlso pYPrec < 0.05 Then
                                If diffo > Math.Sqrt(pXPrec * pXPrec + pYPrec * pYPrec) Then
                                    retVal2 = facciata.Grafica.Punti3D(t).Z
                                    diffo = CSng(Math.Sqrt(pXPrec * pXPrec + pYPrec * pYPrec))
                                    trovatoZ = True
                                End If
                            End If

                        Next
                        If diffo = Single.MaxValue Then Continue For

                        ' A zero candidate never lowers or replaces retVal; across structures the
                        ' highest nonzero value wins.
                        If retVal2 <> 0 Then retVal = Math.Max(retVal2, retVal)

                    ' Only walls with hand-set dimensions take part. The previous point is the
                    ' last click, or the point itself when there are no clicks; OnVertex writes
                    ' its height into retVal2, and any such wall sets trovatoZ even when that
                    ' height is 0.
                    Case facciata.IsParete
                        If facciata.DimensioniAuto = False Then

                            'OnVertex restituisce il valore da applicare al vertice superiore dell'altezza imposta:
                            'la quota del vertice generale (retVal) a cui va applicata l'altezza impostata

                            If pListaCLIC3D.Count > 0 Then
                                pXPrec = pListaCLIC3D(pListaCLIC3D.Count - 1).X
                                pYPrec = pListaCLIC3D(pListaCLIC3D.Count - 1).Y
                            Else
                                pXPrec = pXRisult
                                pYPrec = -pYRisult
                            End If


                            facciata.OnVertex(pXRisult, -pYRisult, pXPrec, pYPrec, newLivello, retVal2)

                            'condizioni successive: 
                            'non prendere il valore cercato (retVal2) in corrispondenza di vertici della struttura geometrica di altezza minore 
                            'e passo all'interpretazione successiva
                            If retVal2 <> 0 Then retVal = Math.Max(retVal2, retVal)
                            trovatoZ = True

                        End If


                End Select

            Next

            ' When no roof or wall matched and at most two clicks exist, the last click's Z is
            ' reused.
            If Not trovatoZ Then
                If Me.pListaCLIC3D.Count <= 2 Then
                    retVal = pListaCLIC3D(pListaCLIC3D.Count - 1).Z
                End If
            End If

            ' An unresolved sentinel becomes 0 so callers never see Single.MinValue.
            If retVal = Single.MinValue Then retVal = 0.0!

            If retVal = 0 Then
                Return 0.0
            Else
                Return retVal
            End If

        End Function


    End Class
End Namespace
