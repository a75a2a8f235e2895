' Code for the main plant form: it draws a column chart of the losses or flows of one collector,
' runs the startup key check, switches the visible work panel when a ribbon tab is clicked, opens
' the archive editors and handles the menu, quick-bar and help buttons. The tab handlers follow
' one order: ModificaPendente must agree first, then the other panels are hidden, the help button
' is moved to the tab's ribbon bar, pending messages are processed and TabSelezionata records the
' tab. They share the panel fields ctrArchivi1, ctrToolbar1, ctrRelazione1, ctrRisultatiCalcolo1
' and ctrStampe1, several of which may still be Nothing. VersioneDEMO, set by the startup check,
' also decides whether the chart shows real or demonstration values.
Imports TERMOLOG.Qualsiasi
Imports System.Runtime.InteropServices
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.it.logical.www
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Anagrafiche

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Funzioni globali"

    ''' <summary>
    ''' Fills grafico with one column per entry that scopriLocale returns for collection
    ''' NCollezione, showing losses when leperdite is True and flows otherwise. After a chart is
    ''' drawn it calls TaggaTubiCollettore for that collection; when there are no entries it clears
    ''' the series and calls DeTaggaTubi instead.
    ''' </summary>
    Private Sub Grafici_GraficoPerditeCollettore(ByVal NCollezione As Integer,
                                                 ByVal grafico As Syncfusion.Windows.Forms.Chart.ChartControl,
                                                 Optional ByVal leperdite As Boolean = True)
        ' An exception in any step, for example an index past the end of perdite, moves on to the
        ' next statement instead of leaving the method, so the chart can end up only partly set.
        On Error Resume Next
        grafico.Text = ""
        Dim etichette As String()
        Dim perdite As Double()
        Dim portate As Double()
        Dim codiciLocali As String()
        ' The four arrays are read only after this call, which is expected to fill them. The loops
        ' below index perdite and portate by label position, so both must be at least as long as
        ' etichette.
        Call TERMOLOG.Archivi.clComputo.scopriLocale(Ig1.pImpianto,
                                       Ig1.pCalcoliImpianto,
                                       NCollezione,
                                       Ig1.pImpianto.collOggetti(NCollezione).istanzaDisegno.Livello,
                                       codiciLocali,
                                       etichette,
                                       perdite,
                                       portate,
                                       False,
                                       True)
        ' The chart stays hidden while series and axes are rebuilt and is shown again further
        ' down. If the object collection is empty, the Exit Sub below leaves it hidden.
        grafico.Visible = False
        If (Not etichette Is Nothing AndAlso etichette.Length > 0) Then
            grafico.Visible = False
            If (Ig1.pImpianto.collOggetti.Count = 0) Then
                Exit Sub
            End If
            grafico.Series.Clear()
            ' User labels are placed at numeric X positions, so the axis needs the mode that draws
            ' both user and automatic labels.
            grafico.PrimaryXAxis.TickLabelsDrawingMode = Syncfusion.Windows.Forms.Chart.ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
            grafico.PrimaryXAxis.Labels.Clear()
            grafico.PrimaryXAxis.LabelRotate = True
            grafico.PrimaryXAxis.LabelRotateAngle = -90
            grafico.PrimaryXAxis.ValueType = Syncfusion.Windows.Forms.Chart.ChartValueType.Double
            grafico.PrimaryXAxis.Range.Min = 0
            grafico.PrimaryXAxis.Title = ""
            grafico.PrimaryYAxis.Range.Min = 0
            grafico.PrimaryYAxis.Title = ""
            grafico.ShowToolTips = True

            grafico.BackColor = Color.White
            grafico.ChartInterior = New Syncfusion.Drawing.BrushInfo(Color.Transparent)
            grafico.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
            grafico.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
            grafico.ColumnWidthMode = Syncfusion.Windows.Forms.Chart.ChartColumnWidthMode.DefaultWidthMode
            grafico.Spacing = 50

            grafico.ShowLegend = False
            grafico.Visible = True
            ' This later assignment is the one in force, so labels are drawn with rotation on but
            ' at angle 0.
            grafico.PrimaryXAxis.LabelRotateAngle = 0

            Dim cs As Syncfusion.Windows.Forms.Chart.ChartSeries
            'task  3559
            For i As Int16 = 0 To etichette.Length - 1
                ' Label i sits at X = i, the same X value the point loop below gives to entry i,
                ' so each label lines up under its column.
                grafico.PrimaryXAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(etichette(i), Color.Black, New System.Drawing.Font("Segoe UI", 7.0F), i))
            Next
            cs = New Syncfusion.Windows.Forms.Chart.ChartSeries("Perdite")
            ' Starting from Single.MinValue lets the first plotted value replace it. The result
            ' sets the Y range at the end.
            Dim maxQ As Single = Single.MinValue
            For i As Int16 = 0 To etichette.Length - 1
                If leperdite Then
                    ' In demo mode the heights are 10, 20, 30 and so on by position, whatever the
                    ' real data. IIf evaluates both branches, so perdite(i) is read even then.
                    cs.Points.Add(i, IIf(VersioneDEMO, 10 * (i + 1), Math.Round(perdite(i), 3)))
                    ' maxQ follows the plotted values: the demo heights in demo mode, otherwise
                    ' the real, unrounded values.
                    maxQ = Math.Max(maxQ, If(VersioneDEMO, 10 * (i + 1), perdite(i)))
                Else
                    ' Same rule for flows. For example, three entries in demo mode plot 10, 20 and
                    ' 30, leaving maxQ at 30.
                    cs.Points.Add(i, IIf(VersioneDEMO, 10 * (i + 1), Math.Round(portate(i), 3)))
                    maxQ = Math.Max(maxQ, If(VersioneDEMO, 10 * (i + 1), portate(i)))
                End If
            Next

            ' Each point's tooltip repeats its label, and its text shows the Y value with one
            ' decimal and thousands separators, so 1234.567 reads 1,234.6.
            For iPunto = 0 To cs.Points.Count - 1
                cs.Styles(iPunto).DisplayText = True
                cs.Styles(iPunto).ToolTip = etichette(iPunto)
                cs.Styles(iPunto).TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.Down
                cs.Styles(iPunto).Text = cs.Points(iPunto).YValues(0).ToString("#,##0.0")
            Next

            cs.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Column
            grafico.Series.Add(cs)
            grafico.Title.Font = New Font("Segoe UI", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            If leperdite = True Then
                ' The title joins the resource text, the code of the collection's object and the
                ' unit, millimetres of water column for losses.
                grafico.Text = My.Resources.Perdite_collettore & Ig1.pImpianto.collOggetti(NCollezione).codice & " [mm cda]"
            Else
                grafico.Text = My.Resources.Portate_collettore & Ig1.pImpianto.collOggetti(NCollezione).codice & " [l/h]"
            End If

            grafico.Font = New Font("Segoe UI", 7.0F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            grafico.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

            ' In demo mode the demonstration title replaces the unit title, because the plotted
            ' values are not real.
            If VersioneDEMO Then
                grafico.PrimaryYAxis.Title = My.Resources.Valori_dimostrativi
            Else
                If leperdite = True Then
                    grafico.PrimaryYAxis.Title = My.Resources.Perdita_mm_c_a
                Else
                    grafico.PrimaryYAxis.Title = My.Resources.Portata_l_h
                End If
            End If

            grafico.PrimaryYAxis.Font = New Font("Segoe UI", 7.0F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            grafico.PrimaryXAxis.Font = New Font("Segoe UI", 7.0F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            ' Series(0) is cs, since the series were cleared above and only cs was added.
            grafico.Series(0).Style.Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(255, 204, 0))
            grafico.Series(0).Style.Border.Color = Color.FromArgb(255, 204, 0)
            grafico.PrimaryYAxis.Range.Min = 0

            ' Ten percent headroom leaves room for the value text above the tallest column.
            ' For example, a maximum of 250 gives an axis maximum of 275. If every value is 0,
            ' the axis runs to 1.1.
            grafico.PrimaryYAxis.Range.Max = If(maxQ > 0, maxQ, 1) * 1.1

            ' This gives five equal Y steps, for example 275 / 5 = 55.
            grafico.PrimaryYAxis.Range.Interval = grafico.PrimaryYAxis.Range.Max / 5
            ' Both axes format their numbers with one decimal.
            grafico.PrimaryYAxis.Format = "0.0"
            grafico.PrimaryXAxis.Format = "0.0"

            ' The X range runs from one step before the first point to one step past the last. For
            ' example, three points at 0, 1 and 2 get the range -1 to 3, so the outer columns are
            ' not cut at the edges.
            grafico.PrimaryXAxis.Range.Min = -1
            grafico.PrimaryXAxis.Range.Max = cs.Points.Count

            grafico.Redraw(True)
            ' Tagging runs only after a chart was built. The Else branch calls DeTaggaTubi
            ' instead, so a collector with no entries leaves no tagged pipes from this method.
            Ig1.pCalcoliImpianto.TaggaTubiCollettore(NCollezione)
        Else
            grafico.Series.Clear()
            Ig1.pCalcoliImpianto.DeTaggaTubi()
        End If
        ' This runs on both branches, so an empty result shows an empty chart rather than hiding
        ' the control.
        grafico.Visible = True
    End Sub

    ''' <summary>
    ''' DEPRECATED
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub controllaChiaveNelProgramma()
        ' Returns at once in demo mode. Otherwise, when
        ' Abilitazione.controllaPresenzaChiaveAllAvvio returns True, pModificato is cleared before
        ' the form closes, the message loop is asked to stop and End ends the process at once.
        On Error Resume Next
        If Programma.VersioneDEMO Then Return
        If Abilitazione.controllaPresenzaChiaveAllAvvio() Then
            pModificato = False
            Me.Close()
            Application.Exit()
            End
        End If

    End Sub

    ''' <summary>
    ''' controlla se nella macchina è installato lo SmartCard Reader e la chiave
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub controllaPresenzaChiaveAllAvvio()
        ' Errors are ignored here, so a failing check lets startup go on.
        On Error Resume Next
        If Programma.VersioneDEMO Then Return

        ' In trial mode AvviaModalitaProva runs first. If VersioneDEMO is set afterwards, the
        ' program closes and ends.
        If Programma.IsProva Then
            Programma.AvviaModalitaProva()
            If Programma.VersioneDEMO Then
                Me.Close()
                Application.Exit()
                End
            End If

        Else
            ' VersioneDEMO becomes True when the plant module is not enabled. The chart method
            ' above reads this flag to choose demonstration values.
            VersioneDEMO = Not Abilitazione.AbilitatoImpianti(True)
            ' The key test is the same as in controllaChiaveNelProgramma: a True result closes the
            ' form and ends the process.
            If Abilitazione.controllaPresenzaChiaveAllAvvio() Then
                pModificato = False
                Me.Close()
                System.Windows.Forms.Application.Exit()
                End
            End If
        End If

    End Sub

#End Region

#Region "EVENTI tab HOME"

    Private Sub TABRelazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABRelazione.Click
        ' A False result from ModificaPendente cancels the switch and leaves the current panel
        ' showing.
        If Not ModificaPendente() Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ctrArchivi1.Visible = False
        ' These panels are created on demand and may still be Nothing, so each is checked;
        ' ctrArchivi1 is used without a check.
        If Not ctrToolbar1 Is Nothing Then
            ctrToolbar1.Visible = False
        End If
        If Not ctrRisultatiCalcolo1 Is Nothing Then
            ctrRisultatiCalcolo1.Visible = False
        End If

        If Not ctrStampe1 Is Nothing Then
            ctrStampe1.Visible = False
        End If

        help_SpostaPulsante(RibbonBarRelazione_Last)
        ' Pending messages are processed so the hidden panels and moved button repaint before the
        ' report controls are built.
        Application.DoEvents()

        ' From the next line ctrRelazione1 is used without a null check, so this call is expected
        ' to have created it.
        creaControlli_Relazione()

        ctrRelazione1.BringToFront()
        ' Impianto and FolderTemp are set before New_Load so the load works on the current plant
        ' and temp folder.
        ctrRelazione1.Impianto = Ig1.pImpianto
        ctrRelazione1.FolderTemp = Me.FolderTemp
        ctrRelazione1.New_Load()
        ctrRelazione1.Visible = True
        TabSelezionata = TABRelazione
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub TabCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABCalcolo.Click
        If Not ModificaPendente() Then Exit Sub
        ctrArchivi1.Visible = False
        If Not ctrToolbar1 Is Nothing Then
            ' The calculation tab is the only tab handler here that shows the toolbar; every other
            ' one hides it.
            ctrToolbar1.Visible = True
        End If
        If Not ctrRelazione1 Is Nothing Then
            ctrRelazione1.Visible = False
        End If
        If Not ctrRisultatiCalcolo1 Is Nothing Then
            ctrRisultatiCalcolo1.Visible = False
        End If

        If Not ctrStampe1 Is Nothing Then
            ctrStampe1.Visible = False
        End If

        help_SpostaPulsante(RibbonBarImpianto_Last)
        Application.DoEvents()
        TabSelezionata = TABCalcolo
    End Sub

    Private Sub TabHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABHome.Click
        If Not ModificaPendente() Then Exit Sub
        ' The home tab hides every panel and shows none.
        ctrArchivi1.Visible = False
        If Not ctrToolbar1 Is Nothing Then
            ctrToolbar1.Visible = False
        End If
        If Not ctrRelazione1 Is Nothing Then
            ctrRelazione1.Visible = False
        End If
        If Not ctrRisultatiCalcolo1 Is Nothing Then
            ctrRisultatiCalcolo1.Visible = False
        End If

        If Not ctrStampe1 Is Nothing Then
            ctrStampe1.Visible = False
        End If

        help_SpostaPulsante(RibbonBarHome_Last)
        Application.DoEvents()
        TabSelezionata = TABHome
    End Sub

    Private Sub TABArchivi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABArchivi.Click
        If Not ModificaPendente() Then Exit Sub
        ' The archive panel is brought to the front so it covers any panel that is still visible.
        ctrArchivi1.Visible = True
        ctrArchivi1.BringToFront()

        If Not ctrToolbar1 Is Nothing Then
            ctrToolbar1.Visible = False
        End If
        If Not ctrRelazione1 Is Nothing Then
            ctrRelazione1.Visible = False
        End If
        If Not ctrRisultatiCalcolo1 Is Nothing Then
            ctrRisultatiCalcolo1.Visible = False
        End If

        If Not ctrStampe1 Is Nothing Then
            ctrStampe1.Visible = False
        End If

        help_SpostaPulsante(RibbonBarArchivi_Last)
        Application.DoEvents()
        TabSelezionata = TABArchivi
    End Sub

    Private Sub TABRisultati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABRisultati.Click
        If Not ModificaPendente() Then Exit Sub
        ' With the executive panel on, it is switched off and Ig1 refreshed before the results are
        ' computed.
        If btnImpianto_Pannello_Esecutivo.Checked Then
            btnImpianto_Pannello_Esecutivo.Checked = False
            Ig1.Aggiorna(False)
        End If
        ctrArchivi1.Visible = False
        If Not ctrToolbar1 Is Nothing Then
            ctrToolbar1.Visible = False
        End If
        If Not ctrRelazione1 Is Nothing Then
            ctrRelazione1.Visible = False
        End If

        If Not ctrStampe1 Is Nothing Then
            ctrStampe1.Visible = False
        End If

        help_SpostaPulsante(RibbonBarRisultati_Last)

        Application.DoEvents()

        ' The calculation runs before the results panel is shown. Unlike the other handlers, this
        ' one uses ctrRisultatiCalcolo1 without a null check.
        Calcolo(False)
        ctrRisultatiCalcolo1.Visible = True
        TabSelezionata = TABRisultati
    End Sub

    Private Sub TABStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABStampa.Click
        If Not ModificaPendente() Then Exit Sub
        ctrArchivi1.Visible = False
        If Not ctrRelazione1 Is Nothing Then
            ctrRelazione1.Visible = False
        End If
        If Not ctrToolbar1 Is Nothing Then
            ctrToolbar1.Visible = False
        End If

        ' The print panel is built on the first click, docked to fill the form and added once;
        ' later clicks reuse it.
        If ctrStampe1 Is Nothing Then
            ctrStampe1 = New ctrStampa
            ctrStampe1.Dock = DockStyle.Fill
            Me.Controls.Add(ctrStampe1)
        End If

        help_SpostaPulsante(RibbonBarStampa_Last)
        ctrStampe1.Visible = True
        ctrStampe1.FolderTemp = Me.FolderTemp
        ' BringToFront puts the print panel above any panel this handler did not hide, such as the
        ' results panel.
        ctrStampe1.BringToFront()
        TabSelezionata = TABStampa
    End Sub

#End Region

#Region "EVENTI Tab Archivi - CLICK"

    Private Sub MetroTileItemRadiatori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemRadiatori.Click
        On Error Resume Next
        ' Each archive tile opens frmView for its E_VIEW kind and calls Nuovo; errors are ignored,
        ' so a failure does nothing visible.
        Dim f As New frmView(frmView.E_VIEW.RADIATORI)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemRubinetti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemRubinetti.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.RUBINETTI)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemT.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.T)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemTubi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemTubi.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.TUBI)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemValvole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemValvole.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.VALVOLE)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemVentil_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemVentil.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.VENTILOCONVETTORI)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemGeneratore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemGeneratore.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.GENERATORI)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemPannelli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemPannelli.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.PANNELLO)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemPavimento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemPavimento.Click
        On Error Resume Next
        ' Floor heating is the exception: it opens frm_Progetta as a modal dialog instead of
        ' frmView.
        Dim f As New Termolog.frm_Progetta(FolderTemp, 0, "Pavimento", Programma.Nome_db, Nothing, Me, False, Nothing, False, Nothing, "", "")
        f.ShowDialog()
    End Sub

    Private Sub MetroTileItemValvDet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemValvoleDetentori.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.VALVOLE_TERMOSTATICHE)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemCurve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemCurve.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.CURVE)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemCollettori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetroTileItemCollettori.Click
        On Error Resume Next
        Dim f As New frmView(frmView.E_VIEW.COLLETTORI)
        f.Nuovo()
    End Sub

    Private Sub MetroTileItemAnagrafica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MetroTileItemAnagrafica.Click
        helperPersone.NuovaAnagrafica()
    End Sub

#End Region

#Region "EVENTI APPLICATION BUTTON (superMenu) - CLICK"

    Private Sub btnHome_News_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_News.Click
        faqNews.MostraFAQNEWS(False)
    End Sub

    Private Sub btnSuperTab_ImportaDaTERMOLOG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_ImportaDaTERMOLOG.Click
        ' The application menu is collapsed and pending messages processed so the menu is gone
        ' before the import dialog appears.
        ApplicationButton2.Expanded = False
        Application.DoEvents()
        IO_ImportaDaRelazioneOCertificazione("")
    End Sub

    Private Sub btnSuperTab_Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Esci.Click
        On Error Resume Next
        ApplicationButton2.Expanded = False
        Application.DoEvents()
        Impianto_Chiudi(True)
    End Sub

    Private Sub btnSuperTab_Apri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Apri.Click
        ApplicationButton2.Expanded = False
        Application.DoEvents()
        Impianto_Apri("")
    End Sub

    Private Sub btnSuperTab_Stampa_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Stampa.Click
        ApplicationButton2.Expanded = False
        Application.DoEvents()
        Ig1.Stampa()
    End Sub

    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        ' Draws a gray line along the top edge of the status strip, across its full width.
        e.Graphics.DrawLine(Pens.Gray, 0, 0, StatusStrip1.Width, 0)
    End Sub

#End Region

#Region "BACKGROUND WORKER"

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Errors are ignored so a failing step does not stop the ones after it. The steps run in
        ' order: supermode test, opening statistic, recent-files list, self-service update.
        On Error Resume Next
        'eseguo un controllo della SUPERMODE in modo asincrono, altrimento rallenta troppo
        Abilitazione.TestaSuperMode(Nothing)
        Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.APERTURA_CON_IMPIANTI, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString)
        ' Only files with the .imy extension are listed among the recent documents.
        TERMOLOG.Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".imy")
        aggiornaSelfService()
    End Sub

#End Region

#Region "EVENTI ButtonToolBar - CLICK"

    Private Sub btnQuick_Apri_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop_Apri.Click
        ' The top-bar buttons raise the click of the matching Home buttons, so the same handlers
        ' run; eEventSource.Code marks the click as raised from code.
        btnHome_Apri.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
    End Sub

    Private Sub btnQuick_New_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop_New.Click
        btnHome_Nuovo.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
    End Sub

    Private Sub btnQuick_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop_Save.Click
        Impianto_Salva(False)
    End Sub

    Private Sub btnQuick_Stampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop_Stampa.Click
        Ig1.Stampa()
    End Sub

    Private Sub btnQuick_Calcolo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop_Calcolo.Click
        Calcolo(True)
    End Sub

#End Region

#Region "Click su elementi del menù - LAYOUT tradievlarix"

#Region "Moduli accessori"

    Public Sub Termolog_AvviaPonti(Optional ByVal NomeFile As String = "")
        On Error Resume Next
        ' With the FEM thermal-bridge module enabled, the program's own launcher opens NomeFile.
        ' Otherwise frm_Ponte2 is shown as a modal dialog owned by this form.
        If AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) Then
            Programma.Termolog_AvviaPonti(NomeFile, "", Programma.Nome_db, False)
        Else
            Dim f2 As New Termolog.frm_Ponte2(Nothing, 0, True, False, Me.FolderTemp, True)
            f2.ShowDialog(Me)
        End If

    End Sub

#End Region

#End Region

#Region "Eventi su ctrHome1 (se aggiunto in coda)"

    ''' <summary>
    ''' Thin wrappers that forward the home control's requests to the form's own routines.
    ''' </summary>
    Private Sub CtrHome1_AvviaPonti()
        Termolog_AvviaPonti("")
    End Sub

    Private Sub CtrHome1_EliminaElencoUltimiFiles()
        UltimiFiles_Elimina()
    End Sub

    Private Sub CtrHome1_ApriFile(ByVal nomeFile As String)
        homeApriFile(nomeFile)
    End Sub

#End Region

#Region "Funzioni rimosse dal programma, in quanto era possibile modificare il linkLab, con possibile blocco del prg"

    Private Sub linkFolderProgetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFolderProgetti.Click
        On Error Resume Next
        ' The test is an exact match, so only Control alone opens the temp folder; Control with
        ' Shift falls through to the projects folder.
        If ModifierKeys = Keys.Control Then
            System.Diagnostics.Process.Start(FolderTemp)
        Else
            ' A missing projects folder is first passed back to SetFolder_Progetti with its
            ' current path before the shell is asked to open it.
            If Not System.IO.Directory.Exists(Programma.Folder_Progetti) Then
                Programma.SetFolder_Progetti(Programma.Folder_Progetti)
            End If
            System.Diagnostics.Process.Start(Programma.Folder_Progetti)
        End If
    End Sub

    Private Sub linkFolderProgramma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFolderProgramma.Click
        System.Diagnostics.Process.Start(Global.My.Application.Info.DirectoryPath)
    End Sub

    Private Sub linkFolderTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With Control held, relazione.rel is copied from the temp folder into the projects folder
        ' as relazione.mdb and opened with its associated program. This method has no error
        ' handler, so a missing source file raises.
        If ModifierKeys = Keys.Control Then
            Dim pathRel As String = System.IO.Path.Combine(FolderTemp, "relazione.rel")
            Dim pathDestinaz As String = System.IO.Path.Combine(Programma.Folder_Progetti, "relazione.mdb")
            FileCopy(pathRel, pathDestinaz)
            System.Diagnostics.Process.Start(pathDestinaz)
        Else
            System.Diagnostics.Process.Start(FolderTemp)
        End If
    End Sub

    Private Sub linkFolderTutorials_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFolderTutorials.Click
        System.Diagnostics.Process.Start(Programma.Folder_Tutorials)
    End Sub

    Private Sub linkFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFAQ.Click
        faqNews.MostraFAQNEWS(False)
    End Sub

#End Region

#Region "HELP: CONSULENZA"

    Private Sub btnHelp_VideoCORSO_Click(sender As Object, e As EventArgs) Handles btnHelp_VideoCORSO.Click
        TERMOLOG.Strumenti.Supporto.AvviaVideoCorso()
    End Sub

    Private Sub btnHelp_PrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp_PrintScreen.Click
        ' The screenshot is taken from this form's window handle and tagged with the module name.
        Supporto.FotografaSchermo(Me.Handle, "IMPIANTI")
    End Sub

    Private Sub btnHelp_ZIPArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp_ZIPArchivio.Click
        Supporto.ComprimiArchivio()
    End Sub

    Private Sub btnHelp_FAQ_Click(sender As Object, e As EventArgs) Handles btnHelp_FAQ.Click
        Programma.LanciaFAQ()
    End Sub


    Private Sub btnHelp_Manuale_Click1(sender As Object, e As System.EventArgs) Handles btnHelp_Manuale.Click
        Supporto.Supporto_LanciaManuale(System.IO.Path.Combine(Programma.Folder_Manuale, "Manuale_IMPIANTI.pdf"))
    End Sub

    Private Sub btnHelp_Schermata_Click(sender As Object, e As System.EventArgs) Handles btnHelp_Schermata.Click
    End Sub

    Private Sub btnHelp_AttivaHelpFast_Click(sender As Object, e As EventArgs) Handles btnHelp_AttivaHelpFast.Click
        frmHelpFast.Attiva()
        MsgBox("L'Aiuto rapido è stato attivato", MsgBoxStyle.Information, "Aiuto rapido")
    End Sub

    Private Sub btnHelp_DisattivaHelpFast_Click(sender As Object, e As EventArgs) Handles btnHelp_DisattivaHelpFast.Click
        frmHelpFast.Disattiva()
        MsgBox("L'Aiuto rapido è stato disattivato", MsgBoxStyle.Information, "Aiuto rapido")
    End Sub

    Private Sub txtSearchForHelp_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtSearchForHelp.ButtonCustomClick
        txtSearchForHelp.Text = ""
    End Sub

    Private Sub txtSearchForHelp_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchForHelp.KeyDown
        On Error Resume Next
        ' Only Enter starts a search. The search form is shown modeless, so each search opens a
        ' new window.
        If e.KeyCode = Keys.Enter Then
            Dim frm As New TERMOLOG.Strumenti.frmSearchForHelp
            ' The typed text is escaped before it is appended to the query string.
            frm.Indirizzo = "http://www.vendor.example/cerca_faq.aspx?p=termolog&q=" & Uri.EscapeDataString(txtSearchForHelp.Text)
            frm.Show()
        End If
    End Sub

    Private Sub btnHelp_UpLoad_Click(sender As Object, e As EventArgs) Handles btnHelp_UpLoad.Click
        On Error Resume Next
        ' The support ticket is sent in stages: dialog confirmed, ticket number above zero, file
        ' requested; failing any one of these skips the rest.
        Dim f As New frmTicketNew
        f.Modulo = "IMPIANTI"
        f.Note = ""
        If f.ShowDialog() = DialogResult.OK Then
            If f.IDTicket > 0 Then
                If f.FileRichiesto Then
                    'cancello - creo file domanda.txt
                    Dim pathDomanda As String = System.IO.Path.Combine(Programma.Folder_Assistenza, "domanda.txt")
                    ' Any earlier question file is deleted so the new text fully replaces it.
                    If System.IO.File.Exists(pathDomanda) Then
                        System.IO.File.Delete(pathDomanda)
                    End If
                    ' Clearing Err first means the check below sees only an error from the write.
                    Err.Clear()
                    System.IO.File.WriteAllText(pathDomanda, f.TestoCompleto)
                    ' The called routines below keep their own errors, so only this write is told.
                    If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                    Supporto.FotografaSchermo(Me.Handle, "IMPIANTI", True, "")
                    ' Saving runs before the existence check, so the file tested and zipped is the
                    ' one just saved.
                    btnSuperTab_Salva.RaiseClick()

                    If System.IO.File.Exists(pNomeImpiantoCorrente) Then
                        ' Screenshots matching screenshot_*.jpg are gathered from the temp folder
                        ' and all its subfolders and zipped with the plant file, the ticket number
                        ' and the chosen archives.
                        Dim screenshot = Global.My.Computer.FileSystem.GetFiles(FolderTemp, FileIO.SearchOption.SearchAllSubDirectories, "screenshot_*.jpg")
                        Dim perror As String = Supporto.CreaFileZIPPerAssistenza(pNomeImpiantoCorrente, True, True, f.IDTicket, f.Archivi, screenshot)
                    Else
                        MsgBox(My.Resources.Per_inviare_il_file_all_assist, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    End If
                End If
            End If
        End If
        ' Because errors resume, this line is reached on every path and the dialog is always
        ' disposed.
        f.Dispose()
    End Sub

    Private Sub btnHelp_HaspLog_Click(sender As Object, e As EventArgs) Handles btnHelp_HaspLog.Click
        LogWriter.MostraLog()
    End Sub

    Private Sub btnHelp_YouTube_Click(sender As Object, e As EventArgs) Handles btnHelp_YouTube.Click
        TERMOLOG.Strumenti.Programma.LanciaYoutube()
    End Sub

    Private Sub btnHelp_Forum_Click(sender As Object, e As EventArgs) Handles btnHelp_Forum.Click
        Programma.LanciaCommunity()
    End Sub

    Private Sub btnHelp_DatiStudio_Click(sender As Object, e As EventArgs) Handles btnHelp_DatiStudio.Click
        AnagraficaStudio.ModificaDati()
    End Sub

    Private Sub btnHelp_Esempi_Click_1(sender As Object, e As EventArgs) Handles btnHelp_Esempi.Click
        System.Diagnostics.Process.Start(Programma.Folder_Progetti)
    End Sub

    Private Sub btnHelp_Abbonamento_Click(sender As Object, e As EventArgs) Handles btnHelp_Abbonamento.Click
        ' Subscribers are sent to the product page; others go to the registration page with their
        ' customer code in the query string.
        If AbilitazioneCache.Cache.AbbonatoTermolog Then
            System.Diagnostics.Process.Start("http://www.vendor.example/Software_Termolog.aspx")
        Else
            System.Diagnostics.Process.Start("http://www.vendor.example/utenti_registrazione_abbonamento.aspx?codice_cliente=" & Abilitazione.CodiceClienteStrong.ToString)
        End If
    End Sub

    Private Sub btnHelp_News_Click(sender As Object, e As EventArgs) Handles btnHelp_News.Click
        faqNews.MostraFAQNEWS(True)
    End Sub

#End Region

End Class
End Namespace
