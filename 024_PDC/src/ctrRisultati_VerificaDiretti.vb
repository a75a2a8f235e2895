' Shows, for one generator, a table of the rooms it serves and of each room's split units,
' comparing the power each unit produces with its share of the room's load. The constructor runs
' initform once to set up the grid's six columns, headers, widths and styles. New_Load must then
' be called with the generator to fill the rows and size the grid and the control, and it ends by
' calling BordoSinistroGriglia to frame every row. Each New_Load call rebuilds the rows, with a
' bold room row followed by one indented row per split. Columns are addressed only through the
' ECOL positions, which initform and New_Load share.
Imports TERMOLOG

Public Class ctrRisultati_VerificaDiretti

    ''' <summary>
    ''' Column indexes used with foglio(row, col); NUMERO is 0, the leftmost narrow column, and
    ''' VERIFICAPERCENTUALE is 5, matching the ColCount of 5 set in initform.
    ''' </summary>
    Private Enum ECOL
        NUMERO
        NOME
        RESATEORICA
        RICHIESTA
        PERCENTUALE
        VERIFICAPERCENTUALE
    End Enum

    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Grid setup must come after InitializeComponent, which creates foglio.
        initform()
    End Sub

    ''' <summary>
    ''' Sets the fixed appearance and layout of the grid once; New_Load relies on the ColCount and
    ''' column widths set here.
    ''' </summary>
    Private Sub initform()
        On Error Resume Next '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        '#################################################################
        Dim larghezza As Single
        '.....................................................................
        Call Strumenti.Griglia.initGrigliaMetro(foglio)

        foglio.Properties.DisplayVertLines = False
        foglio.MarkColHeader = False          ' Le intestazioni non sono evidenziate quando selezionate
        foglio.MarkRowHeader = False          ' Le intestazioni non sono evidenziate quando selezionate
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False

        foglio.DefaultRowHeight = 30

        foglio.ColWidthEntries.Add(New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 30))
        foglio.RowHeightEntries.Add(New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 36))

        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.BackgroundColor = Color.White
        foglio.Properties.RowHeaders = False

        foglio.AllowDrop = True

        foglio.Font = Strumenti.Programma.fontNuovo
        foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        foglio.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.WrapRow
        foglio.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SetCurrent

        foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.ShowCurrentCell
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not 16               ' ClipboardFlags. IncludeColumnName, come flag, e' il valore 16 (<Serializable()> _<FlagsAttribute()> PublicEnum _ClipboardFlags
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not 16               ' ClipboardFlags. IncludeColumnName, come flag, e' il valore 16 (<Serializable()> _<FlagsAttribute()> PublicEnum _ClipboardFlags
        foglio.ListBoxSelectionMode = Windows.Forms.SelectionMode.None

        ' Gives columns 0 to 5, so every ECOL value is a valid column; row 0 is the header row, 36
        ' px high as set above.
        foglio.ColCount = 5
        '.................................................................
        foglio(0, ECOL.NOME).Text = "NOME"
        foglio(0, ECOL.RICHIESTA).Text = "RICHIESTA [kW]"
        foglio(0, ECOL.RESATEORICA).Text = "PRODOTTA [kW]"
        foglio(0, ECOL.PERCENTUALE).Text = "%"
        foglio(0, ECOL.VERIFICAPERCENTUALE).Text = "VERIFICA"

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

        ' The grid width is the sum of all six column widths, 30+300+120+120+120+30 = 720 px.
        larghezza = foglio.ColWidths(ECOL.NUMERO) + foglio.ColWidths(ECOL.NOME)
        larghezza += foglio.ColWidths(ECOL.RESATEORICA)
        larghezza += foglio.ColWidths(ECOL.RICHIESTA)
        larghezza += foglio.ColWidths(ECOL.PERCENTUALE)
        larghezza += foglio.ColWidths(ECOL.VERIFICAPERCENTUALE)
        foglio.Width = larghezza

        foglio.ColStyles(ECOL.RESATEORICA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.RICHIESTA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.PERCENTUALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.VERIFICAPERCENTUALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' Merges the header cells of PERCENTUALE (4) and VERIFICAPERCENTUALE (5), so the header
        ' text of column 4 spans both the value column and the check column.
        foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 4, 0, 5))

        foglio.Show()

        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False
        ' Centres the grid horizontally within the control's current width.
        foglio.Left = (Me.Width - foglio.Width) / 2
    End Sub

    ''' <summary>
    ''' For each project room that gen serves, adds a room row and one row per split, then sizes the
    ''' grid and the control to fit those rows.
    ''' </summary>
    Public Sub New_Load(ByVal gen As ProgettoPDC.clWizardImpianti_Generatore)
        On Error Resume Next '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        '##################################################################
        Dim riferimento As Integer
        Dim PS As Single

        foglio.BeginUpdate()
        ' Clearing the rows first lets this method be called again for another generator.
        foglio.RowCount = 0

        Dim PR As Single
        Dim bol As Single
        Dim totalePotenza As Single

        ' Running total of row heights, starting from the header row; it later sets the grid and
        ' control heights.
        Dim totaleAltezza As Single = foglio.RowHeights(0)
        For Each el In frmMAIN.ilProgetto.locali
            ' Rooms that gen does not serve are skipped and get no row.
            If Not gen.servoIlLocale(el.guid) Then GoTo continueLocale

            riferimento += 1
            foglio.RowCount += 1

            foglio(riferimento, ECOL.NOME).Text = el.nome
            foglio(riferimento, ECOL.NOME).Font.Bold = True
            foglio(riferimento, ECOL.NOME).TextColor = Color.FromArgb(64, 64, 64)
            ' Merges the room name cell from NOME to the last column, so the name runs across the
            ' whole row.
            foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riferimento, ECOL.NOME, riferimento, foglio.ColCount))
            foglio(riferimento, ECOL.NOME).Borders.Right = Strumenti.Griglia.bordoGrigio220
            foglio.RowStyles(riferimento).Borders.Bottom = Strumenti.Griglia.bordoGrigio192
            totaleAltezza += foglio.RowHeights(riferimento)

            ' Sum of the room's split powers, in W, since values are divided by 1000 for kW
            ' display; each split's share of the room load is its power divided by this sum.
            totalePotenza = 0
            For Each elsplit In el.split
                totalePotenza += elsplit.potenza
            Next

            For Each elsplit In el.split
                riferimento += 1
                foglio.RowCount += 1

                foglio(riferimento, ECOL.NOME).Text = "   " & elsplit.nome '>>>>>>>>>>>>>not multilingua
                foglio(riferimento, ECOL.RESATEORICA).Text = (elsplit.potenza / 1000.0#).ToString("N2")
                ' A nonzero total counts as True; with a zero total, bol is 1 and each split is
                ' given the whole room load.
                If totalePotenza Then
                    bol = elsplit.potenza / totalePotenza
                Else
                    bol = 1
                End If

                ' gen.ServeC selects which load table is read, CaricoC or Carico, both keyed by
                ' room guid; a room missing from the table gives a required power of 0. Example:
                ' splits of 2000 W and 3000 W with a load of 4000 W give bol 0.4 and 0.6, so PR is
                ' 1.6 and 2.4 kW.
                If gen.ServeC Then
                    If gen.CaricoC.ContainsKey(el.guid) Then
                        PR = bol * gen.CaricoC(el.guid) / 1000
                    Else
                        PR = 0
                    End If
                Else
                    If gen.Carico.ContainsKey(el.guid) Then
                        PR = bol * gen.Carico(el.guid) / 1000
                    Else
                        PR = 0
                    End If
                End If

                foglio(riferimento, ECOL.RICHIESTA).Text = PR.ToString("N2")

                ' Coverage is produced power over required power, as a percentage; in the example,
                ' 2.0/1.6 and 3.0/2.4 both give 125.0%. When PR is 0, PS stays 0.
                PS = 0
                If PR > 0 Then
                    PS = (elsplit.potenza / 1000.0#) / PR
                    PS *= 100.0#
                End If

                foglio(riferimento, ECOL.PERCENTUALE).Text = PS.ToString("N1")
                ' Below 100% the value turns red and the check column shows one glyph in red; at
                ' 100% or more, a different glyph appears in green. A PS of 0 caused by zero
                ' required power also falls in the red case.
                foglio(riferimento, ECOL.PERCENTUALE).TextColor = CType(IIf(PS < 100, Color.Red, Color.FromArgb(80, 80, 80)), Color)
                If PS < 100 Then
                    foglio(riferimento, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10A)
                    foglio(riferimento, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Red
                Else
                    foglio(riferimento, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10B)
                    foglio(riferimento, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Green
                End If

                totaleAltezza += foglio.RowHeights(riferimento)
            Next
continueLocale:
        Next

        '.....................................................................
        foglio.Height = totaleAltezza

        '.....................................................................
        Me.Height = totaleAltezza + 50
        ' The control is 50 px taller than the grid, so centring leaves 25 px above and below it.
        foglio.Top = (Me.Height - foglio.Height) / 2
        ' Called after all rows exist, so the borders reach every row.
        Call BordoSinistroGriglia()

        ' Closes the update opened at the start of the method, so the grid repaints once with all
        ' rows in place.
        foglio.EndUpdate()
        foglio.Refresh()
    End Sub

    ''' <summary>
    ''' Draws a left border on the name column and a right border on the last column of every row,
    ''' header included, framing the table.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        '##################################################################
        Dim YY As Integer

        For YY = 0 To foglio.RowCount
            foglio(YY, ECOL.NOME).Borders.Left = Strumenti.Griglia.bordoGrigio220
            foglio(YY, ECOL.VERIFICAPERCENTUALE).Borders.Right = Strumenti.Griglia.bordoGrigio220
        Next
    End Sub

End Class
