' Drives the results area of a calculation view: it shows results, prints them and exports them
' for whichever tab of TabControlAdvRISULTATI is selected, and switches between a progress panel
' and the results view. Mostra, Stampa_Grid and Esporta_Grid each branch on the selected tab.
' Mostra creates each child result control on first visit, and the print and export paths then
' reuse it from its field. The certification tab's PDF export saves each page control as a
' numbered PNG in ClGlobal.folderTemp and then rebuilds the pages from those files. Grid90 gets
' its column layout here and again on every resize. GUID_Certificazione_IndiciDiPrestazione, set
' from the combo, is sent back to the host through RicaricaRisultati.
Imports RensaTra.Controlli
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO.Compression
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi

Partial Public Class ctrRisultati_Legge90
    Inherits System.Windows.Forms.UserControl


#Region "GRIGLIA_CALCOLO"

    ''' <summary>
    ''' Turns a grid into a read-only display with hidden header row and column. BeginUpdate and
    ''' EndUpdate suppress repainting while styles change, and On Error Resume Next skips any
    ''' failing step so EndUpdate is still reached.
    ''' </summary>
    Private Sub InitGrid(ByVal grigliaDaInizializzare As GridControl)
        On Error Resume Next
        grigliaDaInizializzare.BeginUpdate()

        ' Base styling is applied before the grid is cleared, so the clear acts on an already
        ' styled grid.
        Strumenti.Griglia.initGriglia(grigliaDaInizializzare, BackColor, New BrushInfo(System.Drawing.Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(grigliaDaInizializzare)

        grigliaDaInizializzare.Properties.DisplayHorzLines = False
        grigliaDaInizializzare.Properties.DisplayVertLines = False

        Strumenti.Griglia.GrigliaDefaultAlignCenter(grigliaDaInizializzare)

        grigliaDaInizializzare.HideCols(0) = True
        grigliaDaInizializzare.HideRows(0) = True

        ' Only columns that exist at this moment become Static and ReadOnly, so the caller must
        ' set ColCount first; columns added later keep the default style.
        For i = 1 To grigliaDaInizializzare.ColCount
            grigliaDaInizializzare.Model.ColStyles(i).CellType = "Static"
            grigliaDaInizializzare.Model.ColStyles(i).ReadOnly = True
        Next
        ' Attaching the image list to the Standard base style lets any cell refer to images by
        ' index.
        grigliaDaInizializzare.BaseStylesMap.Item("Standard").StyleInfo.ImageList = ImageList1
        grigliaDaInizializzare.EndUpdate()
    End Sub

#End Region

    ''' <summary>
    ''' Refreshes only the tab currently selected and does nothing when pEsci is set. On Error
    ''' Resume Next skips failing statements, so the cursor is reset at the end even after an error.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        If pEsci Then Exit Sub
        ' Lets pending window messages, such as the repaint after a tab switch, run before the
        ' wait cursor is shown and loading starts.
        System.Windows.Forms.Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor

        If TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_GRIGLIA_CALCOLO Then
            CtrIndiciERendimenti1.Aggiorna()
        ElseIf TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI Then
            Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
        ElseIf TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_INVOLUCRO Then
            ' The child control is built only on the first visit and kept in its field. With Dock
            ' set to Fill, layout replaces the given Location and Size with the page's client
            ' area.
            If ctrRisultati_Involucro1 Is Nothing Then
                ctrRisultati_Involucro1 = New ctrRisultati_Involucro

                ctrRisultati_Involucro1.BackColor = System.Drawing.Color.White
                ctrRisultati_Involucro1.Dock = System.Windows.Forms.DockStyle.Fill
                ctrRisultati_Involucro1.Location = New System.Drawing.Point(0, 26)
                ctrRisultati_Involucro1.Name = "ctrRisultati_Involucro1"
                ctrRisultati_Involucro1.Size = New System.Drawing.Size(804, 300)
                ctrRisultati_Involucro1.TabIndex = 679

                Me.TabRISULTATI_INVOLUCRO.Controls.Add(Me.ctrRisultati_Involucro1)
                ctrRisultati_Involucro1.BringToFront()
                Application.DoEvents()
            End If

            ' The GUID comes from the combo's selected item. If nothing is selected, reading
            ' InfoAggiuntiva raises, the assignment is skipped and New_Load runs with the previous
            ' GUID.
            ctrRisultati_Involucro1.GUID_EI_Involucro = CType(cmbUI_IndiciDiPrestazione.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
            ctrRisultati_Involucro1.New_Load()
        ElseIf TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_GENERAZIONE Then
            If ctrRisultati_Generazione1 Is Nothing Then
                ctrRisultati_Generazione1 = New ctrRisultati_Generazione
                ctrRisultati_Generazione1.BackColor = System.Drawing.Color.White
                ctrRisultati_Generazione1.Dock = System.Windows.Forms.DockStyle.Fill
                ctrRisultati_Generazione1.Location = New System.Drawing.Point(0, 26)
                ctrRisultati_Generazione1.Name = "ctrRisultati_Generazione1"
                ctrRisultati_Generazione1.Size = New System.Drawing.Size(804, 300)
                ctrRisultati_Generazione1.TabIndex = 679
                Me.TabRISULTATI_GENERAZIONE.Controls.Add(Me.ctrRisultati_Generazione1)
                Application.DoEvents()
            End If
            ctrRisultati_Generazione1.New_Load()
        ElseIf TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_FirmaEnergetica Then
            If ctrFirma1 Is Nothing Then
                ' The signature control's own toolstrip is hidden, and its export for this tab
                ' goes through Esporta_Grid calling ctrFirma1.Esporta.
                ctrFirma1 = New ctrFirma(False)
                ctrFirma1.BackColor = System.Drawing.Color.White
                ctrFirma1.Dock = System.Windows.Forms.DockStyle.Fill
                ctrFirma1.Location = New System.Drawing.Point(0, 26)
                ctrFirma1.Name = "ctrFirma1"
                ctrFirma1.Size = New System.Drawing.Size(804, 300)
                ctrFirma1.TabIndex = 679
                ctrFirma1.ToolStrip_Firma.Visible = False
                Me.TabRISULTATI_FirmaEnergetica.Controls.Add(Me.ctrFirma1)
                Application.DoEvents()
            End If
            ' This child receives the temp folder path when it loads.
            ctrFirma1.New_Load(ClGlobal.folderTemp)
        ElseIf TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_Condominio Then
            If ctrRisultati_Condominio1 Is Nothing Then
                ctrRisultati_Condominio1 = New ctrRisultati_Condominio
                ctrRisultati_Condominio1.BackColor = System.Drawing.Color.White
                ctrRisultati_Condominio1.Dock = System.Windows.Forms.DockStyle.Fill
                ctrRisultati_Condominio1.Location = New System.Drawing.Point(0, 26)
                ctrRisultati_Condominio1.Name = "ctrRisultati_Condominio1"
                ctrRisultati_Condominio1.Size = New System.Drawing.Size(804, 300)
                ctrRisultati_Condominio1.TabIndex = 679
                Me.TabRISULTATI_Condominio.Controls.Add(Me.ctrRisultati_Condominio1)
                Application.DoEvents()
            End If
            ctrRisultati_Condominio1.New_Load()
        ElseIf TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_APE_convenevlarix Then
            If ctrRisultati_APE_Convenevlarix1 Is Nothing Then
                ctrRisultati_APE_Convenevlarix1 = New ctrRisultati_APE_Convenevlarix()
                ctrRisultati_APE_Convenevlarix1.BackColor = System.Drawing.Color.White
                ctrRisultati_APE_Convenevlarix1.Dock = System.Windows.Forms.DockStyle.Fill
                ctrRisultati_APE_Convenevlarix1.Location = New System.Drawing.Point(0, 26)
                ctrRisultati_APE_Convenevlarix1.Name = "ctrRisultatiAPE"
                ctrRisultati_APE_Convenevlarix1.Size = New System.Drawing.Size(804, 300)
                ctrRisultati_APE_Convenevlarix1.TabIndex = 679

                Me.TabRISULTATI_APE_convenevlarix.Controls.Add(Me.ctrRisultati_APE_Convenevlarix1)
                ctrRisultati_APE_Convenevlarix1.BringToFront()
                Application.DoEvents()

                ' Runs only once, right after creation and before the first New_Load; later visits
                ' call only New_Load("", False).
                MostraAPEconvenevlarix()
            End If

            ctrRisultati_APE_Convenevlarix1.New_Load("", False)

        ElseIf TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_Consip Then
            If ctrRisultati_Consip1 Is Nothing Then
                ctrRisultati_Consip1 = New ctrRisultati_Consip
                ctrRisultati_Consip1.BackColor = System.Drawing.Color.White
                ctrRisultati_Consip1.Dock = System.Windows.Forms.DockStyle.Fill
                ctrRisultati_Consip1.Location = New System.Drawing.Point(0, 26)
                ctrRisultati_Consip1.Name = "ctrRisultatiConsip"
                ctrRisultati_Consip1.Size = New System.Drawing.Size(804, 300)
                ctrRisultati_Consip1.TabIndex = 679

                Me.TabRISULTATI_Consip.Controls.Add(Me.ctrRisultati_Consip1)
                ctrRisultati_Consip1.BringToFront()
                Application.DoEvents()
            End If

            ctrRisultati_Consip1.New_Load()

        End If

        ' Goes back to the Arrow cursor, whereas Esporta_Grid restores Cursors.Default.
        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Counterpart of Modalita_STO_CALCOLANDO: it shows the results controls again and hides the
    ''' progress panel.
    ''' </summary>
    Public Sub Modalita_MOSTRA_RISULTATI()
        On Error Resume Next
        CtrIndiciERendimenti1.Visible = True
        TabControlAdvRISULTATI.Visible = True
        TabControlAdvRISULTATI.BringToFront()
        PanelProgress.Visible = False
    End Sub


    ''' <summary>
    ''' Centres PanelProgress on PanelRisultati. For example, with Top 0 and Height 400 for the
    ''' results panel and Height 100 for the progress panel, Top = 0 + 200 - 50 = 150. Refresh
    ''' repaints at once.
    ''' </summary>
    Private Sub Posiziona_ProgressBar()
        On Error Resume Next
        PanelProgress.Top = CInt(PanelRisultati.Top + PanelRisultati.Height / 2 - PanelProgress.Height / 2)
        PanelProgress.Left = CInt(PanelRisultati.Left + PanelRisultati.Width / 2 - PanelProgress.Width / 2)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Hides the results and lays out the progress bar, status label and cancel button around the
    ''' centre line of PanelProgress. The cancel button is shown only when mostraAnnulla is True.
    ''' </summary>
    Public Sub Modalita_STO_CALCOLANDO(Optional ByVal mostraAnnulla As Boolean = False)
        On Error Resume Next
        TabControlAdvRISULTATI.Visible = False

        Posiziona_ProgressBar()
        ' With Maximum 100 and Step 1, each PerformStep moves the bar one unit toward 100.
        ProgressBar1.Maximum = 100
        ProgressBar1.Step = 1

        ' The bar is centred vertically. With panel Top 150, Height 100 and bar Height 20, Top =
        ' 150 + 50 - 10 = 190.
        ProgressBar1.Top = CInt(PanelProgress.Top + PanelProgress.Height / 2 - ProgressBar1.Height / 2)
        ProgressBar1.Left = CInt(PanelProgress.Left + PanelProgress.Width / 2 - ProgressBar1.Width / 2)

        ' The label ends 10 pixels above the centre line, and the button below starts 10 pixels
        ' under it.
        lblStato.Top = CInt(PanelProgress.Top + PanelProgress.Height / 2 - (lblStato.Height + 10))
        lblStato.Left = CInt(PanelProgress.Left + PanelProgress.Width / 2 - lblStato.Width / 2)

        btnAnnullaCalcolo.Top = CInt(PanelProgress.Top + PanelProgress.Height / 2 + 10)
        btnAnnullaCalcolo.Left = CInt(PanelProgress.Left + PanelProgress.Width / 2 - btnAnnullaCalcolo.Width / 2)

        btnAnnullaCalcolo.Visible = mostraAnnulla
        lblStato.Text = My.Resources.Calcolo_in_corso

        PanelProgress.Visible = True
        PanelProgress.BringToFront()
    End Sub

    ''' <summary>
    ''' Tabs that print themselves return from inside the Select. Tabs that expose a grid store it
    ''' in grigliaDaStampare, which is printed at the end. The signature tab has no case, so nothing
    ''' is printed for it.
    ''' </summary>
    Public Sub Stampa_Grid()
        On Error Resume Next
        Dim grigliaDaStampare As GridControl = Nothing
        ' Select Case True runs the first Case whose expression is True, which is the one matching
        ' the selected tab.
        Select Case True

            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_GRIGLIA_CALCOLO
                CtrIndiciERendimenti1.Stampa_Grid()
                Exit Sub
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI
                ' Because an explicit file name is passed, EsportaPDFRisultati writes
                ' tempStampa.pdf without opening a save dialog, and that file is then printed.
                Dim fileOutput As String = IO.Path.Combine(ClGlobal.folderTemp, "tempStampa.pdf")
                Me.EsportaPDFRisultati(fileOutput)
                stampaPDF(fileOutput)
                Exit Sub
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_INVOLUCRO
                If Not (ctrRisultati_Involucro1 Is Nothing) Then
                    grigliaDaStampare = ctrRisultati_Involucro1.GridRisultatiInvolucro
                End If
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_GENERAZIONE
                If Not (ctrRisultati_Generazione1 Is Nothing) Then
                    grigliaDaStampare = ctrRisultati_Generazione1.GridRisultatiGenerazione
                End If

            ' There is no creation check here. If the child does not exist yet, the call raises,
            ' On Error Resume Next moves on and nothing is printed.
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_Condominio
                ctrRisultati_Condominio1.Stampa_Grid()
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_APE_convenevlarix
                If Not (Me.ctrRisultati_APE_Convenevlarix1 Is Nothing) Then
                    grigliaDaStampare = ctrRisultati_APE_Convenevlarix1.GridAPE_convenevlarix
                End If
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_Consip
                ctrRisultati_Consip1.Stampa_Grid()

        End Select

        ' Prints only when one of the grid-exposing tabs has a created child control.
        If Not (grigliaDaStampare Is Nothing) Then
            Strumenti.Griglia.Stampa(grigliaDaStampare)
            grigliaDaStampare = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Exports the selected tab. Grid tabs become .xls files with fixed names in the project
    ''' folder, with the chart placed five rows below the data. For example, nRigaRisultatiInvolucro
    ''' = 30 puts the chart at row 35, column 1. The certification tab passes "" so the user picks
    ''' the PDF path.
    ''' </summary>
    Public Sub Esporta_Grid()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        Select Case True

            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_GRIGLIA_CALCOLO
                CtrIndiciERendimenti1.Esporta_Grid()
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI
                EsportaPDFRisultati("")

            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_INVOLUCRO
                If Not ctrRisultati_Involucro1 Is Nothing Then
                    Dim percorsoFile As String = IO.Path.Combine(Programma.Folder_Progetti(), "Calcolo_Involucro.xls")
                    Strumenti.Griglia.EsportaXLS_conGrafico(Me.ctrRisultati_Involucro1.GridRisultatiInvolucro, percorsoFile, Me.ctrRisultati_Involucro1.ChartJS_Involucro, Me.ctrRisultati_Involucro1.nRigaRisultatiInvolucro + 5, 1, True)
                End If
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_GENERAZIONE
                If Not ctrRisultati_Generazione1 Is Nothing Then
                    Dim percorsoFile As String = IO.Path.Combine(Programma.Folder_Progetti(), "Calcolo_Generazione.xls")
                    Strumenti.Griglia.EsportaXLS_conGrafico(Me.ctrRisultati_Generazione1.GridRisultatiGenerazione, percorsoFile, Me.ctrRisultati_Generazione1.ChartJS_Generazione, Me.ctrRisultati_Generazione1.nRigaRisultatiGenerazione + 5, 1, True)
                End If
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_Condominio
                ctrRisultati_Condominio1.Esporta_Grid()
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_APE_convenevlarix
                If Not ctrRisultati_APE_Convenevlarix1 Is Nothing Then
                    Dim percorsoFile As String = IO.Path.Combine(Programma.Folder_Progetti(), "APE_convenevlarix.xls")
                    ' This tab has no stored row counter, so the chart position comes from the
                    ' grid's RowCount plus 5.
                    Strumenti.Griglia.EsportaXLS_conGrafico(Me.ctrRisultati_APE_Convenevlarix1.GridAPE_convenevlarix, percorsoFile, Me.ctrRisultati_APE_Convenevlarix1.ChartJS_APE_convenevlarix, Me.ctrRisultati_APE_Convenevlarix1.GridAPE_convenevlarix.RowCount + 5, 1, True)
                End If
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_FirmaEnergetica
                ctrFirma1.Esporta()
            Case TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_Consip
                ctrRisultati_Consip1.Esporta_Grid()
        End Select

        Me.Cursor = Cursors.Default
    End Sub


#Region "GRIGLIA CALCOLO"
    ''' <summary>
    ''' Sets up a grid with NColonne columns and one row, vertical scrolling on demand and
    ''' horizontal scrolling disabled, and columns 3, 7 and 11 centred.
    ''' </summary>
    Public Sub GridCalcolo_Grid90_InitGrid(ByVal NColonne As Integer, ByVal Grid As GridControl)
        On Error Resume Next
        Grid.BeginUpdate()
        Grid.BorderStyle = BorderStyle.FixedSingle
        Grid.VScrollBehavior = GridScrollbarMode.Automatic
        Grid.HScrollBehavior = GridScrollbarMode.Disabled

        Termolog.Strumenti.Griglia.initGriglia(Grid, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Termolog.Strumenti.Griglia.PulisciGriglia(Grid)

        Grid.Properties.DisplayHorzLines = False
        Grid.Properties.DisplayVertLines = False

        ' ColCount is set before the locking loop below, so all NColonne columns become Static and
        ' ReadOnly.
        Grid.ColCount = NColonne
        Grid.RowCount = 1

        Grid.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        Grid.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Center
        Grid.ColStyles(11).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid.HideCols(0) = True
        Grid.HideRows(0) = True

        For i = 1 To Grid.ColCount
            Grid.Model.ColStyles(i).CellType = "Static"
            Grid.Model.ColStyles(i).ReadOnly = True
        Next


        ' Widths are applied only when the grid passed in is Grid90 itself; other grids keep the
        ' widths from initGriglia.
        If Grid Is Grid90 Then
            Grid90_ResizeColonne(Grid)
        End If

        Grid.EndUpdate()
    End Sub

    ''' <summary>
    ''' Gives fixed widths to spacer and label columns, then splits the remaining width among value
    ''' columns 5, 8, 11 and 13, clamped to 50..120. For example, at 1200 wide with 16 columns, the
    ''' widths subtracted (all columns except 3, 6, 9 and 12) add up to 870. That leaves (1200 -
    ''' 870) / 4 - 2 = 80.5, which CInt rounds to even, giving 80.
    ''' </summary>
    Public Sub Grid90_ResizeColonne(ByVal Grid As GridControl)
        On Error Resume Next
        Dim Width As Single = Grid.GridBounds.Width
        Dim _1_50_width As Integer = 20

        Grid.Model.ColWidths.SetSize(1, _1_50_width)
        Grid.Model.ColWidths.SetSize(14, 10)
        Grid.Model.ColWidths.SetSize(16, _1_50_width)

        Grid.Model.ColWidths.SetSize(2, 20)
        Grid.Model.ColWidths.SetSize(15, 360)

        Grid.Model.ColWidths.SetSize(4, 60)
        ' The 50 or 70 chosen here is provisional: it only affects the subtraction, because these
        ' columns are resized afterwards.
        Grid.Model.ColWidths.SetSize(5, CInt(IIf(Width < 1024, 50, 70)))
        Grid.Model.ColWidths.SetSize(7, 60)
        Grid.Model.ColWidths.SetSize(8, CInt(IIf(Width < 1024, 50, 70)))
        Grid.Model.ColWidths.SetSize(10, 60)
        Grid.Model.ColWidths.SetSize(11, CInt(IIf(Width < 1024, 50, 70)))
        Grid.Model.ColWidths.SetSize(13, 50)

        For i = 1 To Grid.ColCount
            If ((i <> 3) And (i <> 6) And (i <> 9) And (i <> 12)) Then
                Width -= Grid.ColWidths(i)
            End If
        Next
        ' Columns 3, 6, 9 and 12 were left out of the subtraction, so their earlier widths do not
        ' count. They are set to 60 below.
        Width /= 4
        Width -= 2
        ' On a narrow grid, for example 900 wide with a subtracted total of 810, the result is
        ' (90) / 4 - 2 = 20.5, which is raised to 50.
        If Width < 50 Then Width = 50
        If Width > 120 Then Width = 120

        Grid.Model.ColWidths.SetSize(3, 60)
        Grid.Model.ColWidths.SetSize(6, 60)
        Grid.Model.ColWidths.SetSize(9, 60)
        Grid.Model.ColWidths.SetSize(12, 60)

        Grid.Model.ColWidths.SetSize(5, CInt(Width))
        Grid.Model.ColWidths.SetSize(8, CInt(Width))
        Grid.Model.ColWidths.SetSize(11, CInt(Width))

        Grid.Model.ColWidths.SetSize(13, CInt(Width))

        Grid.DefaultRowHeight = 26

        ' Scrolling is briefly set to Automatic and the grid repainted, then horizontal scrolling
        ' is disabled and HScroll turned off, so the final state has no horizontal scrollbar.
        Grid.HScrollBehavior = GridScrollbarMode.Automatic
        Grid.Refresh()
        Grid.HScrollBehavior = GridScrollbarMode.Disabled
        Grid.HScroll = False
        Grid.Refresh()
        ' Grid90 uses ImageList2, whereas InitGrid attaches ImageList1.
        Grid.BaseStylesMap.Item("Standard").StyleInfo.ImageList = ImageList2
    End Sub

#End Region

#Region "RISULTATI"

    ''' <summary>
    ''' Renders the whole control at its current Width and Height into a PNG, deleting any existing
    ''' file at that path first. On Error Resume Next skips failing steps, so the bitmap is still
    ''' disposed.
    ''' </summary>
    Public Sub Fotografa(ByVal controllo As UserControl, ByVal percorsoImmagine As String)
        On Error Resume Next

        If System.IO.File.Exists(percorsoImmagine) Then
            System.IO.File.Delete(percorsoImmagine)
        End If

        Dim rect As New Rectangle(0, 0, controllo.Width, controllo.Height)
        Dim bmp As New Bitmap(rect.Width, rect.Height)
        controllo.DrawToBitmap(bmp, rect)
        bmp.Save(percorsoImmagine, System.Drawing.Imaging.ImageFormat.Png)
        bmp.Dispose()
    End Sub


    ''' <summary>
    ''' Works in two passes. First each paged results control is saved as scrRisultatiNew0..n-1.png.
    ''' If there are none, a message is shown and nothing is written. Then the chosen file is built
    ''' as a landscape PDF from those images. A non-empty nomeFile skips the dialog, and cancelling
    ''' the dialog returns without writing.
    ''' </summary>
    Public Sub EsportaPDFRisultati(Optional ByVal nomeFile As String = "")
        Dim numeroPaginaProcessata As Integer = 0

        ' The loop variable is typed UserControl, so every child of panelFoglioRisultati must be a
        ' UserControl or the cast raises. This method has no On Error handler.
        For Each controllo As UserControl In Me.panelFoglioRisultati.Controls

            If TypeOf controllo Is ctrRisultati_paginato_singolaUI Then
                ' Files are numbered by the page counter, so the second pass can find them again
                ' by index alone.
                Dim percorsoImmagine As String = IO.Path.Combine(ClGlobal.folderTemp, String.Format("scrRisultatiNew{0}.png", numeroPaginaProcessata.ToString))
                Fotografa(controllo, percorsoImmagine)
                numeroPaginaProcessata += 1
            End If
        Next

        Dim percorsoFile As String
        If numeroPaginaProcessata = 0 Then
            With New RensaTra.Controlli.LogicalMsgBox("Effettua il calcolo prima di esportare o stampare i risultati", 0)
                .SoloOk()
                .ShowDialog()
            End With
        Else
            ' This default path only supplies the file name the dialog suggests, unless nomeFile
            ' overrides it.
            percorsoFile = IO.Path.Combine(Programma.Folder_Progetti(), "risultati.pdf")
            If nomeFile <> "" Then
                percorsoFile = nomeFile
            Else
                Dim fs As New SaveFileDialog

                fs.InitialDirectory = Programma.Folder_Progetti()
                fs.FileName = System.IO.Path.GetFileName(percorsoFile)

                If fs.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    percorsoFile = fs.FileName
                Else
                    Return
                End If
            End If

            Dim pdfDocument As New Syncfusion.Pdf.PdfDocument
            pdfDocument.PageSettings.Orientation = Syncfusion.Pdf.PdfPageOrientation.Landscape

            ' Pages are added from the highest index down. With images 0, 1 and 2, the PDF pages
            ' come out in the order 2, 1, 0.
            For i = numeroPaginaProcessata - 1 To 0 Step -1
                Dim percorsoImmagine As String = IO.Path.Combine(ClGlobal.folderTemp, String.Format("scrRisultatiNew{0}.png", i.ToString))
                Dim page As Syncfusion.Pdf.PdfPage = pdfDocument.Pages.Add
                Dim graphic As Syncfusion.Pdf.PdfGraphics = page.Graphics
                Dim pdfBitMap As New Syncfusion.Pdf.PdfBitmap(percorsoImmagine)
                ' Each image is drawn at its native size from the top-left corner, with no
                ' scaling.
                graphic.DrawImage(pdfBitMap, 0, 0)
                pdfBitMap.Dispose()
            Next


            pdfDocument.Save(percorsoFile)
            pdfDocument.Close(True)
        End If

    End Sub

    ''' <summary>
    ''' Loads the PDF into a viewer control that is never shown, prints it, then unloads and
    ''' disposes the viewer. Errors here reach the caller, and Stampa_Grid's On Error Resume Next
    ''' swallows them.
    ''' </summary>
    Sub stampaPDF(ByVal nomeFile As String)
        With New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl
            .Load(nomeFile)
            .Print(True)
            .Unload()
            .Dispose()
        End With
    End Sub

#End Region


    ''' <summary>
    ''' Forwards only when the child exists. Mostra calls this right after creating it.
    ''' </summary>
    Public Sub MostraAPEconvenevlarix()
        On Error Resume Next

        If Not ctrRisultati_APE_Convenevlarix1 Is Nothing Then
            ctrRisultati_APE_Convenevlarix1.MostraAPEconvenevlarix("", False)
        End If
    End Sub

    Public Sub Aggiorna()
        Me.Mostra()
    End Sub

    ''' <summary>
    ''' Moves to the calculation grid tab only when CtrIndiciERendimenti1.MostraErroriCalcolo
    ''' returns True.
    ''' </summary>
    Public Sub MostraErroriCalcolo()
        If CtrIndiciERendimenti1.MostraErroriCalcolo("") Then
            TabControlAdvRISULTATI.SelectedTab = TabRISULTATI_GRIGLIA_CALCOLO
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        RaiseEvent RiattivaCalcolaAutomatico()
    End Sub

    ''' <summary>
    ''' When IsCalcolatoMotoreCENED2 is set, switching to the tab at position 2 or 3 is cancelled
    ''' and a message is shown, owned by the parent form.
    ''' </summary>
    Private Sub TabControlAdvRISULTATI_SelectedIndexChanging(sender As Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlAdvRISULTATI.SelectedIndexChanging
        On Error Resume Next

        If ClGlobal.prog.IsCalcolatoMotoreCENED2 _
                    AndAlso (args.NewSelectedIndex = 2 OrElse args.NewSelectedIndex = 3) Then
            args.Cancel = True
            Using msg As New RensaTra.Controlli.LogicalMsgBox("I dettagli sono disponibili solo scegliendo il Motore TERMOLOG con normativa naevlarix", 0)
                msg.SoloOk()
                msg.ShowDialog(Me.ParentForm)
            End Using
        End If

    End Sub

    Private Sub Grid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid90.KeyDown
        On Error Resume Next
        ' Keys that IsKeyPermesso rejects are marked as handled, so the grid ignores them.
        e.Handled = Not Termolog.Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub


    ''' <summary>
    ''' The clicked cell's Tag holds an integer id. If the Tag does not convert, num_id stays 0 and
    ''' the rest still runs.
    ''' </summary>
    Private Sub Grid90_CellButtonClicked(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs) Handles Grid90.CellButtonClicked
        On Error Resume Next

        Dim num_id As Integer = CType(Grid90.Item(e.RowIndex, e.ColIndex).Tag, Integer)
        ' Drops the clicked row and every row below it. For example, a click in row 5 leaves rows
        ' 1 to 4 before the host reloads the certification results for that id.
        Grid90.RowCount = e.RowIndex - 1
        RaiseEvent RicaricaRisultati(GUID_Certificazione_IndiciDiPrestazione, num_id, E_RISULTATO.Certificazione)
    End Sub


    ''' <summary>
    ''' Runs on every resize of this control: it re-spreads Grid90's value columns and re-centres
    ''' the progress panel.
    ''' </summary>
    Private Sub ctrHOME_DatiGenerali_Strutture_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next

        Grid90_ResizeColonne(Grid90)
        Posiziona_ProgressBar()

    End Sub

    Private Sub cmbUI_IndiciDiPrestazione_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI_IndiciDiPrestazione.SelectionChangeCommitted

        On Error Resume Next

        ' Stores the GUID in the field that Grid90_CellButtonClicked also sends back. If the cast
        ' fails, the old GUID is kept and the event below still fires with it.
        GUID_Certificazione_IndiciDiPrestazione = DirectCast(cmbUI_IndiciDiPrestazione.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        ' Id 0 together with E_RISULTATO.Tutto asks the host to reload all results for the newly
        ' chosen item.
        RaiseEvent RicaricaRisultati(GUID_Certificazione_IndiciDiPrestazione, 0, E_RISULTATO.Tutto)


    End Sub


End Class
