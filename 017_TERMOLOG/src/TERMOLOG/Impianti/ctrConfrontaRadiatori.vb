' A user control that compares each radiator's current state with a renovation scenario in a
' Syncfusion grid, grouped by building level. New_Load stores the plant, building and calculation
' objects and sets the DEMO flag. It then calls PreparaGrid_Radiatori to lay out the columns and
' MostraRisultati to fill the rows. The filling step reads pImpianto and pEdificio, so they must
' be assigned before it runs. Every public entry point uses On Error Resume Next, so a failing
' step is skipped silently and execution continues.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Public Class ctrConfrontaRadiatori

    Public Event VisualizzaElemento(ByVal sender As Object, ByVal e As TERMOLOG.Strumenti.EventArgsImpianti)

    ''' <summary>
    ''' Converts 1.1 to a string using the current culture and keeps its second character, which is
    ''' the culture's decimal separator ("." or ","). The field is untyped, so it holds an Object.
    ''' </summary>
    Private p_SepDec = Mid(1.1, 2, 1)
    ''' <summary>
    ''' In trial mode this is True when the trial has expired. Otherwise it is True when the plant
    ''' module is not enabled.
    ''' </summary>
    Private DEMO As Boolean

    Dim pImpianto As Archivi.clImpianto2
    Dim pEdificio As Archivi.Edificio.Edificio
    Dim pCalcoliImpianto As Archivi.clCalcoliImpianto

    ''' <summary>
    ''' The three fields must be set before the grid calls below, because MostraRisultati
    ''' dereferences pImpianto and pEdificio. Any exception is swallowed, so a missing argument
    ''' shows up only as an incomplete grid.
    ''' </summary>
    Public Sub New_Load(ByVal ImpiantoDaCalcolare As Archivi.clImpianto2, ByVal LEdificio As Archivi.Edificio.Edificio, ByVal iCalcoliImpianto As Archivi.clCalcoliImpianto)
        On Error Resume Next

        pCalcoliImpianto = iCalcoliImpianto
        pImpianto = ImpiantoDaCalcolare
        pEdificio = LEdificio

        If Strumenti.Programma.IsProva Then
            DEMO = Strumenti.Programma.ProvaScaduta()
        Else
            DEMO = Not Strumenti.Abilitazione.AbilitatoImpianti(True)

        End If
        initForm()
        PreparaGrid_Radiatori()
        MostraRisultati()
    End Sub



    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()

    End Sub

    ''' <summary>
    ''' Grid column indexes; column 0 is the row-header column, which is hidden. Columns 4 to 6 hold
    ''' the current state and 7 to 9 the scenario. MostraRisultati merges these groups using the
    ''' literal numbers 4..6 and 7..9, so renumbering the enum means updating those literals too.
    ''' </summary>
    Private Enum E_COL As Integer
        locale = 1
        terminale = 2
        elementi = 3
        copertura = 4
        portata = 5
        efficienza = 6
        coperturaS = 7
        portataS = 8
        efficienzaS = 9

    End Enum

    ''' <summary>
    ''' Must equal the highest E_COL value, because the width, alignment and width-sum loops run
    ''' from E_COL.terminale to maxCol.
    ''' </summary>
    Private Const maxCol As Integer = 9
    ''' <summary>
    ''' Pixel sizes: cwCol is the default data-column width and cwColm/cwColmm are the narrower
    ''' ones. chHead, chLivello and chRiga are the heights of the header row, the level rows and the
    ''' radiator rows.
    ''' </summary>
    Private Const cwCol As Integer = 110, cwColm As Integer = 80, cwColmm As Integer = 60, chHead As Integer = 40, chLivello As Integer = 35, chRiga As Integer = 30

    Private pNomeFoglio As String = ""
    Private pFoglio As Syncfusion.Windows.Forms.Grid.GridControl



    ''' <summary>
    ''' Resets the grid and sets headers, alignment, widths and tooltips, but adds no data rows.
    ''' SuspendLayout/BeginUpdate are paired with EndUpdate/ResumeLayout at the end. Under On Error
    ''' Resume Next a failure in between still reaches them.
    ''' </summary>
    Public Sub PreparaGrid_Radiatori()
        On Error Resume Next
        foglio.SuspendLayout()
        foglio.BeginUpdate()
        Strumenti.Griglia.initGriglia(foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Dim i As Integer
        Call Strumenti.Griglia.PulisciGriglia(foglio)

        foglio.Properties.RowHeaders = False
        foglio.ColCount = maxCol
        foglio.DefaultRowHeight = chRiga

        foglio.RowHeights(0) = chHead

        foglio(0, E_COL.locale).Text = My.Resources.Locale.ToUpper
        foglio(0, E_COL.terminale).Text = My.Resources.Radiatore.ToUpper
        foglio(0, E_COL.elementi).Text = "ELEMENTI"
        foglio(0, E_COL.copertura).Text = "COPERTURA [%]"
        foglio(0, E_COL.portata).Text = "G [l/h]"
        foglio(0, E_COL.efficienza).Text = "Q [W/el]"
        ' The scenario columns reuse the current-state headers. The two groups are told apart only
        ' by the coloured band row that MostraRisultati adds as row 1.
        foglio(0, E_COL.coperturaS).Text = foglio(0, E_COL.copertura).Text
        foglio(0, E_COL.portataS).Text = foglio(0, E_COL.portata).Text
        foglio(0, E_COL.efficienzaS).Text = foglio(0, E_COL.efficienza).Text


        foglio.Model.ColStyles(E_COL.locale).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        foglio.Model.ColStyles(E_COL.terminale).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        ' Gives every column from terminale onward the default width first; the next lines narrow
        ' specific ones. The resulting widths for columns 2..9 are 80+80+110+60+60+110+60+60 = 620
        ' pixels.
        For i = E_COL.terminale To maxCol
            foglio.Model.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            foglio.ColWidths(i) = cwCol
        Next
        foglio.ColWidths(E_COL.terminale) = cwColm
        foglio.ColWidths(E_COL.elementi) = cwColm
        foglio.ColWidths(E_COL.portata) = cwColmm
        foglio.ColWidths(E_COL.efficienza) = cwColmm
        foglio.ColWidths(E_COL.portataS) = cwColmm
        foglio.ColWidths(E_COL.efficienzaS) = cwColmm

        For i = 1 To foglio.ColCount
            foglio(0, i).Font.Bold = True
            foglio(0, i).TextColor = Color.Gray

        Next

        foglio.ColStyles(E_COL.locale).CellTipText = "Livello, locale, nome del radiatore"
        foglio.ColStyles(E_COL.terminale).CellTipText = "Codice del radiatore"
        foglio.ColStyles(E_COL.elementi).CellTipText = "Numero di elementi"
        foglio.ColStyles(E_COL.copertura).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        foglio.ColStyles(E_COL.portata).CellTipText = "Portata d'acqua richiesta dal radiatore"
        foglio.ColStyles(E_COL.efficienza).CellTipText = "Potenza emessa dal singolo elemento del radiatore"
        foglio.ColStyles(E_COL.coperturaS).CellTipText = foglio.ColStyles(E_COL.copertura).CellTipText
        foglio.ColStyles(E_COL.portataS).CellTipText = foglio.ColStyles(E_COL.portata).CellTipText
        foglio.ColStyles(E_COL.efficienzaS).CellTipText = foglio.ColStyles(E_COL.efficienza).CellTipText


        ' Making the Standard base style Static turns every cell into a read-only display cell.
        foglio.BaseStylesMap("Standard").StyleInfo.CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        foglio.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        foglio.Font = Programma.fontNuovo
        foglio.EndUpdate()
        foglio.ResumeLayout()
        foglio.Refresh()

    End Sub


    ''' <summary>
    ''' Rebuilds all rows from zero. Row 1 is the band row over the two column groups. Then each
    ''' level that has radiators gets a heading row followed by one row per radiator. PanelEx1 stays
    ''' visible only when no level has any radiators.
    ''' </summary>
    Public Sub MostraRisultati()
        On Error Resume Next


        PanelEx1.Visible = True


        foglio.RowCount = 0
        Dim i As Integer
        Dim Radiatore As Archivi.clRadiatore
        Dim Riga As Integer

        Dim stato As String
        With foglio

            .RowCount += 1

            .Item(1, E_COL.copertura).Text = "STATO DI FATTO " & ChrW(9824)
            .Item(1, E_COL.copertura).Font.Bold = True
            .Item(1, E_COL.copertura).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            .Item(1, E_COL.copertura).BackColor = Color.FromArgb(255, 217, 102)
            ' Merges columns 4 to 6 of the band row into a single cell, so the label spans the
            ' current-state group.
            foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(foglio.RowCount, 4, foglio.RowCount, 6))

            ' Select Case True takes the first true case. If neither scenario flag is set, no case
            ' matches, stato stays Nothing and the scenario band is left empty.
            Select Case True
                Case Not pImpianto.Scenario_Isolamento And pImpianto.Scenario_SostGen
                    stato = "NUOVO GENERATORE " & ChrW(9829)
                Case pImpianto.Scenario_Isolamento And Not pImpianto.Scenario_SostGen
                    stato = "ISOLAMENTO INVOLUCRO " & ChrW(9829)
                Case pImpianto.Scenario_Isolamento And pImpianto.Scenario_SostGen
                    stato = "GENERATORE + ISOLAMENTO " & ChrW(9829)
            End Select
            .Item(1, E_COL.coperturaS).Text = stato
            .Item(1, E_COL.coperturaS).Font.Bold = True
            .Item(1, E_COL.coperturaS).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            .Item(1, E_COL.coperturaS).BackColor = Color.FromArgb(168, 208, 141)
            foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(foglio.RowCount, 7, foglio.RowCount, 9))

            .DisplayHorizontalLines = False
            .DisplayVerticalLines = False

            Dim k As Single
            Dim coperturaScenario As Single
            Dim coperturaStatodiFatto As Single


            For i = 0 To pEdificio.Livelli.Count - 1
                Dim elRadiatori As Collections.Generic.List(Of Archivi.clRadiatore) = pImpianto.collOggetti.GetRadiatori(False, pEdificio.Livelli(i).Nome)
                ' Levels without radiators get no heading row at all.
                If elRadiatori.Count = 0 Then Continue For
                PanelEx1.Visible = False
                .RowCount += 1
                .Item(.RowCount, E_COL.locale).Text = pEdificio.Livelli(i).Nome
                .Item(.RowCount, E_COL.locale).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Bottom
                .RowStyles(.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
                .RowHeights(.RowCount) = chLivello
                For Each Radiatore In elRadiatori
                    .RowCount += 1
                    Riga = .RowCount

                    ' A radiator with an empty room GUID is shown in red as unassigned. Otherwise
                    ' the room name comes from collLocali. If that lookup raises, execution
                    ' continues with the cell left blank.
                    If Radiatore.GUID_Locale = "" Then
                        .Item(Riga, E_COL.locale).Text = "non assegnato"
                        .Item(Riga, E_COL.locale).TextColor = Color.Red

                    Else
                        .Item(Riga, E_COL.locale).Text = pImpianto.collLocali.Find(Radiatore.GUID_Locale).NomeLocale
                    End If
                    .Item(Riga, E_COL.terminale).CellValue = Radiatore.codice
                    .Item(Riga, E_COL.terminale).Trimming = Drawing.StringTrimming.EllipsisCharacter
                    .Item(Riga, E_COL.terminale).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    .Item(Riga, E_COL.elementi).CellValue = Radiatore.numElementi

                    ' Coverage is emitted power over required power; a required power of zero is
                    ' shown as 0 instead of being divided. Example: 900 W emitted for 1000 W
                    ' required gives 0.9, which is displayed as "90".
                    If Radiatore.Watt <> 0 Then
                        coperturaStatodiFatto = Radiatore.WattGenerati / Radiatore.Watt
                    Else
                        coperturaStatodiFatto = 0
                    End If
                    .Item(Riga, E_COL.copertura).CellValue = (100.0 * coperturaStatodiFatto).ToString("N0")
                    ' Only partial coverage strictly between 0 and 100% is highlighted; 0 and
                    ' values of 1 or more keep the default style.
                    If coperturaStatodiFatto > 0 AndAlso coperturaStatodiFatto < 1 Then
                        .Item(Riga, E_COL.copertura).TextColor = warn
                        .Item(Riga, E_COL.copertura).Font.Bold = True
                    End If

                    .Item(Riga, E_COL.portata).CellValue = Radiatore.istanzaCalcolo.Portata.ToString("N2")
                    .Item(Riga, E_COL.efficienza).CellValue = Radiatore.Efficienza.ToString("N0")
                    'scenario
                    If Radiatore.WattScenario <> 0 Then
                        coperturaScenario = Radiatore.WattGeneratiScenario / Radiatore.WattScenario
                    Else
                        coperturaScenario = 0
                    End If
                    ' The arrow compares scenario coverage with current coverage. Example: 0.90
                    ' now and 1.05 in the scenario gives "105 ↑". Equal values get no arrow.
                    If coperturaScenario > coperturaStatodiFatto Then
                        stato = " " & ChrW(8593)
                    ElseIf coperturaScenario < coperturaStatodiFatto Then
                        stato = " " & ChrW(8595)
                    Else
                        stato = ""
                    End If

                    .Item(Riga, E_COL.coperturaS).CellValue = (100.0 * coperturaScenario).ToString("N0") & stato

                    If coperturaScenario > 0 AndAlso coperturaScenario < 1 Then
                        .Item(Riga, E_COL.coperturaS).TextColor = warn
                        .Item(Riga, E_COL.coperturaS).Font.Bold = True
                    End If

                    .Item(Riga, E_COL.portataS).CellValue = Radiatore.PortataScenario.ToString("N2")
                    .Item(Riga, E_COL.efficienzaS).CellValue = Radiatore.EfficienzaScenario.ToString("N0")
                    ' Marks the element-count cell with the first image of the grid's image list
                    ' when ImponiPasso is set.
                    If Radiatore.ImponiPasso Then .Item(Riga, E_COL.elementi).ImageIndex = 0
                    ' Stores the radiator's position in collOggetti on its code cell, so a row can
                    ' be traced back to its object.
                    .Item(Riga, E_COL.terminale).Tag = pImpianto.collOggetti.IndexOf(Radiatore)
                Next
            Next


            ' Sums the widths of columns 2..9 so the location column can take the remaining client
            ' width. Example: a client width of 900 minus 620 gives 280 pixels.
            For i = E_COL.terminale To maxCol
                k += .ColWidths(i)
            Next
            .ColWidths(E_COL.locale) = CInt(foglio.ClientSize.Width - k)

            ' Draws the outer left and right borders on every row. It also greys the coverage
            ' cells of rows below row 2 that have scenario text, which covers the radiator rows
            ' but not the band row.
            For i = 1 To .RowCount
                .Item(i, 0).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                .Item(i, E_COL.locale).Borders.Left = Griglia.bordoGriglia
                .Item(i, .ColCount).Borders.Right = Griglia.bordoGriglia


                If .Item(i, E_COL.coperturaS).Text <> "" Then
                    If i > E_COL.locale + 1 Then
                        foglio(i, E_COL.copertura).BackColor = Color.FromArgb(240, 240, 240)
                        foglio(i, E_COL.coperturaS).BackColor = Color.FromArgb(240, 240, 240)
                    End If
                End If

            Next
            .Item(1, E_COL.copertura).Borders.Right = Griglia.bordoGriglia
            .Item(1, E_COL.elementi).Borders.Right = Griglia.bordoGriglia
            .Item(0, E_COL.locale).Borders.Left = Griglia.bordoGrigio220
            ' Freezes the header and band rows so they stay visible while the radiator list
            ' scrolls.
            .Rows.FreezeRange(1, 1)
        End With


    End Sub

    ''' <summary>
    ''' Warning colour for partial coverage. It is initialised when the control is constructed, so
    ''' it is set before MostraRisultati uses it.
    ''' </summary>
    Dim warn As Color = Color.FromArgb(242, 94, 101)


End Class
End Namespace
