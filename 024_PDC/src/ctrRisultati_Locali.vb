' Builds a read-only table of the rooms served by one generator, showing heating (H) and cooling
' (C) load against available power, a pass/fail mark for each, and a totals row. The constructor
' runs initform once to set up columns, headers and styles. New_Load then clears and refills the
' rows from the project's room list and from the generator's dictionaries keyed by room guid. It
' finishes by calling BordoSinistroGriglia and resizing the control to fit the rows. Every cell is
' addressed through ECOL, so the enum order must match the headers, widths and covered ranges.
Imports TERMOLOG.Strumenti
Imports PDC.ProgettoPDC
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Public Class ctrRisultati_Locali
    ''' <summary>
    ''' Grid column indexes. NUMERO is column 0, the narrow header column, and row 0 is the header
    ''' row.
    ''' </summary>
    Private Enum ECOL
        NUMERO
        NOME
        RICHIESTAH
        POTENZAH
        VERIFICAH
        RICHIESTAC
        POTENZAC
        VERIFICAC
    End Enum
    Public Sub New()
        InitializeComponent()
        initform()
    End Sub
    Private Sub initform()
        ' Any statement that fails is skipped and setup carries on with the next one, so a style
        ' error does not stop the control from being built.
        On Error Resume Next
        initGrigliaMetro(foglio)


        foglio.Properties.DisplayVertLines = False
        foglio.MarkColHeader = False
        foglio.MarkRowHeader = False
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False

        foglio.DefaultRowHeight = 30
        foglio.ColWidthEntries.Add(New GridColWidth(0, 30))
        foglio.RowHeightEntries.Add(New GridRowHeight(0, 36))

        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.BackgroundColor = Color.White
        foglio.Properties.RowHeaders = False
        foglio.AllowDrop = True

        foglio.Font = fontNuovo

        foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.LastnNext

        foglio.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.Content

        foglio.ActivateCurrentCellBehavior = GridCellActivateAction.ClickOnCell

        foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = GridShowButtons.OnCellMouseOver
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
        foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        ' Masking with And Not removes only the cut and delete abilities and leaves the other
        ' clipboard flags as they were.
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not GridCutPasteFlags.CutCells
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not GridCutPasteFlags.DeleteData


        foglio.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        ' With column 0 as the header column, ColCount 7 gives columns 0 to 7, one for each ECOL
        ' value.
        foglio.ColCount = 7
        foglio(0, ECOL.NOME).Text = "NOME LOCALE"
        foglio(0, ECOL.RICHIESTAH).Text = "CARICO H [kW]"
        foglio(0, ECOL.POTENZAH).Text = "POTENZA DISPONIBILE H [kW]"
        foglio(0, ECOL.VERIFICAH).Text = "VERIFICA H"
        foglio(0, ECOL.RICHIESTAC).Text = "CARICO C [kW]"
        foglio(0, ECOL.VERIFICAC).Text = "VERIFICA C"
        foglio(0, ECOL.POTENZAC).Text = "POTENZA DISPONIBILE C [kW]"
        foglio.ColWidths(ECOL.NUMERO) = 30
        foglio.ColWidths(ECOL.NOME) = 300
        foglio.ColWidths(ECOL.RICHIESTAH) = 180
        foglio.ColWidths(ECOL.POTENZAH) = 170
        foglio.ColWidths(ECOL.VERIFICAH) = 30
        foglio.ColWidths(ECOL.RICHIESTAC) = 180
        foglio.ColWidths(ECOL.POTENZAC) = 170
        foglio.ColWidths(ECOL.VERIFICAC) = 30
        foglio.ColStyles(ECOL.RICHIESTAH).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.POTENZAH).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.VERIFICAH).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.RICHIESTAC).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.POTENZAC).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.VERIFICAC).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.NOME).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.RICHIESTAH).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.POTENZAH).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.VERIFICAH).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.RICHIESTAC).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.POTENZAC).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.VERIFICAC).CellType = GridCellTypeName.Static

        foglio.Show()
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False
        ' Merges the header cells of columns 3-4 and 6-7, so each available-power title also spans
        ' its narrow check column, which has no header of its own.
        foglio.CoveredRanges.Add(GridRangeInfo.Cells(0, 3, 0, 4))
        foglio.CoveredRanges.Add(GridRangeInfo.Cells(0, 6, 0, 7))

        ' 1090 is the sum of the column widths set above: 30+300+180+170+30+180+170+30.
        foglio.Size = New Size(1090, foglio.Size.Height)

    End Sub

    ''' <summary>
    ''' Rebuilds every row for gen and sums its values into a totals row. H starts at the header row
    ''' height and gains one row height per added row, so the grid can be sized to show all rows
    ''' without scrolling.
    ''' </summary>
    Public Sub New_Load(gen As clWizardImpianti_Generatore)
        On Error Resume Next

        foglio.Size = New Size(1090, foglio.Size.Height)

        foglio.BeginUpdate()
        foglio.RowCount = 0
        Dim riga As Int32
        Dim H As Single = foglio.RowHeights(0)

        Dim Q As Single, P As Single
        Dim sommaH As Single
        Dim sommaC As Single
        Dim dispH As Single
        Dim dispC As Single


        For Each loc As ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            ' Rooms the generator does not serve get no row and do not count toward the totals.
            If Not gen.servoIlLocale(loc.guid) Then Continue For

            riga += 1
            foglio.RowCount += 1

            foglio(riga, ECOL.NOME).Text = loc.nome
            ' Loads are stored in W and shown in kW. For example, 12500 becomes 12.50 with N2. A
            ' room missing from the dictionary counts as 0.
            If gen.Carico.ContainsKey(loc.guid) Then
                Q = gen.Carico(loc.guid) / 1000
            Else
                Q = 0
            End If
            foglio(riga, ECOL.RICHIESTAH).Text = Q.ToString("N2")

            ' The usable power is the smaller of installed and available, and it needs both keys.
            ' For example, installed 8000 and available 10000 give 8000, shown as 8.00.
            If gen.potInstH.ContainsKey(loc.guid) AndAlso gen.potDispH.ContainsKey(loc.guid) Then
                P = Math.Min(gen.potInstH(loc.guid), gen.potDispH(loc.guid))
            Else
                P = 0
            End If
            ' When no usable power is given, the cell shows "-" instead of a number.
            If P > 0 Then
                P = P / 1000
                foglio(riga, ECOL.POTENZAH).Text = P.ToString("N2")
            Else
                foglio(riga, ECOL.POTENZAH).Text = "-"
            End If

            ' The check cell is filled only when both power and load are positive, otherwise it
            ' stays blank. For example, P 8.00 and Q 12.50 give the red mark, while P 15.00 and Q
            ' 12.50 give the green one.
            If P > 0 AndAlso Q > 0 Then
                If P < Q AndAlso P > 0 Then
                    ' P = 0 è una scelta del pdc di non specificare la pot disp
                    foglio(riga, ECOL.VERIFICAH).Text = ChrW(&HE10A)
                    foglio(riga, ECOL.VERIFICAH).TextColor = Color.Red
                    If gen.potInstH(loc.guid) < gen.potDispH(loc.guid) Then
                        ' c'è margine ma non è sufficiente ad alimentare il 
                    Else
                        ' il margine non esiste e bisogna aumentare la pot inst
                    End If
                Else
                    foglio(riga, ECOL.VERIFICAH).Text = ChrW(&HE10B)
                    foglio(riga, ECOL.VERIFICAH).TextColor = Color.Green

                End If
            End If

            ' The heating values must be added here because Q and P are reused for cooling right
            ' below.
            sommaH += Q
            dispH += P

            ' Cooling follows the same steps as heating, using the C dictionaries.
            If gen.CaricoC.ContainsKey(loc.guid) Then
                Q = gen.CaricoC(loc.guid) / 1000
            Else
                Q = 0
            End If
            foglio(riga, ECOL.RICHIESTAC).Text = Q.ToString("N2")
            If gen.potInstC.ContainsKey(loc.guid) AndAlso gen.potDispC.ContainsKey(loc.guid) Then
                P = Math.Min(gen.potInstC(loc.guid), gen.potDispC(loc.guid))
            Else
                P = 0
            End If
            If P > 0 Then
                P = P / 1000
                foglio(riga, ECOL.POTENZAC).Text = P.ToString("N2")
            Else
                foglio(riga, ECOL.POTENZAC).Text = "-"
            End If
            If P > 0 AndAlso Q > 0 Then
                If P < Q AndAlso P > 0 Then
                    ' P = 0 è una scelta del pdc di non specificare la pot disp
                    foglio(riga, ECOL.VERIFICAC).Text = ChrW(&HE10A)
                    foglio(riga, ECOL.VERIFICAC).TextColor = Color.Red
                    If gen.potInstC(loc.guid) < gen.potDispC(loc.guid) Then
                        ' c'è margine ma non è sufficiente ad alimentare il 
                    Else
                        ' il margine non esiste e bisogna aumentare la pot inst
                    End If
                Else
                    foglio(riga, ECOL.VERIFICAC).Text = ChrW(&HE10B)
                    foglio(riga, ECOL.VERIFICAC).TextColor = Color.Green
                End If

            End If

            sommaC += Q
            dispC += P
            ' Adds this row's height to H so the final height covers every room row.
            H += foglio.RowHeights(riga)
        Next

        '*** totale
        foglio.RowCount += 1
        ' After the increment, RowCount is the index of the new last row, because rows are
        ' numbered from 1.
        riga = foglio.RowCount
        H += foglio.RowHeights(riga)
        foglio(riga, ECOL.NOME).Text = "Totale"
        foglio(riga, ECOL.RICHIESTAH).Text = sommaH.ToString("N2")
        foglio(riga, ECOL.RICHIESTAC).Text = sommaC.ToString("N2")
        ' The totals row has no check mark. A zero power sum shows "-", matching the room rows.
        foglio(riga, ECOL.POTENZAH).Text = IIf(dispH = 0, "-", dispH.ToString("N2"))
        foglio(riga, ECOL.POTENZAC).Text = IIf(dispC = 0, "-", dispC.ToString("N2"))

        ' Draws a top border across columns 1 to ColCount to separate the totals from the room
        ' rows.
        For col As Int32 = 1 To foglio.ColCount
            foglio(riga, col).Borders.Top = bordoGrigio205
        Next
        ' Called after the totals row exists, so the frame also covers it.
        BordoSinistroGriglia()
        foglio.EndUpdate()
        foglio.Refresh()
        ' The control is 50 taller than the grid, and the grid is centered inside it.
        foglio.Height = H
        Me.Height = H + 50
        foglio.Top = (Me.Height - foglio.Height) / 2
        foglio.Left = (Me.Width - foglio.Width) / 2


    End Sub

    ''' <summary>
    ''' Draws the left border of the name column and the right border of the cooling check column on
    ''' every row, header included, framing the table. It reads RowCount, so it must run after all
    ''' rows are added.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next
        For row As Int32 = 0 To foglio.RowCount
            foglio(row, ECOL.NOME).Borders.Left = bordoGrigio220
            foglio(row, ECOL.VERIFICAC).Borders.Right = bordoGrigio220

        Next
    End Sub
End Class
