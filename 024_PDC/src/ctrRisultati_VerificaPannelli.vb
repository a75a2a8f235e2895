' Shows, for one generator, how well each panel covers its share of each room's load. The rows
' cover only the rooms that generator serves. initform runs once from the constructor and fixes
' the columns, headers, widths and horizontal placement of the grid foglio. New_Load can be called
' repeatedly: it clears the rows and walks frmMAIN.ilProgetto.locali. For each room it reads the
' generator's load from gen.Carico, then resizes the grid and control to fit the rows and calls
' BordoSinistroGriglia to frame the table. Every routine runs under On Error Resume Next, so a
' failing step is skipped silently and the rest still runs.
Imports TERMOLOG.Strumenti

Public Class ctrRisultati_VerificaPannelli

    ''' <summary>
    ''' The values are the grid column indexes; column 0 (NUMERO) is a narrow leading column that
    ''' gets no header text and no data.
    ''' </summary>
    Private Enum ECOL
        NUMERO = 0
        NOME = 1
        RESATEORICA = 2
        RICHIESTA = 3
        PERCENTUALE = 4
        VERIFICAPERCENTUALE = 5
    End Enum

    Sub New()
        InitializeComponent()
        initform()
    End Sub

    Private Sub initform()
        ' A failing setting is skipped and layout continues, so a partly configured grid raises
        ' nothing to the caller.
        On Error Resume Next

        'attributi foglio di lavoro
        initGrigliaMetro(foglio)
        foglio.Properties.DisplayVertLines = False
        foglio.MarkColHeader = False
        foglio.MarkRowHeader = False
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False
        foglio.DefaultRowHeight = 30
        foglio.ColWidthEntries.Add(New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 30))
        foglio.RowHeightEntries.Add(New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 36))
        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.BackgroundColor = Color.White
        foglio.Properties.RowHeaders = False

        foglio.AllowDrop = True
        foglio.Font = fontNuovo
        foglio.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        foglio.Model.Options.WrapCellBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior) ' Wraptext per cella disabilitato
        foglio.ActivateCurrentCellBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = CType(3, Syncfusion.Windows.Forms.Grid.GridShowButtons)
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
        foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False

        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not 16
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not 16

        foglio.ListBoxSelectionMode = SelectionMode.None

        ' Five columns plus column 0 give the six columns listed in ECOL.
        foglio.ColCount = 5
        foglio.Item(0, 1).Text = "NOME"
        foglio.Item(0, 3).Text = "RICHIESTA [kW]"
        foglio.Item(0, 2).Text = "PRODOTTA [kW]"
        foglio.Item(0, 4).Text = "%"
        foglio.Item(0, 5).Text = "%"

        ' Static cells display text only, so the results cannot be edited.
        foglio.ColStyles(ECOL.NOME).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.RICHIESTA).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.RESATEORICA).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.PERCENTUALE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.VERIFICAPERCENTUALE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        foglio.ColWidths(ECOL.VERIFICAPERCENTUALE) = 30
        foglio.ColWidths(ECOL.NUMERO) = 30
        foglio.ColWidths(ECOL.NOME) = 300
        foglio.ColWidths(ECOL.RESATEORICA) = 120
        foglio.ColWidths(ECOL.RICHIESTA) = 120
        foglio.ColWidths(ECOL.PERCENTUALE) = 120

        ' Widths add up to 30+300+120+120+120+30 = 720, which becomes the grid width used for
        ' centering below.
        Dim wTotal As Single = foglio.ColWidths(ECOL.NUMERO) + foglio.ColWidths(ECOL.NOME)
        wTotal += foglio.ColWidths(ECOL.RESATEORICA)
        wTotal += foglio.ColWidths(ECOL.RICHIESTA)
        wTotal += foglio.ColWidths(ECOL.PERCENTUALE)
        wTotal += foglio.ColWidths(ECOL.VERIFICAPERCENTUALE)

        foglio.Width = wTotal

        foglio.ColStyles(ECOL.RESATEORICA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.RICHIESTA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.PERCENTUALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.VERIFICAPERCENTUALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' Merges the two "%" header cells into one header over the value and check columns.
        foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, ECOL.PERCENTUALE, 0, ECOL.VERIFICAPERCENTUALE))

        foglio.Show()
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        ' Centers the grid horizontally using the control width at construction time; later
        ' resizing of the control does not recenter it.
        foglio.Left = (Me.Width - foglio.Width) / 2
    End Sub

    ''' <summary>
    ''' Rebuilds the table for gen: one bold title row per served room spanning all columns,
    ''' followed by one row per panel of that room.
    ''' </summary>
    Sub New_Load(gen As ProgettoPDC.clWizardImpianti_Generatore)
        On Error Resume Next

        foglio.BeginUpdate()

        'blocco aggiornamento
        foglio.RowCount = 0

        Dim indexRighe As Integer
        Dim Richiesta As Single
        Dim totLocale As Single
        Dim percentuale As Single
        ' Starts from the header row height and adds each new row's height, so the grid can be
        ' sized to show every row.
        Dim altezzaFoglio As Single = foglio.RowHeights(0)
        For Each locale As ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            ' Rooms the generator does not serve are skipped along with all their panels.
            If Not gen.servoIlLocale(locale.guid) Then
                Continue For
            End If

            indexRighe += 1
            foglio.RowCount += 1
            foglio(indexRighe, ECOL.NOME).Text = locale.nome
            foglio(indexRighe, ECOL.NOME).Font.Bold = True
            foglio(indexRighe, ECOL.NOME).TextColor = Color.FromArgb(64, 64, 64)
            foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(indexRighe, ECOL.NOME, indexRighe, foglio.ColCount))
            foglio(indexRighe, ECOL.NOME).Borders.Right = bordoGrigio220
            foglio.RowStyles(indexRighe).Borders.Bottom = bordoGrigio192
            altezzaFoglio += foglio.RowHeights(indexRighe)
            ' Total panel power of the room; each panel is assigned the room load in proportion to
            ' its own power.
            Dim potDimTot As Single = 0
            For Each pann As clPannello In locale.pannelli
                potDimTot += pann.potenza
            Next
            For Each pann As clPannello In locale.pannelli
                indexRighe += 1
                foglio.RowCount += 1
                foglio(indexRighe, ECOL.NOME).Text = "   " & pann.nome
                foglio(indexRighe, ECOL.RESATEORICA).Text = (pann.potenza / 1000).ToString("N2")

                ' quota servita
                Dim potPercentuale As Single
                ' When the room's panels total zero power, each panel is given the whole room load
                ' instead of dividing by zero.
                If potDimTot = 0 Then
                    potPercentuale = 1
                Else
                    potPercentuale = pann.potenza / potDimTot
                End If

                ' Example: room load 3000, panels 1000 and 2000 give shares 1/3 and 2/3, so the
                ' requested column shows 1.00 and 2.00. A room absent from Carico requests 0.
                If gen.Carico.ContainsKey(locale.guid) Then
                    totLocale = potPercentuale * gen.Carico(locale.guid) / 1000
                Else
                    totLocale = 0
                End If
                foglio(indexRighe, ECOL.RICHIESTA).Text = totLocale.ToString("N2")

                percentuale = 0
                ' Percentage is panel power over its requested share times 100; with shares
                ' proportional it equals room power over room load for every panel, e.g. 3000/3000
                ' gives 100.0. A zero request leaves 0, which is flagged below 100.
                If totLocale > 0 Then
                    percentuale = pann.potenza / 1000 / totLocale
                    percentuale *= 100
                End If

                foglio(indexRighe, ECOL.PERCENTUALE).Text = percentuale.ToString("N1")
                ' Anything under 100 percent is shown in red.
                foglio(indexRighe, ECOL.PERCENTUALE).TextColor = IIf(percentuale < 100, Color.Red, Color.FromArgb(80, 80, 80))
                ' The check column gets one symbol from the grid font in red when coverage is
                ' short, another in green otherwise.
                If percentuale < 100 Then
                    foglio(indexRighe, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10A)
                    foglio(indexRighe, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Red
                Else
                    foglio(indexRighe, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10B)
                    foglio(indexRighe, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Green
                End If

                altezzaFoglio += foglio.RowHeights(indexRighe)
            Next
        Next

        ' The control is 50 taller than the grid, and the grid is centered vertically inside it.
        foglio.Height = altezzaFoglio
        Me.Height = altezzaFoglio + 50

        foglio.Top = (Me.Height - foglio.Height) / 2

        'colora bordo sinistro griglia
        BordoSinistroGriglia()

        'sblocco disegno griglia
        foglio.EndUpdate()
        ' Drawing was held off since BeginUpdate; the refresh shows all rows at once.
        foglio.Refresh()
    End Sub

    ''' <summary>
    ''' Frames the table with a left border on column 1 and a right border on column 5, leaving
    ''' column 0 outside. The loop runs from the header row 0 to RowCount inclusive.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next

        Dim i As Integer
        For i = 0 To foglio.RowCount
            foglio(i, 1).Borders.Left = bordoGrigio220
            foglio(i, 5).Borders.Right = bordoGrigio220
        Next
    End Sub

End Class
