' Turns clipboard text (such as a table of layers pasted from Word) into rows of the grid foglio
' and lets the user label each column. New_Load chooses a parser from the number of tab and
' carriage-return characters in txtClipboard, fills the grid, then makes the column with the
' longest text the layer-name column and gives every other column a fixed width. Header row 0
' becomes a dropdown per column, and closing one of these dropdowns keeps the labels unique and
' switches the cell types. colonnaTesto is the state shared by New_Load and that dropdown handler.
Imports DevComponents.DotNetBar
Imports Syncfusion.Drawing
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.XlsIO.Implementation
Imports TERMOLOG.Strumenti


''' <summary>
''' Permette la copia in tabella dei dati di strutture in formato Word 
''' </summary>
Public Class ctrInterpretaClipboard
  Public Event Chiudi(sender As Object, e As EventArgs)
  ''' <summary>
  ''' Reset to False at the end of each New_Load and by Registra.
  ''' </summary>
  Public Modificato As Boolean
  ''' <summary>
  ''' Header choices in a fixed order: index 0 "-" means unassigned and index 1 "Nome strato" marks
  ''' the text column. The dropdown handler relies on these positions.
  ''' </summary>
  Private ssc As System.Collections.Specialized.StringCollection
  ''' <summary>
  ''' Grid column (1-based) that holds the layer name; 0 once the user removes that label.
  ''' </summary>
  Private colonnaTesto As Integer = 1

  ''' <summary>
  ''' Only reads the clipboard into txtClipboard; the grid is filled later, when New_Load runs.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
    initForm()

  End Sub

  Private Sub initForm()
    On Error Resume Next
    SplitContainer1.Panel1Collapsed = True
    ' The clipboard is read once here; after that only btnIncolla reads it again.
    txtClipboard.Text = My.Computer.Clipboard.GetText()
  End Sub
  ''' <summary>
  ''' Imposta a false la proprietà Modificato
  ''' </summary>
  ''' <remarks>
  ''' Serve per evitare che il programma chieda conferma della chiusura
  ''' per qualcosa di non modificato
  ''' </remarks>
  Public Sub Registra()
    Modificato = False
  End Sub

  Public Sub New_Load()
    On Error Resume Next

    foglio.Visible = False
    Struttura_initGrid()

    ' More than 3 tabs means tab-separated cells, e.g. two rows of three cells give 4 tabs.
    ' Otherwise more than 10 CRs means one value per line; anything else is parsed as free text.
    If ContaTAB(txtClipboard.Text) > 3 Then
      CreaDaRigheConTab(txtClipboard.Text)
    Else
      If ContaVbCr(txtClipboard.Text) > 10 Then
        CreaDaRigheMonoValore(txtClipboard.Text)
      Else
        CreaDaRighe(txtClipboard.Text)
      End If

    End If

    'Cerco la colonna più lunga e la assegno al testo
    colonnaTesto = 1
    ' Only a strictly longer text moves the choice, so on a tie the first cell found wins,
    ' scanning row by row.
    Dim lunghezzaMax As Integer
    Dim larghezzaColonne As Single
    For r As Integer = 1 To foglio.RowCount
      For c As Integer = 1 To foglio.ColCount
        If foglio(r, c).Text.Length > lunghezzaMax Then
          lunghezzaMax = foglio(r, c).Text.Length
          colonnaTesto = c
        End If
      Next
    Next
    ' Non-text columns get 75 px and right alignment. Columns left of the text column are then
    ' centred instead, e.g. a numbering column.
    For c As Integer = 1 To foglio.ColCount
      If c <> colonnaTesto Then
        foglio.ColWidths.SetSize(c, 75)
        larghezzaColonne += foglio.ColWidths(c)
        foglio.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Right
      Else
        foglio.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left

      End If

      If c < colonnaTesto Then
        foglio.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
      End If

    Next
    ' Adding the row-header width lets the text column take whatever is left. E.g. width 800,
    ' scrollbar 17, header 40, three 75 px columns: 800-17-265-1 = 517.
    larghezzaColonne += foglio.ColWidths(0)
    foglio.ColWidths.SetSize(colonnaTesto, CInt(foglio.Width - SystemInformation.VerticalScrollBarWidth - larghezzaColonne - 1))

    ssc = New Specialized.StringCollection
    ssc.AddRange(New String() {"-", "Nome strato", "Spessore", "R", "Lambda", "Ro", "Capacità", "Mu", "N°"})
    ' Each header starts as "-" with an exclusive list, so only the listed labels can be chosen.
    For i As Integer = 1 To foglio.ColCount
      foglio(0, i).CellType = GridCellTypeName.ComboBox
      foglio(0, i).ChoiceList = ssc

      foglio(0, i).ExclusiveChoiceList = True
      foglio(0, i).CellValue = ssc(0).ToString
      foglio(0, i).Borders.Bottom = New GridBorder(GridBorderStyle.Custom, Color.Silver)
      foglio(0, i).Borders.Top = New GridBorder(GridBorderStyle.Custom, Color.Silver)
      foglio(0, i).Borders.Right = New GridBorder(GridBorderStyle.Custom, Color.Silver)
    Next
    foglio(0, colonnaTesto).Text = "Nome strato"
    foglio.Visible = True

    foglio.Refresh()
    Modificato = False
  End Sub
  ''' <summary>
  ''' Counts into the function's own return variable, so empty text gives 0.
  ''' </summary>
  Private Function ContaTAB(ByVal testo As String) As Integer
    On Error Resume Next

    For i As Integer = 0 To testo.Length - 1
      If testo(i) = vbTab Then
        ContaTAB += 1
      End If
    Next

  End Function

  ''' <summary>
  ''' Counts only CR, so text using bare LF line ends gives 0.
  ''' </summary>
  Private Function ContaVbCr(ByVal testo As String) As Integer
    On Error Resume Next

    For i As Integer = 0 To testo.Length - 1
      If testo(i) = vbCr Then
        ContaVbCr += 1
      End If
    Next

  End Function


  ''' <summary>
  ''' Splits each line into leading text and trailing numbers. E.g. "1 Intonaco 1,5 0,7" puts
  ''' "Intonaco" in column 1 and "1,5", "0,7" in columns 2 and 3.
  ''' </summary>
  Private Sub CreaDaRighe(ByVal testo As String)
    On Error Resume Next

    Dim serie As Integer = 1

    ' One spare row is kept ahead of the data, and the final spare row is removed after the loop.
    foglio.RowCount = 1

    If testo <> "" Then

      testo = testo.Replace(vbLf, "")
      Dim righe() As String = testo.Split(New String() {Chr(13)}, StringSplitOptions.None)
      For r As Integer = 0 To righe.Length - 1
        ' Reversing the line lets the scan start from its end. The first character that is not a
        ' digit, space, dot or comma ends the numeric part.
        Dim riga As String = New String(righe(r).Reverse.ToArray)
        riga = riga.Replace("´", "")
        Dim s1 As String = ""
        Dim s2 As String = ""

        For i As Integer = 0 To riga.Length - 1
          If Not IsNumeric(riga(i)) Then
            If riga(i) <> " " AndAlso riga(i) <> "." AndAlso riga(i) <> "," Then
              s2 = riga.Substring(0, i)
              s1 = riga.Substring(i)
              Exit For

            End If
          End If
        Next
        ' Lines lacking either text or numbers, including empty lines, are skipped and do not
        ' advance serie.
        If s1 <> "" AndAlso s2 <> "" Then

          Dim sepDec As String = Programma.Sep_Dec
          s1 = New String(s1.Reverse.ToArray())
          s1 = s1.Trim()

          ' Strips a leading number or letter label matching this row or the next (serie 1: "1 ",
          ' "2 ", "A ", "B "). Substring(2) drops two characters; any leftover space is removed by
          ' TrimStart.
          If s1.StartsWith(serie.ToString & " ") Then
            s1 = s1.Substring(2)
          End If
          If s1.StartsWith((serie + 1).ToString & " ") Then
            s1 = s1.Substring(2)
          End If

          If s1.ToUpper.StartsWith(Chr(64 + serie) & " ") Then
            s1 = s1.Substring(2)
          End If
          If s1.ToUpper.StartsWith(Chr(64 + serie + 1) & " ") Then
            s1 = s1.Substring(2)
          End If

          foglio(serie, 1).Text = s1.TrimStart
          foglio(serie, 1).HorizontalAlignment = GridHorizontalAlignment.Left

          s2 = New String(s2.Reverse.ToArray())
          s2 = s2.Trim
          Dim v() = s2.Split(" "c)
          If serie = 1 Then
            ' The first row fixes the column count; later rows can only widen it. Numbers start at
            ' column 2.
            foglio.ColCount = 1 + v.Length
          Else
            foglio.ColCount = Math.Max(foglio.ColCount, 1 + v.Length)
          End If
          For i As Integer = 0 To v.Count - 1
            foglio(serie, i + 2).Text = v(i).Trim
            ' Dots become the program's decimal separator in the cell value.
            foglio(serie, i + 2).CellValue = foglio(serie, i + 2).Text.Replace(".", sepDec)
          Next
          serie += 1
          foglio.RowCount += 1

        End If

      Next
    End If

    If foglio.RowCount > 1 Then
      foglio.RowCount -= 1

    End If


  End Sub


  ''' <summary>
  ''' Drops empty lines, then joins every nRighe lines with spaces into one row and hands the result
  ''' to CreaDaRighe. NumericUpDown1 gives the number of rows: 12 lines with a value of 4 gives
  ''' groups of 3.
  ''' </summary>
  Private Sub CreaDaRigheMonoValore(ByVal testo As String)
    On Error Resume Next

    Dim serie As Integer = 1
    Dim nRighe As Integer
    Dim c1 As Integer
    If testo <> "" Then
      testo = testo.Replace(vbLf, "")
      Dim righe() As String = testo.Split(New String() {Chr(13)}, StringSplitOptions.None)
      testo = ""
      For i As Integer = 0 To righe.Length - 1
        If righe(i) = "" Then
          Continue For
        End If
        testo &= righe(i)
        testo &= vbCr
        nRighe += 1
      Next

      ' Decimal division assigned to Integer is rounded, e.g. 10/4 = 2.5 becomes 2.
      nRighe = nRighe / Me.NumericUpDown1.Value
      righe = testo.Split(New String() {Chr(13)}, StringSplitOptions.None)
      testo = ""
      For i As Integer = 0 To righe.Length - 1

        c1 += 1
        testo &= righe(i)

        If c1 = nRighe Then
          c1 = 0
          testo &= vbCr
        Else
          testo &= " "
        End If
      Next
      ' Removes the trailing space or CR left by the empty last element of the split.
      testo = testo.TrimEnd
      CreaDaRighe(testo)
    End If

  End Sub
  ''' <summary>
  ''' Each line becomes a row and each tab-separated token goes to column c+1. Empty lines still
  ''' produce a row, and empty tokens keep their column position.
  ''' </summary>
  Private Sub CreaDaRigheConTab(ByVal testo As String)
    On Error Resume Next
    Dim serie As Integer = 1

    foglio.RowCount = 1

    If testo <> "" Then
      testo = testo.Replace(vbLf, "")
      Dim riga() As String = testo.Split(New String() {Chr(13)}, StringSplitOptions.None)
      For r As Integer = 0 To riga.Length - 1

        Dim sepDec As String = Programma.Sep_Dec

        Dim tk() = riga(r).Split(CChar(vbTab))
        If serie = 1 Then
          foglio.ColCount = 1 + tk.Length
        Else
          foglio.ColCount = Math.Max(foglio.ColCount, 1 + tk.Length)
        End If

        For c As Integer = 0 To tk.Count - 1
          If tk(c) = "" Then
            Continue For
          End If
          foglio(serie, c + 1).Text = tk(c).Trim
          ' Here the dot replacement is applied to Text, not to CellValue as in CreaDaRighe.
          foglio(serie, c + 1).Text = foglio(serie, c + 1).Text.Replace(".", sepDec)
        Next
        serie += 1
        foglio.RowCount += 1
      Next

    End If

    If foglio.RowCount > 1 Then
      foglio.RowCount -= 1

    End If

  End Sub



  ''' <summary>
  ''' Prepara la griglia degli elementi
  ''' </summary>
  ''' <remarks>
  ''' la prepara ampliandone la dimensione 
  ''' e effettuando il reset di tutti stili e formule
  ''' </remarks>

  Private Sub Struttura_initGrid()
    On Error Resume Next

    With foglio
      .BeginUpdate()

      ' Starts at 12 columns and 100 rows. Each parser then resets RowCount to 1 and sets ColCount
      ' from the data.
      .ColCount = 12

      Strumenti.Griglia.initGriglia(foglio, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
      Strumenti.Griglia.PulisciGriglia(foglio)
      Strumenti.Griglia.GrigliaDefaultAlignRight(foglio)

      .Properties.RowHeaders = True
      .DefaultRowHeight = 26
      .NumberedRowHeaders = True

      .RowCount = 100
      .EndUpdate()
      .Refresh()
    End With

  End Sub

  ''' <summary>
  ''' Overwrites any edits in the text box with the current clipboard, then parses again.
  ''' </summary>
  Private Sub btnIncolla_Click(sender As Object, e As EventArgs) Handles btnIncolla.Click
    txtClipboard.Text = My.Computer.Clipboard.GetText()
    New_Load()
  End Sub

  ''' <summary>
  ''' On a confirmed choice, the same label is reset to "-" in the row's other columns. "Nome
  ''' strato" makes this column the text column with text-box cells. Any other label makes it a
  ''' currency cell that re-reads its text, and clears colonnaTesto if it was that column. Types
  ''' change from row 2 down.
  ''' </summary>
  Private Sub foglio_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
    On Error Resume Next

    If e.PopupCloseType = Syncfusion.Windows.Forms.PopupCloseType.Done Then
      Dim r = foglio.CurrentCell.RowIndex
      Dim c = foglio.CurrentCell.ColIndex
      Dim val As String = foglio.CurrentCell.Renderer.ControlText

      For i = 1 To foglio.ColCount
        If i = c Then
          Continue For
        End If

        If foglio(r, i).CellValue = val Then
          foglio(r, i).CellValue = foglio(r, i).ChoiceList(0).ToString
        End If
      Next

      If val = foglio(r, c).ChoiceList(1).ToString Then
        colonnaTesto = c
      ElseIf colonnaTesto = c Then
        colonnaTesto = 0
      End If

      If colonnaTesto = c Then
        For i = 2 To foglio.RowCount

          foglio(i, c).CellType = GridCellTypeName.TextBox
        Next
      Else
        For i = 2 To foglio.RowCount
          foglio(i, c).CellType = CustomCellTypes.CurrencyCell.ToString
          foglio(i, c).CellValue = foglio(i, c).Text
        Next


      End If
    End If

  End Sub

  ''' <summary>
  ''' Copies the possibly edited text back to the clipboard, then parses again, so edits in the text
  ''' box are used.
  ''' </summary>
  Private Sub btnCalcola_Click(sender As Object, e As EventArgs) Handles btnCalcola.Click
    My.Computer.Clipboard.SetText(Me.txtClipboard.Text)
    New_Load()

  End Sub

  Private Sub btnVisualizza_Click(sender As Object, e As EventArgs) Handles btnVisualizza.Click
    Me.SplitContainer1.Panel1Collapsed = Not Me.SplitContainer1.Panel1Collapsed
  End Sub

  ''' <summary>
  ''' Changing the value does not parse again; it is read only by CreaDaRigheMonoValore on the next
  ''' New_Load.
  ''' </summary>
  Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

  End Sub
End Class
