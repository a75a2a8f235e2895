' Builds and fills a read-only results grid that checks each radiator of the rooms served by a
' generator against its share of the room load and against the flow its pipe size can carry. The
' constructor calls initform once to lay out the columns, headers and size of the grid foglio.
' New_Load then rebuilds every row from the project's rooms: one bold heading row per served room,
' followed by one row per radiator. velocita and valutadiametro turn a pipe-size label into the
' velocity and diameter used for the maximum flow. BordoSinistroGriglia draws the outer side
' borders once all rows exist. All the methods address columns through the ECOL values, which
' equal the grid column indices.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti

Public Class ctrRisultati_VerificaTerminali

    ''' <summary>
    ''' Column indices of the grid; NUMERO is column 0, the numbered header column, and
    ''' VERIFICAPORTATA (8) is the last column.
    ''' </summary>
    Private Enum ECOL
        NUMERO
        NOME
        RESATEORICA
        RICHIESTA
        PERCENTUALE
        VERIFICAPERCENTUALE
        PORTATA
        PORTATAMAX
        VERIFICAPORTATA
    End Enum

    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initform()

    End Sub

    Private Sub initform()

        ' Any styling call that fails is skipped silently, so the remaining settings are still
        ' applied.
        On Error Resume Next

        Dim larghezze As Single

        initGrigliaMetro(foglio)

        foglio.Properties.DisplayVertLines = False
        foglio.MarkColHeader = False
        foglio.MarkRowHeader = False
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False

        ' Data rows default to 30 pixels, while the header row 0 gets 36 pixels on the next lines.
        foglio.DefaultRowHeight = 30

        foglio.ColWidthEntries.Add(New GridColWidth(0, 30))
        foglio.RowHeightEntries.Add(New GridRowHeight(0, 36))

        foglio.Properties.GridLineColor = Color.FromArgb(&HE6, &HE6, &HE6)
        foglio.Properties.BackgroundColor = Color.White
        foglio.Properties.RowHeaders = False

        foglio.AllowDrop = True

        foglio.Font = fontNuovo

        foglio.EnterKeyBehavior = GridDirectionType.Down

        foglio.Model.Options.WrapCellBehavior = GridWrapCellBehavior.WrapRow

        foglio.ActivateCurrentCellBehavior = GridCellActivateAction.SetCurrent           'non deve entrare nella modalità editing della griglia

        foglio.BaseStylesMap.Item("Standard").StyleInfo.ShowButtons = GridShowButtons.Hide
        foglio.BaseStylesMap.Item("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter

        foglio.BaseStylesMap.Item("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        foglio.BaseStylesMap.Item("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture

        foglio.BaseStylesMap.Item("Standard").StyleInfo.WrapText = False

        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not GridDragDropFlags.ColHeader
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not GridDragDropFlags.ColHeader

        foglio.ListBoxSelectionMode = SelectionMode.None

        ' Setting ColCount to the last enum value gives columns 0 to 8, so every ECOL member
        ' addresses an existing column.
        foglio.ColCount = ECOL.VERIFICAPORTATA

        foglio(0, ECOL.NOME).Text = "NOME"
        foglio(0, ECOL.RICHIESTA).Text = "RICHIESTA [kW]"
        foglio(0, ECOL.RESATEORICA).Text = "PRODOTTA [kW]"
        foglio(0, ECOL.PERCENTUALE).Text = "%"                                          '.cella coperta
        foglio(0, ECOL.VERIFICAPERCENTUALE).Text = "%"
        foglio(0, ECOL.PORTATA).Text = "PORTATA [l/h]"
        foglio(0, ECOL.PORTATAMAX).Text = "PORTATA MAX [l/h]"
        foglio(0, ECOL.VERIFICAPORTATA).Text = "VERIFICA"

        foglio.ColStyles(ECOL.NOME).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.RICHIESTA).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.RESATEORICA).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.PERCENTUALE).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.PORTATA).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.PORTATAMAX).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.VERIFICAPORTATA).CellType = GridCellTypeName.Static
        foglio.ColStyles(ECOL.VERIFICAPERCENTUALE).CellType = GridCellTypeName.Static

        foglio.ColWidths(ECOL.NUMERO) = 30
        foglio.ColWidths(ECOL.PORTATA) = 120
        foglio.ColWidths(ECOL.NOME) = 300
        foglio.ColWidths(ECOL.RESATEORICA) = 120
        foglio.ColWidths(ECOL.RICHIESTA) = 120
        foglio.ColWidths(ECOL.PERCENTUALE) = 60
        foglio.ColWidths(ECOL.PORTATAMAX) = 150
        foglio.ColWidths(ECOL.VERIFICAPORTATA) = 30
        foglio.ColWidths(ECOL.VERIFICAPERCENTUALE) = 30

        ' The nine widths add up to 30+120+300+120+120+60+150+30+30 = 960, and the grid is sized
        ' to exactly that width so no horizontal scrolling is needed.
        larghezze = foglio.ColWidths(ECOL.NUMERO) + foglio.ColWidths(ECOL.PORTATA) + foglio.ColWidths(ECOL.NOME)
        larghezze += foglio.ColWidths(ECOL.RESATEORICA)
        larghezze += foglio.ColWidths(ECOL.RICHIESTA)
        larghezze += foglio.ColWidths(ECOL.PERCENTUALE)
        larghezze += foglio.ColWidths(ECOL.PORTATAMAX)
        larghezze += foglio.ColWidths(ECOL.VERIFICAPORTATA)
        larghezze += foglio.ColWidths(ECOL.VERIFICAPERCENTUALE)

        foglio.Width = larghezze

        foglio.ColStyles(ECOL.RESATEORICA).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.RICHIESTA).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.PERCENTUALE).HorizontalAlignment = GridHorizontalAlignment.Center

        foglio.ColStyles(ECOL.PORTATA).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.PORTATAMAX).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.VERIFICAPORTATA).HorizontalAlignment = GridHorizontalAlignment.Right

        ' In the header row, the % and VERIFICA labels merge over the narrow check-mark columns
        ' beside them, so the texts written to those hidden cells are not shown.
        foglio.CoveredRanges.Add(GridRangeInfo.Cells(0, ECOL.PERCENTUALE, 0, ECOL.VERIFICAPERCENTUALE))
        foglio.CoveredRanges.Add(GridRangeInfo.Cells(0, ECOL.PORTATAMAX, 0, ECOL.VERIFICAPORTATA))

        foglio.Show()

        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        ' Centres the grid horizontally in the control, using the width computed above.
        foglio.Left = (Me.Width - foglio.Width) / 2

    End Sub

    ''' <summary>
    ''' Clears and rebuilds all rows for the rooms that gen serves, then resizes the grid and the
    ''' control to fit the rows. The rows appear in the order of frmMAIN.ilProgetto.locali.
    ''' </summary>
    Public Sub New_Load(ByVal gen As ProgettoPDC.clWizardImpianti_Generatore)

        ' A failing statement, for example one on a radiator with missing data, is skipped and
        ' filling goes on with the next statement.
        On Error Resume Next

        Dim prr As Single
        Dim portata As Single
        Dim portataMassima As Single

        Dim rigaCorrente As Integer
        Dim locale As ProgettoPDC.clLocale
        Dim radiatore As clRadiatore
        Dim Ptot As Single
        Dim totale As Single
        Dim h As Single

        foglio.BeginUpdate()

        ' Dropping every data row first means a repeated call replaces the previous results
        ' instead of appending to them.
        foglio.RowCount = 0

        rigaCorrente = 0

        ' h starts from the header height and gains each added row's height, so it ends as the
        ' full content height.
        h = foglio.RowHeights(0)

        For Each locale In frmMAIN.ilProgetto.locali

            If Not gen.servoIlLocale(locale.guid) Then Continue For

            ' rigaCorrente is raised together with RowCount, so it always equals the index of the
            ' row just added.
            rigaCorrente += 1

            foglio.RowCount += 1

            foglio(rigaCorrente, ECOL.NOME).Text = locale.nome            'nome terminale

            foglio(rigaCorrente, ECOL.NOME).Font.Bold = True
            foglio(rigaCorrente, ECOL.NOME).TextColor = Color.FromArgb(&H40, &H40, &H40)

            ' The room name spans from NOME to the last column, making the row a heading for the
            ' radiators listed under it.
            foglio.CoveredRanges.Add(GridRangeInfo.Cells(rigaCorrente, ECOL.NOME, rigaCorrente, foglio.ColCount))

            foglio(rigaCorrente, ECOL.NOME).Borders.Right = bordoGrigio220

            foglio.RowStyles(rigaCorrente).Borders.Bottom = bordoGrigio192

            h += foglio.RowHeights(rigaCorrente)

            Ptot = locale.radiatori.Ptot()

            For Each radiatore In locale.radiatori

                rigaCorrente += 1

                foglio.RowCount += 1

                foglio(rigaCorrente, ECOL.NOME).Text = "   " & radiatore.nome

                foglio(rigaCorrente, ECOL.RESATEORICA).Text = (radiatore.resa55 / 1000#).ToString("N2")

                ' prr is this radiator's share of Ptot; with resa55 600 and Ptot 1000 it is 0.6.
                ' When Ptot is 0, every radiator is given the whole load (share 1) instead of
                ' dividing by zero.
                If Ptot <> 0 Then

                    prr = radiatore.resa55 / Ptot

                Else

                    prr = 1

                End If

                ' Requested power is the radiator's share of the room load taken from gen.Carico,
                ' divided by 1000; with load 2000 and prr 0.6 it is 1.2. A room missing from
                ' Carico requests 0.
                If gen.Carico.ContainsKey(locale.guid) Then

                    totale = prr * gen.Carico(locale.guid) / 1000#

                Else

                    totale = 0

                End If

                foglio(rigaCorrente, ECOL.RICHIESTA).Text = totale.ToString("N2")

                Dim percento As Single = 0

                ' Output as a percentage of the request: 600/1000 over 1.2 gives 50%, shown in red
                ' with the failing mark. A request of 0 leaves the value at 0, which also fails.
                If totale > 0 Then

                    percento = radiatore.resa55 / 1000 / totale
                    percento *= 100

                End If

                foglio(rigaCorrente, ECOL.PERCENTUALE).Text = percento.ToString("N0")

                foglio(rigaCorrente, ECOL.PERCENTUALE).TextColor = IIf(percento < 100, Color.Red, Color.FromArgb(&H50, &H50, &H50))

                If percento < 100 Then

                    foglio(rigaCorrente, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10A)
                    foglio(rigaCorrente, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Red

                Else

                    foglio(rigaCorrente, ECOL.VERIFICAPERCENTUALE).Text = ChrW(&HE10B)
                    foglio(rigaCorrente, ECOL.VERIFICAPERCENTUALE).TextColor = Color.Green

                End If

                ' deltaT only decides whether a flow is computed; the formula itself uses resa55
                ' only. For example, 1163 / 10 / 1.163 = 100 l/h.
                If radiatore.deltaT > 0 Then

                    portata = radiatore.resa55 / 10# / 1.163      'coeff di portata: 10

                Else

                    portata = 0

                End If


                foglio(rigaCorrente, ECOL.PORTATA).Text = portata.ToString("N2")

                ' Velocity times the pipe section gives the maximum flow: the diameter in mm
                ' divided by 2000 is the radius in metres, and 3,600,000 turns m³/s into l/h. A
                ' "1/2" pipe gives 1 × π × 0.00635² × 3,600,000 ≈ 456 l/h.
                portataMassima = velocita(radiatore.diametro) * (Math.PI * Math.Pow(valutadiametro(radiatore.diametro) / 2000, 2)) * 3600000

                foglio(rigaCorrente, ECOL.PORTATAMAX).Text = portataMassima.ToString("N2")

                foglio(rigaCorrente, ECOL.PORTATAMAX).TextColor = IIf(portata > portataMassima, Color.Red, Color.FromArgb(&H50, &H50, &H50))

                ' A flow above the maximum fails; with an unknown pipe label the maximum is 0, so
                ' any positive flow fails.
                If portata > portataMassima Then

                    foglio(rigaCorrente, ECOL.VERIFICAPORTATA).Text = ChrW(&HE10A)
                    foglio(rigaCorrente, ECOL.VERIFICAPORTATA).TextColor = Color.Red

                Else

                    foglio(rigaCorrente, ECOL.VERIFICAPORTATA).Text = ChrW(&HE10B)
                    foglio(rigaCorrente, ECOL.VERIFICAPORTATA).TextColor = Color.Green

                End If

                h += foglio.RowHeights(rigaCorrente)

            Next

        Next

        foglio.Height = h

        ' The control is 50 pixels taller than the grid, and the grid is centred vertically,
        ' leaving about 25 pixels above and below.
        Me.Height = h + 50
        foglio.Top = (Me.Height - foglio.Height) / 2

        ' Runs after all rows exist so the borders reach the last radiator row, and before
        ' EndUpdate so the change is drawn in the same refresh.
        BordoSinistroGriglia()

        foglio.EndUpdate()
        foglio.Refresh()


    End Sub

    ''' <summary>
    ''' Maps a pipe-size label to the velocity used for the maximum flow. Larger sizes get higher
    ''' values, and any unlisted label falls back to 1.
    ''' </summary>
    Private Function velocita(ByVal diametro As String) As Single

        Select Case diametro

            Case "3/8"
                Return 1
            Case "1/2"
                Return 1
            Case "3/4"
                Return 1.1
            Case "1"
                Return 1.3
            Case "1-1/4"
                Return 1.6
            Case "1-1/2"
                Return 1.8
            Case "3"
                Return 2.5
            Case "3-1/2"
                Return 2.5
            Case "4"
                Return 2.5
            Case "10 mm"
                Return 1
            Case "12 mm"
                Return 1
            Case "14 mm"
                Return 1
            Case "16 mm"
                Return 1.1
            Case Else
                Return 1

        End Select

    End Function

    ''' <summary>
    ''' Maps a pipe-size label to the diameter in mm; inch labels are the size times 25.4, so "3/4"
    ''' gives 19.05. An unlisted label returns 0, which makes the maximum flow 0.
    ''' </summary>
    Private Function valutadiametro(ByVal diametro As String) As Single

        Select Case diametro

            Case "3/8"
                Return 9.525
            Case "1/2"
                Return 12.7
            Case "3/4"
                Return 19.05
            Case "1"
                Return 25.4
            Case "1-1/4"
                Return 31.75
            Case "1-1/2"
                Return 38.1
            Case "3"
                Return 76.2
            Case "3-1/2"
                Return 88.9
            Case "4"
                Return 101.6
            Case "10 mm"
                Return 5
            Case "12 mm"
                Return 6
            Case "14 mm"
                Return 7
            Case "16 mm"
                Return 8
            Case Else
                Return 0

        End Select

    End Function

    Private Sub BordoSinistroGriglia()

        On Error Resume Next

        Dim riga As Integer

        ' The range runs from 0 to RowCount inclusive, so it covers the header row as well as
        ' every data row; the left border goes on NOME and the right border on the last column.
        For riga = 0 To foglio.RowCount

            foglio(riga, ECOL.NOME).Borders.Left = bordoGrigio220
            foglio(riga, ECOL.VERIFICAPORTATA).Borders.Right = bordoGrigio220

        Next

    End Sub

End Class
