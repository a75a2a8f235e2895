' Shows a static-text grid of a plant's panels, level by level, with each panel's current
' coverage, water flow and specific output beside the same figures for the active scenario (new
' generator, envelope insulation or both). A caller builds the control and then calls New_Load.
' New_Load stores the plant, building and calculation objects, sets the demo flag, builds the
' header through PreparaGrid_Pannelli and then fills the rows through MostraRisultati. Row 0 holds
' the column captions and row 1 the two group titles. After that, each level gets a title row
' followed by one row per panel.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Impianti
Public Class ctrConfrontaPannelli

    ''' <summary>
    ''' Grid column numbers. Columns 4–6 hold the current state and columns 7–9, with the S suffix,
    ''' hold the same quantities for the scenario. Column 0 is the hidden row-header column.
    ''' </summary>
    Private Enum E_COL
        locale = 1
        terminale = 2
        passo = 3
        copertura = 4
        portata = 5
        efficienza = 6
        coperturaS = 7
        portataS = 8
        efficienzaS = 9
    End Enum
    Public Event VisualizzaElemento(sender As Object, e As Strumenti.EventArgsImpianti)
    ''' <summary>
    ''' Converting 1.1 to text under the current culture gives "1.1" or "1,1", so the second
    ''' character is the decimal separator. The field is untyped, so it holds an Object.
    ''' </summary>
    Dim p_SepDec = Mid(1.1, 2, 1)
    Dim DEMO As Boolean
    Dim pImpianto As clImpianto2
    Dim pEdificio As Archivi.Edificio.Edificio
    Dim pCalcoliImpianto As clCalcoliImpianto
    Dim pNomeFoglio As String = ""
    Dim pFoglio As Syncfusion.Windows.Forms.Grid.GridControl
    Const maxCol As Integer = 9
    Const cwCol = 110
    Const cwColm = 80
    Const cwColmm = 60
    Const chHead = 40
    Const chLivello = 35
    Const chRiga = 30
    ''' <summary>
    ''' Text colour for coverage values above 0 and below 100%.
    ''' </summary>
    Private warn As Color = Color.FromArgb(242, 94, 101)
    ''' <summary>
    ''' Must be called after construction. Because of On Error Resume Next, a failing step is
    ''' skipped and the next one still runs.
    ''' </summary>
    Public Sub New_Load(ImpiantoDaCalcolare As clImpianto2, LEdificio As Edificio, iCalcoliImpianto As clCalcoliImpianto)
        On Error Resume Next
        pCalcoliImpianto = iCalcoliImpianto
        pImpianto = ImpiantoDaCalcolare
        pEdificio = LEdificio
        ' In a trial build DEMO follows whether the trial has expired. Otherwise it is set when
        ' the plant module is not enabled.
        If Strumenti.Programma.IsProva Then
            DEMO = Strumenti.Programma.ProvaScaduta
        Else
            DEMO = Not Strumenti.Abilitazione.AbilitatoImpianti(True)
        End If
        Me.initForm()
        ' Header setup comes first because MostraRisultati sizes column 1 from the widths set
        ' there.
        PreparaGrid_Pannelli()
        MostraRisultati()
    End Sub
    Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.initForm()

    End Sub

    Private Sub initForm()


    End Sub
    Sub PreparaGrid_Pannelli()
        On Error Resume Next
        ' Layout and painting are suspended while styles change and resumed at the end. With On
        ' Error Resume Next the resume still runs after a failing step.
        Me.foglio.SuspendLayout()
        Me.foglio.BeginUpdate()
        Strumenti.Griglia.initGriglia(Me.foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(Me.foglio)
        With Me.foglio
            .Properties.RowHeaders = False

            .ColCount = maxCol
            .DefaultRowHeight = chRiga
            foglio.RowHeights(0) = chHead
            foglio(0, E_COL.locale).Text = My.Resources.Locale.ToUpper
            foglio(0, E_COL.terminale).Text = My.Resources.Pannello.ToUpper
            foglio(0, E_COL.passo).Text = "PASSO[cm]"
            foglio(0, E_COL.copertura).Text = "COPERTURA [%]"
            foglio(0, E_COL.portata).Text = "G [l/h]"
            foglio(0, E_COL.efficienza).Text = "Q [W/m²]"
            ' The scenario columns reuse the current-state captions. Row 1 tells the two groups
            ' apart.
            foglio(0, E_COL.coperturaS).Text = foglio(0, E_COL.copertura).Text
            foglio(0, E_COL.portataS).Text = foglio(0, E_COL.portata).Text
            foglio(0, E_COL.efficienzaS).Text = foglio(0, E_COL.efficienza).Text

            .Model.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
            .Model.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
            ' Because this loop starts at 2, it overrides the left alignment just given to column
            ' 2, so only column 1 stays left-aligned. The uniform widths set here are then
            ' narrowed for the code, pitch, flow and output columns.
            For i = 2 To maxCol
                .Model.ColStyles(i).HorizontalAlignment = GridHorizontalAlignment.Center
                .ColWidths(i) = cwCol
            Next
            .ColWidths(E_COL.terminale) = cwColm
            .ColWidths(E_COL.passo) = cwColm
            .ColWidths(E_COL.portata) = cwColmm
            .ColWidths(E_COL.efficienza) = cwColmm
            .ColWidths(E_COL.portataS) = cwColmm
            .ColWidths(E_COL.efficienzaS) = cwColmm

            For c = 1 To .ColCount
                .Item(0, c).Font.Bold = True
                .Item(0, c).TextColor = Color.Gray
            Next
            .ColStyles(E_COL.locale).CellTipText = "Livello, locale, nome del Pannello"
            .ColStyles(E_COL.terminale).CellTipText = "Codice del pannello"
            .ColStyles(E_COL.passo).CellTipText = "Passo del pannello"
            .ColStyles(E_COL.copertura).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
            .ColStyles(E_COL.portata).CellTipText = "Portata d'acqua richiesta dal Pannello"
            .ColStyles(E_COL.efficienza).CellTipText = "Potenza emessa dal singolo elemento del Pannello"
            .ColStyles(E_COL.coperturaS).CellTipText = foglio.ColStyles(E_COL.copertura).CellTipText
            .ColStyles(E_COL.portataS).CellTipText = foglio.ColStyles(E_COL.portata).CellTipText
            .ColStyles(E_COL.efficienzaS).CellTipText = foglio.ColStyles(E_COL.efficienza).CellTipText

        End With
        ' Static cells show their text without an editor.
        Me.foglio.BaseStylesMap("Standard").StyleInfo.CellType = GridCellTypeName.Static
        Me.foglio.VScrollBehavior = GridScrollbarMode.Automatic
        Me.foglio.Font = Strumenti.Programma.fontNuovo

        Me.foglio.EndUpdate()
        Me.foglio.ResumeLayout()
        Me.foglio.Refresh()
    End Sub
    Sub MostraRisultati()
        On Error Resume Next

        Dim coll0 As Collection
        Dim cpann As clPannello, r As Integer, c As Integer
        Dim ril As String
        Dim ilevello As Integer
        Dim copertura As Single, copertScenario As Single
        Dim lsPann As List(Of clPannello)
        Dim x As Single
        Dim coversingle As clPannello

        Me.PanelEx1.Visible = True
        ' Clearing the rows before refilling lets the method run again on the same grid. PanelEx1
        ' stays visible only when no level has panels.
        Me.foglio.RowCount = 0

        With Me.foglio
            'allinea la coppia...
            .RowCount += 1
            '-----------------------------------------------------------
            .Item(1, 4).Text = "STATO DI FATTO" & " " & "♠"
            .Item(1, 4).Font.Bold = True
            .Item(1, 4).HorizontalAlignment = GridHorizontalAlignment.Right
            .Item(1, 4).BackColor = Color.FromArgb(255, 217, 102)
            ' RowCount is 1 here, so the current-state title is merged across columns 4–6 of row
            ' 1, and the scenario title below across columns 7–9.
            .CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(.RowCount, 4, .RowCount, 6))
            ' Select Case True takes the first case whose condition holds. The three cases cover
            ' the flag pairs in which at least one scenario flag is set.
            Select Case True
                Case (Not pImpianto.Scenario_Isolamento And pImpianto.Scenario_SostGen)
                    ril = "NUOVO GENERATORE" & " " & "♥"
                Case (pImpianto.Scenario_Isolamento And Not pImpianto.Scenario_SostGen)
                    ril = "ISOLAMENTO INVOLUCRO" & " " & "♥"
                Case (pImpianto.Scenario_Isolamento And pImpianto.Scenario_SostGen)
                    ril = "GENERATORE + ISOLAMENTO" & " " & "♥"
            End Select

            .Item(1, 7).Text = ril
            .Item(1, 7).Font.Bold = True
            .Item(1, 7).HorizontalAlignment = GridHorizontalAlignment.Right
            .Item(1, 7).BackColor = Color.FromArgb(168, 208, 141)
            .CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(.RowCount, 7, .RowCount, 9))
            .DisplayHorizontalLines = False
            .DisplayVerticalLines = False

            For ilevello = 0 To pEdificio.Livelli.Count - 1
                lsPann = pImpianto.collOggetti.GetPannelli(False, pEdificio.Livelli.Item(ilevello).Nome)
                ' Levels without panels add no rows, not even a title row.
                If lsPann.Count = 0 Then Continue For
                Me.PanelEx1.Visible = False
                .RowCount += 1
                .Item(.RowCount, 1).Text = pEdificio.Livelli(ilevello).Nome
                .Item(.RowCount, 1).VerticalAlignment = GridVerticalAlignment.Bottom
                .RowStyles(.RowCount).Borders.Bottom = New GridBorder(GridBorderStyle.Header, Color.Gray, GridBorderWeight.Medium)
                .RowHeights(.RowCount) = chLivello

                For Each cpann In lsPann
                    .RowCount += 1
                    r = .RowCount
                    ' An empty locale GUID marks a panel that is not assigned to any room, shown
                    ' in red.
                    If cpann.GUID_Locale = "" Then
                        .Item(r, 1).Text = "non assegnato"
                        .Item(r, 1).TextColor = Color.Red
                    Else
                        .Item(r, 1).Text = pImpianto.collLocali.Find(cpann.GUID_Locale).NomeLocale
                    End If
                    .Item(r, E_COL.terminale).CellValue = cpann.codice
                    .Item(r, E_COL.terminale).Trimming = StringTrimming.EllipsisCharacter
                    .Item(r, E_COL.terminale).HorizontalAlignment = GridHorizontalAlignment.Right

                    .Item(r, E_COL.passo).CellValue = cpann.PassoDiCalcolo
                    copertura = 0
                    ' Coverage is generated watts over required watts, and 0 when nothing is
                    ' required. For example, 450 W over 600 W gives 0.75, shown as "75" and
                    ' highlighted because it lies between 0 and 1.
                    If cpann.Watt <> 0 Then copertura = CSng(cpann.WattGenerati / cpann.Watt)
                    .Item(r, E_COL.copertura).CellValue = (100.0 * copertura).ToString("N0")
                    If copertura > 0 And copertura < 1 Then
                        .Item(r, E_COL.copertura).TextColor = warn
                        .Item(r, E_COL.copertura).Font.Bold = True
                    End If
                    .Item(r, E_COL.portata).CellValue = cpann.istanzaCalcolo.Portata.ToString("N2")
                    .Item(r, E_COL.efficienza).CellValue = cpann.qPannello.ToString("N0")
                    copertScenario = 0
                    If cpann.WattScenario <> 0 Then copertScenario = CSng(cpann.WattGeneratiScenario / cpann.WattScenario)
                    ' The arrow compares the unrounded ratios, so 0.754 against 0.751 shows "75 ↑"
                    ' even though both percentages read 75.
                    If copertScenario > copertura Then
                        ril = " ↑"
                    ElseIf copertScenario < copertura Then
                        ril = " ↓"
                    Else
                        ril = ""
                    End If

                    .Item(r, E_COL.coperturaS).CellValue = (100.0 * copertScenario).ToString("N0") & ril
                    If copertScenario > 0 And copertScenario < 1 Then
                        .Item(r, E_COL.coperturaS).TextColor = warn
                        .Item(r, E_COL.coperturaS).Font.Bold = True
                    End If

                    .Item(r, E_COL.portataS).CellValue = cpann.PortataScenario.ToString("N2")
                    .Item(r, E_COL.efficienzaS).CellValue = cpann.qPannelloScenario.ToString("N0")

                    If cpann.ImponiPasso Then
                        ' Image 0 of the grid's image list marks a panel whose pitch is imposed.
                        .Item(r, E_COL.passo).ImageIndex = 0
                    End If

                    ' The panel's position in collOggetti is kept in the code cell's Tag, linking
                    ' the row back to its object.
                    .Item(r, 2).Tag = pImpianto.collOggetti.IndexOf(cpann)

                Next
            Next

            ' Column 1 takes the remaining client width. Columns 2–9 total
            ' 80+80+110+60+60+110+60+60 = 620, so a grid 900 pixels wide leaves 280 for column 1.
            x = 0
            For j = 2 To maxCol
                x += .ColWidths(j)
            Next
            .ColWidths(1) = Me.foglio.ClientSize.Width - x
            For i = 1 To .RowCount
                .Item(i, 0).CellType = GridCellTypeName.Static
                .Item(i, 1).Borders.Left = Strumenti.Griglia.bordoGriglia
                .Item(i, .ColCount).Borders.Right = Strumenti.Griglia.bordoGriglia
                ' Beyond row 2, which is always the first level title, only panel rows have text
                ' in column 7. This shades the two coverage columns, 4 and 7, of each panel row.
                If .Item(i, 7).Text <> "" AndAlso i > 2 Then
                    .Item(i, 4).BackColor = Color.FromArgb(240, 240, 240)
                    .Item(i, 7).BackColor = Color.FromArgb(240, 240, 240)
                End If
            Next
            .Item(1, 4).Borders.Right = Strumenti.Griglia.bordoGriglia
            .Item(1, 3).Borders.Right = Strumenti.Griglia.bordoGriglia
            .Item(0, 1).Borders.Left = Strumenti.Griglia.bordoGrigio220

            ' Freezes row 1 so the group titles stay in view under the header while the panel rows
            ' scroll.
            .Rows.FreezeRange(1, 1)

        End With

    End Sub


End Class
End Namespace
