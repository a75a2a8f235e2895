''' <summary>
''' Shows 18 shutter cells in one grid row, headed "05" to "22", each marked raised or lowered by
''' its text and back colour. Reset builds the layout. New_Load copies the boolTapparellaAlzata
''' flags 4 to 21 of istanzaFinestra into the cells. Clicks and drag selections flip cells and raise
''' Modificato, and Registra writes the cell states back into the same flags. istanzaFinestra must
''' be assigned, and Reset should run first.
''' </summary>
Public Class ctrFinestreEstivo

  'Tapparella costanti

  Private TESTO_Alzata As String = ""
  Private COLORE_Alzata As System.Drawing.Color = System.Drawing.Color.White
  ''' <summary>
  ''' Su_Giu treats a cell as lowered only when its text equals this exactly.
  ''' </summary>
  Private TESTO_Abbassata As String = "ü"
  Private COLORE_Abbassata As System.Drawing.Color = System.Drawing.Color.WhiteSmoke

  ''' <summary>
  ''' Raised only after toggles made by the user, never by Mostra, Registra or Reset.
  ''' </summary>
  Public Event Modificato()

  'Variabili oggetti
  Public Property istanzaFinestra As Archivi.Elementi.Finestra

  Public Sub New()
    MyBase.New()

    'Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()

    'Inserire il codice di inizializzazione successivamente alla chiamata di InitializeComponent
    InitForm()
  End Sub

#Region " GRIGLIA TAPPARELLA ALZATA "

  Private Sub GridTapparellaAbbassata_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridTapparellaAbbassata.CellClick
    On Error Resume Next
    ' On Error Resume Next skips a failing toggle, and Modificato is still raised.
    Su_Giu(GridTapparellaAbbassata.CurrentCell.ColIndex)
    RaiseEvent Modificato()
  End Sub

  Private Sub GridTapparellaAbbassata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridTapparellaAbbassata.MouseUp
    On Error Resume Next
    Dim i As Integer
    If GridTapparellaAbbassata.Selections.Ranges.Count > 0 Then
      Dim objInfo As Syncfusion.Windows.Forms.Grid.GridRangeInfo = GridTapparellaAbbassata.Selections.Ranges.Item(0)

      ' Each column from the left to the right edge of the first selected range is flipped once,
      ' so a drag over columns 3 to 5 inverts all three whatever their prior states.
      For i = objInfo.Left To objInfo.Right
        Su_Giu(i)
      Next

      RaiseEvent Modificato()

    End If
  End Sub

  Private Sub GridTapparellaAbbassata_ResizingColumns(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingColumnsEventArgs) Handles GridTapparellaAbbassata.ResizingColumns
    ' Keeps the equal widths set in PulisciGrigliaTapparellaAlzata.
    e.Cancel = True

  End Sub

  ''' <summary>
  ''' Each value is the column whose header shows the same number, e.g. E_13 = 9 and column 9 is
  ''' headed "13".
  ''' </summary>
  Private Enum E_COLONNA_TAPPARELLA As Integer
    E_5 = 1
    E_6 = 2
    E_7 = 3
    E_8 = 4
    E_9 = 5
    E_10 = 6
    E_11 = 7
    E_12 = 8
    E_13 = 9
    E_14 = 10
    E_15 = 11
    E_16 = 12
    E_17 = 13
    E_18 = 14
    E_19 = 15
    E_20 = 16
    E_21 = 17
    E_22 = 18
  End Enum

#End Region
  Private Sub InitForm()

  End Sub
  Public Sub New_Load()
    ' Fills the cells without raising Modificato.
    Mostra()
  End Sub

  Private Sub Mostra()
    Dim nContaTap As Integer
    ' Flag n maps to column n - 3, so flag 4 fills column 1 ("05") and flag 21 fills column 18
    ' ("22"). There is no error handler here, so an unset istanzaFinestra throws.
    For nContaTap = 4 To 21
      Dim COLONNA As Integer = nContaTap - 3
      'Tapparella
      If istanzaFinestra.boolTapparellaAlzata(nContaTap) = True Then
        GridTapparellaAbbassata(1, COLONNA).Text = TESTO_Alzata
        GridTapparellaAbbassata(1, COLONNA).BackColor = COLORE_Alzata
      Else
        GridTapparellaAbbassata(1, COLONNA).Text = TESTO_Abbassata
        GridTapparellaAbbassata(1, COLONNA).BackColor = COLORE_Abbassata
      End If
    Next nContaTap

  End Sub

  Public Sub Registra()
    Dim nContaTap As Integer
    For nContaTap = 4 To 21
      Dim COLONNA As Integer = nContaTap - 3
      'Tapparella
      istanzaFinestra.boolTapparellaAlzata(nContaTap) = (GridTapparellaAbbassata(1, COLONNA).Text = TESTO_Alzata)
    Next nContaTap

  End Sub

  Private Sub Su_Giu(ByVal nCol As Integer)
    On Error Resume Next

    ' Any text other than TESTO_Abbassata is handled as raised and becomes lowered.
    If GridTapparellaAbbassata(1, nCol).Text = TESTO_Abbassata Then
      GridTapparellaAbbassata(1, nCol).Text = TESTO_Alzata
      GridTapparellaAbbassata(1, nCol).BackColor = COLORE_Alzata
    Else
      GridTapparellaAbbassata(1, nCol).Text = TESTO_Abbassata
      GridTapparellaAbbassata(1, nCol).BackColor = COLORE_Abbassata
    End If

  End Sub

  Private Sub PulisciGrigliaTapparellaAlzata()
    On Error Resume Next
    Strumenti.Griglia.initGriglia(GridTapparellaAbbassata, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
    Strumenti.Griglia.PulisciGriglia(GridTapparellaAbbassata)
    Strumenti.Griglia.GrigliaDefaultAlignCenter(GridTapparellaAbbassata)

    GridTapparellaAbbassata.RowCount = 1

    Dim NColonne As Integer = 18

    GridTapparellaAbbassata.ColCount = NColonne
    GridTapparellaAbbassata.RowHeights(0) = 20
    GridTapparellaAbbassata.RowStyles(1).CellType = "Static"
    GridTapparellaAbbassata.Font = New Font("Wingdings", 8, FontStyle.Regular)
    GridTapparellaAbbassata.ListBoxSelectionMode = Windows.Forms.SelectionMode.None

    GridTapparellaAbbassata(0, 1).Text = "05"
    GridTapparellaAbbassata(0, 2).Text = "06"
    GridTapparellaAbbassata(0, 3).Text = "07"
    GridTapparellaAbbassata(0, 4).Text = "08"
    GridTapparellaAbbassata(0, 5).Text = "09"
    GridTapparellaAbbassata(0, 6).Text = "10"
    GridTapparellaAbbassata(0, 7).Text = "11"
    GridTapparellaAbbassata(0, 8).Text = "12"
    GridTapparellaAbbassata(0, 9).Text = "13"
    GridTapparellaAbbassata(0, 10).Text = "14"
    GridTapparellaAbbassata(0, 11).Text = "15"
    GridTapparellaAbbassata(0, 12).Text = "16"
    GridTapparellaAbbassata(0, 13).Text = "17"
    GridTapparellaAbbassata(0, 14).Text = "18"
    GridTapparellaAbbassata(0, 15).Text = "19"
    GridTapparellaAbbassata(0, 16).Text = "20"
    GridTapparellaAbbassata(0, 17).Text = "21"
    GridTapparellaAbbassata(0, 18).Text = "22"

    ' Integer division drops the remainder: a 370-pixel grid gives 370 \ 18 = 20 per column,
    ' leaving 10 pixels unused.
    Dim nColWidth As Integer = Me.GridTapparellaAbbassata.Width \ GridTapparellaAbbassata.ColCount
    For c As Integer = 1 To GridTapparellaAbbassata.ColCount
      GridTapparellaAbbassata.ColWidths(c) = nColWidth
    Next


    ' Silver borders frame the left edge of the first column, including its header, and the right
    ' edge of the last column.
    GridTapparellaAbbassata(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
    GridTapparellaAbbassata.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
    GridTapparellaAbbassata.ColStyles(GridTapparellaAbbassata.ColCount).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)

    GridTapparellaAbbassata.Properties.RowHeaders = False
    GridTapparellaAbbassata.NumberedRowHeaders = False
  End Sub

  ''' <summary>
  ''' Clears the grid only. The flags in istanzaFinestra change only when Registra is called.
  ''' </summary>
  Public Sub Reset()
    PulisciGrigliaTapparellaAlzata()
  End Sub

End Class
