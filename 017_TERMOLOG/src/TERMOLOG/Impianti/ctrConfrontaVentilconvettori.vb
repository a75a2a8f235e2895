' Builds a read-only comparison grid of the plant's fan coils, grouped by building level, that
' sets current-state results beside the results of the selected improvement scenario. New_Load
' stores the plant, building and calculation objects, then calls PreparaGrid_Ventilconvettori to
' lay out columns and headers, and then MostraRisultati to fill the rows. MostraRisultati depends
' on the column count and widths already set by the first call and on the plant and building
' references stored by New_Load. Every routine runs under On Error Resume Next, so a failing step
' is skipped silently and the next one still runs.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Namespace TERMOLOG.Impianti
Public Class ctrConfrontaVentilconvettori
    Public Event VisualizzaElemento(ByVal sender As Object, ByVal e As EventArgsImpianti)

    ''' <summary>
    ''' Grid column indices: column 0 is the hidden row header, columns 4 to 6 hold current-state
    ''' values, and columns 7 to 9 repeat them for the scenario.
    ''' </summary>
    Private Enum E_COL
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
    ''' Takes the second character of 1.1 converted to text, which is the decimal separator of the
    ''' current culture ("." or ",").
    ''' </summary>
    Private p_SepDec As Object = Mid(1.1, 2, 1)

    Private DEMO As Boolean
    Private pImpianto As clImpianto2
    Private pEdificio As Archivi.Edificio.Edificio
    Private pCalcoliImpianto As clCalcoliImpianto
    Private pNomeFoglio As String = ""
    Private pFoglio As Grid.GridControl

    ''' <summary>
    ''' Must equal the highest E_COL value, because it sets ColCount and bounds the width and style
    ''' loops.
    ''' </summary>
    Private Const maxCol As Integer = 9
    Private Const cwCol As Integer = 110
    Private Const cwColm As Integer = 80
    Private Const cwColmm As Integer = 60
    Private Const chHead As Integer = 40
    Private Const chLivello As Integer = 35
    Private Const chRiga As Integer = 30

    ''' <summary>
    ''' Red used to flag coverage that is above zero but below 100 percent.
    ''' </summary>
    Private warn As Color = Color.FromArgb(242, 94, 101)

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        initForm()

    End Sub

    Private Sub initForm()
    End Sub

    ''' <summary>
    ''' Resets and restyles the grid and writes the header row. It adds no data rows, and
    ''' MostraRisultati must run afterwards.
    ''' </summary>
    Public Sub PreparaGrid_Ventilconvettori()
        On Error Resume Next
        Me.foglio.SuspendLayout()
        Me.foglio.BeginUpdate()

        Strumenti.Griglia.initGriglia(Me.foglio, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(Me.foglio)

        Me.foglio.Properties.RowHeaders = False
        Me.foglio.ColCount = maxCol
        Me.foglio.DefaultRowHeight = chRiga

        Me.foglio.RowHeights(0) = chHead

        Me.foglio.Item(0, E_COL.locale).Text = My.Resources.Locale.ToUpper
        Me.foglio.Item(0, E_COL.terminale).Text = My.Resources.Ventilconvettore.ToUpper
        Me.foglio.Item(0, E_COL.elementi).Text = "ELEMENTI"

        Me.foglio.Item(0, E_COL.copertura).Text = "COPERTURA [%]"
        Me.foglio.Item(0, E_COL.portata).Text = "G [l/h]"
        Me.foglio.Item(0, E_COL.efficienza).Text = "Q [W/el]"

        Me.foglio.Item(0, E_COL.coperturaS).Text = Me.foglio.Item(0, E_COL.copertura).Text
        Me.foglio.Item(0, E_COL.portataS).Text = Me.foglio.Item(0, E_COL.portata).Text
        Me.foglio.Item(0, E_COL.efficienzaS).Text = Me.foglio.Item(0, E_COL.efficienza).Text

        Me.foglio.ColStyles(E_COL.locale).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.foglio.ColStyles(E_COL.terminale).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Every column from terminale onward first gets width 110. The lines after this loop
        ' narrow some columns, so only copertura and coperturaS keep 110.
        For i As Integer = E_COL.terminale To maxCol
            Me.foglio.ColStyles(i).HorizontalAlignment = GridHorizontalAlignment.Center
            Me.foglio.ColWidths(i) = cwCol
        Next
        Me.foglio.ColWidths(E_COL.terminale) = cwColm
        Me.foglio.ColWidths(E_COL.elementi) = cwColm

        Me.foglio.ColWidths(E_COL.portata) = cwColmm
        Me.foglio.ColWidths(E_COL.efficienza) = cwColmm
        Me.foglio.ColWidths(E_COL.portataS) = cwColmm
        Me.foglio.ColWidths(E_COL.efficienzaS) = cwColmm

        ' Starts at 1, so the hidden header column 0 is not styled.
        For i As Integer = 1 To Me.foglio.ColCount
            Me.foglio.Item(0, i).Font.Bold = True
            Me.foglio.Item(0, i).TextColor = Color.Gray
        Next

        Me.foglio.ColStyles(E_COL.locale).CellTipText = "Livello, locale, nome del Ventilconvettore"
        Me.foglio.ColStyles(E_COL.terminale).CellTipText = "Numero di elementi"
        Me.foglio.ColStyles(E_COL.elementi).CellTipText = "Percentuale di carico affidato al Ventilconvettore"
        Me.foglio.ColStyles(E_COL.copertura).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        Me.foglio.ColStyles(E_COL.portata).CellTipText = "Portata d'acqua richiesta dal Ventilconvettore"
        Me.foglio.ColStyles(E_COL.efficienza).CellTipText = "Potenza emessa dal singolo elemento del Ventilconvettore"

        ' The scenario columns reuse the tooltips of their current-state columns so the two groups
        ' stay identical.
        Me.foglio.ColStyles(E_COL.coperturaS).CellTipText = Me.foglio.ColStyles(E_COL.copertura).CellTipText
        Me.foglio.ColStyles(E_COL.portataS).CellTipText = Me.foglio.ColStyles(E_COL.portata).CellTipText
        Me.foglio.ColStyles(E_COL.efficienzaS).CellTipText = Me.foglio.ColStyles(E_COL.efficienza).CellTipText

        ' A Static cell type on the base style makes every cell read-only.
        Me.foglio.BaseStylesMap("Standard").StyleInfo.CellType = GridCellTypeName.Static

        Me.foglio.VScrollBehavior = GridScrollbarMode.Enabled

        Me.foglio.Font = Strumenti.Programma.fontNuovo

        Me.foglio.EndUpdate()
        Me.foglio.ResumeLayout()
        Me.foglio.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds all data rows. Row 1 is a band that labels the current-state group and the scenario
    ''' group, and below it each level with fan coils gets a title row followed by one row per fan
    ''' coil.
    ''' </summary>
    Public Sub MostraRisultati()
        On Error Resume Next
        ' Clearing the rows first lets the method run again without adding duplicate rows.
        Me.foglio.RowCount = 0
        Dim w As Single
        With Me.foglio
            .RowCount += 1
            Me.foglio.Item(1, E_COL.copertura).Text = "STATO DI FATTO ♠"
            Me.foglio.Item(1, E_COL.copertura).Font.Bold = True
            Me.foglio.Item(1, E_COL.copertura).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.foglio.Item(1, E_COL.copertura).BackColor = Color.FromArgb(255, 217, 102)
            ' RowCount is 1 at this point, so this merges copertura through efficienza in the band
            ' row into a single cell.
            Me.foglio.CoveredRanges.Add(GridRangeInfo.Cells(Me.foglio.RowCount, E_COL.copertura, Me.foglio.RowCount, E_COL.efficienza))

            Dim stato As String
            ' The first true case wins. If neither scenario flag is set, no case matches and stato
            ' keeps its default, so the scenario band label comes out blank.
            Select Case True
                Case Me.pImpianto.Scenario_Isolamento = False And Me.pImpianto.Scenario_SostGen = True
                    stato = "NUOVO GENERATORE ♥"
                Case Me.pImpianto.Scenario_Isolamento = True And Me.pImpianto.Scenario_SostGen = False
                    stato = "ISOLAMENTO INVOLUCRO ♥"
                Case Me.pImpianto.Scenario_Isolamento = True And Me.pImpianto.Scenario_SostGen = True
                    stato = "GENERATORE + ISOLAMENTO ♥"
            End Select
            Me.foglio.Item(1, E_COL.coperturaS).Text = stato
            Me.foglio.Item(1, E_COL.coperturaS).Font.Bold = True
            Me.foglio.Item(1, E_COL.coperturaS).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.foglio.Item(1, E_COL.coperturaS).BackColor = Color.FromArgb(168, 208, 141)
            Me.foglio.CoveredRanges.Add(GridRangeInfo.Cells(Me.foglio.RowCount, E_COL.coperturaS, Me.foglio.RowCount, E_COL.efficienzaS))

            Me.foglio.DisplayHorizontalLines = False
            Me.foglio.DisplayVerticalLines = False


            ' The panel starts out visible and is hidden as soon as any level returns at least one
            ' fan coil. It stays visible only when the grid has no fan coil rows.
            Me.PanelEx1.Visible = True
            For livello As Integer = 0 To Me.pEdificio.Livelli.Count - 1

                Dim listaprioritaria As List(Of clVentilconvettore) = Me.pImpianto.collOggetti.GetVentilConvettori(False, Me.pEdificio.Livelli.Item(livello).Nome)

                ' Levels with no fan coils get no title row.
                If listaprioritaria.Count = 0 Then Continue For
                Me.PanelEx1.Visible = False

                .RowCount += 1
                Me.foglio.Item(.RowCount, E_COL.locale).Text = Me.pEdificio.Livelli.Item(livello).Nome
                Me.foglio.Item(.RowCount, E_COL.locale).VerticalAlignment = GridVerticalAlignment.Bottom
                Me.foglio.RowStyles(.RowCount).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Medium)

                Me.foglio.RowHeights(.RowCount) = chLivello

                Dim locale As clVentilconvettore
                Dim riga As Integer
                For Each locale In listaprioritaria
                    .RowCount += 1
                    riga = Me.foglio.RowCount
                    ' A fan coil with an empty room GUID is marked as unassigned in red, so no
                    ' room lookup is tried for it.
                    If locale.GUID_Locale = "" Then
                        Me.foglio.Item(riga, E_COL.locale).Text = "non assegnato"
                        Me.foglio.Item(riga, E_COL.locale).TextColor = Color.Red
                    Else
                        Me.foglio.Item(riga, E_COL.locale).Text = Me.pImpianto.collLocali.Find(locale.GUID_Locale).NomeLocale
                    End If
                    Me.foglio.Item(riga, E_COL.terminale).CellValue = locale.codice
                    Me.foglio.Item(riga, E_COL.terminale).Trimming = Drawing.StringTrimming.EllipsisCharacter
                    Me.foglio.Item(riga, E_COL.terminale).HorizontalAlignment = GridHorizontalAlignment.Right
                    Me.foglio.Item(riga, E_COL.elementi).CellValue = locale.numElementi

                    ' Coverage is the ratio of generated to required watts, and zero required
                    ' watts gives zero coverage instead of a division error. For example, 900 W
                    ' generated against 1200 W required gives w = 0.75, which is shown as "75".
                    If locale.Watt = 0 Then
                        w = 0
                    Else
                        w = locale.WattGenerati / locale.Watt
                    End If
                    Me.foglio.Item(riga, E_COL.copertura).CellValue = (100.0 * w).ToString("N0")
                    ' Only partial coverage is highlighted. A value of 0 or of 1 and above stays
                    ' in the normal style, so 75 is flagged but 0 and 110 are not.
                    If w > 0 And w < 1 Then
                        Me.foglio.Item(riga, E_COL.copertura).TextColor = Me.warn
                        Me.foglio.Item(riga, E_COL.copertura).Font.Bold = True
                    End If
                    Me.foglio.Item(riga, E_COL.portata).CellValue = locale.istanzaCalcolo.Portata.ToString("N2")
                    Me.foglio.Item(riga, E_COL.efficienza).CellValue = locale.QNom.ToString("N0")

                    Dim dw As Single
                    ' Same ratio for the scenario, using the scenario's watts and also falling
                    ' back to zero.
                    If locale.WattScenario = 0 Then
                        dw = 0
                    Else
                        dw = locale.WattGeneratiScenario / locale.WattScenario
                    End If

                    ' The arrow compares scenario coverage with current coverage. For example, dw
                    ' = 0.9 against w = 0.75 gives "90 ↑", and equal values get no arrow.
                    If dw > w Then
                        stato = " ↑"
                    ElseIf dw < w Then
                        stato = " ↓"
                    Else
                        stato = ""
                    End If

                    Me.foglio.Item(riga, E_COL.coperturaS).CellValue = (100.0 * dw).ToString("N0") & stato
                    If dw > 0 And dw < 1 Then
                        Me.foglio.Item(riga, E_COL.coperturaS).TextColor = Me.warn
                        Me.foglio.Item(riga, E_COL.coperturaS).Font.Bold = True
                    End If
                    Me.foglio.Item(riga, E_COL.portataS).CellValue = locale.PortataScenario.ToString("N2")
                    Me.foglio.Item(riga, E_COL.efficienzaS).CellValue = locale.QNomScenario.ToString("N0")

                    ' A fan coil with zero elements gets image 0 of the grid's image list in its
                    ' elements cell.
                    If locale.numElementi = 0 Then
                        Me.foglio.Item(riga, E_COL.elementi).ImageIndex = 0
                    End If

                    ' The fan coil's position in collOggetti is stored in the code cell so the row
                    ' can be traced back to its object.
                    Me.foglio.Item(riga, E_COL.terminale).Tag = Me.pImpianto.collOggetti.IndexOf(locale)
                Next
            Next

            Dim wCol As Single

            ' Adds up the fixed columns, 80+80+110+60+60+110+60+60 = 620, and gives whatever
            ' client width is left to the locale column. A grid narrower than 620 would give that
            ' column a negative width.
            For i As Integer = E_COL.terminale To maxCol
                wCol += Me.foglio.ColWidths(i)
            Next
            Me.foglio.ColWidths(E_COL.locale) = Me.foglio.ClientSize.Width - wCol

            For riga As Integer = 1 To Me.foglio.RowCount
                Me.foglio.Item(riga, 0).CellType = GridCellTypeName.Static
                Me.foglio.Item(riga, E_COL.locale).Borders.Left = Strumenti.Griglia.bordoGriglia
                Me.foglio.Item(riga, Me.foglio.ColCount).Borders.Right = Strumenti.Griglia.bordoGriglia

                ' Fan coil rows always have scenario text, while level title rows leave it empty,
                ' so only fan coil rows from row 3 down get the grey coverage background. Row 1,
                ' the band, is left out by the riga > 2 test.
                If Me.foglio.Item(riga, E_COL.coperturaS).Text <> "" Then
                    If riga > 2 Then
                        Me.foglio.Item(riga, E_COL.copertura).BackColor = Color.FromArgb(240, 240, 240)
                        Me.foglio.Item(riga, E_COL.coperturaS).BackColor = Color.FromArgb(240, 240, 240)
                    End If
                End If
            Next

            ' The right borders in the band row divide the current-state and scenario groups from
            ' each other and from the left-hand columns.
            Me.foglio.Item(1, E_COL.copertura).Borders.Right = Strumenti.Griglia.bordoGriglia
            Me.foglio.Item(1, E_COL.elementi).Borders.Right = Strumenti.Griglia.bordoGriglia

            Me.foglio.Item(0, E_COL.locale).Borders.Left = Strumenti.Griglia.bordoGrigio220

            ' Freezes row 1 so the scenario band stays in view under the header while the rows
            ' scroll.
            Me.foglio.Rows.FreezeRange(1, 1)

        End With
    End Sub

    ''' <summary>
    ''' Entry point. The references must be stored before the two grid routines run, because
    ''' MostraRisultati reads pImpianto and pEdificio.
    ''' </summary>
    Public Sub New_Load(ByVal ImpiantoDaCalcolare As clImpianto2, ByVal LEdificio As Archivi.Edificio.Edificio, _
                     ByVal iCalcoliImpianto As clCalcoliImpianto)
        On Error Resume Next
        Me.pCalcoliImpianto = iCalcoliImpianto
        Me.pImpianto = ImpiantoDaCalcolare
        Me.pEdificio = LEdificio
        ' In the trial version DEMO follows the expired-trial flag. Otherwise DEMO is set when the
        ' plant module is not enabled.
        If Programma.IsProva Then
            Me.DEMO = Programma.ProvaScaduta
        Else
            Me.DEMO = Not Abilitazione.AbilitatoImpianti(True)
        End If
        Me.PreparaGrid_Ventilconvettori()
        Me.MostraRisultati()


    End Sub

End Class
End Namespace
