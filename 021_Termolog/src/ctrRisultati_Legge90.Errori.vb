' Shows calculation results and calculation problems, and moves between result pages, in the
' results area of the control. Events from the indices control are passed on as this control's own
' events. Changing tab checks licence flags and the project's intervention type to decide whether
' calculation details stay visible. MostraErroriCalcolo_Risultati resets GridErrori, fills it with
' problems loaded from XML, and opens or collapses the error panel. Grid cell tags hold the
' targets that the click handlers read. paginaAttuale, numRisultati and uiPerPagina are shared by
' the Back, Forward and label-refresh routines, and each page move raises RicaricaRisultatiNew so
' the caller reloads that page.
#Region "Imports"

Imports System.ComponentModel
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports System.Math
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Strumenti
Imports System.Web
Imports System.Web.HttpUtility
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Excel
Imports TERMOLOG.Strumenti.PrintMSWord
Imports System.Security.AccessControl

#End Region

Partial Public Class ctrRisultati_Legge90
    Inherits UserControl

#Region "Eventi"
    ''' <summary>
    ''' Sent with RicaricaRisultati to say which part of the results to reload; the indices
    ''' control's reload is always sent on as Indici.
    ''' </summary>
    Public Enum E_RISULTATO
        Tutto = 0
        Certificazione = 1
        Indici = 2
    End Enum

    Public Delegate Sub EseguiCalcoloEventHandler()
    Public Delegate Sub GoToPosEventHandler(parametri As String)
    Public Delegate Sub RiattivaCalcolaAutomaticoEventHandler()
    Public Delegate Sub RicaricaRisultatiEventHandler(GUIDUI As String, daNrCert As Integer, cosa As E_RISULTATO)
    Public Delegate Sub RicaricaRisultatiNewEventHandler(GUIDUI As String)

    ''' <summary>
    ''' Passes the indices control's reload request on to this control's listeners, adding
    ''' E_RISULTATO.Indici so they reload only the indices.
    ''' </summary>
    Private Sub CtrIndiciERendimenti1_RicaricaRisultati(GUIDUI As String, daNrCert As Integer) Handles CtrIndiciERendimenti1.RicaricaRisultati
        RaiseEvent RicaricaRisultati(GUIDUI, daNrCert, E_RISULTATO.Indici)
    End Sub

    ''' <summary>
    ''' Passes the position string on unchanged, so the host handles navigation the same way it does
    ''' for clicks in the error grid.
    ''' </summary>
    Private Sub CtrIndiciERendimenti1_GoToPos(parametri As String) Handles CtrIndiciERendimenti1.GoToPos
        RaiseEvent GoToPos(parametri)
    End Sub

#End Region
#Region "Progress"
    ''' <summary>
    ''' All three handlers call SistemaProgress, so the progress layout is worked out again whenever
    ''' the title or status text changes or the panel is resized.
    ''' </summary>
    Private Sub lblStato_TextChanged(sender As Object, e As EventArgs) Handles lblStato.TextChanged
        SistemaProgress()
    End Sub

    Private Sub lblTitolo_TextChanged(sender As Object, e As EventArgs) Handles lblTitolo.TextChanged
        SistemaProgress()
    End Sub

    Private Sub PanelProgress_SizeChanged(sender As Object, e As EventArgs) Handles PanelProgress.SizeChanged
        SistemaProgress()
    End Sub
#End Region

    ''' <summary>
    ''' With On Error Resume Next, a step that fails is skipped silently and the handler goes on to
    ''' call Mostra.
    ''' </summary>
    Private Sub TabControlAdvRISULTATI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdvRISULTATI.SelectedIndexChanged
        On Error Resume Next
        ' A non-empty Tag makes the handler ignore tab changes, so code can switch tabs while the
        ' Tag is set without this logic running.
        If TabControlAdvRISULTATI.Tag <> "" Then Exit Sub

        ' Lets pending window messages run before the licence checks and the reload.
        Application.DoEvents()

        'Calcolo o meno
        Dim ok As Boolean = AbilitazioneCache.Cache.AbilitatoCerOPro(True)

        ' Fallback when certification or design is not enabled: a licence with both diagnosis and
        ' metering allows either intervention type, but only when the project is not
        ' certification-only.
        If Not ok Then
            If AbilitazioneCache.Cache.AbilitatoDiagnosi(True) AndAlso AbilitazioneCache.Cache.AbilitatoContabilizzazione(True) Then
                ok = (ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi OrElse ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione) AndAlso Not ClGlobal.prog.SoloCERTIFICAZIONE
            End If
        End If

        ' A diagnosis-only licence allows only the NN_Diagnosi intervention, again only when the
        ' project is not certification-only.
        If Not ok Then
            If AbilitazioneCache.Cache.AbilitatoDiagnosi(True) Then
                ok = ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi AndAlso Not ClGlobal.prog.SoloCERTIFICAZIONE
            End If
        End If

        ' Still not allowed: calculations are hidden unless this is a demo build that is not a
        ' trial, which is the only case where VersioneLOGICA becomes True.
        If Not ok Then
            Dim VersioneLOGICA As Boolean = False
            If Programma.VersioneDEMO Then
                If Programma.IsProva Then
                Else
                    VersioneLOGICA = True
                End If
            End If

            If Not VersioneLOGICA Then
                CtrIndiciERendimenti1.NascondiCalcoli()
            End If
        End If

        'i RISULTATI letteralmente li carica in ctrRISULTATI
        Mostra()

        ' Extra message pump only for the envelope, generation and condominium tabs, after Mostra
        ' has loaded them.
        If TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_INVOLUCRO OrElse TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_GENERAZIONE OrElse TabControlAdvRISULTATI.SelectedTab Is TabRISULTATI_Condominio Then
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Builds the label of the dwelling a result refers to. With one unit its name is used whatever
    ''' GUID_EI is. With more than one unit and central heating the result is the whole building.
    ''' Otherwise it is the unit whose GUID matches, and the last match wins. With zero units or no
    ''' match the result is an empty string.
    ''' </summary>
    Public Shared Function NomeUI(GUID_EI As String) As String
        On Error Resume Next

        Dim nome As String = ""

        'stabilisco a quale unità immobiliare si riferisce
        Select Case ClGlobal.edificio.UnitàImmobiliari.Count
            Case 1
                nome = "unità immobiliare [" & ClGlobal.edificio.UnitàImmobiliari(0).Nome & "]"
            Case Is > 1
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    nome = "intero edificio"
                Else
                    For Each UI As Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
                        If UI.GUID = GUID_EI Then
                            nome = "unità immobiliare [" & UI.Nome & "]"
                        End If
                    Next
                End If
        End Select

        Return nome
    End Function

    ''' <summary>
    ''' Only cells tagged "epcnd" react: a click opens the matching FAQ through Programma.LanciaFAQ,
    ''' and the two hover handlers below switch the cursor between hand and arrow for the same
    ''' cells.
    ''' </summary>
    Private Sub Grid90_CellClick(sender As Object, e As GridCellClickEventArgs) Handles Grid90.CellClick
        On Error Resume Next

        Dim tag As String = Grid90(e.RowIndex, e.ColIndex).Tag

        Select Case tag
            Case "epcnd"

                Programma.LanciaFAQ(776)

        End Select
    End Sub

    Private Sub Grid90_CellMouseHoverEnter(sender As Object, e As GridCellMouseEventArgs) Handles Grid90.CellMouseHoverEnter
        On Error Resume Next
        Dim tag As String = Grid90(e.RowIndex, e.ColIndex).Tag

        Select Case tag
            Case "epcnd"
                Grid90.Cursor = Cursors.Hand
        End Select

    End Sub

    Private Sub Grid90_CellMouseHoverLeave(sender As Object, e As GridCellMouseEventArgs) Handles Grid90.CellMouseHoverLeave
        On Error Resume Next
        Dim tag As String = Grid90(e.RowIndex, e.ColIndex).Tag

        Select Case tag
            Case "epcnd"
                Grid90.Cursor = Cursors.Arrow
        End Select

    End Sub

#Region "Pannello errori"
    ''' <summary>
    ''' Resets an error grid so the loader sees RowCount 0 and writes its header. Column 0 and row 0
    ''' are hidden, so content is in columns 1 to 3. The image list provides the icons that the
    ''' loader picks by ImageIndex. Clearing Tag removes any earlier "A" mark.
    ''' </summary>
    Private Sub InitGridErrori(griglia As GridControl)
        On Error Resume Next

        griglia.BeginUpdate()

        Strumenti.Griglia.initGriglia(griglia, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)

        griglia.Properties.DisplayHorzLines = False
        griglia.Properties.DisplayVertLines = False

        griglia.ColCount = 3
        griglia.RowCount = 0

        griglia.HScrollBehavior = GridScrollbarMode.Disabled
        griglia.VScrollBehavior = GridScrollbarMode.Enabled

        griglia.HideCols(0) = True
        griglia.HideRows(0) = True

        'celle con testo allineato a sinistra e non parola per parola
        For c As Integer = 1 To griglia.ColCount
            ' Static cells show text as plain left-aligned content; ReadOnly is left False on each
            ' column.
            griglia.Model.ColStyles(c).CellType = GridCellTypeName.Static
            griglia.Model.ColStyles(c).ReadOnly = False
        Next

        ' Icon indexes 3 to 6 set on cells in the loader come from this image list.
        griglia.BaseStylesMap("Standard").StyleInfo.ImageList = Me.ImageList1

        ResizeColonne_Errori()

        griglia.Tag = ""

        griglia.EndUpdate()

        griglia.Refresh()
    End Sub

    ''' <summary>
    ''' Only column 2 cells with a tag react. A tag containing "|" is a program position and is
    ''' raised as GoToPos; any other tag is passed to Process.Start as a page to open. This handler
    ''' reads the current cell, not the event's indices.
    ''' </summary>
    Private Sub GridErrori_CellClick(sender As Object, e As GridCellClickEventArgs) Handles GridErrori.CellClick

        On Error Resume Next

        Dim riga As Integer = Me.GridErrori.CurrentCell.RowIndex
        Dim colonna As Integer = Me.GridErrori.CurrentCell.ColIndex

        If colonna = 2 And GridErrori(riga, colonna).Tag <> "" Then
            Dim goto_page As String = GridErrori(riga, colonna).Tag.ToString
            If goto_page.Contains("|") Then
                RaiseEvent GoToPos(goto_page)
            Else
                System.Diagnostics.Process.Start(goto_page)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same routing as the click handler, used by the "Correggi..." push buttons, taking the row
    ''' and column from the event arguments.
    ''' </summary>
    Private Sub GridErrori_CellButtonClicked(sender As Object, e As GridCellButtonClickedEventArgs) Handles GridErrori.CellButtonClicked
        On Error Resume Next

        Dim riga As Integer = e.RowIndex
        Dim colonna As Integer = e.ColIndex

        If colonna = 2 And GridErrori(riga, colonna).Tag <> "" Then
            Dim goto_page As String = GridErrori(riga, colonna).Tag.ToString
            If goto_page.Contains("|") Then
                RaiseEvent GoToPos(goto_page)
            Else
                System.Diagnostics.Process.Start(goto_page)
            End If
        End If

    End Sub

    Private Sub GridErrori_Paint(sender As Object, e As PaintEventArgs) Handles GridErrori.Paint

    End Sub

    ''' <summary>
    ''' Redraws the whole grid after scrolling so cell borders and images are not left half drawn.
    ''' </summary>
    Private Sub GridErrori_WindowScrolled(sender As Object, e As ScrollWindowEventArgs) Handles GridErrori.WindowScrolled
        GridErrori.Refresh()
    End Sub

    ''' <summary>
    ''' Returns True only if the loader listed at least one problem, and opens or collapses the
    ''' error panel to match. The load uses the building GUID and the base scenario (False).
    ''' </summary>
    Public Function MostraErroriCalcolo_Risultati() As Boolean
        On Error Resume Next

        'ELENCO ERRORI
        InitGridErrori(GridErrori)

        Dim res1 As Boolean = False

        'PROBLEMATICHE DEL CALCOLO

        Dim res2 As Boolean = Calcolo_CaricaProblematicheCalcolo_in_Griglia(False, ClGlobal.edificio.GUID, GridErrori)
        ' res1 starts False, so it simply takes the loader's result.
        If Not res1 Then res1 = res2

        If Not res1 Then
            Nascondi_PANNELLO_ERRORI_RISCONTRATI()
        Else
            Mostra_PANNELLO_ERRORI_RISCONTRATI()
        End If

        Return res1
    End Function

    ''' <summary>
    ''' Expands the panel first; DoEvents lets the layout settle so the column resize reads the new
    ''' grid width before the rows are fitted to their text.
    ''' </summary>
    Private Sub Mostra_PANNELLO_ERRORI_RISCONTRATI()
        On Error Resume Next
        SplitContainer90.Panel2Collapsed = False
        Me.GridErrori.Visible = True
        Application.DoEvents()
        ResizeColonne_Errori()
        Application.DoEvents()
        GridErrori.RowHeights.ResizeToFit(GridRangeInfo.Rows(1, GridErrori.RowCount))
    End Sub

    Private Sub Nascondi_PANNELLO_ERRORI_RISCONTRATI()
        On Error Resume Next
        SplitContainer90.Panel2Collapsed = True
    End Sub

    ''' <summary>
    ''' Gives the spare width to the text column. Columns 1 and 3 are fixed at 10 pixels and column
    ''' 2 gets the rest, less 2. For example, a 500-pixel grid gives 500 - 2 - 10 - 10 = 478. When
    ''' 100 pixels or fewer remain, column 2 keeps its old width.
    ''' </summary>
    Private Sub ResizeColonne_Errori()
        On Error Resume Next

        ' Turning horizontal scrolling on, refreshing, then off again makes the grid redraw before
        ' GridBounds is read.
        GridErrori.HScrollBehavior = GridScrollbarMode.Enabled
        GridErrori.Refresh()
        GridErrori.HScrollBehavior = GridScrollbarMode.Disabled
        GridErrori.BeginUpdate()
        GridErrori.Model.ColWidths.SetSize(1, 10)
        GridErrori.Model.ColWidths.SetSize(3, 10)
        Dim total_with As Single = GridErrori.GridBounds.Width - 2
        For c As Integer = 1 To GridErrori.ColCount
            If c <> 2 Then total_with -= GridErrori.ColWidths(c)
        Next
        If total_with > 100 Then
            GridErrori.Model.ColWidths.SetSize(2, CInt(total_with))
        End If
        GridErrori.EndUpdate()
        GridErrori.Refresh()
    End Sub

#Region "Calcolo"
    ''' <summary>
    ''' Loads the problems for GUID and the scenario flag from XML in the temp folder and adds one
    ''' block of five rows for each listed problem. On an empty grid it first writes six header
    ''' rows: row 1 is a 6-pixel spacer, row 2 the title, rows 3 and 4 the legend for serious errors
    ''' (icon 3) and warnings (icon 4). Returns True when at least one block was added.
    ''' </summary>
    Private Function Calcolo_CaricaProblematicheCalcolo_in_Griglia(StoCalcolandoScenarioMigliorato As Boolean, GUID As String, ByRef griglia As GridControl) As Boolean

        On Error Resume Next

        Dim ris As Boolean = False

        griglia.Font = Programma.fontNuovo

        Dim gpc As New clGestioneProblematicheCalcolo
        'carica
        gpc.CaricaDaXML(ClGlobal.folderTemp, GUID, StoCalcolandoScenarioMigliorato)

        ' The header is written only when the grid is empty, which InitGridErrori ensures; on a
        ' grid that already has rows, blocks are added after the existing rows.
        If griglia.RowCount = 0 Then
            griglia.ColCount = 3
            griglia.RowCount = 6
            griglia.RowHeights(1) = 6      'metto una riga bianca

            griglia(2, 2).Text = My.Resources.ELENCO_DEI_PROBLEMI_RISCONTRAT
            griglia(2, 2).Font.Bold = True

            griglia(3, 2).Text = My.Resources._errore_rilevante_si_consiglia
            griglia(3, 2).ImageIndex = 3
            griglia(3, 2).Font = New GridFontInfo(Programma.fontNuovoPiccolo)
            griglia(4, 2).Text = My.Resources._avvertimento_la_segnalazione_
            griglia(4, 2).ImageIndex = 4
            griglia(4, 2).Font = New GridFontInfo(Programma.fontNuovoPiccolo)
        End If

        ' The first block starts at the current RowCount. After a fresh header that is row 6, so
        ' the first block uses rows 6 to 10 and the next starts at 11 once RowCount has grown by
        ' 5.
        Dim r As Integer = griglia.RowCount
        Dim gravi As Boolean
        Dim avvert As Boolean

        If Not gpc Is Nothing AndAlso gpc.HaErrori Then

            If gpc.HaErroriGraviDiCalcolo Then
                ' The "A" tag marks that the set contains serious calculation errors;
                ' InitGridErrori clears it.
                griglia.Tag = "A"
            End If

            For Each errore As clErrore In gpc
                ' WarningCENED entries get no rows and do not set gravi or avvert. ris becomes
                ' True only when an entry is listed.
                If errore.WarningCENED Then Continue For
                ris = True
                griglia.RowCount += 5
                Dim inizioBlocco As Integer = r

                Dim descrSint As String = ""
                descrSint = My.Resources.Intero_edificio

                ' Removes the <cite> markers so they do not appear as raw text in the cell.
                Dim descrizione As String = errore.Descrizione.Replace("<cite>", "")
                descrizione = descrizione.Replace("</cite>", "")

                griglia(r, 2).Text = descrSint
                griglia(r, 2).Font.Bold = True

                ' Icon 3 marks a serious problem and icon 4 a warning; the flags set here decide
                ' which legend rows stay visible.
                If errore.Grave Then
                    griglia(r, 2).ImageIndex = 3    ' warning
                    gravi = True
                Else
                    griglia(r, 2).ImageIndex = 4    ' warning
                    avvert = True
                End If

                r += 1
                griglia(r, 2).Text = errore.Categoria.ToString.Replace("_", " ")
                griglia(r, 2).ImageIndex = 6    ' info
                griglia(r, 2).Font.Bold = True

                r += 1
                griglia(r, 2).Text = descrizione
                griglia(r, 2).CellTipText = descrizione
                griglia(r, 2).FloodCell = True
                griglia(r, 2).Trimming = StringTrimming.EllipsisCharacter

                ' A very tall height first; the ResizeToFit at the end shrinks each row to its
                ' wrapped text.
                griglia.RowHeights(r) = 1000          'dimensione massima

                ' A description with a suggestion gets icon 5 and keeps the suggestion in its tag;
                ' otherwise it gets the info icon and an empty tag, so clicks on it do nothing.
                If errore.Suggerimento <> "" Then
                    griglia(r, 2).ImageIndex = 5    ' suggerimento
                    griglia(r, 2).Tag = errore.Suggerimento
                Else
                    griglia(r, 2).ImageIndex = 6    ' info
                    griglia(r, 2).Tag = ""
                End If

                ' When there is a target, the fourth row of the block becomes a right-aligned
                ' "Correggi..." button whose tag is that target, and clicking it goes through the
                ' button handler.
                If errore.GoToDove <> "" Then
                    r += 1
                    griglia(r, 2).CellTipText = "TERMOLOG ti porta nel punto giusto del programma, poi correggi tu"
                    griglia(r, 2).Description = "Correggi..."
                    griglia(r, 2).HorizontalAlignment = GridHorizontalAlignment.Right
                    griglia(r, 2).CellAppearance = GridCellAppearance.Flat
                    griglia(r, 2).Tag = errore.GoToDove
                    griglia(r, 2).CellType = GridCellTypeName.PushButton
                End If


                ' "Dove"
                If errore.GoToDove <> "" Then r += 1 Else r += 2
                Dim dove As String = errore.Dove.Trim
                If dove <> "" Then
                    ' A "|" form keeps fields 1 to 3 when it has four fields, otherwise fields 1
                    ' and 2, always dropping field 0; for example "a|b|c|d" becomes "b|c|d". A
                    ' value without "|" is kept whole as a web page.
                    If InStr(dove, "|") > 0 Then
                        If Split(dove, "|").Length = 4 Then
                            griglia(r, 2).Tag = Split(dove, "|")(1) & "|" & Split(dove, "|")(2) & "|" & Split(dove, "|")(3)
                        Else
                            griglia(r, 2).Tag = Split(dove, "|")(1) & "|" & Split(dove, "|")(2)
                        End If
                    Else
                        griglia(r, 2).Tag = dove             'pagina web
                    End If
                End If

                ' The top border on row r-1 and the left and right borders on rows r-4 to r-2,
                ' with the top border on the first row, draw a grey frame around the block; for a
                ' block at 6 that is rows 6 to 9.
                griglia(r - 1, 2).Borders.Top = Strumenti.Griglia.bordoGrigio

                griglia(inizioBlocco, 2).Borders.Top = Strumenti.Griglia.bordoGrigio
                griglia(inizioBlocco, 2).Borders.Left = Strumenti.Griglia.bordoGrigio
                griglia(inizioBlocco, 2).Borders.Right = Strumenti.Griglia.bordoGrigio
                griglia(r - 4, 2).Borders.Left = Strumenti.Griglia.bordoGrigio
                griglia(r - 3, 2).Borders.Left = Strumenti.Griglia.bordoGrigio
                griglia(r - 2, 2).Borders.Left = Strumenti.Griglia.bordoGrigio
                griglia(r - 4, 2).Borders.Right = Strumenti.Griglia.bordoGrigio
                griglia(r - 3, 2).Borders.Right = Strumenti.Griglia.bordoGrigio
                griglia(r - 2, 2).Borders.Right = Strumenti.Griglia.bordoGrigio

                ' Moves r to the first row of the next block, which matches the RowCount grown by
                ' 5 above.
                r += 1
            Next

            ' Legend rows are hidden when no entry of that kind was listed. This runs only when
            ' the set has errors, so with no errors both legend rows stay visible.
            griglia.HideRows(3) = Not gravi
            griglia.HideRows(4) = Not avvert

        End If

        ' Fits every row to its content, which also shrinks the 1000-pixel description rows.
        griglia.RowHeights.ResizeToFit(GridRangeInfo.Rows(1, griglia.RowCount))

        gpc = Nothing

        Return ris
    End Function
#End Region

    ''' <summary>
    ''' Toggles the error panel by hand; Aggiorna runs after the toggle and after splitter moves so
    ''' the layout follows the new panel size.
    ''' </summary>
    Private Sub PanelErrori_ApriChiudi_Click(sender As Object, e As EventArgs) Handles PanelErrori_ApriChiudi.Click
        SplitContainer90.Panel2Collapsed = Not SplitContainer90.Panel2Collapsed
        Aggiorna()
    End Sub

    Private Sub PanelErrori_ApriChiudi_Paint(sender As Object, e As PaintEventArgs) Handles PanelErrori.Paint
    End Sub

    Private Sub SplitContainer90_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer90.SplitterMoved
        Aggiorna()
    End Sub

    ''' <summary>
    ''' One handler for the three sub-view links: the chosen link is made bold and its view is
    ''' shown, while the other views are hidden. The graph and season views are created only on
    ''' first use and added to the envelope tab. New_Load runs on every click, so the view reloads
    ''' each time it is chosen.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked, LinkLabel1.LinkClicked, LinkLabel4.LinkClicked
        On Error Resume Next
        If sender Is LinkLabel3 Then

            LinkLabel1.Font = Programma.fontNuovo
            LinkLabel3.Font = Programma.fontNuovoBold
            LinkLabel4.Font = Programma.fontNuovo

            If ctrRisultati_GraficiEnergie1 Is Nothing Then
                ctrRisultati_GraficiEnergie1 = New ctrRisultati_GraficiEnergie
                ctrRisultati_GraficiEnergie1.BackColor = Color.White
                ctrRisultati_GraficiEnergie1.Dock = DockStyle.Fill
                ctrRisultati_GraficiEnergie1.Location = New Point(0, 26)
                ctrRisultati_GraficiEnergie1.Name = "ctrRisultati1921"
                ctrRisultati_GraficiEnergie1.Size = New Size(804, 300)
                ctrRisultati_GraficiEnergie1.TabIndex = 679
                TabRISULTATI_INVOLUCRO.Controls.Add(ctrRisultati_GraficiEnergie1)
                Application.DoEvents()
            End If
            ctrRisultati_GraficiEnergie1.New_Load()
            ctrRisultati_GraficiEnergie1.BringToFront()
            ctrRisultati_GraficiEnergie1.Visible = True
            ctrRisultati_Involucro1.Visible = False
            If Not ctrRisultati_StagioniHC1 Is Nothing Then
                ctrRisultati_StagioniHC1.Visible = False
            End If
        Else
            If sender Is LinkLabel4 Then

                LinkLabel1.Font = Programma.fontNuovo
                LinkLabel3.Font = Programma.fontNuovo
                LinkLabel4.Font = Programma.fontNuovoBold

                If ctrRisultati_StagioniHC1 Is Nothing Then
                    ctrRisultati_StagioniHC1 = New ctrRisultati_StagioniHC
                    ctrRisultati_StagioniHC1.BackColor = Color.White
                    ctrRisultati_StagioniHC1.Dock = DockStyle.Fill
                    ctrRisultati_StagioniHC1.Location = New Point(0, 26)
                    ctrRisultati_StagioniHC1.Name = "ctrRisultati_StagioniHC1"
                    ctrRisultati_StagioniHC1.Size = New Size(804, 300)
                    ctrRisultati_StagioniHC1.TabIndex = 679
                    TabRISULTATI_INVOLUCRO.Controls.Add(ctrRisultati_StagioniHC1)
                End If
                Application.DoEvents()
                ctrRisultati_StagioniHC1.New_Load()
                ctrRisultati_StagioniHC1.BringToFront()
                ctrRisultati_StagioniHC1.Visible = True
                If Not ctrRisultati_GraficiEnergie1 Is Nothing Then
                    ctrRisultati_GraficiEnergie1.Visible = False
                End If
                ctrRisultati_Involucro1.Visible = False
            Else
                If sender Is LinkLabel1 Then
                    LinkLabel1.Font = Programma.fontNuovoBold
                    LinkLabel3.Font = Programma.fontNuovo
                    LinkLabel4.Font = Programma.fontNuovo

                    ctrRisultati_Involucro1.Visible = True
                    If Not ctrRisultati_StagioniHC1 Is Nothing Then
                        ctrRisultati_StagioniHC1.Visible = False
                    End If
                    If Not ctrRisultati_GraficiEnergie1 Is Nothing Then
                        ctrRisultati_GraficiEnergie1.Visible = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a silver line along the bottom edge of the panel as a separator.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, Panel1.Height - 1, Panel1.Width, Panel1.Height - 1)
    End Sub

#End Region

    ''' <summary>
    ''' Back button: the page is kept at 0 or above, the labels are updated, then the host is asked
    ''' to reload results for GUID_Certificazione_IndiciDiPrestazione.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llIndietroHead.LinkClicked, llIndietroFoot.LinkClicked
        paginaAttuale -= 1
        If paginaAttuale < 0 Then paginaAttuale = 0
        aggiornaNumPagina()
        RaiseEvent RicaricaRisultatiNew(GUID_Certificazione_IndiciDiPrestazione)


    End Sub

    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llAvantiHead.LinkClicked, llAvantiFoot.LinkClicked
        Try
            ' Pages are zero-based and max_page uses integer division. With 12 results and 5 per
            ' page, max_page is (12 - 1) \ 5 = 2, so pages 0 to 2 exist. If uiPerPagina is zero, the
            ' division throws and the Catch only writes the message to debug output.
            Dim max_page As Integer = (numRisultati - 1) \ uiPerPagina
            paginaAttuale += 1
            If paginaAttuale > max_page Then paginaAttuale = max_page
            aggiornaNumPagina()
            RaiseEvent RicaricaRisultatiNew(GUID_Certificazione_IndiciDiPrestazione)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the navigation bars only with more than one result and not in single-unit mode. For
    ''' example, 7 results at 3 per page gives max_page 2 and the label "Pagina 1 di 3". Back is
    ''' hidden on page 0, and Forward is hidden on the last page or when there is only one page. A
    ''' zero uiPerPagina throws in the division and the Catch only logs it, leaving the labels as
    ''' they were.
    ''' </summary>
    Sub aggiornaNumPagina()
        panelNavigazioneHead.Visible = numRisultati > 1 AndAlso Not soloUnaUI
        panelNavigazioneFoot.Visible = numRisultati > 1 AndAlso Not soloUnaUI
        Try
            Dim max_page As Integer = (numRisultati - 1) \ uiPerPagina
            lblNumPaginaHead.Text = $"Pagina {paginaAttuale + 1} di {max_page + 1}"
            lblNumPaginaFoot.Text = $"Pagina {paginaAttuale + 1} di {max_page + 1}"
            lblNumPaginaHead.Visible = max_page > 0 AndAlso Not soloUnaUI
            lblNumPaginaFoot.Visible = max_page > 0 AndAlso Not soloUnaUI
            llIndietroHead.Visible = paginaAttuale <> 0 AndAlso Not soloUnaUI
            llIndietroFoot.Visible = paginaAttuale <> 0 AndAlso Not soloUnaUI
            llAvantiHead.Visible = paginaAttuale <> max_page AndAlso max_page > 0 AndAlso Not soloUnaUI
            llAvantiFoot.Visible = paginaAttuale <> max_page AndAlso max_page > 0 AndAlso Not soloUnaUI
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Column positions for the results grid, numbered from 1 so that SERVIZIO is 2 and SPAZIO_FINE
    ''' is 16.
    ''' </summary>
    Enum E_COL_90
        SPAZIO_INIZIO = 1

        SERVIZIO
        PRIMO_DATO
        PRIMO_VALORE
        PRIMO_UM
        SECONDO_DATO
        SECONDO_VALORE
        SECONDO_UM
        TERZO_DATO
        TERZO_VALORE
        TERZO_UM
        ETA_TESTO
        ETA_VALORE
        SPAZIO_IN_MEZZO
        IMMAGINE
        SPAZIO_FINE
    End Enum
End Class
