' A user control that, for one heat generator, lists each room it serves and the fan coils in that
' room, comparing each unit's produced power with its share of the room's required load. The
' constructor calls initform once to fix the grid's look, columns and headers. Each call to
' New_Load then clears and refills the rows, resizes the grid and the control to fit them, and
' calls BordoSinistroGriglia to frame the table. Every method runs under On Error Resume Next, so
' a failing statement is skipped and the rest still runs.
Imports TERMOLOG

Public Class ctrRisultati_VerificaFanCoils
    ''' <summary>
    ''' Grid column indices. NUMERO is column 0, a narrow leading column with no header text.
    ''' VERIFICAPERCENTUALE is the last column, so its value also serves as the column count.
    ''' </summary>
    Private Enum ECOL
        NUMERO = 0
        NOME
        RESATEORICA
        RICHIESTA
        PERCENTUALE
        VERIFICAPERCENTUALE
    End Enum

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initform()
    End Sub

    ''' <summary>
    ''' Sets up appearance, headers, cell types and widths only. The rows are added later by
    ''' New_Load.
    ''' </summary>
    Private Sub initform()
        On Error Resume Next
        Dim w As Single

        'griglia
        Call Strumenti.Griglia.initGrigliaMetro(foglio)
        foglio.Properties.DisplayVertLines = False
        foglio.MarkColHeader = False
        foglio.MarkRowHeader = False
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False
        foglio.DefaultRowHeight = 30
        foglio.ColWidthEntries.Add(New Syncfusion.Windows.Forms.Grid.GridColWidth(ECOL.NUMERO, 30))
        foglio.RowHeightEntries.Add(New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 36))
        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.BackgroundColor = Color.White
        foglio.Properties.RowHeaders = False

        foglio.AllowDrop = True
        foglio.Font = Strumenti.Programma.fontNuovo
        foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        foglio.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.WrapRow
        foglio.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell
        foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.ShowCurrentCell
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And (Not Syncfusion.Windows.Forms.Grid.GridDragDropFlags.Compose)
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And (Not Syncfusion.Windows.Forms.Grid.GridDragDropFlags.Compose)
        '-----------------------
        foglio.ListBoxSelectionMode = SelectionMode.None
        ' ColCount takes the last enum value (5), which gives columns 1 to 5 after the fixed
        ' column 0.
        foglio.ColCount = ECOL.VERIFICAPERCENTUALE
        '-----------------------
        foglio(0, ECOL.NOME).Text = "NOME"
        foglio(0, ECOL.RICHIESTA).Text = "RICHIESTA [kW]"
        foglio(0, ECOL.RESATEORICA).Text = "PRODOTTA [kW]"
        foglio(0, ECOL.PERCENTUALE).Text = "%"
        foglio(0, ECOL.VERIFICAPERCENTUALE).Text = "VERIFICA"
        '-----------------------
        foglio.ColStyles(ECOL.NOME).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.RICHIESTA).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.RESATEORICA).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.PERCENTUALE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.ColStyles(ECOL.VERIFICAPERCENTUALE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        '---------------------------------------------------
        'larghezza colonne
        foglio.ColWidths(ECOL.VERIFICAPERCENTUALE) = 30
        foglio.ColWidths(ECOL.NUMERO) = 30
        foglio.ColWidths(ECOL.NOME) = 300
        foglio.ColWidths(ECOL.RESATEORICA) = 120
        foglio.ColWidths(ECOL.RICHIESTA) = 120
        foglio.ColWidths(ECOL.PERCENTUALE) = 120
        ' The grid's width is the sum of its column widths, 30+300+120+120+120+30 = 720, so the
        ' grid is exactly as wide as its columns.
        w = foglio.ColWidths(ECOL.NUMERO) + foglio.ColWidths(ECOL.NOME)
        w += foglio.ColWidths(ECOL.RESATEORICA)
        w += foglio.ColWidths(ECOL.RICHIESTA)
        w += foglio.ColWidths(ECOL.PERCENTUALE)
        w += foglio.ColWidths(ECOL.VERIFICAPERCENTUALE)
        foglio.Width = w
        foglio.ColStyles(ECOL.RESATEORICA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.RICHIESTA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.PERCENTUALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.VERIFICAPERCENTUALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        ' Merges the two header cells so that "%" spans both the percentage column and the check
        ' column.
        foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, ECOL.PERCENTUALE, 0, ECOL.VERIFICAPERCENTUALE))
        foglio.Show()
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False
        ' Centres the grid horizontally using the control's current width.
        foglio.Left = (Me.Width - foglio.Width) / 2
    End Sub

    ''' <summary>
    ''' Rebuilds the rows for gen. Each project room that gen serves gets a bold title row, followed
    ''' by one indented row per fan coil. riga adds up the row heights so that New_Load can size the
    ''' grid.
    ''' </summary>
    Public Sub New_Load(ByVal gen As ProgettoPDC.clWizardImpianti_Generatore)
        On Error Resume Next
        Dim r As Integer
        Dim h, p As Single
        Dim riga As Single

        foglio.BeginUpdate()
        ' Setting the row count to zero drops the rows from any earlier load before r counts up
        ' again from 0.
        foglio.RowCount = 0
        '----------------------------------------------
        riga = foglio.RowHeights(0)
        For Each l As ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            If gen.servoIlLocale(l.guid) Then
                r = r + 1
                foglio.RowCount += 1
                foglio(r, ECOL.NOME).Text = l.nome
                foglio(r, ECOL.NOME).Font.Bold = True
                foglio(r, ECOL.NOME).TextColor = Color.FromArgb(64, 64, 64)
                ' The room title cell spans from NOME to the last column, so the name is not cut
                ' off by the numeric columns.
                foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(r, ECOL.NOME, r, foglio.ColCount))
                foglio(r, ECOL.NOME).Borders.Right = Strumenti.Griglia.bordoGrigio220
                foglio.RowStyles(r).Borders.Bottom = Strumenti.Griglia.bordoGrigio192
                riga = riga + foglio.RowHeights(r)
                '--------------------------------------------------
                Dim p1, pv1 As Single
                ' p1 is the total fan-coil power in the room. Each unit's share of the room load
                ' is taken from it.
                p1 = 0
                For Each fc In l.fancoil
                    p1 = p1 + fc.potenza
                Next
                For Each fc In l.fancoil
                    r = r + 1
                    foglio.RowCount += 1
                    foglio(r, ECOL.NOME).Text = "   " & fc.nome
                    foglio(r, ECOL.RESATEORICA).Text = (fc.potenza / 1000.0).ToString("N2")
                    ' For example, units of 2000 and 3000 have p1 = 5000, which gives shares of
                    ' 0.4 and 0.6. If the total is zero, every unit gets a share of 1, that is,
                    ' the whole room load.
                    If p1 <> 0 Then
                        p = fc.potenza / p1
                    Else
                        p = 1
                    End If
                    Dim queR As Single
                    ' ServeC chooses the CaricoC dictionary instead of Carico. Both are keyed by
                    ' room guid and divided by 1000, the same as the power column. A room missing
                    ' from the dictionary gets a requirement of 0.
                    If gen.ServeC Then
                        If gen.CaricoC.ContainsKey(l.guid) Then
                            queR = p * gen.CaricoC(l.guid) / 1000.0
                        Else
                            queR = 0
                        End If
                    Else
                        If gen.Carico.ContainsKey(l.guid) Then
                            queR = p * gen.Carico(l.guid) / 1000.0
                        Else
                            queR = 0
                        End If
                    End If
                    foglio(r, ECOL.RICHIESTA).Text = queR.ToString("N2")
                    pv1 = 0
                    ' Percentage = produced / required × 100. For example, 1.2 produced against
                    ' 1.5 required gives 80.0. When the requirement is 0, pv1 stays 0.
                    If queR > 0 Then
                        pv1 = fc.potenza / 1000.0 / queR
                        pv1 *= 100
                    End If
                    foglio(r, ECOL.PERCENTUALE).Text = pv1.ToString("N1")
                    ' Below 100 the text is red, so a zero requirement also shows red because pv1
                    ' is then 0.
                    foglio(r, ECOL.PERCENTUALE).TextColor = IIf(pv1 < 100, Color.Red, Color.FromArgb(80, 80, 80))
                    ' The same 100 threshold picks between two glyphs and their colours, red below
                    ' 100 and green at or above it.
                    If pv1 < 100 Then
                        foglio(r, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10A) 'check                    
                        foglio(r, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Red
                    Else
                        foglio(r, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10B) 'check                    
                        foglio(r, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Green
                    End If
                    riga = riga + foglio.RowHeights(r)
                Next
            End If
        Next
        ' The grid is as tall as all its rows. The control is 50 taller, and the grid is centred
        ' vertically inside it.
        foglio.Height = riga
        Me.Height = riga + 50
        foglio.Top = (Me.Height - foglio.Height) / 2
        ' The borders are applied only after all rows exist, so the frame covers the final row
        ' count.
        BordoSinistroGriglia()
        foglio.EndUpdate()
        foglio.Refresh()
    End Sub

    ''' <summary>
    ''' Frames the table by drawing a left border on the NOME column and a right border on the check
    ''' column of each row. The loop runs from 0 up to RowCount inclusive, so the header row is
    ''' included.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next
        Dim r As Integer
        For r = 0 To foglio.RowCount
            foglio(r, ECOL.NOME).Borders.Left = Strumenti.Griglia.bordoGrigio220
            foglio(r, ECOL.VERIFICAPERCENTUALE).Borders.Right = Strumenti.Griglia.bordoGrigio220
        Next
    End Sub
End Class
