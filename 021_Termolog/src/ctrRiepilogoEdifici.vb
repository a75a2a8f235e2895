' Builds a read-only Syncfusion grid that summarises floor areas and volumes of heated zones,
' grouped by building and by property unit, from the global edificio and a zone collection loaded
' once per refresh. mostraTabellaRiepilogo clears and configures the grid, then writes two
' sections one after the other: a per-zone detail block for each unit with a unit total, then a
' per-building table with one row per unit, adding cooled volumes and a surface value read from
' the unit itself, closed by a building total. A single row cursor runs through both sections. The
' two shared helpers reset and restyle the grid before filling, and the toolbar button exports the
' finished grid to an Excel file.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Public Class ctrRiepilogoEdifici
    ''' <summary>
    ''' Column indices of the eight-column building table. Numbering starts at 1 because grid column
    ''' 0 is the row-header column, which is switched off. The order matches the columns filled in
    ''' the second section: name, useful surface, gross surface, net and gross volume (H), net and
    ''' gross volume (C), dispersing surface. The formatting block uses these values to set cell
    ''' type and width.
    ''' </summary>
    Private Enum E_COLONNA_GR_EDI
        NOMEUI = 1
        SUPERFICIE_UTILE
        SUPERFICIE_LORDA
        VOLUME_NETTO_H
        VOLUME_LORDO_H
        VOLUME_NETTO_C
        VOLUME_LORDO_C
        SUPERFICIE_DISP
    End Enum
    ''' <summary>
    ''' Five-column layout in the same order as the per-zone detail block: name, useful surface,
    ''' gross surface, net volume, gross volume.
    ''' </summary>
    Private Enum E_COLONNA_GR_UI
        NOMEUI = 1
        SUPERFICIE_UTILE
        SUPERFICIE_LORDA
        VOLUME_NETTO
        VOLUME_LORDO
    End Enum

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        Me.ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole summary grid from scratch on every call. GUID_UI left empty shows every
    ''' unit. A unit GUID limits both sections to that unit, so the building totals then cover that
    ''' single unit only.
    ''' </summary>
    Public Sub mostraTabellaRiepilogo(Optional ByVal GUID_UI As String = "")

        ' Any runtime error inside this method is ignored and execution continues with the next
        ' statement. A failing property or zone read therefore leaves blank or partial cells
        ' rather than an exception, and EndUpdate at the end is still reached.
        On Error Resume Next

        ' Popolo la griglia TabRiepilogo
        Dim Row As Integer

        ' Row is the grid row being written. Each time RowCount grows, Row grows by the same
        ' amount, so from the start RowCount equals Row and the row being written is always the
        ' last row of the grid.
        Row = 1

        ' RICARICO LE SUPERFICI DISP VOLUMI NETTI
        If ClGlobal.edificio.SVAuto_2013 = True Then
            ' When the flag is set, this call runs on the whole edificio before the zone
            ' collection is loaded and any unit value is read. Values read afterwards, such as the
            ' unit surface in column 8, therefore reflect its result.
            clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(ClGlobal.edificio, ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        End If

        ' Dimensioni della tabella
        gridRiepilogo.BeginUpdate()

        ' Initialise, clear and set the base style before any cell is written, because
        ' PulisciGriglia wipes cells, styles, column widths and row heights.
        Strumenti.Griglia.initGriglia(Me.gridRiepilogo, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        PulisciGriglia(Me.gridRiepilogo)
        GrigliaDefaultAlignRight(Me.gridRiepilogo)
        gridRiepilogo.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        gridRiepilogo.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        gridRiepilogo.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridRiepilogo.HScroll = False
        gridRiepilogo.DefaultRowHeight = 21
        ' Row and column headers are hidden, so grid row 0 and column 0 are not used as headers
        ' and only columns 1 to 8 carry data.
        gridRiepilogo.Properties.RowHeaders = False
        gridRiepilogo.Properties.ColHeaders = False
        gridRiepilogo.ListBoxSelectionMode = SelectionMode.One


        'GRIGLIA RIEPILOGO
        gridRiepilogo.ColCount = 8
        ' RowCount starts at 1 to match Row, and each block below extends it just before or after
        ' writing.
        gridRiepilogo.RowCount = 1
        gridRiepilogo.Font = Strumenti.Programma.fontNuovoTabelle
        gridRiepilogo.GridLineColor = Color.White
        gridRiepilogo.Properties.GridLineColor = Color.White


        ' Zones are loaded once for the whole edificio and shared by both sections through
        ' Get_Zone_DiUI. Each section then reads the same zone objects without reloading.
        Dim _collezZoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        _collezZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, ClGlobal.edificio, "", False, False, False)


        ' Dimensioni della tabella
        Dim dblSupUtileNetta As Double
        Dim dblSupUtileLorda As Double
        Dim dblVolNetto As Double
        Dim dblVolLordo As Double
        Dim dblVolumeNettoRaff As Double
        Dim dblVolumeLordoRaff As Double

        Dim dblTotSupUtileNetta As Double
        Dim dblTotSupUtileLorda As Double
        Dim dblTotVolNetto As Double
        Dim dblTotVolLordo As Double
        Dim dblTotVolumeNettoRaff As Double
        Dim dblTotVolumeLordoRaff As Double
        Dim dblSupDispNetta As Double

        ' One border object is reused for every bordered cell side in the table.
        Dim arrayBordo As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        ' Merges row 0, columns 1 to 8, into a single title cell. All title styling is applied to
        ' the anchor cell (0,1), which is what the merged range shows.
        gridRiepilogo.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 1, 0, 8))
        gridRiepilogo(0, 1).BackColor = CostantiColori.VERDE_SCURO
        gridRiepilogo(0, 1).Text = My.Resources.riepilogo_delle_geometrie_dell_ed
        gridRiepilogo(0, 1).Borders.All = arrayBordo
        gridRiepilogo(0, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridRiepilogo(0, 1).Font.Bold = True
        ' Row 1 is only a 5-pixel spacer under the title; data starts at row 2.
        gridRiepilogo.RowHeights(Row) = 5
        gridRiepilogo.RowCount += 1
        Row = Row + 1

        ' --------------------------------------------------------------------------
        ' RIEPILOGO PER OGNI EDIFICIO
        ' --------------------------------------------------------------------------
        Dim unEdificio As Contabilizzazione.Edificio
        ' First section: for each building, a bold name row, then for each of its units a header
        ' row, one row per zone and a unit total row.
        For Each unEdificio In ClGlobal.edificio.Edifici

            gridRiepilogo(Row, 1).CellValueType = GetType(String)
            gridRiepilogo(Row, 1).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            gridRiepilogo(Row, 1).Text = unEdificio.Nome
            gridRiepilogo(Row, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            gridRiepilogo(Row, 1).Font.Bold = True
            ' Advancing by two leaves an empty row between the building name and its first unit
            ' block.
            gridRiepilogo.RowCount += 2
            Row = Row + 2

            ' --------------------------------------------------------------------------
            ' RIEPILOGO PER OGNI UI
            ' --------------------------------------------------------------------------

            Dim unaUI As Archivi.Edificio.UnitàImmobiliare
            For Each unaUI In ClGlobal.edificio.UnitàImmobiliari

                ' Units are linked to their building by comparing the unit's Edificio field with
                ' the building GUID. Units with no match in any building never appear.
                If unaUI.Edificio = unEdificio.GUID Then

                    ' SE RICHIESTA SOLO UNA UI
                    If GUID_UI <> "" AndAlso unaUI.GUID <> GUID_UI Then Continue For

                    gridRiepilogo(Row, 1).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
                    gridRiepilogo(Row, 1).Text = unaUI.Nome
                    gridRiepilogo(Row, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    gridRiepilogo(Row, 1).Font.Bold = True

                    ' Header cells of columns 2 to 5 are typed as String so the resource labels
                    ' are shown as text, not parsed as numbers.
                    gridRiepilogo(Row, 2).CellValueType = GetType(String)
                    gridRiepilogo(Row, 2).BackColor = Color.WhiteSmoke
                    gridRiepilogo(Row, 2).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 2).Borders.Left = arrayBordo
                    gridRiepilogo(Row, 2).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

                    gridRiepilogo(Row, 3).CellValueType = GetType(String)
                    gridRiepilogo(Row, 3).BackColor = Color.WhiteSmoke
                    gridRiepilogo(Row, 3).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 3).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

                    gridRiepilogo(Row, 4).CellValueType = GetType(String)
                    gridRiepilogo(Row, 4).BackColor = Color.WhiteSmoke
                    gridRiepilogo(Row, 4).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 4).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

                    gridRiepilogo(Row, 5).CellValueType = GetType(String)
                    gridRiepilogo(Row, 5).BackColor = Color.WhiteSmoke
                    gridRiepilogo(Row, 5).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 5).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right


                    ' LO FACCIO QUA E NON NELLE COSTANTI PER IL PROBLEMA DEL SEGNO
                    gridRiepilogo(Row, 2).Text = My.Resources.ed_tabRiepilogo_supUtile
                    gridRiepilogo(Row, 3).Text = My.Resources.ed_tabRiepilogo_supLorda
                    gridRiepilogo(Row, 4).Text = My.Resources.ed_tabRiepilogo_vNetto
                    gridRiepilogo(Row, 5).Text = My.Resources.ed_tabRiepilogo_vLordo

                    gridRiepilogo.RowCount += 1
                    Row = Row + 1

                    ' ---------------------------------------------------------------------
                    ' CICLO!!!!!!!!
                    dblSupUtileNetta = 0
                    dblSupUtileLorda = 0
                    dblVolNetto = 0
                    dblVolLordo = 0

                    Dim unaZona As Archivi.Edificio.clZonaRiscaldata_11300
                    ' One row per zone of this unit. A unit with no zones gets no detail rows, and
                    ' its total row shows 0.00 in every column.
                    For Each unaZona In _collezZoneRiscaldate.Get_Zone_DiUI(unaUI.GUID)
                        gridRiepilogo(Row, 1).CellValueType = GetType(String)
                        gridRiepilogo(Row, 1).Borders.Top = arrayBordo
                        gridRiepilogo(Row, 1).Borders.Left = arrayBordo
                        gridRiepilogo(Row, 1).Borders.Right = arrayBordo
                        gridRiepilogo(Row, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                        ' Numeric columns are typed Double with format "#,##0.00", so a value such
                        ' as 1234.5 is shown with two decimals and grouped thousands (1,234.50
                        ' with comma grouping; separators follow the current culture).
                        gridRiepilogo(Row, 2).CellValueType = GetType(Double)
                        gridRiepilogo(Row, 2).Format = "#,##0.00"
                        gridRiepilogo(Row, 2).Borders.Top = arrayBordo
                        gridRiepilogo(Row, 2).Borders.Right = arrayBordo
                        gridRiepilogo(Row, 3).CellValueType = GetType(Double)
                        gridRiepilogo(Row, 3).Format = "#,##0.00"
                        gridRiepilogo(Row, 3).Borders.Top = arrayBordo
                        gridRiepilogo(Row, 3).Borders.Right = arrayBordo
                        gridRiepilogo(Row, 4).CellValueType = GetType(Double)
                        gridRiepilogo(Row, 4).Format = "#,##0.00"
                        gridRiepilogo(Row, 4).Borders.Top = arrayBordo
                        gridRiepilogo(Row, 4).Borders.Right = arrayBordo
                        gridRiepilogo(Row, 5).CellValueType = GetType(Double)
                        gridRiepilogo(Row, 5).Format = "#,##0.00"
                        gridRiepilogo(Row, 5).Borders.Top = arrayBordo
                        gridRiepilogo(Row, 5).Borders.Right = arrayBordo

                        gridRiepilogo(Row, 1).Text = unaZona.Descrizione
                        ' The Double values are assigned to Text through implicit conversion, and
                        ' the Double cell type then applies the numeric format.
                        gridRiepilogo(Row, 2).Text = unaZona.SupUtile
                        gridRiepilogo(Row, 3).Text = unaZona.SupLorda
                        gridRiepilogo(Row, 4).Text = unaZona.VolumeNetto
                        gridRiepilogo(Row, 5).Text = unaZona.VolumeLordo
                        gridRiepilogo.RowCount += 1
                        Row = Row + 1

                        'e faccio la somma non dalla griglia ma dalla classe
                        dblSupUtileNetta = dblSupUtileNetta + unaZona.SupUtile
                        dblSupUtileLorda = dblSupUtileLorda + unaZona.SupLorda
                        dblVolNetto = dblVolNetto + unaZona.VolumeNetto
                        dblVolLordo = dblVolLordo + unaZona.VolumeLordo

                    Next
                    ' ---------------------------------------------------------------------

                    'RIGA CON IL TOTALE SOMMATORIA DELL'EDIFICIO
                    gridRiepilogo(Row, 1).CellValueType = GetType(String)
                    gridRiepilogo(Row, 1).Font.Bold = True
                    gridRiepilogo(Row, 1).Borders.All = arrayBordo
                    gridRiepilogo(Row, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    gridRiepilogo(Row, 2).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 2).Font.Bold = True
                    gridRiepilogo(Row, 2).Format = "#,##0.00"
                    gridRiepilogo(Row, 2).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 2).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 2).Borders.Bottom = arrayBordo
                    gridRiepilogo(Row, 3).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 3).Font.Bold = True
                    gridRiepilogo(Row, 3).Format = "#,##0.00"
                    gridRiepilogo(Row, 3).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 3).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 3).Borders.Bottom = arrayBordo
                    gridRiepilogo(Row, 4).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 4).Font.Bold = True
                    gridRiepilogo(Row, 4).Format = "#,##0.00"
                    gridRiepilogo(Row, 4).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 4).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 4).Borders.Bottom = arrayBordo
                    gridRiepilogo(Row, 5).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 5).Font.Bold = True
                    gridRiepilogo(Row, 5).Format = "#,##0.00"
                    gridRiepilogo(Row, 5).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 5).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 5).Borders.Bottom = arrayBordo

                    ' The literal "Totale " is prefixed to the unit name, so this label is not
                    ' taken from the resources.
                    gridRiepilogo(Row, 1).Text = "Totale " & unaUI.Nome
                    gridRiepilogo(Row, 2).Text = dblSupUtileNetta
                    gridRiepilogo(Row, 3).Text = dblSupUtileLorda
                    gridRiepilogo(Row, 4).Text = dblVolNetto
                    gridRiepilogo(Row, 5).Text = dblVolLordo
                    ' Skips one blank row after each unit block to separate it from the next unit.
                    gridRiepilogo.RowCount += 2
                    Row = Row + 2

                End If
            Next unaUI

        Next unEdificio

        ' --------------------------------------------------------------------------
        ' RIEPILOGO COMPLESSIVO EDIFICI
        ' --------------------------------------------------------------------------
        For Each unEdificio In ClGlobal.edificio.Edifici

            gridRiepilogo(Row, 1).CellValueType = GetType(String)
            gridRiepilogo(Row, 1).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            gridRiepilogo(Row, 1).Text = unEdificio.Nome
            gridRiepilogo(Row, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            gridRiepilogo(Row, 1).Font.Bold = True
            ' Only one row is advanced here, so the header row follows the building name directly,
            ' with no blank row.
            gridRiepilogo.RowCount += 1
            Row = Row + 1

            ' SPOSTATE QUI DA SOPRA PERCHE LA SOMMA DELLA SUP LORDE DI RAFFR E' FATTA PER UI
            gridRiepilogo(Row, 2).CellValueType = GetType(String)
            gridRiepilogo(Row, 2).BackColor = Color.WhiteSmoke
            gridRiepilogo(Row, 2).Borders.Top = arrayBordo
            gridRiepilogo(Row, 2).Borders.Left = arrayBordo
            gridRiepilogo(Row, 2).Borders.Right = arrayBordo
            gridRiepilogo(Row, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridRiepilogo(Row, 3).CellValueType = GetType(String)
            gridRiepilogo(Row, 3).BackColor = Color.WhiteSmoke
            gridRiepilogo(Row, 3).Borders.Top = arrayBordo
            gridRiepilogo(Row, 3).Borders.Right = arrayBordo
            gridRiepilogo(Row, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridRiepilogo(Row, 4).CellValueType = GetType(String)
            gridRiepilogo(Row, 4).BackColor = Color.WhiteSmoke
            gridRiepilogo(Row, 4).Borders.Top = arrayBordo
            gridRiepilogo(Row, 4).Borders.Right = arrayBordo
            gridRiepilogo(Row, 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridRiepilogo(Row, 5).CellValueType = GetType(String)
            gridRiepilogo(Row, 5).BackColor = Color.WhiteSmoke
            gridRiepilogo(Row, 5).Borders.Top = arrayBordo
            gridRiepilogo(Row, 5).Borders.Right = arrayBordo
            gridRiepilogo(Row, 5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

            gridRiepilogo(Row, 6).CellValueType = GetType(String)
            gridRiepilogo(Row, 6).BackColor = Color.WhiteSmoke
            gridRiepilogo(Row, 6).Borders.Top = arrayBordo
            gridRiepilogo(Row, 6).Borders.Right = arrayBordo
            gridRiepilogo(Row, 6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

            gridRiepilogo(Row, 7).CellValueType = GetType(String)
            gridRiepilogo(Row, 7).BackColor = Color.WhiteSmoke
            gridRiepilogo(Row, 7).Borders.Top = arrayBordo
            gridRiepilogo(Row, 7).Borders.Right = arrayBordo
            gridRiepilogo(Row, 7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

            gridRiepilogo(Row, 8).CellValueType = GetType(String)
            gridRiepilogo(Row, 8).BackColor = Color.WhiteSmoke
            gridRiepilogo(Row, 8).Borders.Top = arrayBordo
            gridRiepilogo(Row, 8).Borders.Right = arrayBordo
            gridRiepilogo(Row, 8).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

            ' LO FACCIO QUA E NON NELLE COSTANTI PER IL PROBLEMA DEL SEGNO
            gridRiepilogo(Row, 1).Text = ""
            gridRiepilogo(Row, 2).Text = My.Resources.ed_tabRiepilogo_supUtile
            gridRiepilogo(Row, 3).Text = My.Resources.ed_tabRiepilogo_supLorda
            gridRiepilogo(Row, 4).Text = My.Resources.ed_tabRiepilogo_vNetto
            ' Column 5 uses a different label resource from column 5 of the first section, and
            ' columns 6 and 7 carry the second pair of volume labels.
            gridRiepilogo(Row, 5).Text = My.Resources.ed_tabRiepilogo_vLordoH
            gridRiepilogo(Row, 6).Text = My.Resources.ed_tabRiepilogo_vNettoC
            gridRiepilogo(Row, 7).Text = My.Resources.ed_tabRiepilogo_VlordoC
            gridRiepilogo(Row, 8).Text = My.Resources.ed_tabRiepilogo_supDisp
            gridRiepilogo.RowCount += 1

            Row = Row + 1

            ' Building accumulators are reset once per building, before any of its units are
            ' summed.
            dblTotSupUtileNetta = 0
            dblTotSupUtileLorda = 0
            dblTotVolNetto = 0
            dblTotVolLordo = 0
            dblTotVolumeNettoRaff = 0
            dblTotVolumeLordoRaff = 0
            dblSupDispNetta = 0
            ' --------------------------------------------------------------------------
            ' RIEPILOGO PER OGNI UI
            ' --------------------------------------------------------------------------
            Dim unaUI As Archivi.Edificio.UnitàImmobiliare
            For Each unaUI In ClGlobal.edificio.UnitàImmobiliari

                ' Here the GUID filter runs before the building test. The result is the same as in
                ' the first section: with a GUID set, only that unit is counted in each building.
                If GUID_UI <> "" AndAlso unaUI.GUID <> GUID_UI Then Continue For

                If unaUI.Edificio = unEdificio.GUID Then


                    ' CICLO!!!!!!!!
                    dblSupUtileNetta = 0
                    dblSupUtileLorda = 0
                    dblVolNetto = 0
                    dblVolLordo = 0
                    dblVolumeNettoRaff = 0
                    dblVolumeLordoRaff = 0


                    Dim unaZona As Archivi.Edificio.clZonaRiscaldata_11300
                    ' Each zone adds its surfaces and volumes to the unit sums. The cooled columns
                    ' also receive the zone volumes when boolRaffrescamentoPresente is set.
                    ' Example: zone A gross 200 cooled and zone B gross 100 not cooled give gross
                    ' volume 300 and cooled gross volume 200.
                    For Each unaZona In _collezZoneRiscaldate.Get_Zone_DiUI(unaUI.GUID)
                        dblSupUtileNetta = dblSupUtileNetta + unaZona.SupUtile
                        dblSupUtileLorda = dblSupUtileLorda + unaZona.SupLorda
                        dblVolNetto = dblVolNetto + unaZona.VolumeNetto
                        dblVolLordo = dblVolLordo + unaZona.VolumeLordo
                        If unaZona.boolRaffrescamentoPresente Then
                            dblVolumeLordoRaff = dblVolumeLordoRaff + unaZona.VolumeLordo
                            dblVolumeNettoRaff = dblVolumeNettoRaff + unaZona.VolumeNetto
                        End If
                        'la superficie disperdente è presa direttamente dall'UI
                    Next unaZona

                    ' One row per unit, holding the sums of its zones in columns 2 to 7. It uses
                    ' the same border pattern and numeric format as the zone rows of the first
                    ' section.
                    gridRiepilogo(Row, 1).CellValueType = GetType(String)
                    gridRiepilogo(Row, 1).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 1).Borders.Left = arrayBordo
                    gridRiepilogo(Row, 1).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    gridRiepilogo(Row, 2).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 2).Format = "#,##0.00"
                    gridRiepilogo(Row, 2).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 2).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 3).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 3).Format = "#,##0.00"
                    gridRiepilogo(Row, 3).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 3).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 4).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 4).Format = "#,##0.00"
                    gridRiepilogo(Row, 4).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 4).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 5).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 5).Format = "#,##0.00"
                    gridRiepilogo(Row, 5).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 5).Borders.Right = arrayBordo

                    gridRiepilogo(Row, 6).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 6).Format = "#,##0.00"
                    gridRiepilogo(Row, 6).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 6).Borders.Right = arrayBordo
                    gridRiepilogo(Row, 7).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 7).Format = "#,##0.00"
                    gridRiepilogo(Row, 7).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 7).Borders.Right = arrayBordo

                    gridRiepilogo(Row, 8).CellValueType = GetType(Double)
                    gridRiepilogo(Row, 8).Format = "#,##0.00"
                    gridRiepilogo(Row, 8).Borders.Top = arrayBordo
                    gridRiepilogo(Row, 8).Borders.Right = arrayBordo


                    gridRiepilogo(Row, 1).Text = unaUI.Nome
                    gridRiepilogo(Row, 2).Text = dblSupUtileNetta
                    gridRiepilogo(Row, 3).Text = dblSupUtileLorda
                    gridRiepilogo(Row, 4).Text = dblVolNetto
                    gridRiepilogo(Row, 5).Text = dblVolLordo
                    gridRiepilogo(Row, 6).Text = dblVolumeNettoRaff
                    gridRiepilogo(Row, 7).Text = dblVolumeLordoRaff
                    ' Column 8 is not a zone sum: it is read directly from the unit's
                    ' Superficie_2013.
                    gridRiepilogo(Row, 8).Text = unaUI.Superficie_2013


                    gridRiepilogo.RowCount += 1
                    Row = Row + 1

                    'e faccio la somma non dalla griglia ma dalla classe
                    dblTotSupUtileNetta = dblTotSupUtileNetta + dblSupUtileNetta
                    dblTotSupUtileLorda = dblTotSupUtileLorda + dblSupUtileLorda
                    dblTotVolNetto = dblTotVolNetto + dblVolNetto
                    dblTotVolLordo = dblTotVolLordo + dblVolLordo
                    dblTotVolumeNettoRaff = dblTotVolumeNettoRaff + dblVolumeNettoRaff
                    dblTotVolumeLordoRaff = dblTotVolumeLordoRaff + dblVolumeLordoRaff
                    dblSupDispNetta = dblSupDispNetta + unaUI.Superficie_2013

                End If

            Next unaUI

            'RIGA CON IL TOTALE SOMMATORIA DELL'EDIFICIO
            gridRiepilogo(Row, 1).CellValueType = GetType(String)
            gridRiepilogo(Row, 1).Font.Bold = True
            gridRiepilogo(Row, 1).Borders.All = arrayBordo
            gridRiepilogo(Row, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            gridRiepilogo(Row, 2).CellValueType = GetType(Double)
            gridRiepilogo(Row, 2).Font.Bold = True
            gridRiepilogo(Row, 2).Format = "#,##0.00"
            gridRiepilogo(Row, 2).Borders.Top = arrayBordo
            gridRiepilogo(Row, 2).Borders.Right = arrayBordo
            gridRiepilogo(Row, 2).Borders.Bottom = arrayBordo
            gridRiepilogo(Row, 3).CellValueType = GetType(Double)
            gridRiepilogo(Row, 3).Font.Bold = True
            gridRiepilogo(Row, 3).Format = "#,##0.00"
            gridRiepilogo(Row, 3).Borders.Top = arrayBordo
            gridRiepilogo(Row, 3).Borders.Right = arrayBordo
            gridRiepilogo(Row, 3).Borders.Bottom = arrayBordo
            gridRiepilogo(Row, 4).CellValueType = GetType(Double)
            gridRiepilogo(Row, 4).Font.Bold = True
            gridRiepilogo(Row, 4).Format = "#,##0.00"
            gridRiepilogo(Row, 4).Borders.Top = arrayBordo
            gridRiepilogo(Row, 4).Borders.Right = arrayBordo
            gridRiepilogo(Row, 4).Borders.Bottom = arrayBordo
            gridRiepilogo(Row, 5).CellValueType = GetType(Double)
            gridRiepilogo(Row, 5).Font.Bold = True
            gridRiepilogo(Row, 5).Format = "#,##0.00"
            gridRiepilogo(Row, 5).Borders.Top = arrayBordo
            gridRiepilogo(Row, 5).Borders.Right = arrayBordo
            gridRiepilogo(Row, 5).Borders.Bottom = arrayBordo
            gridRiepilogo(Row, 6).CellValueType = GetType(Double)
            gridRiepilogo(Row, 6).Font.Bold = True
            gridRiepilogo(Row, 6).Format = "#,##0.00"
            gridRiepilogo(Row, 6).Borders.Top = arrayBordo
            gridRiepilogo(Row, 6).Borders.Right = arrayBordo
            gridRiepilogo(Row, 6).Borders.Bottom = arrayBordo
            gridRiepilogo(Row, 7).CellValueType = GetType(Double)
            gridRiepilogo(Row, 7).Font.Bold = True
            gridRiepilogo(Row, 7).Format = "#,##0.00"
            gridRiepilogo(Row, 7).Borders.Top = arrayBordo
            gridRiepilogo(Row, 7).Borders.Right = arrayBordo
            gridRiepilogo(Row, 7).Borders.Bottom = arrayBordo
            gridRiepilogo(Row, 8).CellValueType = GetType(Double)
            gridRiepilogo(Row, 8).Font.Bold = True
            gridRiepilogo(Row, 8).Format = "#,##0.00"
            gridRiepilogo(Row, 8).Borders.Top = arrayBordo
            gridRiepilogo(Row, 8).Borders.Right = arrayBordo
            gridRiepilogo(Row, 8).Borders.Bottom = arrayBordo

            ' As with the unit totals, the "Totale " label is a literal. With a GUID filter, this
            ' row repeats the values of the single unit shown above it.
            gridRiepilogo(Row, 1).Text = "Totale " & unEdificio.Nome
            gridRiepilogo(Row, 2).Text = dblTotSupUtileNetta
            gridRiepilogo(Row, 3).Text = dblTotSupUtileLorda
            gridRiepilogo(Row, 4).Text = dblTotVolNetto
            gridRiepilogo(Row, 5).Text = dblTotVolLordo
            gridRiepilogo(Row, 6).Text = dblTotVolumeNettoRaff
            gridRiepilogo(Row, 7).Text = dblTotVolumeLordoRaff
            gridRiepilogo(Row, 8).Text = dblSupDispNetta
            ' Only one row is advanced, so the next building's name row follows this total
            ' directly, with no blank row in between.
            gridRiepilogo.RowCount += 1
            Row = Row + 1

        Next unEdificio


        ' --------------------------------------------------------------------------
        '    FORMATTAZIONE
        ' --------------------------------------------------------------------------

        gridRiepilogo(0, 1).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.NOMEUI).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.SUPERFICIE_UTILE).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.SUPERFICIE_LORDA).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.VOLUME_NETTO_H).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.VOLUME_LORDO_H).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.VOLUME_NETTO_C).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.VOLUME_LORDO_C).CellType = "Static"
        gridRiepilogo.ColStyles(E_COLONNA_GR_EDI.SUPERFICIE_DISP).CellType = "Static"


        ' Widths are set after filling because PulisciGriglia reset them. The name column is 150
        ' and the seven numeric columns are 82 each, so the table is 150 + 7 × 82 = 724 pixels
        ' wide.
        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.NOMEUI) = 150
        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.SUPERFICIE_UTILE) = 82
        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.SUPERFICIE_LORDA) = 82

        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.VOLUME_NETTO_C) = 82
        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.VOLUME_LORDO_C) = 82

        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.VOLUME_NETTO_H) = 82
        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.VOLUME_LORDO_H) = 82
        gridRiepilogo.ColWidths(E_COLONNA_GR_EDI.SUPERFICIE_DISP) = 82

        ' Ends the BeginUpdate batch so all the cell changes are painted at once. Refresh then
        ' forces the repaint.
        gridRiepilogo.EndUpdate()
        gridRiepilogo.Refresh()

        ' Processes pending window messages so the refreshed grid is painted before control
        ' returns to the caller.
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Wipes every cell of the table together with its style, then drops the custom column widths
    ''' and row heights. Callers must therefore re-apply sizes after filling.
    ''' </summary>
    Public Shared Sub PulisciGriglia(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl)

        ' Pulisci le cell tramite i range
        ' in questo modo dovrebbe cancellare anche le formule mentre con la Cells.Clear non viene fatto
        griglia.Model.ClearCells(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table, True)
        griglia.ResetColWidthEntries()
        griglia.ResetRowHeightEntries()

        ' The grid line colour is set to white on both the control and its properties after
        ' clearing.
        griglia.GridLineColor = Color.White
        griglia.Properties.GridLineColor = Color.White

    End Sub
    ''' <summary>
    ''' Sets the "Standard" base style, which cells inherit unless they override it, to centred
    ''' horizontally and middle vertically. Cells that need left or right alignment set it
    ''' themselves when filled.
    ''' </summary>
    Public Shared Sub GrigliaDefaultAlignRight(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        griglia.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        griglia.BaseStylesMap("Standard").StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        ' Exports the grid as currently filled to "Riepilogo.xls", passing the integer 2 cast to
        ' the converter options type. The export reflects the last call to mostraTabellaRiepilogo,
        ' including any unit filter.
        Strumenti.Griglia.EsportaXLS(gridRiepilogo, "Riepilogo.xls", False, False, CType(2, Syncfusion.GridExcelConverter.ConverterOptions))
    End Sub
End Class
