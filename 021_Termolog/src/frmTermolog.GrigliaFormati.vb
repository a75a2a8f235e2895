' Fills, saves and reloads the result grids of the energy calculation, and wires the links that
' open the program's folders. Rows are appended through GridCalcolo_aggiungiRiga and
' Grid90_aggiungiRiga, which advance the shared counters NRiga_GridCalcolo and NRiga_Grid90 and
' set the grid's RowCount. The filling code then writes cells at that row index and decorates them
' with the Griglia_* border, heading and title helpers. A grid saved with SaveBinary is restored
' with GridModel.LoadBinary from the same path, so a saved layout shows again without recomputing.
' The newer results panel is rebuilt instead from a JSON file, one control per unit, one page at a
' time.
Imports System.IO
Imports System.Data.OleDb
Imports DevComponents.Editors
Imports DevComponents.Tree
Imports Syncfusion.Grid
Imports System.Windows.Forms
Imports System
Imports LibraryEvidenzia
Imports WW
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Math
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.Drawing.GDI
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.DotNetBar
Imports System.Drawing
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports System.Drawing.Printing
Imports Syncfusion.Collections
Imports System.IO.Compression
Imports Syncfusion.XlsIO
Imports TERMOLOG.PontiTermiciFEM
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses
Imports System.Runtime.InteropServices
Imports TERMOLOG.IG
Imports System.Security.Cryptography
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Griglia
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Namespace_Disegno
Imports System.ComponentModel
Imports Syncfusion.Grid.Windows
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.XCad2D
Imports TERMOLOG.DWG_IMP
Imports TERMOLOG.ocr
Imports TERMOLOG.Archivi.Excel
Imports TERMOLOG.Archivi.Excel_MULTI_IMMAGINE
Imports TERMOLOG.Namespace_Generale
Imports TERMOLOG.Drawing

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Variabili"

    ''' <summary>
    ''' Appends up to three rows (ventilation, lighting, transport), each skipped when the project
    ''' says the building has no such system. Each row shows the need and its performance index. A
    ''' value that isNumero rejects shows "?" and adds "label certification-name" plus a line break
    ''' to avvisa, which the caller can show afterwards. The shading flag is ByVal, so its toggling
    ''' carries across the three rows of this call only.
    ''' </summary>
    Private Sub GridCalcolo_Mostra_Risultati_FabbisogniVLT(GridCalcolo As GridControl, r As clCertificazione_OUTPUT, boolRigaGrigia As Boolean, ByRef avvisa As String)

        ' Any failing cell access is skipped and the next statement runs, so a partly filled row
        ' is left rather than an exception raised.
        On Error Resume Next

        ' ______ ventilazione ______
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            ' Advances NRiga_GridCalcolo, so every Item call below writes into the row just added.
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo.Item(NRiga_GridCalcolo, 1).Text = My.Resources.Ventilazione_involucro
            GridCalcolo.Item(NRiga_GridCalcolo, 2).Text = "QV,nd"
            If Not isNumero(r.Qvnd) Then
                avvisa &= GridCalcolo.Item(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo.Item(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' The stored need is divided by 3.6 (1 kWh = 3.6 MJ) to show kWh, e.g. 360 becomes
                ' "360.0 / 3.6 = 100.0" with one decimal. IIf evaluates both arguments, so Format
                ' runs even in the demo build, where only "demo" is shown.
                GridCalcolo.Item(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((r.Qvnd / 3.6), "#,##0.0"))
            End If
            GridCalcolo.Item(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo.Item(NRiga_GridCalcolo, 4).Borders.Right = bordoGrigioChiaro
            GridCalcolo.Item(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_4
            GridCalcolo.Item(NRiga_GridCalcolo, 6).Text = "EPV,nd"
            If Not isNumero(r.Ep_invol_V) Then
                avvisa &= GridCalcolo.Item(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo.Item(NRiga_GridCalcolo, 7).Text = "?"
            Else
                ' The index is shown as stored with two decimals, e.g. 12.345 gives "12.35"; no
                ' unit conversion is applied here.
                GridCalcolo.Item(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format(r.Ep_invol_V, "#,##0.00"))
            End If
            GridCalcolo.Item(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo.Item(NRiga_GridCalcolo, 8).Borders.Right = bordoGrigioChiaro
            ' Column 12 gets a right border so the row's outer edge lines up with the border
            ' columns 4 and 8 already received.
            GridCalcolo.Item(NRiga_GridCalcolo, 12).Borders.Right = bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If boolRigaGrigia Then
                Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            End If
            ' Flipping after each row alternates the background between consecutive rows written
            ' in this call.
            boolRigaGrigia = Not boolRigaGrigia
        End If

        ' ______________ illuminazione ______________
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo.Item(NRiga_GridCalcolo, 1).Text = My.Resources.Illuminazione_involucro
            GridCalcolo.Item(NRiga_GridCalcolo, 2).Text = "QL,nd"
            If Not isNumero(r.Qlnd) Then
                avvisa &= GridCalcolo.Item(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo.Item(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' Same MJ-to-kWh conversion as the ventilation row.
                GridCalcolo.Item(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((r.Qlnd / 3.6), "#,##0.0"))
            End If
            GridCalcolo.Item(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo.Item(NRiga_GridCalcolo, 4).Borders.Right = bordoGrigioChiaro
            GridCalcolo.Item(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_5
            GridCalcolo.Item(NRiga_GridCalcolo, 6).Text = "EPL,nd"
            If Not isNumero(r.Ep_invol_L) Then
                avvisa &= GridCalcolo.Item(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo.Item(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo.Item(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format(r.Ep_invol_L, "#,##0.00"))
            End If
            GridCalcolo.Item(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo.Item(NRiga_GridCalcolo, 8).Borders.Right = bordoGrigioChiaro
            GridCalcolo.Item(NRiga_GridCalcolo, 12).Borders.Right = bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)

            If boolRigaGrigia Then
                Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            End If
            boolRigaGrigia = Not boolRigaGrigia
        End If

        ' __________________ trasporto __________________
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            ' Transport row, built in the same order of cells as the two rows above.
            GridCalcolo_aggiungiRiga(GridCalcolo)
            GridCalcolo.Item(NRiga_GridCalcolo, 1).Text = My.Resources.Trasporto_involucro
            GridCalcolo.Item(NRiga_GridCalcolo, 2).Text = "QT,nd"
            If Not isNumero(r.Qtnd) Then
                avvisa &= GridCalcolo.Item(NRiga_GridCalcolo, 2).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo.Item(NRiga_GridCalcolo, 3).Text = "?"
            Else
                ' Same MJ-to-kWh conversion as the ventilation row.
                GridCalcolo.Item(NRiga_GridCalcolo, 3).Text = IIf(VersioneDEMO, "demo", Format((r.Qtnd / 3.6), "#,##0.0"))
            End If
            GridCalcolo.Item(NRiga_GridCalcolo, 4).Text = "kWh"
            GridCalcolo.Item(NRiga_GridCalcolo, 4).Borders.Right = bordoGrigioChiaro
            GridCalcolo.Item(NRiga_GridCalcolo, 5).Text = My.Resources.Indice_di_prestazione_termica_6
            GridCalcolo.Item(NRiga_GridCalcolo, 6).Text = "EPT,nd"
            If Not isNumero(r.Ep_invol_T) Then
                avvisa &= GridCalcolo.Item(NRiga_GridCalcolo, 6).Text & " " & r.Nome_Certificazione & vbCrLf
                GridCalcolo.Item(NRiga_GridCalcolo, 7).Text = "?"
            Else
                GridCalcolo.Item(NRiga_GridCalcolo, 7).Text = IIf(VersioneDEMO, "demo", Format(r.Ep_invol_T, "#,##0.00"))
            End If
            GridCalcolo.Item(NRiga_GridCalcolo, 8).Text = "kWh/m²"
            GridCalcolo.Item(NRiga_GridCalcolo, 8).Borders.Right = bordoGrigioChiaro
            GridCalcolo.Item(NRiga_GridCalcolo, 12).Borders.Right = bordoGrigioChiaro

            Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            If boolRigaGrigia Then
                Griglia_BackColor_Grigio_TuttaLaRiga(GridCalcolo, NRiga_GridCalcolo)
            End If
            boolRigaGrigia = Not boolRigaGrigia
        End If

    End Sub

#Region "10 ----- GRID 90 "


    ''' <summary>
    ''' Adds a row holding an "other results" push button, then a further empty row, so that
    ''' following content starts below the button.
    ''' </summary>
    Private Sub Grid90_AggiungiBottoneCaricamento(Grid As GridControl, nrCert As Integer)

        On Error Resume Next

        Grid90_aggiungiRiga(Grid)

        ' Merges columns 6 to 11 of the new row so the button drawn in column 6 spans that width;
        ' the row index comes from RowCount, which equals NRiga_Grid90 after the row was added.
        Grid.CoveredRanges.Add(GridRangeInfo.Cells(Grid.RowCount, 6, Grid.RowCount, 11))

        Grid.RowHeights(Grid.RowCount) = 30
        Grid(Grid.RowCount, 6).CellType = GridCellTypeName.PushButton
        Grid(Grid.RowCount, 6).CellAppearance = GridCellAppearance.Raised
        Grid(Grid.RowCount, 6).Description = My.Resources.Altri_risultati
        Grid(Grid.RowCount, 6).HorizontalAlignment = GridHorizontalAlignment.Center
        Grid(Grid.RowCount, 6).VerticalAlignment = GridVerticalAlignment.Middle
        Grid(Grid.RowCount, 6).Font.Size = 11
        ' The certification number stays on the button cell, so whatever handles the button can
        ' tell which certification it belongs to.
        Grid(Grid.RowCount, 6).Tag = nrCert

        Grid90_aggiungiRiga(Grid)


    End Sub

    '   #######################################################################################################################
    '   ############################################## GRIGLIA DOVE RIEPILOGO CalcoloEP
    '   #######################################################################################################################

    Private Sub GridCalcolo_AggiungiBottoneCaricamento(Grid As GridControl, nrCert As Integer)

        On Error Resume Next

        GridCalcolo_aggiungiRiga(Grid)

        ' Same layout as the Grid90 button, but merged over columns 5 to 8 of the calculation
        ' grid.
        Grid.CoveredRanges.Add(GridRangeInfo.Cells(Grid.RowCount, 5, Grid.RowCount, 8))

        Grid.RowHeights(Grid.RowCount) = 30
        Grid(Grid.RowCount, 5).CellType = GridCellTypeName.PushButton
        Grid(Grid.RowCount, 5).CellAppearance = GridCellAppearance.Raised
        Grid(Grid.RowCount, 5).Description = My.Resources.Altri_risultati
        Grid(Grid.RowCount, 5).HorizontalAlignment = GridHorizontalAlignment.Center
        Grid(Grid.RowCount, 5).VerticalAlignment = GridVerticalAlignment.Middle
        Grid(Grid.RowCount, 5).Font.Size = 11
        Grid(Grid.RowCount, 5).Tag = nrCert

        ' Spacer row after the button.
        GridCalcolo_aggiungiRiga(Grid)

    End Sub


    ''' <summary>
    ''' Restores Grid90 from the binary file written by Grid90_Salva; CONSIP diagnosis projects are
    ''' handed to the results control and return before any grid work.
    ''' </summary>
    Private Sub Grid90_Carica_Ultimo_Calcolo_Effettuato()

        If progettoCorrente.isDiagnosiCONSIP Then
            CtrHOME_Risultati1.Consip_Carica_Ultimo_Calcolo_Effettuato()
            Exit Sub
        End If

        Try

            Me.Cursor = Cursors.WaitCursor

            ' Suspends repainting during the model swap; the Finally block always ends the update
            ' and resets the cursor, even after a load failure.
            CtrHOME_Risultati1.getGrid90.BeginUpdate(BeginUpdateOptions.Invalidate)

            ' The PictureBox cell type is registered before loading, so a saved model that
            ' contains such cells finds its cell model on this grid; the key check avoids
            ' registering it twice.
            If Not CtrHOME_Risultati1.getGrid90.CellModels.ContainsKey("PictureBox") Then
                RegisterCellModel.GridCellType(CtrHOME_Risultati1.getGrid90, CustomCellTypes.PictureBox)
            End If

            ' LoadBinary replaces the whole grid model, so styles must be reattached afterwards.
            CtrHOME_Risultati1.getGrid90.Model = GridModel.LoadBinary(fileRisultati_Griglia90_XML)
            ' The image list is set on the Standard base style after the load, so cells of the
            ' restored model can resolve their image indexes.
            CtrHOME_Risultati1.getGrid90.BaseStylesMap("Standard").StyleInfo.ImageList = CtrHOME_Risultati1.getImageList2

            CtrHOME_Risultati1.Mostra()


        Catch ex As Exception

            LogWriter.Log.WriteException(ex)

        Finally
            CtrHOME_Risultati1.getGrid90.EndUpdate(True)
            CtrHOME_Risultati1.getGrid90.Refresh()
            CtrHOME_Risultati1.Modalita_MOSTRA_RISULTATI()
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub


    ''' <summary>
    ''' Restores the calculation grid from its binary file; regionale picks the regional file,
    ''' matching the flag GridCalcolo_Salva was called with. A missing file leaves the grid as it
    ''' is.
    ''' </summary>
    Private Sub GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(GridCalcolo As GridControl, Optional regionale As Boolean = False)
        Try

            Dim percorso As String = fileRisultati_GrigliaCalcolo_XML(regionale)

            '--------------------------------------------------
            '  verifico se il file esiste già prima di ricaricarlo
            If Not System.IO.File.Exists(percorso) Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            GridCalcolo.BeginUpdate(BeginUpdateOptions.Invalidate)

            If Not GridCalcolo.CellModels.ContainsKey("PictureBox") Then
                RegisterCellModel.GridCellType(GridCalcolo, CustomCellTypes.PictureBox)
            End If

            ' Replaces the grid model; the PictureBox cell type was registered just above for the
            ' same reason as in Grid90_Carica_Ultimo_Calcolo_Effettuato.
            GridCalcolo.Model = GridModel.LoadBinary(percorso)

            If Not IsNothing(CtrHOME_Risultati1) Then
                ' Guarded because the results control may not exist yet; the Finally block applies
                ' the same guard.
                GridCalcolo.BaseStylesMap("Standard").StyleInfo.ImageList = CtrHOME_Risultati1.getImageList1
            End If

            ' Also rebuilds the paginated results panel; an empty GUID means all units, not a
            ' single one.
            ricaricaRis("")


        Catch ex As Exception

            LogWriter.Log.WriteException(ex)

        Finally

            GridCalcolo.EndUpdate(True)
            GridCalcolo.Refresh()
            If Not IsNothing(CtrHOME_Risultati1) Then
                CtrHOME_Risultati1.Modalita_MOSTRA_RISULTATI()
            End If
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the current page of the paginated results panel from the JSON results file. When
    ''' the file is missing nothing changes and the old panel content stays.
    ''' </summary>
    Private Sub ricaricaRis(GUIDUI As String)

        Dim percorso As String = fileRisultati_GrigliaCalcolo_JSON(False)
        If System.IO.File.Exists(percorso) Then

            CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.SuspendLayout()
            ' The controls are copied into an array first, because disposing while enumerating the
            ' Controls collection would change that collection. Clear only detaches them, so each
            ' is then disposed explicitly to release its handles.
            Dim vecchi(CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Count - 1) As Control
            CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.CopyTo(vecchi, 0)
            CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Clear()
            For Each vecchio As Control In vecchi
                vecchio.Dispose()
            Next
            ' Hides the old grid and shows the paginated panel in its place.
            CtrHOME_Risultati1.ctrLegge90.Grid90.Visible = False
            CtrHOME_Risultati1.ctrLegge90.panelNuoviRisultati.Visible = True

            Dim collezione As New clCollezioneRisultatiSlim
            collezione.carica(percorso)

            CtrHOME_Risultati1.ctrLegge90.numRisultati = collezione.Count
            CtrHOME_Risultati1.ctrLegge90.soloUnaUI = GUIDUI <> ""

            ' Page bounds are zero-based: with 5 units per page and paginaAttuale 2, indexes 10 to
            ' 14 are shown. With 12 results the loop stops after index 11.
            Dim partenza As Integer = CtrHOME_Risultati1.ctrLegge90.uiPerPagina * CtrHOME_Risultati1.ctrLegge90.paginaAttuale
            Dim arrivo As Integer = partenza + CtrHOME_Risultati1.ctrLegge90.uiPerPagina - 1

            For i As Integer = partenza To arrivo

                If i > collezione.Count - 1 Then
                    Exit For
                End If

                Dim v As New ctrRisultati_paginato_singolaUI
                ' Each new control is docked to the top and brought to the front, and WinForms
                ' docks front-most controls last, so units appear top to bottom in collection
                ' order.
                v.Dock = DockStyle.Top
                v.newLoad(collezione.Item(i))
                CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.Controls.Add(v)
                v.BringToFront()

            Next

            ' Updates the page counter after numRisultati was set above, so it can reflect the new
            ' total.
            CtrHOME_Risultati1.ctrLegge90.aggiornaNumPagina()

            ' Pairs with SuspendLayout above, so the panel is laid out once after all unit
            ' controls are added.
            CtrHOME_Risultati1.ctrLegge90.panelFoglioRisultati.ResumeLayout()

        End If

    End Sub

    ''' <summary>
    ''' Writes Grid90 to the file that Grid90_Carica_Ultimo_Calcolo_Effettuato reads back; a write
    ''' error is only logged, so the caller is not told of it.
    ''' </summary>
    Private Sub Grid90_Salva()
        Try

            Me.Cursor = Cursors.WaitCursor

            CtrHOME_Risultati1.getGrid90.SaveBinary(fileRisultati_Griglia90_XML)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub


    ''' <summary>
    ''' With regionale the grid of the deductions control is written to the regional file, otherwise
    ''' the home results grid to the default file. Loading must use the same flag to read the
    ''' matching file.
    ''' </summary>
    Private Sub GridCalcolo_Salva(Optional regionale As Boolean = False)
        Try

            Me.Cursor = Cursors.WaitCursor

            If regionale Then
                ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo.SaveBinary(fileRisultati_GrigliaCalcolo_XML(True))
            Else
                CtrHOME_Risultati1.GrigliaIndiciERendimenti.SaveBinary(fileRisultati_GrigliaCalcolo_XML())
            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub


    ''' <summary>
    ''' Every append goes through here, so NRiga_Grid90 and the grid's RowCount stay equal; e.g.
    ''' counter 7 becomes 8 and the grid grows to 8 rows.
    ''' </summary>
    Private Sub Grid90_aggiungiRiga(Grid90 As GridControl)
        On Error Resume Next
        NRiga_Grid90 += 1
        Grid90.RowCount = NRiga_Grid90
    End Sub


    ''' <summary>
    ''' Same row counter rule as Grid90_aggiungiRiga, for the calculation grid and
    ''' NRiga_GridCalcolo.
    ''' </summary>
    Private Sub GridCalcolo_aggiungiRiga(GridCalcolo As GridControl)
        On Error Resume Next
        NRiga_GridCalcolo += 1
        GridCalcolo.RowCount = NRiga_GridCalcolo
    End Sub


    ''' <summary>
    ''' Bottom border in the darker border style on each cell from DaColonna to AColonna inclusive;
    ''' if DaColonna is greater than AColonna nothing is drawn.
    ''' </summary>
    Private Sub Griglia_RigaSotto_GrigioScuro_DaColonnaAColonna(grid As GridControl, riga As Integer, DaColonna As Integer, AColonna As Integer)
        On Error Resume Next
        For c As Integer = DaColonna To AColonna
            grid.Item(riga, c).Borders.Bottom = bordoGrigio
        Next
    End Sub

    Private Sub Griglia_RigaDestra_GrigioChiaro_Cella(grid As GridControl, riga As Integer, colonna As Integer)
        On Error Resume Next
        grid.Item(riga, colonna).Borders.Right = bordoGrigioChiaro
    End Sub

    Private Sub Griglia_RigaDestra_GrigioScuro_Cella(grid As GridControl, riga As Integer, colonna As Integer)
        On Error Resume Next
        grid.Item(riga, colonna).Borders.Right = bordoGrigio
    End Sub

    Private Sub Griglia_RigaSinistra_GrigioChiaro_Cella(grid As GridControl, riga As Integer, colonna As Integer)
        On Error Resume Next
        grid.Item(riga, colonna).Borders.Left = bordoGrigioChiaro
    End Sub

    Private Sub Griglia_RigaSinistra_GrigioScuro_Cella(grid As GridControl, riga As Integer, colonna As Integer)
        On Error Resume Next
        grid.Item(riga, colonna).Borders.Left = bordoGrigio
    End Sub

    Private Sub Griglia_RigaSotto_GrigioChiaro_DaColonnaAColonna(grid As GridControl, riga As Integer, DaColonna As Integer, AColonna As Integer)
        On Error Resume Next
        For c As Integer = DaColonna To AColonna
            grid.Item(riga, c).Borders.Bottom = bordoGrigioChiaro
        Next
    End Sub

    Private Sub Griglia_RigaSotto_GrigioChiaro_TuttaLaRiga(grid As GridControl, riga As Integer)
        On Error Resume Next
        ' Set on the row style rather than per cell, so it covers every column of the row,
        ' including any added later.
        grid.RowStyles(riga).Borders.Bottom() = bordoGrigioChiaro
    End Sub

    Private Sub Griglia_BackColor_Grigio_DaColonnaAColonna(grid As GridControl, riga As Integer, DaColonna As Integer, AColonna As Integer)
        On Error Resume Next
        For c As Integer = DaColonna To AColonna
        Next
    End Sub

    Private Sub Griglia_BackColor_Grigio_TuttaLaRiga(grid As GridControl, riga As Integer)
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Turns the merged span DaColonna..AColonna into a chapter heading. Only the first cell is
    ''' styled, because a covered range is drawn with its top-left cell's style. The unit GUID is
    ''' always stored in column 1 of the row, whatever DaColonna is.
    ''' </summary>
    Private Sub Griglia_Capitolo_DaColonnaAColonna(descrizione As String, grid As GridControl, riga As Integer, DaColonna As Integer, AColonna As Integer, guidUI As String)
        On Error Resume Next

        grid.CoveredRanges.Add(GridRangeInfo.Cells(riga, DaColonna, riga, AColonna))
        grid.RowHeights(riga) = 25

        grid.Item(riga, DaColonna).Text = descrizione
        grid.Item(riga, DaColonna).Font.Bold = True
        grid.Item(riga, DaColonna).Font.Size = 10
        grid.Item(riga, DaColonna).Borders.All = bordoGrigio
        grid.Item(riga, DaColonna).BackColor = COLORE_Verde_BackColor
        grid.Item(riga, DaColonna).TextColor = COLORE_Grigio_TextColor
        grid.Item(riga, DaColonna).HorizontalAlignment = GridHorizontalAlignment.Left
        grid.Item(riga, DaColonna).VerticalAlignment = GridVerticalAlignment.Middle

        grid.Item(riga, 1).Tag = guidUI

    End Sub

    ''' <summary>
    ''' Full-width chapter heading; the merge reaches grid.ColCount, so the column count must
    ''' already be set before calling.
    ''' </summary>
    Private Sub Griglia_Capitolo_TuttaLaRiga(descrizione As String, grid As GridControl, riga As Integer)
        On Error Resume Next
        grid.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, grid.ColCount))
        grid.RowHeights(riga) = 25
        grid.Item(riga, 1).Text = descrizione
        grid.Item(riga, 1).Font.Bold = True
        grid.Item(riga, 1).Font.Size = 10
        grid.Item(riga, 1).Borders.All = bordoGrigio
        grid.Item(riga, 1).BackColor = COLORE_Verde_BackColor
        grid.Item(riga, 1).TextColor = COLORE_Grigio_TextColor
        grid.Item(riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        grid.Item(riga, 1).VerticalAlignment = GridVerticalAlignment.Middle
    End Sub

    ''' <summary>
    ''' Full-width small-print note row; the same ColCount precondition as
    ''' Griglia_Capitolo_TuttaLaRiga applies.
    ''' </summary>
    Private Sub Griglia_Commento(descrizione As String, grid As GridControl, riga As Integer)
        On Error Resume Next
        grid.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, grid.ColCount))
        ' With a Nothing description, Trim fails and only the text is skipped; the remaining
        ' formatting is still applied because of the error handler.
        grid.Item(riga, 1).Text = descrizione.Trim
        grid.Item(riga, 1).Font.Size = 7
        grid.Item(riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Three title helpers share a merge, bold 10-point text and a row height of 20. This one adds
    ''' a light bottom border and grey text. The next adds only the border and keeps the default
    ''' text color. The third has neither.
    ''' </summary>
    Private Sub Griglia_Titolo_ScrittaGrigia(DaColonna As Integer, AColonna As Integer, descrizione As String, grid As GridControl, riga As Integer, Optional CentraScritta As Boolean = False)
        On Error Resume Next
        grid.CoveredRanges.Add(GridRangeInfo.Cells(riga, DaColonna, riga, AColonna))
        grid.Item(riga, DaColonna).Text = descrizione.Trim
        grid.Item(riga, DaColonna).Font.Bold = True
        grid.Item(riga, DaColonna).Font.Size = 10
        grid.RowHeights(riga) = 20
        grid.Item(riga, DaColonna).Borders.Bottom = bordoGrigioChiaro
        If CentraScritta Then
            grid.Item(riga, DaColonna).HorizontalAlignment = GridHorizontalAlignment.Center
        Else
            grid.Item(riga, DaColonna).HorizontalAlignment = GridHorizontalAlignment.Left
        End If
        grid.Item(riga, DaColonna).TextColor = COLORE_Grigio_TextColor
    End Sub

    Private Sub Griglia_Titolo_ScrittaNera_RigaSottoGrigioChiaro(DaColonna As Integer, AColonna As Integer, descrizione As String, grid As GridControl, riga As Integer, Optional CentraScritta As Boolean = False)
        On Error Resume Next
        grid.CoveredRanges.Add(GridRangeInfo.Cells(riga, DaColonna, riga, AColonna))
        grid.Item(riga, DaColonna).Text = descrizione.Trim
        grid.Item(riga, DaColonna).Font.Bold = True
        grid.Item(riga, DaColonna).Font.Size = 10
        grid.RowHeights(riga) = 20
        grid.Item(riga, DaColonna).Borders.Bottom = bordoGrigioChiaro
        If CentraScritta Then
            grid.Item(riga, DaColonna).HorizontalAlignment = GridHorizontalAlignment.Center
        Else
            grid.Item(riga, DaColonna).HorizontalAlignment = GridHorizontalAlignment.Left
        End If
    End Sub

    Private Sub Griglia_Titolo_ScrittaNera(DaColonna As Integer, AColonna As Integer, descrizione As String, grid As GridControl, riga As Integer, Optional CentraScritta As Boolean = False)
        On Error Resume Next
        grid.CoveredRanges.Add(GridRangeInfo.Cells(riga, DaColonna, riga, AColonna))
        grid.Item(riga, DaColonna).Text = descrizione.Trim
        grid.Item(riga, DaColonna).Font.Bold = True
        grid.Item(riga, DaColonna).Font.Size = 10
        grid.RowHeights(riga) = 20
        If CentraScritta Then
            grid.Item(riga, DaColonna).HorizontalAlignment = GridHorizontalAlignment.Center
        Else
            grid.Item(riga, DaColonna).HorizontalAlignment = GridHorizontalAlignment.Left
        End If
    End Sub

    ''' <summary>
    ''' Only merges the cells, leaving an empty spacer block.
    ''' </summary>
    Private Sub Griglia_RigaVuota(DaColonna As Integer, AColonna As Integer, grid As GridControl, riga As Integer)
        On Error Resume Next
        grid.CoveredRanges.Add(GridRangeInfo.Cells(riga, DaColonna, riga, AColonna))
    End Sub

#End Region 'griglia risultati 90

#Region "15 Link Files"

    ''' <summary>
    ''' Ctrl+click opens Explorer with the current project file selected; a plain click opens the
    ''' projects folder, after asking Programma to set it up when it does not exist yet.
    ''' </summary>
    Private Sub linkFolderProgetti_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderProgetti.Click
        On Error Resume Next
        If Control.ModifierKeys = Keys.Control Then
            Process.Start("Explorer.exe", String.Format("/select,{0}", Programma.Nome_dbRelazioneCorrente(FolderTemp)))
        Else
            If Not Directory.Exists(Programma.Folder_Progetti) Then Programma.SetFolder_Progetti(Programma.Folder_Progetti)
            Process.Start(Programma.Folder_Progetti)
        End If
    End Sub

    Private Sub linkFolderProgramma_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderProgramma.Click
        ' Opens the program's installation folder through the shell.
        System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath)
    End Sub

    Private Sub linkFolderTemp_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderTemp.Click
        On Error Resume Next
        ' Ctrl+click copies the working file relazione.rel from the temp folder into the projects
        ' folder as relazione.mdb and opens that copy with its associated application; a plain
        ' click just opens the temp folder.
        If Control.ModifierKeys = Keys.Control Then
            Dim Source As String = IO.Path.Combine(FolderTemp, "relazione.rel")
            Dim Dest As String = IO.Path.Combine(Folder_Progetti, "relazione.mdb")
            FileCopy(Source, Dest)
            System.Diagnostics.Process.Start(Dest)
        Else
            Process.Start(FolderTemp)
        End If
    End Sub

    Private Sub linkFolderTutorials_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderTutorials.Click
        ' Opens the tutorials folder through the shell.
        Process.Start(Programma.Folder_Tutorials)
    End Sub

#End Region 'link Files

#End Region 'Variabili



End Class
