' Builds and drives the panel of check results for the tax bonus checks. InitForm starts a
' background task that creates one tile per check type and prepares one hidden, Fill-docked result
' panel per check, each with its grid wrapped in clGriglia_Verifiche. Verifica takes the tiles
' from that task the first time it is called, stores them in ListaVerifiche and writes each tile's
' outcome and note. MostraPiastrelle then lays out only the enabled tiles under group headings,
' and MostraRisultati shows the panel of one check. ListaVerifiche must be filled before
' MostraPiastrelle runs. Esporta writes the selected check's grid to an .xls file.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar

Namespace BonusFiscali

    Partial Public Class ctrRisultatiDetrazioni
        Inherits UserControl

#Region "Dichiarazioni Metodi Privati"

        ''' <summary>
        ''' Prepares the control once. It starts building the tiles off the UI thread, styles the
        ''' tile panel and toolbar, and hides every result panel so only PanelNoRisultati shows
        ''' until a check is selected. Every statement runs under On Error Resume Next, so a failing
        ''' property set or grid wrap is skipped and setup continues.
        ''' </summary>
        Private Sub InitForm()

            On Error Resume Next

            ' The task only fills the dictionary. ListaVerifiche stays Nothing until Verifica
            ' reads TaskVerifiche.Result, which blocks until the tiles exist.
            TaskVerifiche = New Task(Of Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione))(Function() InitPiastrelle())
            TaskVerifiche.Start()

            PanelVerifiche.BackColor = CostantiColori.GRIGIO_230
            PanelVerifiche.Style = CType(9, eDotNetBarStyle)
            PanelVerifiche.LayoutOrientation = eOrientation.Vertical
            PanelVerifiche.ItemSpacing = 2
            PanelVerifiche.Margin = New Padding(0)
            PanelVerifiche.BackgroundStyle.Border = eStyleBorderType.None
            PanelVerifiche.BackgroundStyle.Class = String.Empty
            PanelVerifiche.AutoScroll = True

            ' The toolbar starts hidden, and MostraRisultati hides it again each time a check is
            ' shown.
            ToolStripVerifiche.Renderer = New MyRendererToolbarPiatta()
            ToolStripVerifiche.Visible = False
            ToolStripVerifiche.Padding = New Padding(8, 0, 0, 3)

            butDettagli.Image = My.Resources.Resources.Document_16
            butEsporta.Image = My.Resources.Resources.salva_16
            butStampa.Image = My.Resources.Resources.stampa_

            ' (Setting proprietà controlli)

            PanelCalcola.Dock = DockStyle.Fill
            ' All result panels and PanelCalcola are docked to Fill in the same area, so they
            ' overlap. Which one is seen depends on Visible and BringToFront in MostraRisultati.
            PanelCalcola.Visible = False

            SplitContainerRisultati.SplitterDistance = 420
            SplitContainerRisultati.Panel2.Padding = New Padding(10, 15, 0, 0)

            Panel_Congruità.Dock = DockStyle.Fill
            Panel_Congruità.Visible = False
            ' Each grid gets its own clGriglia_Verifiche wrapper. MostraRisultati later calls
            ' AutoSizeHeight on the wrapper of the check it shows.
            Grid_Verifica_Congruità = New clGriglia_Verifiche(Grid_Congruità)

            Panel_strutture.Dock = DockStyle.Fill
            Panel_strutture.Visible = False
            Grid_Verifica_strutture = New clGriglia_Verifiche(Grid_strutture)

            Panel_Condensa_Sup.Dock = DockStyle.Fill
            Panel_Condensa_Sup.Visible = False
            Grid_Verifica_Condensa_Sup = New clGriglia_Verifiche(Grid_Condensa_Sup)

            Panel_Condensa_Int.Dock = DockStyle.Fill
            Panel_Condensa_Int.Visible = False
            Grid_Verifica_Condensa_Int = New clGriglia_Verifiche(Grid_Condensa_Int)

            Panel_Muffa.Dock = DockStyle.Fill
            Panel_Muffa.Visible = False
            Grid_Verifica_Muffa = New clGriglia_Verifiche(Grid_Muffa)

            Panel_HprimoT.Dock = DockStyle.Fill
            Panel_HprimoT.Visible = False
            Grid_Verifica_HprimoT = New clGriglia_Verifiche(Grid_HprimoT)

            Panel_ggl_sh.Dock = DockStyle.Fill
            Panel_ggl_sh.Visible = False
            Grid_Verifica_ggl_sh = New clGriglia_Verifiche(Grid_ggl_sh)

            Panel_Detrazioni.Dock = DockStyle.Fill
            Panel_Detrazioni.Visible = False
            Grid_Verifica_Detrazioni = New clGriglia_Verifiche(Grid_Detrazioni)

            Panel_Ucredil.Dock = DockStyle.Fill
            Panel_Ucredil.Visible = False
            Grid_Verifica_Ucredil = New clGriglia_Verifiche(Grid_Ucredil)

            Panel_Generatore.Dock = DockStyle.Fill
            Panel_Generatore.Visible = False
            Grid_Verifica_Generatore = New clGriglia_Verifiche(Grid_Generatore)

            Panel_Progetto.Dock = DockStyle.Fill
            Panel_Progetto.Visible = False
            Grid_Verifica_Progetto = New clGriglia_Verifiche(Grid_Progetto)

            Panel_AreaSerramenti.Dock = DockStyle.Fill
            Panel_AreaSerramenti.Visible = False
            Grid_Verifica_AreaSerramenti = New clGriglia_Verifiche(Grid_AreaSerramenti)

            Panel_Comma1a.Dock = DockStyle.Fill
            Panel_Comma1a.Visible = False
            Grid_Verifica_Comma1a = New clGriglia_Verifiche(Grid_Comma1a)

            Panel_GenCalore.Dock = DockStyle.Fill
            Panel_GenCalore.Visible = False
            Grid_Verifica_GenCalore = New clGriglia_Verifiche(Grid_GenCalore)

            Panel_SI.Dock = DockStyle.Fill
            Panel_SI.Visible = False
            Grid_Verifica_SI = New clGriglia_Verifiche(Grid_SI)

            Panel_Emilia.Dock = DockStyle.Fill
            Panel_Emilia.Visible = False
            Grid_Verifica_Emilia = New clGriglia_Verifiche(Grid_Emilia)

            Panel_Piemonte.Dock = DockStyle.Fill
            Panel_Piemonte.Visible = False
            Grid_Verifica_Piemonte = New clGriglia_Verifiche(Grid_Piemonte)

            ' Until a check is chosen, this placeholder sits on top of the overlapping panels.
            PanelNoRisultati.Visible = True
            PanelNoRisultati.BringToFront()

        End Sub

        ''' <summary>
        ''' Makes one tile for each value of VERIFICHE_DETRAZIONE, keyed by that value, so a later
        ''' lookup by check type finds its tile. Unlike its callers, this function has no On Error
        ''' Resume Next. An exception here faults the task, and it surfaces when Result is read in
        ''' Verifica, where it is swallowed.
        ''' </summary>
        Private Function InitPiastrelle() As Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione)

            Dim vPiastrella As ctrVerificaDetrazione
            Dim out As New Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione)

            ' (Aggiunta delle piastrelle di input - verifica)

            For Each i As clBonusFiscali.VERIFICHE_DETRAZIONE In [Enum].GetValues(GetType(clBonusFiscali.VERIFICHE_DETRAZIONE))
                ' The tile is created but not yet placed. MostraPiastrelle adds it to
                ' PanelVerifiche later, inside a container item.
                vPiastrella = InitPiastrella(i)
                out.Add(i, vPiastrella)
            Next

            Return out

        End Function

        ''' <summary>
        ''' Builds one tile and wires its events. For an enum value of 3 the tile is named
        ''' "piastrella_3". The tile stays Top-docked and auto-sized so it stacks inside the
        ''' vertical panel.
        ''' </summary>
        Private Function InitPiastrella(ByVal i As clBonusFiscali.VERIFICHE_DETRAZIONE) As ctrVerificaDetrazione

            On Error Resume Next

            Dim out As New ctrVerificaDetrazione

            out.Name = "piastrella_" & CInt(i)
            out.VerificaDetrazione = i
            out.Dock = DockStyle.Top
            out.AutoSize = True

            ' The handlers are attached once when the tile is made. MostraPiastrelle reuses the
            ' same tile objects on every call, so it never adds handlers twice.
            AddHandler out.SelectedChanged, AddressOf Verifica_SelectedChanged
            AddHandler out.Analisi, AddressOf Verifica_Analisi

            Return out

        End Function

        ''' <summary>
        ''' Wraps an existing tile in a DotNetBar ControlContainerItem so it can go into
        ''' PanelVerifiche.Items. A new wrapper is made on each call, but the tile inside it is the
        ''' same instance. If the key lookup fails, the error is skipped and the container comes
        ''' back with no control.
        ''' </summary>
        Private Function InitContainerPiastrella(ByVal i As clBonusFiscali.VERIFICHE_DETRAZIONE) As ControlContainerItem

            On Error Resume Next

            Dim out As New ControlContainerItem

            out.Control = ListaVerifiche.Item(i)

            Return out

        End Function

        ''' <summary>
        ''' Makes the heading label that starts each group of tiles, using the standard 10 pt font
        ''' with left and top padding.
        ''' </summary>
        Private Function InitGruppo(ByVal titolo As String) As LabelItem

            On Error Resume Next

            Dim out As New LabelItem

            out.Text = titolo
            out.Font = clFont.FontStandard(10.0F, False)
            out.PaddingLeft = 15
            out.PaddingTop = 10

            Return out

        End Function


        ''' <summary>
        ''' Rebuilds the tile list from scratch. It adds four groups in a fixed order (preliminary
        ''' analyses, decree checks, technical requirement checks, other checks) and includes only
        ''' tiles whose Enabled is True. This method has no On Error Resume Next, so ListaVerifiche
        ''' must already be filled, normally by a prior call to Verifica.
        ''' </summary>
        Private Sub MostraPiastrelle()

            ' BeginUpdate and EndUpdate bracket the rebuild, so the panel lays itself out once at
            ' the end rather than after every added item.
            PanelVerifiche.BeginUpdate()

            ' Clearing removes the earlier containers. Tiles that are now disabled therefore
            ' disappear, and enabled ones are added again in group order.
            PanelVerifiche.Items.Clear()

            Dim cc As ControlContainerItem

            Dim li As LabelItem

            ' (Paragrafo congruità e comma 1a)

            If (ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Enabled OrElse ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Enabled) Then

                ' Each heading is added only when at least one tile in its group is enabled, so an
                ' empty heading never appears. For example, with Congruità disabled and Comma1a
                ' enabled, the heading is followed by the Comma1a tile alone.
                li = InitGruppo("Analisi preliminari")
                PanelVerifiche.Items.Add(li)

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a)
                    PanelVerifiche.Items.Add(cc)
                End If

            End If


            ' Every operator here is OrElse, so the inner parentheses do not change the result.
            ' The group shows if any of these seven checks is enabled.
            If (ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Enabled) OrElse
                 ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Enabled Then

                Dim DecretoAnalisi As String = String.Empty
                ' Two decrees get a fixed heading text. Every other case takes its name from the
                ' decree of the last calculation, ClGlobal.prog.DecretoUltimoCalcolo, not from
                ' DecretoCorrente.
                If DecretoCorrente = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX Then
                    DecretoAnalisi = "Decreto Requisiti Minimi"
                ElseIf DecretoCorrente = clProgetto.eDECRETO.Legge90_LOMBARDIA Then
                    DecretoAnalisi = "Regione Lombardia D.G.R. 3868"
                Else
                    DecretoAnalisi = clDati.DECRETO_Da_Enum_a_String(ClGlobal.prog.DecretoUltimoCalcolo, True)
                    ' Keeps only the text before the first colon. For example, "Nome: descrizione"
                    ' becomes "Nome", so the heading reads "Verifiche Nome".
                    If DecretoAnalisi.Contains(":") Then
                        DecretoAnalisi = DecretoAnalisi.Remove(DecretoAnalisi.IndexOf(":"))
                    End If
                End If

                li = InitGruppo("Verifiche " & DecretoAnalisi)
                PanelVerifiche.Items.Add(li)

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp)
                    PanelVerifiche.Items.Add(cc)
                End If

            End If

            ' (Paragrafo verifiche decreto requisiti tecnici)

            If (ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Enabled) OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Enabled Then

                li = InitGruppo("Verifiche Decreto Requisiti Tecnici")
                PanelVerifiche.Items.Add(li)

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore)
                    PanelVerifiche.Items.Add(cc)
                End If

            End If

            ' (Paragrafo altre verifiche)

            If (ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Enabled OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).Enabled) OrElse
                ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).Enabled Then

                li = InitGruppo("Altre verifiche")
                PanelVerifiche.Items.Add(li)

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna)
                    PanelVerifiche.Items.Add(cc)
                End If

                If ListaVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).Enabled Then
                    cc = InitContainerPiastrella(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte)
                    PanelVerifiche.Items.Add(cc)
                End If
            End If

            cc = Nothing
            li = Nothing

            PanelVerifiche.EndUpdate()

        End Sub

        ''' <summary>
        ''' Shows the result area for one check. First it hides the toolbar, the prompt panel and
        ''' every result panel. Then it either shows PanelCalcola, when the check is not yet
        ''' calculated, or shows the matching panel and sizes its grid. Because everything is hidden
        ''' first, at most one of the panels named in the Select is visible afterwards.
        ''' </summary>
        Private Sub MostraRisultati(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)

            On Error Resume Next

            ToolStripVerifiche.Visible = False

            PanelCalcola.Visible = False

            Panel_Congruità.Visible = False
            Panel_strutture.Visible = False
            Panel_Condensa_Sup.Visible = False
            Panel_Condensa_Int.Visible = False
            Panel_Muffa.Visible = False
            Panel_HprimoT.Visible = False
            Panel_ggl_sh.Visible = False
            Panel_Detrazioni.Visible = False
            Panel_Ucredil.Visible = False
            Panel_Generatore.Visible = False
            Panel_Progetto.Visible = False
            Panel_AreaSerramenti.Visible = False
            Panel_Comma1a.Visible = False
            Panel_GenCalore.Visible = False
            Panel_SI.Visible = False
            Panel_Emilia.Visible = False
            Panel_Piemonte.Visible = False

            ' A check that is not yet calculated always gets the prompt panel, whichever check it
            ' is.
            If Not Me.VerificaCalcolata(verifica) Then

                PanelCalcola.Visible = True

            Else

                ' Each branch makes its panel visible and brings it in front of the other
                ' Fill-docked panels. It then calls AutoSizeHeight so the grid's height fits its
                ' rows. A value with no matching Case leaves every result panel hidden.
                Select Case verifica

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità

                        Panel_Congruità.Visible = True
                        Panel_Congruità.BringToFront()

                        Grid_Verifica_Congruità.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture

                        Panel_strutture.Visible = True
                        Panel_strutture.BringToFront()

                        Grid_Verifica_strutture.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup

                        Panel_Condensa_Sup.Visible = True
                        Panel_Condensa_Sup.BringToFront()

                        Grid_Verifica_Condensa_Sup.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int

                        Panel_Condensa_Int.Visible = True
                        Panel_Condensa_Int.BringToFront()

                        Grid_Verifica_Condensa_Int.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa

                        Panel_Muffa.Visible = True
                        Panel_Muffa.BringToFront()

                        Grid_Verifica_Muffa.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT

                        Panel_HprimoT.Visible = True
                        Panel_HprimoT.BringToFront()

                        Grid_Verifica_HprimoT.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh

                        Panel_ggl_sh.Visible = True
                        Panel_ggl_sh.BringToFront()

                        Grid_Verifica_ggl_sh.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni

                        Panel_Detrazioni.Visible = True
                        Panel_Detrazioni.BringToFront()

                        Grid_Verifica_Detrazioni.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil

                        Panel_Ucredil.Visible = True
                        Panel_Ucredil.BringToFront()

                        Grid_Verifica_Ucredil.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore

                        Panel_Generatore.Visible = True
                        Panel_Generatore.BringToFront()

                        Grid_Verifica_Generatore.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto

                        Panel_Progetto.Visible = True
                        Panel_Progetto.BringToFront()

                        Grid_Verifica_Progetto.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti

                        Panel_AreaSerramenti.Visible = True
                        Panel_AreaSerramenti.BringToFront()

                        Grid_Verifica_AreaSerramenti.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a

                        Panel_Comma1a.Visible = True
                        Panel_Comma1a.BringToFront()

                        Grid_Verifica_Comma1a.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp

                        Panel_SI.Visible = True
                        Panel_SI.BringToFront()

                        Grid_Verifica_SI.AutoSizeHeight()


                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna

                        Panel_Emilia.Visible = True
                        Panel_Emilia.BringToFront()

                        Grid_Verifica_Emilia.AutoSizeHeight()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte

                        Panel_Piemonte.Visible = True
                        Panel_Piemonte.BringToFront()

                        Grid_Verifica_Piemonte.AutoSizeHeight()

                End Select

            End If

        End Sub


#End Region

#Region "Dichiarazioni Metodi Public"

        ''' <summary>
        ''' Records the outcome of one check on its tile. On the first call it takes the tile
        ''' dictionary from TaskVerifiche, waiting for the background build if it is still running.
        ''' If the task failed or was never started, the error is skipped and the method returns
        ''' without changing anything.
        ''' </summary>
        Public Sub Verifica(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE,
                            ByVal stato As clBonusFiscali.STATO_VERIFICA,
                            Optional ByVal note As String = "")

            On Error Resume Next

            If ListaVerifiche Is Nothing Then ListaVerifiche = TaskVerifiche.Result
            ' This line is reached with ListaVerifiche still Nothing when reading Result raised an
            ' error that On Error Resume Next skipped.
            If ListaVerifiche Is Nothing Then Return

            With ListaVerifiche(verifica)
                .Verifica = stato

                ' An empty or Nothing note leaves the tile's current note as it is, so a
                ' status-only update does not erase an earlier note.
                If Not String.IsNullOrEmpty(note) Then
                    .Note = note
                End If
            End With

        End Sub

        ''' <summary>
        ''' Public entry point for exporting. It exports only the check currently held in
        ''' VerificaSelezionata and does nothing when no check is selected.
        ''' </summary>
        Public Sub Esporta()

            On Error Resume Next

            If Not VerificaSelezionata.HasValue Then Return

            EsportaRisultati(VerificaSelezionata.Value)

        End Sub

        ''' <summary>
        ''' Saves the grid of one check to an .xls file in the project folder while showing a wait
        ''' cursor. Any error is deferred by On Error Resume Next, then reported once in a message
        ''' box after the export attempt.
        ''' </summary>
        Private Sub EsportaRisultati(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)

            On Error Resume Next

            Me.Cursor = Cursors.WaitCursor

            ' The file name comes from the check title, with characters not allowed in a file name
            ' replaced by "_". For a title T the file is T.xls inside the project folder, so
            ' exporting the same check twice uses the same path.
            Dim filename As String = IO.Path.Combine(Programma.Folder_Progetti(), ControlliStringhe.ControlloNomeFile(clBonusFiscali.Verifica_Titolo(verifica)) & ".xls")
            ' GridControl_Verifica(verifica) picks the grid that belongs to this check, so the
            ' export contains that check's results only.
            Griglia.EsportaXLS(GridControl_Verifica(verifica),
                               filename,
                               Programma.Folder_Progetti(),
                               False,
                               True)

            ' Errors are resumed rather than thrown, so Err still holds the most recent failure
            ' from this method, whether it came from building the path or from the export. It is
            ' shown here, and the cursor is reset afterwards in either case.
            If Err.Number <> 0 Then
                MessageBox.Show("Esportazione non riuscita: " & Err.Description, "Esporta", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Me.Cursor = Cursors.Default

        End Sub

#End Region

    End Class

End Namespace
