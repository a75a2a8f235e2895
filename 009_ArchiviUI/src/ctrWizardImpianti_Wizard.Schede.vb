' Runs the wizard's tab strip and start-up. New_Load decides whether the first step is shown or
' skipped. It is skipped when perAPESmart is set or the database holds no generators for
' ClGlobal.prog. New_Load then seeds pStep, the Add/Delete mode and the tooltips. Each page change
' goes through TabControl1_SelectedIndexChanged, which refreshes the page icons, recomputes pStep
' from the visible pages and rebuilds the Next/Back tooltips through getNextAvailable and
' getPrevAvailable. pStep is the state these methods share, and a TabControl1.Tag of "A" stops its
' recomputation. controllo validates only the selected page, and the two owner-drawn surfaces
' paint their marks with the same brush colour.
Imports DevComponents.DotNetBar

Partial Public Class ctrWizardImpianti_Wizard
    Inherits System.Windows.Forms.UserControl

#Region "User Controls"
#End Region

#Region "Proprietà"
    ''' <summary>
    ''' Must be set before New_Load. It decides PanelgAIa's visibility, and when True it always
    ''' skips step 1.
    ''' </summary>
    ' perAPESmart: the property is written in full in ctrWizardImpianti_Wizard.AvantiIndietro.vb

#End Region
#Region "Eventi TabControll"
    ''' <summary>
    ''' Runs after every page change. Icons are refreshed before the Tag check, so a switch made
    ''' while Tag is "A" still gets correct icons. pStep, the Back button and the tooltips are left
    ''' untouched in that case.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        On Error Resume Next
        aggiornaIconaTab()
        If TabControl1.Tag = "A" Then Exit Sub
        ' conta starts at 1 and gains one for each visible page up to and including the selected
        ' one, and pStep becomes conta + 1. Example: pages 0 and 1 hidden, page 2 visible and
        ' selected gives conta 2 and pStep 3. Page 0 visible and selected also gives pStep 3. Page
        ' 1 visible and page 2 selected gives pStep 4.
        Dim conta As Integer = 1
        For k As Integer = 0 To TabControl1.TabPages.Count - 1
            If TabControl1.TabPages(k).TabVisible Then
                conta = conta + 1
            End If
            If TabControl1.SelectedTab Is TabControl1.TabPages(k) Then
                Exit For
            End If
        Next
        pStep = conta + 1

        ' A page reached through the tab strip is past the first step, so Back is shown here;
        ' New_Load is where it starts hidden.
        btnIndietro.Enabled = True
        btnIndietro.Visible = btnIndietro.Enabled

        ' The tooltip indexes are derived from pStep, so they must be rebuilt after pStep has been
        ' updated above.
        AggiornaToolTips()

    End Sub

    ''' <summary>
    ''' While TabVuota is still among the pages, any move to index 0 is cancelled; every other move
    ''' passes.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanging(sender As Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControl1.SelectedIndexChanging
        If Me.TabControl1.TabPages.Contains(Me.TabVuota) Then
            ' verifica che non sia stato fatta una scelta
            If args.NewSelectedIndex = 0 Then args.Cancel = True
        End If

    End Sub

    Private Sub TabControl1_DrawItem(sender As Object, drawItemInfo As Syncfusion.Windows.Forms.Tools.DrawTabEventArgs) Handles TabControl1.DrawItem
        On Error Resume Next

        ' The tab size is forced on every draw, so the 55 by 60 size holds even if it is changed
        ' elsewhere.
        TabControl1.ItemSize = New Size(55, 60)

        drawItemInfo.DrawBorders()
        drawItemInfo.DrawBackground()
        drawItemInfo.DrawInterior()

        ' origY stays 0 unless the selected tab is at index 0, where the top corner mark is drawn
        ' 3 pixels lower.
        Dim origY As Integer
        If (drawItemInfo.State And DrawItemState.Selected) > 0 Then

            If TabControl1.SelectedIndex = 0 Then
                origY = 3
            End If
            Dim selectedPageBrush As SolidBrush = New SolidBrush(Color.FromArgb(113, 202, 117))
            Dim tabTopCorners() As PointF = New PointF(2) {}


            Dim x As Single = drawItemInfo.Bounds.Left
            Dim y As Single = drawItemInfo.Bounds.Top + origY

            ' A small right triangle with 2-pixel legs fills the top-left corner of the selected
            ' tab. The second triangle, with 3-pixel legs, fills the bottom-left corner pointing
            ' upward.
            tabTopCorners(0) = New PointF(x, y)
            tabTopCorners(1) = New PointF(x + 2, y)
            tabTopCorners(2) = New PointF(x, y + 2)

            drawItemInfo.Graphics.FillPolygon(selectedPageBrush, tabTopCorners)

            y = drawItemInfo.Bounds.Bottom

            tabTopCorners(0) = New PointF(x, y)

            tabTopCorners(1) = New PointF(x + 3, y)
            tabTopCorners(2) = New PointF(x, y - 3)

            drawItemInfo.Graphics.FillPolygon(selectedPageBrush, tabTopCorners)
            ' This 4-pixel-high bar is placed at the control's origin, not at the tab bounds. Its
            ' width is the tab width plus 30.
            drawItemInfo.Graphics.FillRectangle(selectedPageBrush, New Rectangle(0, 0, drawItemInfo.Bounds.Width + 30, 4))
            ' The brush is created on each draw, so it is released on each draw.
            selectedPageBrush.Dispose()


        End If
    End Sub

#End Region

#Region "Aggiungi Elimina"
    ''' <summary>
    ''' Add and Delete are mutually exclusive modes kept as Booleans in Tag. Clicking the mode that
    ''' is already active acts as Next through btnAvanti. Clicking the other mode only switches, and
    ''' the images then follow the new tags.
    ''' </summary>
    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        On Error Resume Next
        If btnAggiungi.Tag Then
            btnAvanti.PerformClick()
        End If
        btnAggiungi.Tag = True
        btnElimina.Tag = False
        sistemaImmaginiPulsanti()
    End Sub

    ''' <summary>
    ''' Mirror of btnAggiungi_Click: a second click on an active Delete advances the wizard.
    ''' </summary>
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next
        If btnElimina.Tag Then
            btnAvanti.PerformClick()
        End If
        btnAggiungi.Tag = False
        btnElimina.Tag = True
        sistemaImmaginiPulsanti()
    End Sub
#End Region

    ''' <summary>
    ''' Fills a 69-pixel strip along the left of the panel over its full height, with the colour of
    ''' the selection marks in TabControl1_DrawItem.
    ''' </summary>
    Private Sub PanelTabSopra_Paint(sender As Object, e As PaintEventArgs) Handles PanelTabSopra.Paint
        On Error Resume Next

        Dim selectedPageBrush As SolidBrush = New SolidBrush(Color.FromArgb(113, 202, 117))
        e.Graphics.FillRectangle(selectedPageBrush, New Rectangle(0, 0, 69, PanelTabSopra.Height))
        selectedPageBrush.Dispose()

    End Sub
    ''' <summary>
    ''' Sets pSoloPDC and passes the same restriction on to CtrWizardImpianti_TipoCircuito1 through
    ''' its own SoloPDC.
    ''' </summary>
    Sub SoloPDC()
        pSoloPDC = True
        CtrWizardImpianti_TipoCircuito1.SoloPDC()

    End Sub

    ''' <summary>
    ''' When a button's Tag is True it gets its "on" image for both normal and hover, so the active
    ''' mode does not change under the mouse. The inactive one gets the off/over pair. No value is
    ''' returned.
    ''' </summary>
    Function sistemaImmaginiPulsanti()
        If btnAggiungi.Tag Then
            btnAggiungi.Image = My.Resources.aggiungi_on
            btnAggiungi.HoverImage = My.Resources.aggiungi_on
        Else
            btnAggiungi.Image = My.Resources.aggiungi_off
            btnAggiungi.HoverImage = My.Resources.aggiungi_over
        End If
        If btnElimina.Tag Then
            btnElimina.Image = My.Resources.cancella_on
            btnElimina.HoverImage = My.Resources.cancella_on
        Else
            btnElimina.Image = My.Resources.cancella_off
            btnElimina.HoverImage = My.Resources.cancella_over
        End If

    End Function

    ''' <summary>
    ''' True whenever perAPESmart is set; otherwise true only when haGeneratori finds no generators.
    ''' OrElse stops at the first True, so the database is queried only when perAPESmart is False.
    ''' </summary>
    Private Function saltaPassaggio() As Boolean
        Return perAPESmart OrElse (Not perAPESmart AndAlso Not haGeneratori())
    End Function

    ''' <summary>
    ''' Loads the generator collection for ClGlobal.prog, using ClGlobal.folderTemp, and reports
    ''' whether it holds any item. If the collection cannot be created, the Count call fails under
    ''' On Error Resume Next. The function then ends with its default False, which makes
    ''' saltaPassaggio skip step 1.
    ''' </summary>
    Private Function haGeneratori() As Boolean
        On Error Resume Next
        Dim collezioneGeneratore As New TERMOLOG.Archivi.clCollezioneGeneratore_DB(TERMOLOG.Archivi.ClGlobal.folderTemp, "")
        collezioneGeneratore.RetrieveFromDB_2013(TERMOLOG.Archivi.ClGlobal.prog, Nothing)
        Return collezioneGeneratore.Count > 0

    End Function

    ''' <summary>
    ''' Checks only the selected page, calling the Controllo of the sub-control on it when that page
    ''' is visible. One page is selected at a time, so at most one check runs and the And chain just
    ''' carries its result. A hidden page, TabVuota or any unlisted page returns True.
    ''' </summary>
    Private Function controllo() As Boolean
        On Error Resume Next
        Dim misrExit As Boolean = True
        Dim tabSelezionato As Syncfusion.Windows.Forms.Tools.TabPageAdv = TabControl1.SelectedTab

        If tabSelezionato Is TabCaldaie AndAlso TabCaldaie.TabVisible Then misrExit = ctrWizCaldaie.Controllo()
        If tabSelezionato Is TabTutaria AndAlso TabTutaria.TabVisible Then misrExit = misrExit And ctrWizTuttAria.Controllo()
        If tabSelezionato Is TabCamino AndAlso TabCamino.TabVisible Then misrExit = misrExit And ctrWizCamStuf.Controllo()
        If tabSelezionato Is TabPDC AndAlso TabPDC.TabVisible Then misrExit = misrExit And ctrWizPDC.Controllo()
        If tabSelezionato Is TabPDCGeo AndAlso TabPDCGeo.TabVisible Then misrExit = misrExit And ctrWizPDCgeo.Controllo()
        If tabSelezionato Is TabRadEl AndAlso TabRadEl.TabVisible Then misrExit = misrExit And ctrWizRadEl.Controllo()
        If tabSelezionato Is TabTermoConv AndAlso TabTermoConv.TabVisible Then misrExit = misrExit And ctrWizTermoConv.Controllo()
        If tabSelezionato Is TabAriaCalda AndAlso TabAriaCalda.TabVisible Then misrExit = misrExit And ctrWizArieCalde.Controllo()
        If tabSelezionato Is TabBiomassa AndAlso TabBiomassa.TabVisible Then misrExit = misrExit And ctrWizBiomasse.Controllo()
        If tabSelezionato Is TabTelerisc AndAlso TabTelerisc.TabVisible Then misrExit = misrExit And ctrWizTelerisc.Controllo()
        If tabSelezionato Is TabBoiler AndAlso TabBoiler.TabVisible Then misrExit = misrExit And ctrWizBoilers.Controllo()
        If tabSelezionato Is TabAcquaGas AndAlso TabAcquaGas.TabVisible Then misrExit = misrExit And ctrWizScaldaGas.Controllo()
        If tabSelezionato Is TabAcquaPDC AndAlso TabAcquaPDC.TabVisible Then misrExit = misrExit And ctrWizScaldaPDC.Controllo()
        If tabSelezionato Is TabFrigo AndAlso TabFrigo.TabVisible Then misrExit = misrExit And ctrWizFrigo.Controllo()
        If tabSelezionato Is TabVRFVRV AndAlso TabVRFVRV.TabVisible Then misrExit = misrExit And ctrWizVRF.Controllo()
        If tabSelezionato Is TabCogen AndAlso TabCogen.TabVisible Then misrExit = misrExit And ctrWizCoge.Controllo()
        If tabSelezionato Is TabSplit AndAlso TabSplit.TabVisible Then misrExit = misrExit And ctrWizSplit.Controllo()
        If tabSelezionato Is TabAriaP AndAlso TabAriaP.TabVisible Then misrExit = misrExit And ctrWizAriaPrim.Controllo()
        If tabSelezionato Is TabSolT AndAlso TabSolT.TabVisible Then misrExit = misrExit And ctrWizSolT.Controllo()
        If tabSelezionato Is TabSolV AndAlso TabSolV.TabVisible Then misrExit = misrExit And ctrWizSolV.Controllo()
        If tabSelezionato Is TabIbridi AndAlso TabIbridi.TabVisible Then misrExit = misrExit And ctrWizIbrids.Controllo()

        Return misrExit
    End Function

    ''' <summary>
    ''' Each page's icon is set by state: the selected page gets its base image and every other page
    ''' its "_2_hover" variant. Select Case True takes the first identity match, and pages matched
    ''' by no Case, such as TabVuota, keep their current image.
    ''' </summary>
    Private Sub aggiornaIconaTab()
        For i% = 0 To TabControl1.TabPages.Count - 1
            If Not TabControl1.SelectedTab Is TabControl1.TabPages(i%) Then
                Select Case True
                    Case TabControl1.TabPages(i%) Is TabCaldaie
                        TabControl1.TabPages(i%).Image = My.Resources.caldaia_2_hover
                    Case TabControl1.TabPages(i%) Is TabTutaria
                        TabControl1.TabPages(i%).Image = My.Resources.tuttaria_2_hover
                    Case TabControl1.TabPages(i%) Is TabPDC
                        TabControl1.TabPages(i%).Image = My.Resources.pdc_2_hover
                    Case TabControl1.TabPages(i%) Is TabPDCGeo
                        TabControl1.TabPages(i%).Image = My.Resources.geotermico_2_hover
                    Case TabControl1.TabPages(i%) Is TabCamino
                        TabControl1.TabPages(i%).Image = My.Resources.caminostufa_2_hover
                    Case TabControl1.TabPages(i%) Is TabSplit
                        TabControl1.TabPages(i%).Image = My.Resources.split_2_hover
                    Case TabControl1.TabPages(i%) Is TabTermoConv
                        TabControl1.TabPages(i%).Image = My.Resources.termoconvettore_2_hover
                    Case TabControl1.TabPages(i%) Is TabRadEl
                        TabControl1.TabPages(i%).Image = My.Resources.radiatoreelettrico_2_hover
                    Case TabControl1.TabPages(i%) Is TabAriaCalda
                        TabControl1.TabPages(i%).Image = My.Resources.caldaiaariacalda_2_hover
                    Case TabControl1.TabPages(i%) Is TabBiomassa
                        TabControl1.TabPages(i%).Image = My.Resources.biomassa_2_hover
                    Case TabControl1.TabPages(i%) Is TabTelerisc
                        TabControl1.TabPages(i%).Image = My.Resources.teleriscaldamento_2_hover
                    Case TabControl1.TabPages(i%) Is TabBoiler
                        TabControl1.TabPages(i%).Image = My.Resources.boiler_2_hover
                    Case TabControl1.TabPages(i%) Is TabAcquaGas
                        TabControl1.TabPages(i%).Image = My.Resources.scaldaacquagasogasolio_2_hover
                    Case TabControl1.TabPages(i%) Is TabAcquaPDC
                        TabControl1.TabPages(i%).Image = My.Resources.scalda_PDC_2_hover
                    Case TabControl1.TabPages(i%) Is TabVRFVRV
                        TabControl1.TabPages(i%).Image = My.Resources.vrfvrv_2_hover
                    Case TabControl1.TabPages(i%) Is TabCogen
                        TabControl1.TabPages(i%).Image = My.Resources.cogen_2_hover
                    Case TabControl1.TabPages(i%) Is TabAriaP
                        TabControl1.TabPages(i%).Image = My.Resources.ariaprimaria_2_hover
                    Case TabControl1.TabPages(i%) Is TabSolT
                        TabControl1.TabPages(i%).Image = My.Resources.solaretermico_2_hover
                    Case TabControl1.TabPages(i%) Is TabSolV
                        TabControl1.TabPages(i%).Image = My.Resources.fotovoltaico_2_hover
                    Case TabControl1.TabPages(i%) Is TabIbridi
                        TabControl1.TabPages(i%).Image = My.Resources.ibrido_2_hover
                    Case TabControl1.TabPages(i%) Is TabFrigo
                        TabControl1.TabPages(i%).Image = My.Resources.macchinafrigorifera_2_hover
                End Select
            Else
                Select Case True
                    Case TabControl1.TabPages(i%) Is TabCaldaie
                        TabControl1.TabPages(i%).Image = My.Resources.caldaia_2
                    Case TabControl1.TabPages(i%) Is TabTutaria
                        TabControl1.TabPages(i%).Image = My.Resources.tuttaria_2
                    Case TabControl1.TabPages(i%) Is TabPDC
                        TabControl1.TabPages(i%).Image = My.Resources.pdc_2
                    Case TabControl1.TabPages(i%) Is TabPDCGeo
                        TabControl1.TabPages(i%).Image = My.Resources.geotermico_2
                    Case TabControl1.TabPages(i%) Is TabCamino
                        TabControl1.TabPages(i%).Image = My.Resources.caminostufa_2
                    Case TabControl1.TabPages(i%) Is TabSplit
                        TabControl1.TabPages(i%).Image = My.Resources.split_2
                    Case TabControl1.TabPages(i%) Is TabTermoConv
                        TabControl1.TabPages(i%).Image = My.Resources.termoconvettore_2
                    Case TabControl1.TabPages(i%) Is TabRadEl
                        TabControl1.TabPages(i%).Image = My.Resources.radiatoreelettrico_2
                    Case TabControl1.TabPages(i%) Is TabAriaCalda
                        TabControl1.TabPages(i%).Image = My.Resources.caldaiaariacalda_2
                    Case TabControl1.TabPages(i%) Is TabBiomassa
                        TabControl1.TabPages(i%).Image = My.Resources.biomassa_2
                    Case TabControl1.TabPages(i%) Is TabTelerisc
                        TabControl1.TabPages(i%).Image = My.Resources.teleriscaldamento_2
                    Case TabControl1.TabPages(i%) Is TabBoiler
                        TabControl1.TabPages(i%).Image = My.Resources.boiler_2
                    Case TabControl1.TabPages(i%) Is TabAcquaGas
                        TabControl1.TabPages(i%).Image = My.Resources.scaldaacquagasogasolio_2
                    Case TabControl1.TabPages(i%) Is TabAcquaPDC
                        TabControl1.TabPages(i%).Image = My.Resources.scalda_PDC_2
                    Case TabControl1.TabPages(i%) Is TabVRFVRV
                        TabControl1.TabPages(i%).Image = My.Resources.vrfvrv_2
                    Case TabControl1.TabPages(i%) Is TabCogen
                        TabControl1.TabPages(i%).Image = My.Resources.cogen_2
                    Case TabControl1.TabPages(i%) Is TabAriaP
                        TabControl1.TabPages(i%).Image = My.Resources.ariaprimaria_2
                    Case TabControl1.TabPages(i%) Is TabSolT
                        TabControl1.TabPages(i%).Image = My.Resources.solaretermico_2
                    Case TabControl1.TabPages(i%) Is TabSolV
                        TabControl1.TabPages(i%).Image = My.Resources.fotovoltaico_2
                    Case TabControl1.TabPages(i%) Is TabIbridi
                        TabControl1.TabPages(i%).Image = My.Resources.ibrido_2
                    Case TabControl1.TabPages(i%) Is TabFrigo
                        TabControl1.TabPages(i%).Image = My.Resources.macchinafrigorifera_2
                End Select

            End If
        Next
    End Sub

    ''' <summary>
    ''' Step 1 gives -1 and step 2 gives 0. Otherwise the scan starts at the selected index itself,
    ''' so a visible selected page returns its own index. Example: selected 5 hidden and 4 visible
    ''' gives 4. The result is 0 when nothing visible is found.
    ''' </summary>
    Private Function getPrevAvailable() As Integer



        If pStep = 1 Then Return -1
        If pStep = 2 Then Return 0

        Dim tabCorrente As Integer = TabControl1.SelectedIndex
        For i = tabCorrente To 0 Step -1
            If TabControl1.TabPages(i).TabVisible Then
                Return i
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Step 1 gives 1. Otherwise the result is the first visible page after the selected one:
    ''' selected 3, page 4 hidden and page 5 visible gives 5. It is 0 when no visible page follows.
    ''' </summary>
    Private Function getNextAvailable() As Integer



        If pStep = 1 Then Return 1

        For i = TabControl1.SelectedIndex + 1 To TabControl1.TabPages.Count - 1
            If TabControl1.TabPages(i).TabVisible Then
                Return i
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Select Case True takes the first matching Case, so steps 1 and 2 are caught before the
    ''' middle-step rule they also satisfy. Those two steps use getNextAvailable unchanged and leave
    ''' prevTab at 0. Middle steps add 1 to the next index. The second-to-last step points at the
    ''' last listaTooltip entry, and at pStep &gt;= pStepTot both indexes stay 0. Example: pStep 4,
    ''' pStepTot 7, selected page 3 visible, 4 hidden and 5 visible gives next 6 and prev 3.
    ''' </summary>
    Private Sub AggiornaToolTips()
        On Error Resume Next
        Dim nextTab As Integer
        Dim prevTab As Integer

        Select Case True
            Case pStep = 1
                nextTab = getNextAvailable()
            Case pStep = 2
                nextTab = getNextAvailable()
            Case pStep < pStepTot - 1
                nextTab = getNextAvailable() + 1
                prevTab = getPrevAvailable()
            Case pStep = pStepTot - 1
                nextTab = listaTooltip.Count - 1
                prevTab = getPrevAvailable()
        End Select

        ' With empty lists no tooltip is built, and only ShowTooltipImmediately is set.
        If listaTooltip.Count > 0 Then
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnAvanti2, listaTitoliTooltip(nextTab), listaTooltip(nextTab), Nothing)
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnAvanti1, listaTitoliTooltip(nextTab), listaTooltip(nextTab), Nothing)

            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnIndietro1, listaTitoliTooltip(prevTab), listaTooltip(prevTab), Nothing)
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnIndietro2, listaTitoliTooltip(prevTab), listaTooltip(prevTab), Nothing)
        End If
        SuperTooltip1.ShowTooltipImmediately = True

    End Sub
    ''' <summary>
    ''' impianto must be assigned before this runs, because its generator choices are read and it is
    ''' handed to the circuit-type control.
    ''' </summary>
    Public Sub New_Load()
        PanelgAIa.Visible = perAPESmart
        PanelImggAIa.Visible = True
        CtrWizardImpianti_TipoCircuito1.BringToFront()

        ' pPrimoPassaggio is True only when impianto has no generator choices yet.
        pPrimoPassaggio = (impianto.generatori_Scelte.Count = 0)
        ' On the skip path the wizard opens at step 2 with PanelMain on top, and Next is enabled
        ' only if hoSceltoQualcosa reports a choice. Otherwise it opens at step 1 with Next always
        ' enabled.
        If saltaPassaggio() Then
            pStep = 2
            PanelMain.BringToFront()
            btnAvanti.Enabled = hoSceltoQualcosa()
        Else

            pStep = 1
            btnAvanti.Enabled = True
        End If

        ' Back starts disabled and hidden; the first page change through the tab strip shows it.
        btnIndietro.Enabled = False
        btnIndietro.Visible = btnIndietro.Enabled

        ' Tooltips are built here and again at the end, after PreparaTooltips; the final call is
        ' the one made once the tooltip lists have been prepared.
        AggiornaToolTips()

        ' The circuit-type control receives the same impianto before its own new_Load, which
        ' depends on it.
        CtrWizardImpianti_TipoCircuito1.impianto = impianto
        CtrWizardImpianti_TipoCircuito1.new_Load()

        ' EliminaTuttiGliImpianti chooses the starting mode: Delete is active when it is set, Add
        ' otherwise. The button images are then synced to these tags.
        btnAggiungi.Tag = Not impianto.EliminaTuttiGliImpianti
        btnElimina.Tag = impianto.EliminaTuttiGliImpianti

        sistemaImmaginiPulsanti()

        PreparaTooltips()

        hoSceltoQualcosa()

        AggiornaToolTips()

    End Sub

End Class
