' Handles resizing, quick XML save and load of the project, resetting to an empty project, saving
' the 3D viewport to a binary file, and rebuilding the level tabs and the level information label
' of the IG control. Loading clears the 2D plant drawing and the 3D viewport, creates new building
' and plant objects, reads them back in the same order saving wrote them, and then publishes both
' through ClGlobal so other code sees the same instances. The level tab strip is rebuilt from the
' building's level list, with extra tabs appended after the levels. Most methods use On Error
' Resume Next, so a failing step is skipped and the remaining steps still run.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Tools
Imports System.IO
Imports System.Xml

Namespace TERMOLOG.IG
    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl





#Region "Resize"
        ''' <summary>
        ''' Resets both exit flags, then fits the structure combo to its panel with a 20-pixel right
        ''' margin and a drop-down 10 pixels wider than the box. The 2D view is reinitialised on
        ''' every resize, but a full refresh, refocusing and repositioning of the section button
        ''' happen only while the 3D viewport is hidden.
        ''' </summary>
        Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
            On Error Resume Next
            pEsci = False
            D2DImpianto.Esci = False
            cmbStrutturaInInserimento.Width = PanelElementi_ElementoDaInserire.Width - cmbStrutturaInInserimento.Left - 20
            cmbStrutturaInInserimento.DropDownWidth = cmbStrutturaInInserimento.Width + 10

            ' In sustainability mode, any active tool other than selection is dropped before
            ' redrawing, so a resize ends an insertion in progress.
            If pSostenibilita AndAlso p_Modo <> E_MODO.E_SELEZIONA Then Modo_Cambia(E_MODO.E_SELEZIONA)
            initD2D(True)

            If Not Viewport1.Visible Then
                Aggiorna(True)
                D2DImpianto.Focus()
                ricalcolaPosizionePulsanteSezione()
            End If
        End Sub

        Private Sub btnFloatEsportaSezione_click(sender As Object, e As EventArgs) Handles btnFloatEsportaSezione.Click
            ' The event is raised synchronously, so every handler has finished before the DXF
            ' section export starts.
            RaiseEvent vaiA3D()
            DXF_EsportaSezioneDXF()
        End Sub

#End Region

#Region "Caricamenti e progetto persistentemente salvato"
        ''' <summary>
        ''' Writes a Progetto root holding an Edificio element that wraps the building's XML,
        ''' followed by the plant's XML as its sibling. With no name given, the file is Progetto.xml
        ''' in pFolderTemp. Errors are not reported to the caller.
        ''' </summary>
        Public Sub IO_SalvaFast(Optional ByVal nome As String = "")
            On Error Resume Next
            If nome = "" Then nome = Path.Combine(pFolderTemp, "Progetto.xml")
            Dim sw As New StreamWriter(nome)
            Dim xw As New XmlTextWriter(sw)

            xw.WriteStartElement("Progetto")
            xw.WriteStartElement("Edificio")

            pEdificio.WriteXml(xw)
            ' Edificio must be closed before the plant is written, so that loading can read the
            ' building and then the plant in sequence.
            xw.WriteEndElement()
            pImpianto.WriteXml(xw)

            xw.WriteEndElement()
            xw.Close()
            sw.Close()
        End Sub
        ''' <summary>
        ''' With no name given, the default Progetto.xml in pFolderTemp is used. A missing file
        ''' returns before anything is cleared, so the current project stays intact. Otherwise all
        ''' drawing data is discarded and rebuilt from the file.
        ''' </summary>
        Public Sub IO_CaricaFast(ByVal nome As String)
            On Error Resume Next
            If nome = "" Then nome = Path.Combine(pFolderTemp, "Progetto.xml")
            If File.Exists(nome) = False Then Exit Sub

            D2DImpianto.Clear()
            D2DImpianto.ListaLinee.Clear()
            D2DImpianto.ListaTesti.Clear()

            If Not Me.Viewport1 Is Nothing AndAlso Not Me.Viewport1.Entities Is Nothing Then Me.Viewport1.Entities.Clear()
            If Not Me.Viewport1 Is Nothing AndAlso Not Me.Viewport1.ActiveViewport.Labels Is Nothing Then Me.Viewport1.ActiveViewport.Labels.Clear()
            If Not Me.Viewport1 Is Nothing AndAlso Not Me.Viewport1.Materials Is Nothing Then Me.Viewport1.Materials.Clear()
            ' Keeps the first viewport the same size as the control after its contents are
            ' cleared.
            If Not Me.Viewport1 Is Nothing Then Me.Viewport1.Viewports(0).Size = Me.Viewport1.Size

            If Not pEdificio Is Nothing Then
                ' Drops each level's DXF background reference before the old building is released.
                pEdificio.Livelli.ForEach(Sub(p) p.SfondoDXF = Nothing)
                pEdificio = Nothing
            End If
            pEdificio = New Edificio.Edificio(False)
            pImpianto = New clImpianto2

            Dim sr As New StreamReader(nome)
            Dim xr As New XmlTextReader(sr)
            ' No resolver means external references in the file are not fetched. Skipping
            ' whitespace lets each read land directly on elements.
            xr.XmlResolver = Nothing
            xr.WhitespaceHandling = WhitespaceHandling.None
            xr.ReadStartElement("Progetto")

            pEdificio.ReadXml(xr)
            pImpianto.ReadXml(xr)
            ' An optional Calcolato element after the plant is read and discarded, so that
            ' ReadEndElement meets the closing Progetto tag. Files without it load the same way.
            If xr.Name = "Calcolato" Then xr.ReadElementString("Calcolato")
            xr.ReadEndElement()


            xr.Close()
            sr.Close()

            '*** Queste operazioni tolgono lo sfarfallio dell'input box in fase di caricamento ***
            pEdificio.SnapORTHO_X = False
            pEdificio.SnapORTHO_Y = False
            Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()

            ' The centre of the drawing's bounding rectangle decides recentring. For example,
            ' Left=900 and Width=200 give a centre X of 1000, which is over 500, so the background
            ' is moved to the origin. A centre at -600 also triggers the move because the absolute
            ' value is taken.
            Dim rectIngombro As RectangleF = Zoom_GetIngombro()
            Dim ingombroX As Double = Math.Abs(rectIngombro.Left + rectIngombro.Width / 2)
            Dim ingombroY As Double = Math.Abs(rectIngombro.Top + rectIngombro.Height / 2)

            If ingombroX > 500 Or ingombroY > 500 Then Sfondo_SpostaNellOrigine(False)

            ' Aligns the 2D compass with the loaded building's orientation.
            D2DImpianto.AngoloCompass = pEdificio.AngoloOrientamento

            ClGlobal.edificio = pEdificio
            ClGlobal.impi = pImpianto

            If pEdificio.Edifici.Count > 0 Then
                ' Tag "A" marks the first building to receive the project's address data. The tag
                ' is cleared first, so the copy happens only once. If ClGlobal.prog is Nothing,
                ' the tag is still cleared and nothing is copied.
                If pEdificio.Edifici(0).Tag = "A" Then
                    pEdificio.Edifici(0).Tag = ""
                    If Not ClGlobal.prog Is Nothing Then
                        pEdificio.Edifici(0).Città.Indirizzo = ClGlobal.prog.Indirizzo
                        pEdificio.Edifici(0).Città.CAP = ClGlobal.prog.istanzaComune.CAP
                        pEdificio.Edifici(0).Città.Provincia = ClGlobal.prog.istanzaComune.Provincia
                        pEdificio.Edifici(0).Città.Nome = ClGlobal.prog.Comune
                        pEdificio.Edifici(0).Città.NCivico = ClGlobal.prog.NCivico
                    End If
                End If
            End If

            ' In plant-optimised mode, the saved structure colour scheme is overridden with the
            ' default one.
            If OttimizzaPerImpianti Then
                pEdificio.My_Settings_ColoriStrutture = eColoriStrutture.Default_
            End If
        End Sub
        ''' <summary>
        ''' Starts an empty project through IO_Nuovo, then rebuilds the tree, level tabs, 2D view,
        ''' selector and group bar in that order. Plant-optimised mode hides the elements panel and
        ''' shifts the group indices to 4 through 7.
        ''' </summary>
        Public Sub IO_PulisciEFormatta()
            On Error Resume Next

            IO_Nuovo()
            Edificio_Mostra()
            Edificio_MostraLivelli()
            initD2D(False)
            If Not ctrSelettore1 Is Nothing Then ctrSelettore1.Reset()
            Aggiorna(True)

            GroupBar_Sistema()
            GroupBarDestra.SelectedItem = 0
            Modo_Cambia(E_MODO.E_SELEZIONA)
            PanelElementi.Visible = Not OttimizzaPerImpianti

            If OttimizzaPerImpianti Then
                GROUP_VISTE = 4
                GROUP_PROPRIETA = 5
                GROUP_VISUALIZZA = 6
                GROUP_RISULTATI = 7
            End If
        End Sub
        ''' <summary>
        ''' Always returns False. Resets the current level to -1, clears the error list and creates
        ''' empty building and plant objects, then shares them through ClGlobal.
        ''' </summary>
        Public Function IO_Nuovo() As Boolean
            On Error Resume Next

            p_idLivelloCorrente = -1
            ' Tag is set around the programmatic tab selection and cleared right after.
            TabControlAdv1.Tag = "A"
            TabControlAdv1.SelectedIndex = 0
            TabControlAdv1.Tag = ""
            If Not Me.CtrErrori2 Is Nothing Then
                Me.CtrErrori2.Visible = False
                Me.CtrErrori2.ListaErrori.Clear()
                Me.CtrErrori2.ListView1.Items.Clear()
            End If
            entità3d = New List(Of Entity)
            pEdificio = New Edificio.Edificio(False)
            ' Only a tax-bonus project's general data show surfaces to enter by hand: any other takes S/V from the envelope.
            pEdificio.SVAuto_2013 = Not ClGlobal.prog.SoloBonusFiscali
            pImpianto = New clImpianto2

            ClGlobal.edificio = pEdificio
            ClGlobal.impi = pImpianto

            btnInvolucro_3D_Checked = False


            ' Hiding the 3D viewport returns the control to the 2D view.
            If Not Viewport1 Is Nothing Then Viewport1.Visible = False
            pProgettoAperto = True
            Modificato = False

            ' Removes the DXF background of the new building's current level, if it has one.
            If Not pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.EliminaSfondo(True, True)

            D2DImpianto.ListaLinee.Clear()
            D2DImpianto.ListaTesti.Clear()
            D2DImpianto.pNomeFileBMP = ""
            Layers_Mostra()

            ' A trial licence is in demo mode once it has expired. Any other licence is in demo
            ' mode when plants are not enabled.
            If IsProva() Then 'verifico se la prova è scaduta
                versioneDemo = ProvaScaduta()
            Else
                versioneDemo = Not AbilitazioneCache.Cache.AbilitatoImpianti(True)
            End If

            Aggiorna(True)
            Return False
        End Function
        ''' <summary>
        ''' Saves the viewport contents to modelloIG.bin in ClGlobal.folderTemp when no path is
        ''' given. An existing file is deleted first, and any exception yields False instead of
        ''' propagating.
        ''' </summary>
        Public Function IO_SalvaSuDisco(Optional ByVal percorso As String = "") As Boolean
            Try
                If percorso = "" Then percorso = System.IO.Path.Combine(ClGlobal.folderTemp, "modelloIG.bin")
                Viewport1.CreateGraphics().Dispose()
                If System.IO.File.Exists(percorso) Then System.IO.File.Delete(percorso)
                Viewport1.SaveFile(percorso, Nothing, Nothing)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' True as soon as the 3D viewport holds at least one entity.
        ''' </summary>
        Public Function haEntità() As Boolean
            Return Viewport1.Entities.Count > 0
        End Function

#End Region

#Region "Edificio: elementi grafici"

        ''' <summary>
        ''' Reloads the views control only when it exists.
        ''' </summary>
        Private Sub Viste_Mostra()
            If Not ctrViste1 Is Nothing Then ctrViste1.New_Load()
        End Sub


#Region "Edificio: Livelli"
        ''' <summary>
        ''' Rebuilds every tab: one per level, then the "all levels" tab, then the "add level" tab
        ''' unless in viewer mode. Level tabs get Tag "0" and the extra tabs get "1". Tags are kept
        ''' as text, not numbers.
        ''' </summary>
        Private Sub Edificio_MostraLivelli()
            On Error Resume Next
            If pEdificio Is Nothing Then Exit Sub
            Dim iLivelloCorrente As Integer = TabControlAdv1.SelectedIndex

            Dim listaPages As New List(Of TabPageAdv)

            ' The control's Tag stays non-empty while the tabs are cleared and rebuilt, and is
            ' reset only after the new pages are added.
            TabControlAdv1.Tag = "a"
            TabControlAdv1.TabPages.Clear()
            TabControlAdv1.LevelTextAndImage = True
            TabControlAdv1.TabGap = 1
            If pSostenibilita Then
                TabControlAdv1.TabGap = 0
                TabControlAdv1.ShowCloseButtonForActiveTabOnly = True
            End If
            For i As Integer = 0 To pEdificio.Livelli.Count - 1
                Dim nuovaPagina As New TabPageAdv
                nuovaPagina.Text = pEdificio.Livelli(i).Nome
                nuovaPagina.Cursor = Cursors.Hand
                nuovaPagina.Tag = "0"
                nuovaPagina.AutoSize = True
                nuovaPagina.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                If pSostenibilita Then
                    nuovaPagina.Font = fontNuovo
                    ' The close mark is added only when the building has more than one level, so a
                    ' single level cannot be closed from its tab.
                    If i >= 0 And pEdificio.Livelli.Count > 1 Then nuovaPagina.Text += "  ×"
                Else
                    nuovaPagina.Font = fontNuovoPiccolo
                    If Not pViewer Then nuovaPagina.Image = My.Resources.Resources.chiudi_ricerca_trasp
                End If
                ' A level tab gets the double-click tooltip only when its net height is positive.
                If pEdificio.Livelli(i).hNetta > 0 Then
                    nuovaPagina.ToolTipText = nuovaPagina.Text & " - " & My.Resources.DOPPIO_CLIC_per_modificare
                Else
                    nuovaPagina.ToolTipText = ""
                End If
                listaPages.Add(nuovaPagina)
            Next
            Dim nuovaPagina2 As New TabPageAdv
            If pSostenibilita Then
                nuovaPagina2.Text = "∴"
                ' In sustainability mode, the "all levels" tab exists but is hidden.
                nuovaPagina2.TabVisible = False
            Else
                nuovaPagina2.Image = My.Resources.Resources.esempi_16
                nuovaPagina2.Text = "Tutti i livelli"
            End If
            nuovaPagina2.Padding = New Padding(10, 0, 0, 0)
            nuovaPagina2.Tag = "1"
            nuovaPagina2.ToolTipText = My.Resources.Clicca_per_visualizzare_i_live
            nuovaPagina2.Cursor = Cursors.Hand
            nuovaPagina2.AutoSize = True
            nuovaPagina2.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            If pSostenibilita Then
                nuovaPagina2.Font = fontNuovo
            Else
                nuovaPagina2.Font = fontNuovoPiccolo
            End If
            listaPages.Add(nuovaPagina2)

            If Not pViewer Then
                Dim nuovaPagina3 As New TabPageAdv
                nuovaPagina3.Tag = "1"
                If pSostenibilita Then
                    nuovaPagina3.Image = My.Resources.Resources.aggiungi_livello
                Else
                    nuovaPagina3.Image = My.Resources.Resources.aggiungi_16
                    nuovaPagina3.Text = "Aggiungi livello"
                    nuovaPagina3.Font = fontNuovoPiccolo
                End If
                nuovaPagina3.ToolTipText = My.Resources.Clicca_per_aggiungere_un_livel
                nuovaPagina3.Cursor = Cursors.Hand
                nuovaPagina3.AutoSize = True
                nuovaPagina3.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                listaPages.Add(nuovaPagina3)
            End If

            ' With more than 10 levels, tabs switch to a fixed 100×21 size, so the strip stops
            ' growing with each name.
            If pEdificio.Livelli.Count > 10 Then
                TabControlAdv1.SizeMode = Syncfusion.Windows.Forms.Tools.TabSizeMode.Fixed
                TabControlAdv1.ItemSize = New Size(100, 21)
            Else
                TabControlAdv1.SizeMode = Syncfusion.Windows.Forms.Tools.TabSizeMode.Normal
            End If

            TabControlAdv1.TabPages.AddRange(listaPages.ToArray)
            If Not pSostenibilita Then TabControlAdv1.Font = fontNuovoPiccolo
            TabControlAdv1.Tag = ""
            ' The previous selection is restored unless it pointed at one of the last two tabs.
            ' For example, with 3 levels and no viewer mode there are 5 tabs, and index 3 or 4
            ' becomes 0. In viewer mode there is no add tab, so the last level's index also resets
            ' to 0.
            If iLivelloCorrente = TabControlAdv1.TabPages.Count - 1 Or iLivelloCorrente = TabControlAdv1.TabPages.Count - 2 Then iLivelloCorrente = 0
            TabControlAdv1.SelectedIndex = iLivelloCorrente
        End Sub

#End Region

#End Region


#Region "Controlli"
        ''' <summary>
        ''' Thicknesses and transmittances are recomputed before structures are linked to rooms, and
        ''' the tree is refreshed last so it shows the updated values.
        ''' </summary>
        Private Sub Edificio_Mostra()
            Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()
            Dispersioni_AssociaStruttureLocale()
            Edificio_AggiornaAlbero()
        End Sub
        ''' <summary>
        ''' Refreshes the building data and then rebuilds the level tabs from it.
        ''' </summary>
        Public Sub Edificio_AggiornaControlli()
            Edificio_Mostra()
            Edificio_MostraLivelli()
        End Sub
        ''' <summary>
        ''' Builds the level label from the current level's net height and ceiling height, formatted
        ''' to two decimals in metres. Plant-optimised mode stops there. Otherwise the label adds
        ''' the ceiling and floor directions, the floor height, the elevation and, when a project is
        ''' open, the fixed line.
        ''' </summary>
        Public Sub Edificio_AggiornaFilo()
            On Error Resume Next
            lblLivello.Text = "  " & My.Resources.String9 & "=" & pEdificio.Livelli(Livelli_LivelloCorrente).hNetta.ToString("0.00") & " m"
            lblLivello.Text += " · " & My.Resources.String10 & "=" & pEdificio.Livelli(Livelli_LivelloCorrente).hSof.ToString("0.00") & " m"
            If OttimizzaPerImpianti Then Exit Sub
            Dim SofDove As String = ""
            ' A direction that matches no case leaves the text empty.
            Select Case pEdificio.Livelli(Livelli_LivelloCorrente).SofDove
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_NORD : SofDove = My.Resources.String3
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_EST : SofDove = My.Resources.String4
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_SUD : SofDove = My.Resources.String5
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_OVEST : SofDove = My.Resources.String6
                Case Edificio.Livello.E_DOVE_DISPERDO.VERSO_FRONTE_PRINCIPALE : SofDove = My.Resources.String7
                Case Edificio.Livello.E_DOVE_DISPERDO.VERSO_RETRO : SofDove = My.Resources.String8
            End Select

            lblLivello.Text += " (verso " & SofDove & ")"
            lblLivello.Text += " · " & "Hpavimento=" & pEdificio.Livelli(Livelli_LivelloCorrente).hPav.ToString("0.00") & " m"

            ' The same variable is reused for the floor direction.
            Select Case pEdificio.Livelli(Livelli_LivelloCorrente).PavDove
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_NORD : SofDove = My.Resources.String3
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_EST : SofDove = My.Resources.String4
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_SUD : SofDove = My.Resources.String5
                Case Edificio.Livello.E_DOVE_DISPERDO.LATO_OVEST : SofDove = My.Resources.String6
                Case Edificio.Livello.E_DOVE_DISPERDO.VERSO_FRONTE_PRINCIPALE : SofDove = My.Resources.String7
                Case Edificio.Livello.E_DOVE_DISPERDO.VERSO_RETRO : SofDove = My.Resources.String8
            End Select
            lblLivello.Text += " " & My.Resources.String11 & " " & SofDove & ")"

            lblLivello.Text += " · " & My.Resources.String12 & "=" & pEdificio.Livelli(Livelli_LivelloCorrente).Quota.ToString("0.00") & " m"

            If progettoCorrente IsNot Nothing Then
                Dim altroNome = My.Resources.String15
                ' Choose is 1-based, so FiloFisso 0, 1 and 2 select the three texts in order. Any
                ' other value gives Nothing.
                lblLivello.Text &= " · " & My.Resources.String13 & ": " & Choose(ClGlobal.prog.FiloFisso + 1, My.Resources.String3.ToLower, My.Resources.String16, altroNome)
            End If

        End Sub
#End Region

#Region "Proprie variabili"
#End Region
    End Class


End Namespace
