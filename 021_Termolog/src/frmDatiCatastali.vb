' Edits a list of cadastral records in a six-column grid inside a dialog. The constructor builds
' the header row, and when the form is shown the column widths are set and the DatiCatastali
' collection is copied into the grid, one row per record. The toolbar buttons add or remove rows.
' OK rebuilds the collection from every non-blank row and closes with DialogResult.OK, while
' Cancel never touches the collection. DatiCatastali must therefore be assigned before the form is
' shown and read back only after OK.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Windows.Forms

Public Class frmDatiCatastali
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' These values are grid column indexes. Column 0 is the row-header column, hidden in
    ''' InitGriglia, so numbering starts at 1, and row 0 of each column holds the header text.
    ''' </summary>
    Private Enum E_COLONNA
        Comune = 1
        Codice = 2
        Sezione = 3
        Foglio = 4
        Particella = 5
        Subalterno = 6
    End Enum

    Public Sub New()
        InitializeComponent()

        ToolStrip2.Renderer = New MyRendererToolbarPiatta()
        InitGriglia()

    End Sub

    ''' <summary>
    ''' Registra refills this same instance in place with Clear and Add, so a caller holding the
    ''' reference sees the edits. A new collection is created only when none was assigned.
    ''' </summary>
    Private _DatiCatastali As clCollezioneDatiCatastali
    Public Property DatiCatastali As clCollezioneDatiCatastali
        Get
            Return _DatiCatastali
        End Get
        Set(value As clCollezioneDatiCatastali)
            _DatiCatastali = value
        End Set
    End Property

    Private Sub InitGriglia()
        On Error Resume Next

        Strumenti.Griglia.initGriglia(gridCatasto, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridCatasto)

        ' Zero rows leaves just header row 0, and data rows come only from Mostra or AggiungiRiga.
        gridCatasto.RowCount = 0
        gridCatasto.ColCount = 6
        gridCatasto.Properties.RowHeaders = False

        gridCatasto(0, E_COLONNA.Comune).Text = My.Resources.Resources.Comune
        gridCatasto.ColStyles(E_COLONNA.Comune).CellTipText = My.Resources.Resources.Comune_catastale
        gridCatasto.ColStyles(E_COLONNA.Comune).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        gridCatasto(0, E_COLONNA.Codice).Text = My.Resources.Resources.Codice
        gridCatasto.ColStyles(E_COLONNA.Codice).CellTipText = My.Resources.Resources.Codice_catastale_del_comune
        gridCatasto(0, E_COLONNA.Sezione).Text = My.Resources.Resources.Sezione
        gridCatasto.ColStyles(E_COLONNA.Sezione).CellTipText = My.Resources.Resources.Sezione_urbana
        gridCatasto(0, E_COLONNA.Foglio).Text = My.Resources.Resources.Foglio0
        gridCatasto.ColStyles(E_COLONNA.Foglio).CellTipText = My.Resources.Resources.Foglio0
        gridCatasto(0, E_COLONNA.Particella).Text = My.Resources.Resources.Particella0
        gridCatasto.ColStyles(E_COLONNA.Particella).CellTipText = My.Resources.Resources.Particella0
        gridCatasto(0, E_COLONNA.Subalterno).Text = My.Resources.Resources.Subalterno0
        gridCatasto.ColStyles(E_COLONNA.Subalterno).CellTipText = My.Resources.Resources.Subalterno0

    End Sub

    Private Sub ResizeGriglia()
        On Error Resume Next
        gridCatasto.BeginUpdate()

        gridCatasto.ColWidths(1) = 150
        gridCatasto.ColWidths(2) = 60
        ' The two fixed columns take 150 + 60 = 210 pixels and a further 20 are left free. The
        ' rest is split among the four remaining columns, so a 630-pixel grid gives (630 - 210 -
        ' 20) / 4 = 100 each.
        Dim ampiezza = CInt(((gridCatasto.Width - 210) - 20) / 4)

        gridCatasto.ColWidths(3) = ampiezza
        gridCatasto.ColWidths(4) = ampiezza
        gridCatasto.ColWidths(5) = ampiezza
        gridCatasto.ColWidths(6) = ampiezza

        gridCatasto.EndUpdate()

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        ' With no data the grid keeps the zero rows set by InitGriglia, so the user starts from an
        ' empty table.
        If Me.DatiCatastali Is Nothing OrElse Me.DatiCatastali.Count = 0 Then
            Return
        End If

        gridCatasto.BeginUpdate()

        ' There is one grid row per record, and Riga starts at 1 because row 0 is the header.
        gridCatasto.RowCount = Me.DatiCatastali.Count
        Dim Riga As Integer = 1

        For Each DatoCatastale As cl_DatiCatastali In Me.DatiCatastali

            gridCatasto(Riga, E_COLONNA.Comune).Text = DatoCatastale.ComuneCatastale
            gridCatasto(Riga, E_COLONNA.Codice).Text = DatoCatastale.CodiceCatastale
            gridCatasto(Riga, E_COLONNA.Sezione).Text = DatoCatastale.Sezione
            gridCatasto(Riga, E_COLONNA.Foglio).Text = DatoCatastale.Foglio
            gridCatasto(Riga, E_COLONNA.Particella).Text = DatoCatastale.Particella
            gridCatasto(Riga, E_COLONNA.Subalterno).Text = DatoCatastale.SubAlterno

            Riga += 1

        Next

        gridCatasto.EndUpdate()
    End Sub

    Private Sub Registra()
        On Error Resume Next

        If Me.DatiCatastali Is Nothing Then
            Me.DatiCatastali = New clCollezioneDatiCatastali
        End If

        ' Clearing first makes the collection mirror the grid exactly, in row order, with deleted
        ' rows gone.
        Me.DatiCatastali.Clear()

        Dim DatoCatastale As cl_DatiCatastali

        ' Rows whose cells are all empty are skipped, so a row added but never filled is not
        ' saved.
        For nrRiga As Integer = 1 To gridCatasto.RowCount
            If Not IsRigaVuota(nrRiga) Then

                DatoCatastale = New cl_DatiCatastali

                DatoCatastale.ComuneCatastale = gridCatasto(nrRiga, E_COLONNA.Comune).Text
                DatoCatastale.CodiceCatastale = gridCatasto(nrRiga, E_COLONNA.Codice).Text
                DatoCatastale.Sezione = gridCatasto(nrRiga, E_COLONNA.Sezione).Text
                DatoCatastale.Foglio = gridCatasto(nrRiga, E_COLONNA.Foglio).Text
                DatoCatastale.Particella = gridCatasto(nrRiga, E_COLONNA.Particella).Text
                DatoCatastale.SubAlterno = gridCatasto(nrRiga, E_COLONNA.Subalterno).Text

                Me.DatiCatastali.Add(DatoCatastale)

            End If
        Next

        DatoCatastale = Nothing

    End Sub

    ''' <summary>
    ''' A row counts as empty only if every column from 1 to ColCount has null or empty text. A cell
    ''' holding only spaces still counts as content.
    ''' </summary>
    Private Function IsRigaVuota(nrRiga As Integer) As Boolean
        On Error Resume Next

        For nrCol As Integer = 1 To gridCatasto.ColCount

            If Not String.IsNullOrEmpty(gridCatasto(nrRiga, nrCol).Text) Then
                Return False
            End If

        Next

        Return True

    End Function

    Private Sub AggiungiRiga()

        gridCatasto.RowCount += 1

        gridCatasto.Focus()
        ' The cursor lands on the new last row in the Sezione column rather than the first column.
        gridCatasto.CurrentCell.MoveTo(gridCatasto.RowCount, E_COLONNA.Sezione)

    End Sub

    Private Sub EliminaRiga()
        On Error Resume Next

        If gridCatasto.Selections.Count = 0 Then
            MsgBox(My.Resources.Resources.Seleziona_una_riga, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Return
        End If

        ' Only the top row of the first selected range is taken, so a selection spanning several
        ' rows deletes just one row.
        Dim rigaDaEliminare As Integer = gridCatasto.Selections.Ranges(0).Top

        Dim result As MsgBoxResult = MsgBox(My.Resources.Resources.Eliminare_la_riga_selezionata, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione)
        If result = MsgBoxResult.Yes Then
            ' Passing the same index as start and end of the range removes exactly that single
            ' row.
            gridCatasto.Rows.RemoveRange(rigaDaEliminare, rigaDaEliminare)
        End If

    End Sub

    Private Sub frmDatiCatastali_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next

        ' Widths are set before filling the grid, once the form has its displayed size.
        ResizeGriglia()

        Mostra()

    End Sub

    Private Sub frmDatiCatastali_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ResizeGriglia()
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        AggiungiRiga()
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        EliminaRiga()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' Errors raised while saving are suppressed, so the dialog still closes with OK.
        Me.Registra()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Registra is not called, so any grid edits are discarded and DatiCatastali keeps its
        ' previous contents.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
