' Formats and maintains a Syncfusion grid that lists heat-dispersing building elements, one per
' row, with gross, deducted and net area columns. PulisciEFormatta builds the columns and calls
' ResizeColonne, which stretches the element-name column to fill the leftover width. Rows are
' related through hidden columns: column 16 holds the structure type, where the codes -1500, -1501
' and -1600 mark rows the deduction logic skips, and column 15 is True for a structure deducted
' from the nearest row above where it is False. The deduction-button logic asks PossoDetrarre
' whether that pairing is allowed. The SistemaAreeEDetrazioni overloads feed rows to
' SistemaAreeEDetrazioni_RigaPerRiga, which carries the current main row in a ByRef variable to
' total the deducted areas.
Imports System.Data.SqlServerCe
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti.Griglia

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Grid column indexes used by name elsewhere in the control; fld_GUIDApporti (13) is also the
    ''' first hidden column and is formatted as a checkbox.
    ''' </summary>
    Private Const fld_schermo As Integer = 11
    Private Const fld_GUIDApporti As Integer = 13
    Private Const fld_FattoreEsposizione As Integer = 20
    Private Const fld_AreaDetratta As Integer = 21

    ''' <summary>
    ''' Number of columns PulisciEFormatta creates; every column from 13 up to this count is hidden.
    ''' </summary>
    Private Const nColonneTotali As Integer = 43

    ''' <summary>
    ''' Looks up the structure named by the row's type (column 16) and element number (column 17) in
    ''' the current project and writes its typology text into column 3; any error is swallowed by On
    ''' Error Resume Next.
    ''' </summary>
    Private Sub TabellaDispersioni_ScriviColonnaTipologia(dove As GridControl, i As Integer)
        On Error Resume Next
        Dim proget As TERMOLOG.Archivi.clProprietaProgetto = progettoCorrente.IstanzaProprieta
        Dim tipoStruttura As Integer = dove(i, 16).CellValue
        Dim elemento As Integer
        elemento = dove(i, 17).CellValue
        Dim s As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim StrutturaEliminata As Boolean
        StrutturaEliminata = False
        s = proget.RecuperaStruttura(tipoStruttura, elemento, StrutturaEliminata)
        Dove(i, 3).Text = TERMOLOG.Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(s)
        s = Nothing
    End Sub

    ''' <summary>
    ''' Does the same lookup from an explicit type and id against the global project and returns the
    ''' text instead of writing a cell, so no control instance is needed.
    ''' </summary>
    Private Shared Function TabellaDispersioni_ScriviColonnaTipologia(tipo As Integer, id As Integer, i As Integer) As String
        On Error Resume Next
        Dim proget As TERMOLOG.Archivi.clProprietaProgetto = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta
        Dim tipoStruttura As Integer = tipo
        Dim elemento As Integer = id
        Dim s As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim StrutturaEliminata As Boolean
        StrutturaEliminata = False
        s = proget.RecuperaStruttura(tipoStruttura, elemento, StrutturaEliminata)
        TabellaDispersioni_ScriviColonnaTipologia = TERMOLOG.Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(s)
        s = Nothing
    End Function

    ''' <summary>
    ''' Applies the shared layout to this control's own grid and image list.
    ''' </summary>
    Public Sub TabellaDispersioni_PulisciEFormatta()
        TabellaDispersioni_PulisciEFormatta(Me.GridDispersioni, Me.ImageList1)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid layout from scratch: 43 columns, 50 empty rows, read-only cells, headers
    ''' and tooltips for the 12 visible columns, and number formats for the area and coefficient
    ''' columns; BeginUpdate/EndUpdate make it repaint once at the end.
    ''' </summary>
    Public Shared Sub TabellaDispersioni_PulisciEFormatta(Dove As GridControl, imagelist1 As ImageList)
        On Error Resume Next

        Dove.BeginUpdate()
        ' Disabling the command stack keeps these formatting changes out of the grid's undo
        ' history.
        Dove.CommandStack.Enabled = False
        Dove.ColCount = nColonneTotali

        Call initGriglia(Dove, System.Drawing.Color.White, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(233, 233, 233)))
        Call PulisciGriglia(Dove)
        Call GrigliaDefaultAlignRight(Dove)
        Dove.ShouldSynchronizeCurrentCell = True
        Dove.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        Dove.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Dove.EnterKeyBehavior = GridDirectionType.Down

        Dove.BaseStylesMap("Standard").StyleInfo.ImageList = imagelist1

        Dove.RowHeights(0) = 1 * Dove.RowHeights(0)
        Dove.NumberedRowHeaders = False
        Dove.DefaultRowHeight = 21
        Dove.Properties.RowHeaders = False
        Dove.Properties.Buttons3D = False
        Dove.BaseStylesMap("Header").StyleInfo.Borders.All = gridBorder2
        Dove.RowCount = 50

        ' Every column starts as a Static cell so the user cannot type into it; columns 15 and 13
        ' are switched to CheckBox further down, and that later assignment wins.
        For jj = 1 To Dove.ColCount
            Dove.Model.ColStyles(jj).CellType = "Static"
        Next
        Dove(0, 1).Text = My.Resources.Codice
        Dove.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        Dove(0, 2).Text = My.Resources.Elemento_disperdente
        Dove.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        Dove(0, 3).Text = My.Resources.Tipologia
        Dove.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left
        Dove(0, 4).Text = My.Resources.Verso
        Dove.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Left
        Dove(0, 5).Text = "Or"
        Dove.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Center
        Dove(0, 6).Text = "e"
        ' Columns 6, 7 and 9 hold Single values shown with two decimals (12.5 displays as 12.50);
        ' column 10 uses three, so 0.3 displays as 0.300.
        Dove.ColStyles(6).CellValueType = GetType(System.Single)
        Dove.ColStyles(6).Format = "#,##0.00"
        Dove(0, 7).Text = My.Resources.A_o_l_lorde
        Dove.ColStyles(7).CellValueType = GetType(System.Single)
        Dove.ColStyles(7).Format = "#,##0.00"
        Dove(0, 8).Text = My.Resources.Detrai_A
        Dove(0, 9).Text = My.Resources.A_netta
        Dove.ColStyles(9).CellValueType = GetType(System.Single)
        Dove.ColStyles(9).Format = "#,##0.00"
        Dove(0, 10).Text = "U o Psi"
        Dove.ColStyles(10).CellValueType = GetType(System.Single)
        Dove.ColStyles(10).Format = "#,##0.000"
        Dove(0, 11).Text = My.Resources.Gruppo
        Dove.ColStyles(11).HorizontalAlignment = GridHorizontalAlignment.Left
        Dove(0, 12).Text = My.Resources.Note
        Dove.ColStyles(12).HorizontalAlignment = GridHorizontalAlignment.Left

        ' In a certification-only project column 6 is hidden, and ResizeColonne then gives its 35
        ' pixels to the name column.
        If Not TERMOLOG.Archivi.ClGlobal.prog Is Nothing Then
            If TERMOLOG.Archivi.ClGlobal.prog.SoloCERTIFICAZIONE Then
                Dove.HideCols(6) = True
            End If
        End If
        ' Columns 13 to 43 carry row data read by the code, such as the deduction flag (15), the
        ' structure type (16) and the element number (17), and are hidden from the user.
        Dove.HideCols.SetRange(fld_GUIDApporti, Dove.ColCount, True)
        Dove.ColStyles(15).CellType = "CheckBox"
        Dove.ColStyles(15).CellValueType = GetType(Boolean)

        Dove.ColStyles(fld_GUIDApporti).CellType = "CheckBox"
        Dove.ColStyles(fld_GUIDApporti).CellValueType = GetType(Boolean)

        ' Widths are set after the columns are hidden because ResizeColonne counts only visible
        ' columns when sizing column 2.
        TabellaDispersioni_ResizeColonne(Dove)

        Dove.Properties.DisplayVertLines = True

        ' Header cells 1 to 20 are made bold and gray, though only 1 to 12 remain visible after
        ' the hiding above.
        For K = 1 To 20
            Dove(0, K).Font.Bold = True
            Dove(0, K).TextColor = System.Drawing.Color.Gray
        Next

        Dove.BorderStyle = System.Windows.Forms.BorderStyle.None

        Dove.ColStyles(1).Borders.Left = gridBorder3
        Dove.RowStyles(0).Borders.Top = gridBorder3

        Dove(0, 1).CellTipText = My.Resources.PA_per_le_pareti_PV_per_i_pavi
        Dove(0, 2).CellTipText = My.Resources.Nome_dell_elemento_disperdente
        Dove(0, 3).CellTipText = My.Resources.Tipo_di_elemento_disperdente_p
        Dove(0, 4).CellTipText = My.Resources.Dove_disperde_la_struttura_est
        Dove(0, 1).CellTipText = My.Resources.PA_per_le_pareti_PV_per_i_pavi
        Dove(0, 5).CellTipText = My.Resources.Orientamento_cardinale
        Dove(0, 6).CellTipText = My.Resources.Coefficiente_di_maggiorazione_
        Dove(0, 7).CellTipText = My.Resources.Area_delle_strutture_al_lordo_
        Dove(0, 11).CellTipText = My.Resources.Gruppo_di_appartenenza_della_s
        Dove(0, 12).CellTipText = My.Resources.Note_associate_facoltative
        Dove(0, 8).CellTipText = My.Resources.Area_struttura_in_detrazione_m
        Dove(0, 9).CellTipText = My.Resources.Area_delle_strutture_al_netto_
        Dove(0, 10).CellTipText = My.Resources.Trasmittanza_per_le_strutture_

        Dove.EndUpdate()

    End Sub

    ''' <summary>
    ''' Gives columns 1 to 12 fixed pixel widths and lets column 2 absorb the leftover width. For a
    ''' grid 1000 wide, 998 minus the other visible widths (825) leaves 173, which exceeds 100, so
    ''' column 2 becomes 173; at 900 wide only 73 is left and column 2 keeps 200. A grid whose Tag
    ''' is "A" is left untouched.
    ''' </summary>
    Public Shared Sub TabellaDispersioni_ResizeColonne(dove As GridControl)
        On Error Resume Next
        If dove.Tag = "A" Then Exit Sub

        dove.BeginUpdate()
        Dim areaRimanente As Single
        areaRimanente = dove.GridBounds.Width - 2
        dove.Model.ColWidths.SetSize(1, 70)
        dove.Model.ColWidths.SetSize(2, 200)
        dove.Model.ColWidths.SetSize(3, 90)
        dove.Model.ColWidths.SetSize(4, 130)
        dove.Model.ColWidths.SetSize(5, 30)
        dove.Model.ColWidths.SetSize(6, 35)
        dove.Model.ColWidths.SetSize(7, 70)
        dove.Model.ColWidths.SetSize(8, 65)
        dove.Model.ColWidths.SetSize(9, 65)
        dove.Model.ColWidths.SetSize(10, 50)
        dove.Model.ColWidths.SetSize(11, 90)
        dove.Model.ColWidths.SetSize(12, 130)

        ' Hidden columns are skipped, so hiding column 6 adds 35 pixels to the space given to
        ' column 2.
        For K As Integer = 1 To dove.ColCount
            If Not dove.HideCols(K) And K <> 2 Then
                areaRimanente = areaRimanente - dove.ColWidths(K)
            End If
        Next
        ' Below the 100-pixel threshold column 2 keeps its fixed 200 and the grid scrolls
        ' horizontally instead.
        If areaRimanente > 100 Then dove.Model.ColWidths.SetSize(2, areaRimanente)

        dove.EndUpdate()

        dove.Model.Refresh()
        dove.Refresh()

    End Sub

    ''' <summary>
    ''' Calls TabellaDispersioni_Mostra only when TabellaDispersioni_HaDispersioni returns False.
    ''' </summary>
    Public Sub TabellaDispersioni_Aggiorna()
        If Not TabellaDispersioni_HaDispersioni() Then TabellaDispersioni_Mostra()
    End Sub

    ''' <summary>
    ''' Decides whether strutturaDaDetrarre may be deducted from row rigaDaCuiDetrarre. Marker rows,
    ''' bridge (PONTE) and empty (VUOTO) rows cannot receive deductions, and a PONTE cannot itself
    ''' be deducted. Otherwise the target row's own structure is looked up, and only the wall-target
    ''' rule below can refuse.
    ''' </summary>
    Private Function PossoDetrarre_ControlloTipologieStrutture(strutturaDaDetrarre As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE, rigaDaCuiDetrarre As Integer) As Boolean
        On Error Resume Next
        If GridDispersioni(rigaDaCuiDetrarre, 16).Text = "-1500" Or GridDispersioni(rigaDaCuiDetrarre, 16).Text = "-1501" Or GridDispersioni(rigaDaCuiDetrarre, 16).Text = "-1600" Then
            Return False

        End If
        If GridDispersioni(rigaDaCuiDetrarre, 16).CellValue = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Or
           GridDispersioni(rigaDaCuiDetrarre, 16).CellValue = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Or
           GridDispersioni(rigaDaCuiDetrarre, 16).CellValue = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO Then Return False 'non posso mettere in detrazione a una riga che è un pontico o un edificio_adiacente

        If strutturaDaDetrarre.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Or
            strutturaDaDetrarre.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then Return False


        Dim bPiola As Boolean = False


        ' The target row's structure is resolved from its type in column 16 and its element number
        ' in column fld_NElementi, the same way TabellaDispersioni_ScriviColonnaTipologia does it.
        Dim proget As TERMOLOG.Archivi.clProprietaProgetto = progettoCorrente.IstanzaProprieta
        Dim tipoStruttura As Integer = GridDispersioni(rigaDaCuiDetrarre, 16).CellValue
        Dim elemento As Integer
        elemento = GridDispersioni(rigaDaCuiDetrarre, fld_NElementi).CellValue
        Dim s As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim StrutturaEliminata As Boolean
        StrutturaEliminata = False
        s = proget.RecuperaStruttura(tipoStruttura, elemento, StrutturaEliminata)
        ' bPiola marks a target row that is a perimeter opaque wall or a precalculated wall.
        ' Horizontal opaque elements and ceilings are then rejected as deductions, while windows
        ' and door-windows are accepted.
        If s.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And s.TipoOpaca = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE Then
            bPiola = True
        ElseIf s.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And s.TipoPrecalcolata = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE Then
            bPiola = True
        End If
        s = Nothing

        ' Any other kind of deducted structure, and any target that is not a wall, falls through
        ' to the final True.
        If (bPiola) Then

            Dim bOpacaPerimetrale As Boolean = False
            Dim bTrasparente As Boolean = False
            If strutturaDaDetrarre.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                Select Case strutturaDaDetrarre.TipoOpaca
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                        bOpacaPerimetrale = True
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE,
                            TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        bTrasparente = True
                End Select
            ElseIf strutturaDaDetrarre.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                Select Case strutturaDaDetrarre.TipoPrecalcolata
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                        bOpacaPerimetrale = True
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                        bTrasparente = True
                End Select
            End If

            If bOpacaPerimetrale Then Return False
            If bTrasparente Then Return True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Enables or disables the two deduction toolbar buttons for row r by raising
    ''' Toolbar_DetraiChanged and Toolbar_NonDetraiChanged. Both are switched off first, so every
    ''' early exit leaves them disabled: an empty code or name, or a marker row.
    ''' </summary>
    Private Sub TabellaDispersioni_AbilitaDisabilitabutDetrazioni(r As Integer)
        On Error Resume Next
        RaiseEvent Toolbar_DetraiChanged(False)
        RaiseEvent Toolbar_NonDetraiChanged(False)
        If GridDispersioni(r, 1).Text = "" Then Exit Sub
        If GridDispersioni(r, 16).Text = "-1500" Or GridDispersioni(r, 16).Text = "-1501" Or GridDispersioni(r, 16).Text = "-1600" Then Exit Sub
        If GridDispersioni(r, 2).Text = "" Then Exit Sub
        Dim j As Int16
        ' A row already in deduction (column 15 True) can only be taken out of deduction, so only
        ' NonDetrai is enabled.
        If GridDispersioni(r, 15).Text <> "" AndAlso GridDispersioni(r, 15).CellValue = True Then
            RaiseEvent Toolbar_NonDetraiChanged(True)
            Exit Sub
        ElseIf GridDispersioni(r, 15).Text <> "" Then

            ' A non-deducted row directly below a zone title has nothing above it to be deducted
            ' from, so both buttons stay off.
            If rigaTab(r - 1).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA Then Exit Sub

            'cerco prima riga chiara
            For j = r - 1 To 1 Step -1
                ' Stops at the nearest row above r whose column 15 is False, the row r would be
                ' deducted from; that index in j is what PossoDetrarre checks against.
                If GridDispersioni(j, 15).CellValue = False Then Exit For
            Next

            Dim strutturaDaDetrarre As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
            Dim proget As TERMOLOG.Archivi.clProprietaProgetto = progettoCorrente.IstanzaProprieta
            Dim tipoStruttura As Integer = GridDispersioni(r, 16).CellValue
            Dim elemento As Integer
            elemento = GridDispersioni(r, fld_NElementi).CellValue
            Dim StrutturaEliminata As Boolean
            StrutturaEliminata = False
            strutturaDaDetrarre = proget.RecuperaStruttura(tipoStruttura, elemento, StrutturaEliminata)
            ' Column 15 of r is False on this branch, so when the check passes Detrai is enabled
            ' and NonDetrai disabled.
            If PossoDetrarre_ControlloTipologieStrutture(strutturaDaDetrarre, j) Then
                RaiseEvent Toolbar_DetraiChanged(Not CBool(GridDispersioni(r, 15).CellValue))
                RaiseEvent Toolbar_NonDetraiChanged(CBool(GridDispersioni(r, 15).CellValue))
            End If
            strutturaDaDetrarre = Nothing
        End If
        ' A main row that already carries deductions can never itself be deducted, whatever
        ' PossoDetrarre returned.
        If rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE Then RaiseEvent Toolbar_DetraiChanged(False)

    End Sub


    ''' <summary>
    ''' Recomputes deducted and net areas for every row in one pass. iInit is passed by reference
    ''' from row to row: a main row sets it, and following deducted rows rely on it. A -1500 or
    ''' -1501 marker row that has fld_boolSonda filled resets it to 0, so deducted rows after the
    ''' marker are skipped until a main row sets it again.
    ''' </summary>
    Private Shared Sub TabellaDispersioni_SistemaAreeEDetrazioni(dove As GridControl)
        On Error Resume Next

        dove.BeginUpdate()
        Dim iInit As Integer
        For i As Int16 = 1 To dove.RowCount
            If dove(i, fld_boolSonda).Text <> "" Then
                If dove(i, 16).CellValue = -1500 Or dove(i, 16).CellValue = -1501 Then
                    iInit = 0
                End If
            End If
            SistemaAreeEDetrazioni_RigaPerRiga(i, iInit, dove)

        Next

        dove.EndUpdate()
        dove.Refresh()
    End Sub


    ''' <summary>
    ''' Recomputes areas only for the block around rigaCorrente. With rigaCorrente 10 and a marker
    ''' at row 7, the upward loop decrements rigaIniziale at rows 10, 9 and 8 and exits at 7, so the
    ''' block starts on the marker row. With no marker it reaches 0 and is clamped to 1. The
    ''' downward search mirrors this and is clamped to RowCount.
    ''' </summary>
    Private Sub TabellaDispersioni_SistemaAreeEDetrazioni(dove As GridControl, rigaCorrente As Integer)
        On Error Resume Next
        Dim iInit As Integer
        Dim rigaIniziale As Integer = rigaCorrente
        Dim rigaFinale As Integer = rigaCorrente

        'cerco l'inizio del blocco delle strutture precedenti
        For j = rigaCorrente To 1 Step -1
            If GridDispersioni(j, fld_boolSonda).Text <> "" Then
                If GridDispersioni(j, 16).CellValue = -1500 Or GridDispersioni(j, 16).CellValue = -1501 Then Exit For
            End If
            rigaIniziale -= 1
        Next

        For j = rigaCorrente To dove.RowCount
            If GridDispersioni(j, fld_boolSonda).Text <> "" Then
                If GridDispersioni(j, 16).CellValue = -1500 Or GridDispersioni(j, 16).CellValue = -1501 Then Exit For
            End If
            rigaFinale += 1
        Next

        If rigaIniziale <= 0 Then rigaIniziale = 1
        If rigaFinale > dove.RowCount Then rigaFinale = dove.RowCount
        ' When a block edge lands on a main row, the start is pulled back to the previous main row
        ' that carries deductions and the end stops just before the next such row, so a main row
        ' is recomputed together with its deducted rows.
        Select Case rigaTab(rigaIniziale).tipo
            Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE, E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_SCOMPOSTA_IN_A_B, E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE
                For j = rigaIniziale - 1 To 1 Step -1
                    Select Case rigaTab(j).tipo
                        Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE
                            rigaIniziale = j
                            Exit For
                    End Select
                Next
        End Select
        Select Case rigaTab(rigaFinale).tipo
            Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE, E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_SCOMPOSTA_IN_A_B, E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE
                For j = rigaFinale + 1 To dove.RowCount
                    Select Case rigaTab(j).tipo
                        Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE
                            rigaFinale = j - 1
                            Exit For
                    End Select
                Next
        End Select


        dove.BeginUpdate()

        ' iInit starts at 0 here, so deducted rows at the top of the range are skipped until a
        ' main row inside the range sets it.
        For i As Integer = rigaIniziale To rigaFinale
            SistemaAreeEDetrazioni_RigaPerRiga(i, iInit, dove)
        Next

        dove.EndUpdate()
        dove.Refresh()
    End Sub

    ''' <summary>
    ''' Updates the areas for row i, touching only rows that have a type in column 16 and a flag in
    ''' column 15. A main row (flag False) shows "-" as deducted area, copies gross to net and
    ''' becomes iInit. A deducted row re-sums the gross areas of every deducted row between itself
    ''' and its main row, then rewrites that main row's deducted and net areas.
    ''' </summary>
    Private Shared Sub SistemaAreeEDetrazioni_RigaPerRiga(i As Integer, ByRef iInit As Integer, dove As GridControl)
        On Error Resume Next
        Dim ff As Double
        If CStr(dove(i, 16).CellValue) <> "" And dove(i, 15).Text <> "" Then
            If (dove(i, 15).CellValue = False) Then

                iInit = i
                dove(iInit, 8).CellType = "TextBox"
                dove(iInit, 8).Text = "-"

                dove(iInit, 9).CellValue = dove(iInit, 7).CellValue
            Else
                If iInit > 0 Then
                    Dim m As Integer = 0
                    ff = 0
                    ' Example: main row 5 has 20.00, with deducted rows 6 at 2.50 and 7 at 1.80.
                    ' At row 6 the sum is 2.50 and row 5 gets a net of 17.50; at row 7 the sum is
                    ' 4.30 and row 5 ends at 15.70. Non-deducted PONTE rows are passed over
                    ' without adding to the sum or ending the search.
                    For j As Int16 = i To 1 Step -1
                        If dove(j, 15).CellValue = True Then
                            If IsNumeric(dove(j, 7).CellValue) Then
                                ff = ff + dove(j, 7).CellValue
                            End If
                        Else
                            If dove(j, 16).CellValue <> TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                                m = j
                                Exit For
                            End If
                        End If
                    Next
                    ' The total goes into the main row's column 8, and its net column 9 becomes
                    ' gross minus that total, recalculated only when both values are numeric.
                    dove(m, 8).CellValue = ff
                    If IsNumeric(dove(m, 7).CellValue) And IsNumeric(dove(m, 8).CellValue) Then
                        dove(m, 9).CellValue = dove(m, 7).CellValue - dove(m, 8).CellValue
                    End If

                    ' A deducted row keeps its own gross area as net and shows "-" in its deducted
                    ' column.
                    dove(i, 9).CellValue = dove(i, 7).CellValue
                    dove(i, 8).Text = "-"
                End If
            End If
        End If

    End Sub

End Class
