' Builds the monthly result tables that this user control shows on Syncfusion grids. The
' initGrid_* routines give a grid its look and a fixed size of 14 columns (label, unit, twelve
' months), then hand off to initGrid_Colonne, which sizes the columns of the gridcontrol1 field.
' Each Risultati_Distribuzione* routine reloads the plant details from XML, keeps the branches of
' one zone that belong to the given system GUID, and writes one titled block per branch, scaling
' each monthly value by pC and formatting it with cForma. Every routine runs under On Error Resume
' Next, so a failing statement is skipped and the rest of the routine still runs.
Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl


#Region "Distribuzione Secondaria...."
    ''' <summary>
    ''' Sets up a 14 x 9 grid. The setup steps are the same as in the other initGrid_* routines;
    ''' only the row count differs between them.
    ''' </summary>
    Private Sub initGrid_Accumulo(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        ' Any error in the styling calls below is skipped, so a grid that is only partly
        ' configured is still sized by initGrid_Colonne.
        On Error Resume Next

        ' The shared helpers run first: base colours, then clearing, then right alignment. The
        ' white background and the settings set below come after them, so they are the ones that
        ' stay.
        Strumenti.Griglia.initGriglia(griglia, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)

        ' The grid takes the control's own font, so its text matches the rest of the control.
        griglia.Font = Font
        griglia.Properties.ColHeaders = False
        griglia.Properties.RowHeaders = False
        ' With no row or column headers, row 0 and column 0 are hidden, and the visible table
        ' starts at cell (1,1).
        griglia.ListBoxSelectionMode = SelectionMode.One

        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        ' Pressing Enter moves down a column, so a user can step through one month's values in
        ' order.
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down

        ' Column 1 holds the labels, column 2 the unit and columns 3 to 14 the twelve months; the
        ' layout code depends on this split.
        griglia.ColCount = 14
        griglia.RowCount = 9

        ' initGrid_Colonne sizes gridcontrol1, whichever grid was passed in as griglia.
        initGrid_Colonne()
    End Sub
    ''' <summary>
    ''' Same setup as initGrid_Accumulo, but with 14 rows and a fixed width for column 1.
    ''' </summary>
    Private Sub initGrid_FabbisognoW(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Strumenti.Griglia.initGriglia(griglia, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)

        griglia.Font = Font
        griglia.Properties.ColHeaders = False
        griglia.Properties.RowHeaders = False
        griglia.ListBoxSelectionMode = SelectionMode.One

        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down

        griglia.ColCount = 14
        ' This is the tallest of the setup grids, with 14 rows against 9 or 10 in the others.
        griglia.RowCount = 14

        ' This runs before initGrid_Colonne, so the month widths are computed from this 110.
        gridcontrol1.ColWidths(1) = 110
        initGrid_Colonne()
    End Sub
    ''' <summary>
    ''' Same setup as initGrid_Accumulo, with 9 rows.
    ''' </summary>
    Private Sub initGrid_UTA(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Strumenti.Griglia.initGriglia(griglia, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)

        griglia.Font = Font
        griglia.Properties.ColHeaders = False
        griglia.Properties.RowHeaders = False
        griglia.ListBoxSelectionMode = SelectionMode.One

        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down

        griglia.ColCount = 14
        griglia.RowCount = 9

        initGrid_Colonne()
    End Sub
    ''' <summary>
    ''' Same setup as initGrid_Accumulo, with 10 rows.
    ''' </summary>
    Private Sub initGrid_Solare(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Strumenti.Griglia.initGriglia(griglia, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)

        griglia.Font = Font
        griglia.Properties.ColHeaders = False
        griglia.Properties.RowHeaders = False
        griglia.ListBoxSelectionMode = SelectionMode.One

        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down

        griglia.ColCount = 14
        griglia.RowCount = 10

        initGrid_Colonne()
    End Sub
    ''' <summary>
    ''' Same setup as initGrid_Solare, with 10 rows.
    ''' </summary>
    Private Sub initGrid_Generazione(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Strumenti.Griglia.initGriglia(griglia, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)

        griglia.Font = Font
        griglia.Properties.ColHeaders = False
        griglia.Properties.RowHeaders = False
        griglia.ListBoxSelectionMode = SelectionMode.One

        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down

        griglia.ColCount = 14
        griglia.RowCount = 10

        initGrid_Colonne()
    End Sub
    ''' <summary>
    ''' Fits the twelve month columns of gridcontrol1 into the space left after the label column,
    ''' the unit column and the vertical scrollbar. Because horizontal scrolling is turned off, this
    ''' sizing decides what fits on screen.
    ''' </summary>
    Private Sub initGrid_Colonne()
        On Error Resume Next

        ' Only vertical scrolling is allowed, which is why the scrollbar width is taken out of the
        ' space for the months below.
        gridcontrol1.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        gridcontrol1.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridcontrol1.Refresh()

        ' Column 2 is set before the width sum so that its 40 pixels are included in it. Column 1
        ' keeps whatever width it already has.
        gridcontrol1.ColWidths(2) = 40
        Dim width As Single = gridcontrol1.Width
        ' The extra 2 pixels leave a small margin for the grid frame. For example, an 800 pixel
        ' grid with column 1 at 110 and a 17 pixel scrollbar leaves 800 - 110 - 40 - 17 - 2 = 631
        ' pixels.
        width = width - gridcontrol1.ColWidths(1) - gridcontrol1.ColWidths(2) - SystemInformation.VerticalScrollBarWidth - 2

        ' Continuing the example, 631 / 12 = 52.58 pixels for each month.
        width = width / 12

        For ii1 As Integer = 3 To 14
            ' CInt rounds to the nearest whole number, so 52.58 becomes 53. Twelve columns of 53
            ' take 636 pixels, so the months can end up a few pixels wider or narrower than the
            ' space worked out above.
            gridcontrol1.ColWidths(ii1) = CInt(width)
        Next

        ' The loop runs from row 0 up to and including RowCount, so every row gets the silver left
        ' border on column 1, including the hidden header row. Rows added later do not get the
        ' border until this routine runs again.
        For ii As Integer = 0 To gridcontrol1.RowCount
            gridcontrol1(ii, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
        Next
    End Sub
    ''' <summary>
    ''' Writes the tertiary distribution results for heating. For each branch of zone numZona that
    ''' belongs to system guidsi, it adds a title row, a row of month names and a block of seven
    ''' rows of monthly values.
    ''' </summary>
    Private Sub Risultati_DistribuzioneTerziaria_H(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String)

        On Error Resume Next

        ' cosacalcolo starts at its default value and is passed to
        ' OutputXML_IMPIANTO_ParametriDefault before it is used to build the loader.
        Dim cosacalcolo As Archivi.ClGlobal.E_COSA_CALCOLO = Nothing
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosacalcolo)

        ' A new loader is built on every call from the control's current state (Confronta,
        ' Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp), so the table always shows what
        ' is saved at that moment.
        Dim parXML_Impianto_H As New clSalvataggio_DettagliImpianto_2013(cosacalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        ' The data has to be loaded before ZoneRiscaldate and the branch outputs are read below.
        parXML_Impianto_H.CaricaDaXML()

        Dim iRiga As Integer
        iRiga = 1
        ' Prepares the grid before any cell is written. The True argument is what sets this call
        ' apart from the secondary routine, which passes False.
        initGrid_DistribuzioneAnalitica(griglia, True)

        ' The system is looked up once. Its IsIdronico and IsAeraulico flags pick which output
        ' arrays fill the month columns of every branch.
        Dim SI As Archivi.cl_SistemaImpiantistico_H = Edificio.SistemiImpiantistici_H.Find(guidsi)

        For Each rama As Archivi.cl_Ramificazione_H In parXML_Impianto_H.ZoneRiscaldate(numZona).Ramificazioni_H

            ' Only branches that belong to the requested system are shown. If none of them match,
            ' nothing is written after the grid is prepared.
            If rama.GUID_SI <> guidsi Then Continue For

            ' The title joins the zone description, the branch name and the system name with " -
            ' ". It goes in column 1 and is merged across all 14 columns just below.
            griglia(iRiga, 1).Text = parXML_Impianto_H.ZoneRiscaldate(numZona).Descrizione & " - " & rama.Nome & " - " & Me.getNomeSI(guidsi)
            griglia(iRiga, 1).Font.Bold = True
            griglia(iRiga, 1).TextColor = Color.Black
            griglia(iRiga, 1).BackColor = Color.WhiteSmoke
            griglia(iRiga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

            ' The merged range spans columns 1 to 14, so the title reads as one wide cell across
            ' the whole block.
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(iRiga, 1, iRiga, 14))
            iRiga = iRiga + 1

            ' Column 2 is cleared in the month row. Columns 3 to 14 get MonthName(1..12, True) in
            ' upper case, whose text follows the current culture.
            griglia(iRiga, 2).Text = ""
            For ii1 As Integer = 3 To 14
                griglia(iRiga, ii1).BackColor = Color.WhiteSmoke
                griglia(iRiga, ii1).Text = MonthName(ii1 - 2, True).ToUpper
                griglia(iRiga, ii1).Font.Bold = False
                griglia(iRiga, ii1).TextColor = Color.Black
            Next
            iRiga = iRiga + 1

            ' Column 1 gets the labels and column 2 the units. Each month column ii1 reads index
            ' ii1 - 3 of the output arrays, so column 3 reads index 0 and column 14 reads index
            ' 11.
            For ii1 As Integer = 1 To 14
                Select Case ii1
                    Case 1
                        griglia(iRiga, 1).Text = "Qrg,in"
                        griglia(iRiga + 1, 1).Text = "Ql,d"
                        griglia(iRiga + 2, 1).Text = "Qlrh,d"
                        griglia(iRiga + 3, 1).Text = "Qlrh,aux,d"
                        griglia(iRiga + 4, 1).Text = "Qd,in"
                        ' The sixth row of the block (iRiga + 5) stays empty as a spacer between
                        ' Qd,in and Qaux,d. No month values are written to it.
                        griglia(iRiga + 5, 1).Text = ""
                        griglia(iRiga + 6, 1).Text = "Qaux,d"

                        ' This is a column style, so the left alignment applies to every row of
                        ' column 1. It is set again for each branch.
                        griglia.ColStyles(ii1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

                    Case 2
                        ' Every value row shows the same unit pUM, which matches the single factor
                        ' pC applied to every value.
                        griglia(iRiga, ii1).Text = pUM
                        griglia(iRiga + 1, ii1).Text = pUM
                        griglia(iRiga + 2, ii1).Text = pUM
                        griglia(iRiga + 3, ii1).Text = pUM
                        griglia(iRiga + 4, ii1).Text = pUM
                        griglia(iRiga + 5, ii1).Text = ""
                        griglia(iRiga + 6, ii1).Text = pUM

                        griglia.ColStyles(ii1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                    Case Else
                        ' A hydronic system reads the detailed hydronic distribution outputs. An
                        ' air system reads the air distribution outputs. If the system is neither,
                        ' the month cells of the block stay empty.
                        If SI.IsIdronico Then
                            ' Each value is multiplied by pC and formatted with cForma, so pC and
                            ' pUM together decide the unit shown.
                            griglia(iRiga, ii1).Text = (pC * rama.outFABB_EFF_H_2013.Qhr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 1, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Ql_d_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 2, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qlrh_d_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 3, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qaux_lrh_d_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 4, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qd_in_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 6, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qaux_d_tr(ii1 - 3)).ToString(cForma)

                        ElseIf SI.IsAeraulico Then
                            ' In the air case, Qd,in comes from Qrg_out and not from a
                            ' distribution array.
                            griglia(iRiga, ii1).Text = (pC * rama.outFABB_EFF_H_2013.Qhr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 1, ii1).Text = (pC * rama.outDISAria_2013.Ql_d_sc_trasmissione(ii1 - 3)).ToString(cForma)
                            ' Air systems have no Qlrh values, so "-" is shown in those two rows.
                            griglia(iRiga + 2, ii1).Text = "-"
                            griglia(iRiga + 3, ii1).Text = "-"
                            griglia(iRiga + 4, ii1).Text = (pC * rama.outFABB_EFF_H_2013.Qrg_out(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 6, ii1).Text = (pC * rama.outDISAria_2013.Qaux_d_sc(ii1 - 3)).ToString(cForma)
                        End If
                        ' The month columns are made Static as column styles, so every row of
                        ' them, the month-name rows included, shows text that cannot be edited.
                        griglia.ColStyles(ii1).CellType = "Static"
                End Select
            Next
            ' A block uses rows iRiga to iRiga + 6, so moving on by 10 leaves three empty rows
            ' before the next title. For example, the first title is on row 1, the months on row
            ' 2, the values on rows 3 to 9, and the next title on row 12.
            iRiga = iRiga + 10
            ' After the first branch, RowCount becomes 22. That leaves room for the next block at
            ' rows 12 to 20, plus a margin before the loop writes it.
            griglia.RowCount = iRiga + 10

        Next
    End Sub
    ''' <summary>
    ''' Does the cooling version of the tertiary routine. The layout is the same; the zone's
    ''' Ramificazioni_C branches and the cooling system list are used instead.
    ''' </summary>
    Private Sub Risultati_DistribuzioneTerziaria_C(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String)

        On Error Resume Next

        Dim cosacalcolo As Archivi.ClGlobal.E_COSA_CALCOLO = Nothing
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosacalcolo)

        ' As in the heating routine, the data is reloaded from XML on each call, before any branch
        ' is read.
        Dim parXML_Impianto_C As New clSalvataggio_DettagliImpianto_2013(cosacalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        parXML_Impianto_C.CaricaDaXML()

        Dim iRiga As Integer
        iRiga = 1
        initGrid_DistribuzioneAnalitica(griglia, True)

        ' The system is looked up in SistemiImpiantistici_C, so guidsi must name a cooling system
        ' for the hydronic and air branches below to be chosen.
        Dim SI As Archivi.cl_SistemaImpiantistico_C = Edificio.SistemiImpiantistici_C.Find(guidsi)

        ' Branches come from the same ZoneRiscaldate entry as in the heating routine, but from its
        ' Ramificazioni_C collection.
        For Each rama As Archivi.cl_Ramificazione_C In parXML_Impianto_C.ZoneRiscaldate(numZona).Ramificazioni_C

            If rama.GUID_SI <> guidsi Then Continue For

            griglia(iRiga, 1).Text = parXML_Impianto_C.ZoneRiscaldate(numZona).Descrizione & " - " & rama.Nome & " - " & Me.getNomeSI(guidsi)
            griglia(iRiga, 1).Font.Bold = True
            griglia(iRiga, 1).TextColor = Color.Black
            griglia(iRiga, 1).BackColor = Color.WhiteSmoke
            griglia(iRiga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(iRiga, 1, iRiga, 14))
            iRiga = iRiga + 1

            griglia(iRiga, 2).Text = ""
            For ii1 As Integer = 3 To 14
                griglia(iRiga, ii1).BackColor = Color.WhiteSmoke
                griglia(iRiga, ii1).Text = MonthName(ii1 - 2, True).ToUpper
                griglia(iRiga, ii1).Font.Bold = False
                griglia(iRiga, ii1).TextColor = Color.Black
            Next
            iRiga = iRiga + 1

            For ii1 As Integer = 1 To 14
                Select Case ii1
                    Case 1
                        griglia(iRiga, 1).Text = "Qrg,in"
                        griglia(iRiga + 1, 1).Text = "Ql,d"
                        griglia(iRiga + 2, 1).Text = "Qlrh,d"
                        griglia(iRiga + 3, 1).Text = "Qlrh,aux,d"
                        griglia(iRiga + 4, 1).Text = "Qd,in"
                        griglia(iRiga + 5, 1).Text = ""
                        griglia(iRiga + 6, 1).Text = "Qaux,d"

                        griglia.ColStyles(ii1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

                    Case 2
                        griglia(iRiga, ii1).Text = pUM
                        griglia(iRiga + 1, ii1).Text = pUM
                        griglia(iRiga + 2, ii1).Text = pUM
                        griglia(iRiga + 3, ii1).Text = pUM
                        griglia(iRiga + 4, ii1).Text = pUM
                        griglia(iRiga + 5, ii1).Text = ""
                        griglia(iRiga + 6, ii1).Text = pUM

                        griglia.ColStyles(ii1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                    Case Else
                        If SI.IsIdronico Then
                            ' Qrg,in comes from the cooling output outFABB_EFF_C_2013. The
                            ' distribution rows read the same arrays as in the heating routine.
                            griglia(iRiga, ii1).Text = (pC * rama.outFABB_EFF_C_2013.Qhr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 1, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Ql_d_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 2, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qlrh_d_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 3, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qaux_lrh_d_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 4, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qd_in_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 6, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qaux_d_tr(ii1 - 3)).ToString(cForma)

                        ElseIf SI.IsAeraulico Then

                            ' The air case matches the heating one, except that Qhr and Qrg_out
                            ' come from outFABB_EFF_C_2013.
                            griglia(iRiga, ii1).Text = (pC * rama.outFABB_EFF_C_2013.Qhr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 1, ii1).Text = (pC * rama.outDISAria_2013.Ql_d_sc_trasmissione(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 2, ii1).Text = "-"
                            griglia(iRiga + 3, ii1).Text = "-"
                            griglia(iRiga + 4, ii1).Text = (pC * rama.outFABB_EFF_C_2013.Qrg_out(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 6, ii1).Text = (pC * rama.outDISAria_2013.Qaux_d_sc(ii1 - 3)).ToString(cForma)
                        End If
                        ' As in the heating routine, every month column is set to Static as a
                        ' whole.
                        griglia.ColStyles(ii1).CellType = "Static"
                End Select
            Next
            ' A step of 10 rows between titles, with RowCount kept 10 rows ahead, the same as in
            ' the other two routines.
            iRiga = iRiga + 10
            griglia.RowCount = iRiga + 10

        Next
    End Sub
    ''' <summary>
    ''' Writes the secondary distribution results for heating, with the same block layout as the
    ''' tertiary routine. Only the first label and the hydronic data sources differ, and the grid is
    ''' prepared with False.
    ''' </summary>
    Private Sub Risultati_DistribuzioneSecondaria_H(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String)
        On Error Resume Next

        Dim cosacalcolo As Archivi.ClGlobal.E_COSA_CALCOLO = Nothing
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosacalcolo)

        Dim parXML_Impianto_H As New clSalvataggio_DettagliImpianto_2013(cosacalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        parXML_Impianto_H.CaricaDaXML()

        Dim iRiga As Integer
        iRiga = 1
        ' False prepares the grid for the secondary view, where the tertiary routines pass True.
        initGrid_DistribuzioneAnalitica(griglia, False)

        Dim SI As Archivi.cl_SistemaImpiantistico_H = Edificio.SistemiImpiantistici_H.Find(guidsi)

        For Each rama As Archivi.cl_Ramificazione_H In parXML_Impianto_H.ZoneRiscaldate(numZona).Ramificazioni_H

            If rama.GUID_SI <> guidsi Then Continue For

            griglia(iRiga, 1).Text = parXML_Impianto_H.ZoneRiscaldate(numZona).Descrizione & " - " & rama.Nome & " - " & Me.getNomeSI(guidsi)
            griglia(iRiga, 1).Font.Bold = True
            griglia(iRiga, 1).TextColor = Color.Black
            griglia(iRiga, 1).BackColor = Color.WhiteSmoke
            griglia(iRiga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(iRiga, 1, iRiga, 14))
            iRiga = iRiga + 1

            griglia(iRiga, 2).Text = ""
            For ii1 As Integer = 3 To 14
                griglia(iRiga, ii1).BackColor = Color.WhiteSmoke
                griglia(iRiga, ii1).Text = MonthName(ii1 - 2, True).ToUpper
                griglia(iRiga, ii1).Font.Bold = False
                griglia(iRiga, ii1).TextColor = Color.Black
            Next
            iRiga = iRiga + 1

            For ii1 As Integer = 1 To 14
                Select Case ii1
                    Case 1
                        ' The first row here is Qd,out, where the tertiary routines have Qrg,in.
                        griglia(iRiga, 1).Text = "Qd,out"
                        griglia(iRiga + 1, 1).Text = "Ql,d"
                        griglia(iRiga + 2, 1).Text = "Qlrh,d"
                        griglia(iRiga + 3, 1).Text = "Qlrh,aux,d"
                        griglia(iRiga + 4, 1).Text = "Qd,in"
                        griglia(iRiga + 5, 1).Text = ""
                        griglia(iRiga + 6, 1).Text = "Qaux,d"

                        griglia.ColStyles(ii1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    Case 2
                        griglia(iRiga, ii1).Text = pUM
                        griglia(iRiga + 1, ii1).Text = pUM
                        griglia(iRiga + 2, ii1).Text = pUM
                        griglia(iRiga + 3, ii1).Text = pUM
                        griglia(iRiga + 4, ii1).Text = pUM
                        griglia(iRiga + 5, ii1).Text = ""
                        griglia(iRiga + 6, ii1).Text = pUM

                        griglia.ColStyles(ii1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                    Case Else

                        If SI.IsIdronico Then
                            ' For hydronic systems, Qd,out shows the same Qd_in_tr array that the
                            ' tertiary heating routine shows as Qd,in.
                            griglia(iRiga, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qd_in_tr(ii1 - 3)).ToString(cForma)
                            ' The heat loss row reads Ql_d_sc here, while Qlrh_d_tr and
                            ' Qaux_lrh_d_tr below are the same arrays the tertiary routine reads.
                            griglia(iRiga + 1, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Ql_d_sc(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 2, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qlrh_d_tr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 3, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qaux_lrh_d_tr(ii1 - 3)).ToString(cForma)
                            ' Qd,in comes from Qrg_out, and Qaux,d comes from Qaux_d_sc.
                            griglia(iRiga + 4, ii1).Text = (pC * rama.outFABB_EFF_H_2013.Qrg_out(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 6, ii1).Text = (pC * rama.outDISIdro_DETT_2013.Qaux_d_sc(ii1 - 3)).ToString(cForma)

                        ElseIf SI.IsAeraulico Then
                            ' The air branch writes exactly the same sources and "-" cells as the
                            ' tertiary heating routine, apart from the Qd,out label.
                            griglia(iRiga, ii1).Text = (pC * rama.outFABB_EFF_H_2013.Qhr(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 1, ii1).Text = (pC * rama.outDISAria_2013.Ql_d_sc_trasmissione(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 2, ii1).Text = "-"
                            griglia(iRiga + 3, ii1).Text = "-"
                            griglia(iRiga + 4, ii1).Text = (pC * rama.outFABB_EFF_H_2013.Qrg_out(ii1 - 3)).ToString(cForma)
                            griglia(iRiga + 6, ii1).Text = (pC * rama.outDISAria_2013.Qaux_d_sc(ii1 - 3)).ToString(cForma)
                        End If
                        griglia.ColStyles(ii1).CellType = "Static"
                End Select
            Next
            ' Same block spacing as the tertiary routines. Each branch takes 10 rows, and RowCount
            ' stays 10 rows past the next title.
            iRiga = iRiga + 10
            griglia.RowCount = iRiga + 10

        Next

    End Sub
#End Region

End Class
