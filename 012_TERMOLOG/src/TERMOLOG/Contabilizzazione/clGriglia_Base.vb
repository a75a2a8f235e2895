' Builds a report as a series of stacked tables on a Syncfusion GridControl, appending rows one at
' a time. The field nRiga is the shared row cursor: every builder passes it to the
' Strumenti.Griglia helpers and then styles row nRiga. InitGrid must run first, with nColonne
' already set, to reset the grid and lay out the columns. Titles, headers, body rows, legends and
' comments each add rows and draw borders across columns 2 to nColonne, skipping hidden columns.
' ChiusuraTabella then closes the last row, and subclasses supply table content and column widths
' through the overridable hooks.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Griglia
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows.Forms

Namespace TERMOLOG.Contabilizzazione
Public Class clGriglia_Base
    Public Enum E_SERVIZIO
        H = 1
        W = 2
        C = 3
        V = 4
    End Enum
    Protected Condominio As TERMOLOG.Archivi.Contabilizzazione.Condominio
    Protected WithEvents Grid As GridControl
    Protected nColonne As Integer
    ''' <summary>
    ''' Row cursor shared by all builder methods; InitGrid resets it to 0.
    ''' </summary>
    Protected nRiga As Integer = 0
    Public Sub New(ByVal _Condominio As TERMOLOG.Archivi.Contabilizzazione.Condominio, ByVal _Grid As GridControl)
        On Error Resume Next
        Condominio = _Condominio
        Grid = _Grid
    End Sub
    Public Sub InitGrid()
        On Error Resume Next
        Grid.BeginUpdate()
        InitGriglia(Grid, Color.White, New BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(Grid)
        Grid.Properties.DisplayHorzLines = False
        Grid.Properties.DisplayVertLines = False
        ' nColonne must hold the column count before this call; with 0 the grid gets no columns
        ' and every border loop below does nothing.
        Grid.ColCount = nColonne
        nRiga = 0
        ' With no rows, every table starts from an empty grid after the earlier content is
        ' cleared.
        Grid.RowCount = nRiga
        GrigliaDefaultAlignLeft(Grid)
        Grid.Properties.ColHeaders = False
        Grid.Properties.RowHeaders = False
        Grid.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Grid.BackColor = Color.White
        Grid.Properties.BackgroundColor = Color.White
        Grid.EnterKeyBehavior = CType(3, GridDirectionType)
        ' Hiding row 0 and column 0 removes the header cells; column 1 stays visible but the
        ' builders start at column 2, so it stays an empty margin.
        Grid.HideCols(0) = True
        Grid.HideRows(0) = True
        ' Every column is made Static, so the report cells display text and are not edited.
        For nCol As Integer = 1 To Grid.ColCount
            Grid.Model.ColStyles(nCol).CellType = GridCellTypeName.Static
        Next
        ' Runs inside BeginUpdate/EndUpdate so subclass widths are applied before the grid
        ' repaints.
        LarghezzaColonne()
        Grid.EndUpdate()
    End Sub
    ''' <summary>
    ''' Empty hook; subclasses override it to fill the grid using the builder methods below.
    ''' </summary>
    Public Overridable Sub CreazioneTabelle()

    End Sub

    Protected Overridable Sub LarghezzaColonne()

    End Sub
    Protected Sub Grid_Cella_RiempimentoGrigioChiaro(ByVal nRow As Integer, ByVal nCol As Integer)
        RiempimentoGrigioChiaro(Grid, nRow, nCol)
    End Sub
    Protected Sub Grid_Cella_RigaSinistraNera(ByVal nRow As Integer, ByVal nCol As Integer)
        RigaSinistraGrigioScuro(Grid, nRow, nCol)
    End Sub
    Protected Sub Grid_Cella_RigaDestraNera(ByVal nRow As Integer, ByVal nCol As Integer)
        RigaDestraGrigioScuro(Grid, nRow, nCol)
    End Sub
    Protected Sub Grid_Cella_RigaSottoNera(ByVal nRow As Integer, ByVal nCol As Integer)
        RigaSottoGrigioScuro(Grid, nRow, nCol)
    End Sub
    Protected Sub Grid_Cella_RigaSottoGrigia(ByVal nRow As Integer, ByVal nCol As Integer)
        RigaSottoGrigia(Grid, nRow, nCol)
    End Sub
    Protected Sub Grid_Cella_RigaSopraNera(ByVal nRow As Integer, ByVal nCol As Integer)
        RigaSopraGrigioScuro(Grid, nRow, nCol)
    End Sub
    Protected Sub aggiungiRiga()
        TERMOLOG.Strumenti.Griglia.AggiungiRiga(Grid, nRiga)
    End Sub
    Protected Sub CoveredRanges(ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer)
        On Error Resume Next
        Grid.CoveredRanges.Add(GridRangeInfo.Cells(top, left, bottom, right))
    End Sub
    Protected Sub TitoloneVerde_Commento(ByVal TitoloTabella As String, Optional ByVal commento As String = "")
        On Error Resume Next
        AggiungiRigaPiccola(Grid, nRiga)
        ' The title spans columns 2 to nColonne; a non-empty comment follows it with a blank
        ' spacer row.
        Titolo_Verde(Grid, TitoloTabella, nRiga, 2, nColonne, True)
        If commento <> "" Then
            Commento_Libero(Grid, commento, nRiga, 2, nColonne, False)
            AggiungiRigaVuota(Grid, nRiga, 2)
        End If
    End Sub
    Protected Sub TitoloParagrafo_Commento(ByVal TitoloTabella As String, Optional ByVal commento As String = "")
        On Error Resume Next
        ' The final flag passed to Titolo_ConRettangolo is True only when no comment follows the
        ' title.
        If commento = "" Then
            Titolo_ConRettangolo(Grid, TitoloTabella, nRiga, 2, nColonne, True)
        Else
            Titolo_ConRettangolo(Grid, TitoloTabella, nRiga, 2, nColonne, False)
            Commento_Libero(Grid, commento, nRiga, 2, nColonne, True)
            AggiungiRigaPiccola(Grid, nRiga)
        End If
    End Sub
    Protected Sub TitoloEdificio(ByVal TitoloTabella As String)
        On Error Resume Next
        Titolo_SenzaRettangolo(Grid, TitoloTabella, nRiga, 2, nColonne, True)
    End Sub

    Protected Overridable Sub IntestazioneTabella()
        On Error Resume Next
        aggiungiRiga()
        Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center
        ' Each visible cell gets dark top, bottom and right borders plus a light grey fill; only
        ' column 2 gets the left border, so a hidden column 2 leaves the header with no left edge.
        For nCol As Integer = 2 To nColonne
            If Grid.HideCols(nCol) Then Continue For
            If nCol = 2 Then
                Grid_Cella_RigaSinistraNera(nRiga, nCol)
            End If
            Grid_Cella_RigaSopraNera(nRiga, nCol)
            Grid_Cella_RigaSottoNera(nRiga, nCol)
            Grid_Cella_RigaDestraNera(nRiga, nCol)
            Grid_Cella_RiempimentoGrigioChiaro(nRiga, nCol)
        Next
    End Sub
    Protected Overridable Sub IntestazioneLegenda()
        On Error Resume Next
        IntestazioneTabella()
        ' Merging columns 2 to nColonne on the header row lets "Legenda" span the full table
        ' width.
        CoveredRanges(nRiga, 2, nRiga, nColonne)
        Grid(nRiga, 2).Font.Bold = True
        Grid(nRiga, 2).Text = "Legenda"
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
    End Sub
    Protected Overridable Sub RigaTabella()
        On Error Resume Next
        aggiungiRiga()

        ' Body rows get a grey bottom line and a dark right line but no top line, relying on the
        ' row above for that edge.
        For nCol As Integer = 2 To nColonne
            If Grid.HideCols(nCol) Then Continue For
            If nCol = 2 Then
                Grid_Cella_RigaSinistraNera(nRiga, nCol)
            End If
            Grid_Cella_RigaSottoGrigia(nRiga, nCol)
            Grid_Cella_RigaDestraNera(nRiga, nCol)
        Next
    End Sub
    Protected Overridable Sub RigaLegenda(ByVal simbolo As String, ByVal legenda As String)
        On Error Resume Next
        RigaTabella()
        CoveredRanges(nRiga, 2, nRiga, nColonne)
        ' For simbolo "X" and legenda "text" the merged cell shows "  X = text", with two leading
        ' spaces as an indent.
        Grid(nRiga, 2).Text = String.Format("  {0} = {1}", simbolo, legenda)
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
    End Sub
    Protected Overridable Sub RigaCommento(ByVal commento As String)
        On Error Resume Next
        aggiungiRiga()
        CoveredRanges(nRiga, 2, nRiga, nColonne)
        Grid(nRiga, 2).Text = String.Format(commento)
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Unlike a body row, a comment row is boxed with dark lines on all sides.
        For nCol As Integer = 2 To nColonne
            If Grid.HideCols(nCol) Then Continue For
            If nCol = 2 Then
                Grid_Cella_RigaSinistraNera(nRiga, nCol)
            End If
            Grid_Cella_RigaSottoNera(nRiga, nCol)
            Grid_Cella_RigaSopraNera(nRiga, nCol)
            Grid_Cella_RigaDestraNera(nRiga, nCol)
        Next
    End Sub
    ''' <summary>
    ''' Adds no row: it redraws the bottom of the current row nRiga in dark, replacing the grey line
    ''' from RigaTabella, so it must be called right after the last row of a table.
    ''' </summary>
    Protected Sub ChiusuraTabella()
        On Error Resume Next
        For nCol As Integer = 2 To nColonne
            If Grid.HideCols(nCol) Then Continue For
            Grid_Cella_RigaSottoNera(nRiga, nCol)
        Next

    End Sub



End Class
End Namespace
