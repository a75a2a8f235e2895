' Builds a report table of verification results inside a Syncfusion GridControl, row by row, on
' top of the drawing helpers of clGriglia_Base. Callers open a block with a title and a header,
' append one row per check, and close it; a separate checklist layout uses only the Descrizione,
' ValorePrima and Valore columns. Every row method writes at the current row nRiga and reads and
' then clears the inherited riga_grigia flag, so shading applies to one row at a time. The row
' index of the checklist summary is remembered in nRigaCheckList_Totale, where a "Dettagli" button
' can later be hosted and removed, and where a list of failing elements can be moved in. Clicks on
' link cells either open an absolute URI or are passed to the owner through LinkLabelClicked.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi
Imports Termolog.Strumenti

Public Class clGriglia_Verifiche : Inherits clGriglia_Base

  ''' <summary>
  ''' One row of a single-limit verification: the measured Valore, its Limite, an optional earlier
  ''' value and the outcome. Verificato is only shown when VerificaOK is True.
  ''' </summary>
  Public Structure E_RIGA_VERIFICA
    Dim Descrizione As String

    Dim Valore As Double
    Dim Limite As Double

    ''' <summary>
    ''' Nullable so that a missing earlier value is written as "-" instead of a number.
    ''' </summary>
    Dim ValorePrima As Double?

    Dim Um As String

    Dim Verificato As Boolean
    ''' <summary>
    ''' Gates the outcome column: when False the row shows "-" whatever Verificato holds.
    ''' </summary>
    Dim VerificaOK As Boolean

    ''' <summary>
    ''' True when both numbers are real values; infinities still count as not NaN.
    ''' </summary>
    Public Function NotNaN() As Boolean
      Return Not Double.IsNaN(Valore) AndAlso Not Double.IsNaN(Limite)
    End Function

  End Structure

  ''' <summary>
  ''' Verification row with two limits; Verificato2 is the outcome against the second limit and is
  ''' read only when Verificato is False.
  ''' </summary>
  Public Structure E_RIGA_DOPPIA_VERIFICA
    Dim Descrizione As String

    Dim Valore As Double
    Dim Limite As Double
    Dim Limite2 As Double

    Dim ValorePrima As Double?

    Dim Um As String

    Dim Verificato As Boolean
    Dim Verificato2 As Boolean
    Dim VerificaOK As Boolean

    Public Function NotNaN() As Boolean
      Return Not Double.IsNaN(Valore) AndAlso Not Double.IsNaN(Limite) AndAlso Not Double.IsNaN(Limite2)
    End Function

  End Structure

  ''' <summary>
  ''' Grid column indices, starting at 1 so that Descrizione is 2 and Verificato is 10. The Spazio_
  ''' columns get zero width and act as hidden separators that merged ranges can span.
  ''' </summary>
  Public Enum E_COLONNA
    Spazio_inizio = 1
    Descrizione = Spazio_inizio + 1
    Spazio_1
    ValorePrima
    Spazio_2
    Valore
    Limite
    Um
    Spazio_3
    Verificato
  End Enum

  ''' <summary>
  ''' Row of the checklist summary cell, set by Tabella_Valore_CheckList_Totale; 0 means none, and
  ''' the details button and failing-elements list do nothing while it stays 0.
  ''' </summary>
  Protected nRigaCheckList_Totale As Integer = 0

  Protected WithEvents btnDettagli As ButtonX
  Public Event ButtonDettagliClicked As EventHandler

  Public Event LinkLabelClicked(link As String)

  ''' <summary>
  ''' Base settings come from the ClGlobal fields; nColonne is set to the last enum value so loops
  ''' "To nColonne" cover columns 1 to 10.
  ''' </summary>
  Public Sub New(ByRef _Grid As GridControl)
    MyBase.New(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, _Grid, Nothing, False, "", False, False, False, False, "", False)

    AddHandler _Grid.KeyDown, AddressOf Grid_KeyDown
    AddHandler _Grid.CellMouseDown, AddressOf Grid_CellMouseDown

    nColonne = E_COLONNA.Verificato
  End Sub

  ''' <summary>
  ''' True for as long as a details button instance exists, which is between
  ''' Tabella_CheckList_AggiungiDettagli and its removal.
  ''' </summary>
  Public ReadOnly Property HaDettagli As Boolean
    Get
      Return btnDettagli IsNot Nothing
    End Get
  End Property

#Region "GRIGLIA GENERALE"

  ''' <summary>
  ''' The hosted button is removed first so that the grid reset does not keep a control cell
  ''' pointing at it.
  ''' </summary>
  Public Overrides Sub InitGrid()
    If HaDettagli Then
      Tabella_CheckList_RimuoviDettagli()
    End If

    MyBase.InitGrid()
  End Sub

  ''' <summary>
  ''' Fixed pixel widths: the three separators are hidden and Spazio_inizio is an 8 px left margin,
  ''' for a visible total of 820 px.
  ''' </summary>
  Public Overrides Sub LarghezzaColonne()
    ' On Error Resume Next

    Grid.ColWidths(E_COLONNA.Spazio_inizio) = 8
    Grid.ColWidths(E_COLONNA.Spazio_1) = 0
    Grid.ColWidths(E_COLONNA.Spazio_2) = 0
    Grid.ColWidths(E_COLONNA.Spazio_3) = 0


    Grid.ColWidths(E_COLONNA.Um) = 60
    Grid.ColWidths(E_COLONNA.ValorePrima) = 70
    Grid.ColWidths(E_COLONNA.Valore) = 80
    Grid.ColWidths(E_COLONNA.Limite) = 80

    Grid.ColWidths(E_COLONNA.Verificato) = 60
    Grid.ColWidths(E_COLONNA.Descrizione) = 462
  End Sub

  ''' <summary>
  ''' Used when there is nothing to verify: clears the grid and writes only a title, within
  ''' BeginUpdate/EndUpdate so it repaints once.
  ''' </summary>
  Public Sub CreazioneTabella_NoVerifiche(testo As String)
    ' On Error Resume Next

    _Grid.BeginUpdate()

    InitGrid()


    Griglia.Titolo_SenzaRettangolo(_Grid, testo, nRiga, E_COLONNA.Descrizione, nColonne, False)

    _Grid.EndUpdate()
  End Sub

#End Region

#Region "VERIFICHE"

  ''' <summary>
  ''' In checklist mode the title spans only up to Valore, matching the narrower checklist table;
  ''' otherwise it spans up to nColonne.
  ''' </summary>
  Public Overridable Sub Tabella_Titolo(titolo As String, Optional commento As String = "", Optional checkList As Boolean = False)
    ' On Error Resume Next

    Titolo_Commento(titolo, commento, E_COLONNA.Descrizione, CInt(IIf(checkList, E_COLONNA.Valore, nColonne)))
  End Sub

  ''' <summary>
  ''' Header row for a verification block, with the same column layout as Tabella_Riga_Verifica, so
  ''' both must get the same valorePrima value. Blank col1 or col2 fall back to the resource labels
  ''' for value and limit.
  ''' </summary>
  Public Overridable Sub Tabella_Intestazione_Verifica(Optional Descrizione As String = "", Optional valorePrima As Boolean = False, Optional col1 As String = "", Optional col2 As String = "")
    ' On Error Resume Next

    aggiungiRiga()

    _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

    ' With an earlier value, ValorePrima is merged with Spazio_2 to show its own column; without
    ' one, ValorePrima is merged into the description.
    If valorePrima Then
      CoveredRanges(nRiga, E_COLONNA.ValorePrima, nRiga, E_COLONNA.Spazio_2)

      Grid(nRiga, E_COLONNA.ValorePrima).Text = My.Resources.Valore_prima
    Else
      CoveredRanges(nRiga, E_COLONNA.Descrizione, nRiga, E_COLONNA.ValorePrima)
    End If

    If Descrizione <> "" Then
      Grid.Item(nRiga, E_COLONNA.Descrizione).Text = Descrizione
      Grid.Item(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
    End If

    If String.IsNullOrEmpty(col1) Then
      col1 = My.Resources.Valore
    End If

    If String.IsNullOrEmpty(col2) Then
      col2 = My.Resources.Limite
    End If

    Grid(nRiga, E_COLONNA.Valore).Text = col1
    Grid(nRiga, E_COLONNA.Limite).Text = col2
    Grid(nRiga, E_COLONNA.Um).Text = My.Resources.Um

    Grid(nRiga, E_COLONNA.Verificato).Text = My.Resources.Verificato

    ' The left black border marks the start of each visible group: description, the value group
    ' and the outcome. The separators get no border or fill, so the header box shows gaps between
    ' groups.
    For i As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne
      If valorePrima Then
        Select Case i
          Case E_COLONNA.Descrizione, E_COLONNA.ValorePrima, E_COLONNA.Verificato
            Grid_Cella_RigaSinistraNera(nRiga, i)
        End Select
      Else
        Select Case i
          Case E_COLONNA.Descrizione, E_COLONNA.Valore, E_COLONNA.Verificato
            Grid_Cella_RigaSinistraNera(nRiga, i)
        End Select
      End If

      Select Case i
        Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2, E_COLONNA.Spazio_3
          'non faccio nulla
        Case Else
          Grid_Cella_RigaSopraNera(nRiga, i)
          Grid_Cella_RigaSottoNera(nRiga, i)
          Grid_Cella_RigaDestraNera(nRiga, i)

          Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
      End Select
    Next
    ' The first data row after the header is never shaded.
    riga_grigia = False
  End Sub

  ''' <summary>
  ''' Writes one verification row. Values are formatted as text with three decimals, for example
  ''' 1234.5 becomes "1,234.500" with the current culture's separators; NaN or infinite values show
  ''' the N_C resource instead.
  ''' </summary>
  Public Overridable Sub Tabella_Riga_Verifica(rigaVerifica As E_RIGA_VERIFICA, Optional valorePrima As Boolean = False, Optional soloVerifica As Boolean = False, Optional asterisco As Boolean = False)
    ' On Error Resume Next

    aggiungiRiga()

    If valorePrima Then
      CoveredRanges(nRiga, E_COLONNA.ValorePrima, nRiga, E_COLONNA.Spazio_2)

      If rigaVerifica.ValorePrima IsNot Nothing Then
        Grid(nRiga, E_COLONNA.ValorePrima).CellValue = Format(rigaVerifica.ValorePrima.Value, "#,##0.000")
      Else
        Grid(nRiga, E_COLONNA.ValorePrima).Text = "-"
        Grid(nRiga, E_COLONNA.ValorePrima).HorizontalAlignment = GridHorizontalAlignment.Center
      End If
    Else
      CoveredRanges(nRiga, E_COLONNA.Descrizione, nRiga, E_COLONNA.ValorePrima)
    End If
    Grid(nRiga, E_COLONNA.Descrizione).Text = rigaVerifica.Descrizione
    Grid(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left


    Grid(nRiga, E_COLONNA.Um).Text = rigaVerifica.Um
    Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

    If Double.IsNaN(rigaVerifica.Valore) OrElse Double.IsInfinity(rigaVerifica.Valore) Then
      Grid(nRiga, E_COLONNA.Valore).CellValue = My.Resources.N_C
    Else
      Grid(nRiga, E_COLONNA.Valore).CellValue = Format(rigaVerifica.Valore, "#,##0.000")
    End If

    If Double.IsNaN(rigaVerifica.Limite) OrElse Double.IsInfinity(rigaVerifica.Limite) Then
      Grid(nRiga, E_COLONNA.Limite).CellValue = My.Resources.N_C
    Else
      ' The limit is stored as a number with a cell format rather than as preformatted text.
      Grid(nRiga, E_COLONNA.Limite).CellValue = rigaVerifica.Limite
      Grid(nRiga, E_COLONNA.Limite).Format = "#,##0.000"
    End If

    ' soloVerifica hides both numbers with "-" and keeps only the outcome.
    If soloVerifica Then
      Grid(nRiga, E_COLONNA.Valore).CellValue = "-"
      Grid(nRiga, E_COLONNA.Limite).CellValue = "-"
    End If

    Grid(nRiga, E_COLONNA.Verificato).Text = "-"

    ' Outcome shows SI or NO in the matching colour, bold, with "*" appended when asked; otherwise
    ' it stays "-".
    If rigaVerifica.VerificaOK Then
      Grid(nRiga, E_COLONNA.Verificato).Text = IIf(rigaVerifica.Verificato, My.Resources.SI, My.Resources.NO)
      If asterisco Then
        Grid(nRiga, E_COLONNA.Verificato).Text &= "*"
      End If
      Grid(nRiga, E_COLONNA.Verificato).TextColor = IIf(rigaVerifica.Verificato, colore_SI, colore_NO)
      Grid(nRiga, E_COLONNA.Verificato).Font.Bold = True
    End If
    Grid(nRiga, E_COLONNA.Verificato).HorizontalAlignment = GridHorizontalAlignment.Center

    ' Same group borders as the header, but rows get a grey bottom line and grey fill only when
    ' riga_grigia was set by the caller for this row.
    For i As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne
      If valorePrima Then
        Select Case i
          Case E_COLONNA.Descrizione, E_COLONNA.ValorePrima, E_COLONNA.Verificato
            Grid_Cella_RigaSinistraNera(nRiga, i)
        End Select
      Else
        Select Case i
          Case E_COLONNA.Descrizione, E_COLONNA.Valore, E_COLONNA.Verificato
            Grid_Cella_RigaSinistraNera(nRiga, i)
        End Select
      End If

      Select Case i
        Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2, E_COLONNA.Spazio_3
          'non faccio nulla
        Case Else
          Grid_Cella_RigaSottoGrigia(nRiga, i)
          Grid_Cella_RigaDestraNera(nRiga, i)

          If riga_grigia Then
            Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
          End If
      End Select
    Next
    riga_grigia = False
  End Sub

  ''' <summary>
  ''' Two-limit variant: values use one decimal and the Limite cell holds both limits as text. For
  ''' example, Limite 20 and Limite2 NaN give "20.0 / " followed by N_C.
  ''' </summary>
  Public Sub Tabella_Riga_Verifica(rigaVerifica As E_RIGA_DOPPIA_VERIFICA, Optional valorePrima As Boolean = False)
    ' On Error Resume Next

    aggiungiRiga()

    If valorePrima Then
      CoveredRanges(nRiga, E_COLONNA.ValorePrima, nRiga, E_COLONNA.Spazio_2)

      If rigaVerifica.ValorePrima IsNot Nothing Then
        Grid(nRiga, E_COLONNA.ValorePrima).CellValue = Format(rigaVerifica.ValorePrima.Value, "#,##0.0")
      Else
        Grid(nRiga, E_COLONNA.ValorePrima).Text = "-"
        Grid(nRiga, E_COLONNA.ValorePrima).HorizontalAlignment = GridHorizontalAlignment.Center
      End If
    Else
      CoveredRanges(nRiga, E_COLONNA.Descrizione, nRiga, E_COLONNA.ValorePrima)
    End If
    Grid(nRiga, E_COLONNA.Descrizione).Text = rigaVerifica.Descrizione
    Grid(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left


    Grid(nRiga, E_COLONNA.Um).Text = rigaVerifica.Um
    Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

    If Double.IsNaN(rigaVerifica.Valore) Then
      Grid(nRiga, E_COLONNA.Valore).CellValue = My.Resources.N_C
      Grid(nRiga, E_COLONNA.Valore).HorizontalAlignment = GridHorizontalAlignment.Center
    Else
      Grid(nRiga, E_COLONNA.Valore).CellValue = Format(rigaVerifica.Valore, "#,##0.0")
    End If

    Dim testoLimite As String = ""

    If Double.IsNaN(rigaVerifica.Limite) Then
      testoLimite &= My.Resources.N_C
    Else
      testoLimite &= rigaVerifica.Limite.ToString("N1")
    End If
    testoLimite &= " / "
    If Double.IsNaN(rigaVerifica.Limite2) Then
      testoLimite &= My.Resources.N_C
    Else
      testoLimite &= rigaVerifica.Limite2.ToString("N1")
    End If
    Grid(nRiga, E_COLONNA.Limite).CellValue = testoLimite

    ' Centred only when both limits are missing, since the text then holds no numbers.
    If Double.IsNaN(rigaVerifica.Limite) AndAlso Double.IsNaN(rigaVerifica.Limite2) Then
      Grid(nRiga, E_COLONNA.Limite).HorizontalAlignment = GridHorizontalAlignment.Center
    End If
    Grid(nRiga, E_COLONNA.Verificato).Text = "-"

    ' Passing the first limit gives SI; failing it but passing the second gives the SI0 resource,
    ' also in the SI colour; failing both gives NO.
    If rigaVerifica.VerificaOK Then

      If rigaVerifica.Verificato Then
        Grid(nRiga, E_COLONNA.Verificato).Text = My.Resources.SI
        Grid(nRiga, E_COLONNA.Verificato).TextColor = colore_SI
      Else
        If rigaVerifica.Verificato2 Then
          Grid(nRiga, E_COLONNA.Verificato).Text = My.Resources.SI0
          Grid(nRiga, E_COLONNA.Verificato).TextColor = colore_SI
        Else
          Grid(nRiga, E_COLONNA.Verificato).Text = My.Resources.NO
          Grid(nRiga, E_COLONNA.Verificato).TextColor = colore_NO
        End If
      End If


      Grid(nRiga, E_COLONNA.Verificato).Font.Bold = True
    End If
    Grid(nRiga, E_COLONNA.Verificato).HorizontalAlignment = GridHorizontalAlignment.Center

    For i As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne
      If valorePrima Then
        Select Case i
          Case E_COLONNA.Descrizione, E_COLONNA.ValorePrima, E_COLONNA.Verificato
            Grid_Cella_RigaSinistraNera(nRiga, i)
        End Select
      Else
        Select Case i
          Case E_COLONNA.Descrizione, E_COLONNA.Valore, E_COLONNA.Verificato
            Grid_Cella_RigaSinistraNera(nRiga, i)
        End Select
      End If

      Select Case i
        Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2, E_COLONNA.Spazio_3
          'non faccio nulla
        Case Else
          Grid_Cella_RigaSottoGrigia(nRiga, i)
          Grid_Cella_RigaDestraNera(nRiga, i)

          If riga_grigia Then
            Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
          End If
      End Select
    Next
    riga_grigia = False
  End Sub

  ''' <summary>
  ''' Closes the block with a black bottom border on the last visible cells and then adds one
  ''' trailing row.
  ''' </summary>
  Public Overridable Sub Tabella_Chiusura_Verifica()
    ' On Error Resume Next

    For i As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne
      Select Case i
        Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2, E_COLONNA.Spazio_3
          'non faccio nulla
        Case Else
          Grid_Cella_RigaSottoNera(nRiga, i)
      End Select
    Next

    aggiungiRiga()
  End Sub

#End Region

#Region "CHECK LIST"

  ''' <summary>
  ''' Checklist header: ValorePrima (merged with Spazio_2) holds col1, defaulting to the Esito
  ''' label, and Valore holds col2, defaulting to Verificato. Columns after Valore are left out.
  ''' </summary>
  Public Overridable Sub Tabella_Intestazione_CheckList(Optional col1 As String = "", Optional col2 As String = "")
    ' On Error Resume Next

    If String.IsNullOrEmpty(col1) Then
      col1 = My.Resources.Esito
    End If

    If String.IsNullOrEmpty(col2) Then
      col2 = My.Resources.Verificato
    End If

    aggiungiRiga()

    _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center
    CoveredRanges(nRiga, E_COLONNA.ValorePrima, nRiga, E_COLONNA.Spazio_2)

    Grid(nRiga, E_COLONNA.ValorePrima).Text = col1
    Grid(nRiga, E_COLONNA.Valore).Text = col2

    ' Left borders open the description and the first value group; the loop stops at Valore, so
    ' the checklist box ends there.
    For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Valore
      Select Case i
        Case E_COLONNA.Descrizione, E_COLONNA.ValorePrima
          Grid_Cella_RigaSinistraNera(nRiga, i)
      End Select

      Select Case i
        Case E_COLONNA.Spazio_1, E_COLONNA.Spazio_inizio
          'non faccio nulla
        Case Else
          Grid_Cella_RigaSopraNera(nRiga, i)
          Grid_Cella_RigaSottoNera(nRiga, i)
          Grid_Cella_RigaDestraNera(nRiga, i)

          Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
      End Select
    Next
    riga_grigia = False
  End Sub

  ''' <summary>
  ''' Checklist row: description in column 2, col1 and col2 in the two value cells, with the same
  ''' border and riga_grigia rules as the header.
  ''' </summary>
  Public Overridable Sub Tabella_Riga_CheckList(verifica As String, col1 As String, col2 As String)
    ' On Error Resume Next

    aggiungiRiga()

    Grid(nRiga, E_COLONNA.Descrizione).Text = verifica
    Grid(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
    CoveredRanges(nRiga, E_COLONNA.ValorePrima, nRiga, E_COLONNA.Spazio_2)

    Grid(nRiga, E_COLONNA.ValorePrima).Text = col1
    Grid(nRiga, E_COLONNA.Valore).Text = col2

    For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Valore
      Select Case i
        Case E_COLONNA.Descrizione, E_COLONNA.ValorePrima
          Grid_Cella_RigaSinistraNera(nRiga, i)
      End Select

      Select Case i
        Case E_COLONNA.Spazio_1, E_COLONNA.Spazio_inizio
          'non faccio nulla
        Case Else
          Grid_Cella_RigaSottoGrigia(nRiga, i)
          Grid_Cella_RigaDestraNera(nRiga, i)

          If riga_grigia Then
            Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
          End If
      End Select
    Next
    riga_grigia = False
  End Sub

  ''' <summary>
  ''' Row for a check that does not apply: N_C and "-", both centred after the base row is written.
  ''' </summary>
  Public Overridable Sub Tabella_Riga_CheckList(verifica As String)
    ' On Error Resume Next

    Tabella_Riga_CheckList(verifica, My.Resources.N_C, "-")
    Grid(nRiga, E_COLONNA.ValorePrima).HorizontalAlignment = GridHorizontalAlignment.Center
    Grid(nRiga, E_COLONNA.Valore).HorizontalAlignment = GridHorizontalAlignment.Center
  End Sub

  ''' <summary>
  ''' Colours and bolds an existing cell by outcome; the text is left as is.
  ''' </summary>
  Protected Sub Tabella_Valore_CheckList(nrRiga As Integer, nrColonna As Integer, verificato As Boolean)
    ' On Error Resume Next

    Grid(nrRiga, nrColonna).TextColor = IIf(verificato, colore_SI, colore_NO)
    Grid(nrRiga, nrColonna).Font.Bold = True
  End Sub

  Public Sub Tabella_Valore_CheckList(nrRiga As Integer, verificato As Boolean)
    ' On Error Resume Next

    Tabella_Valore_CheckList(nrRiga, E_COLONNA.Valore, verificato)
  End Sub

  ''' <summary>
  ''' Writes "verified / total" and SI only when all are verified. For example 3 of 5 gives "3 / 5",
  ''' NO and the NO colour; a total of 0 leaves the row untouched.
  ''' </summary>
  Public Overridable Sub Tabella_Valore_CheckList(nrRiga As Integer, totale As Integer, verificati As Integer)
    ' On Error Resume Next

    If totale > 0 Then
      Grid(nrRiga, E_COLONNA.ValorePrima).Text = verificati & " / " & totale
      Grid(nrRiga, E_COLONNA.Valore).Text = IIf(totale = verificati, My.Resources.SI, My.Resources.NO)

      Tabella_Valore_CheckList(nrRiga, totale = verificati)
    End If
  End Sub

  ''' <summary>
  ''' Turns a row into the checklist summary banner: white bold text on the SI or NO colour, merged
  ''' from Descrizione to nrColonna unless they are the same column. The row is remembered for the
  ''' details button and the failing-elements list.
  ''' </summary>
  Protected Sub Tabella_Valore_CheckList_Totale(nrRiga As Integer, nrColonna As Integer, verificato As Boolean, nzeb As Boolean)
    ' On Error Resume Next

    nRigaCheckList_Totale = nrRiga

    If E_COLONNA.Descrizione = nrColonna Then
      'non faccio nulla
    Else
      CoveredRanges(nrRiga, E_COLONNA.Descrizione, nrRiga, nrColonna)
    End If

    ' The suffix is " CAM" or " NZEB" depending on ClGlobal.prog.StoVerificandoCAM, and is added
    ' only when nzeb is True.
    Grid(nrRiga, E_COLONNA.Descrizione).Text = IIf(verificato, "Verifica superata", "VERIFICA NON SUPERATA") & IIf(nzeb, IIf(ClGlobal.prog.StoVerificandoCAM, " CAM", " NZEB"), "")
    Grid(nrRiga, E_COLONNA.Descrizione).TextColor = Color.White
    Grid(nrRiga, E_COLONNA.Descrizione).BackColor = IIf(verificato, colore_SI, colore_NO)
    Grid(nrRiga, E_COLONNA.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
    Grid(nrRiga, E_COLONNA.Descrizione).Font.Bold = True
  End Sub

  Public Overridable Sub Tabella_Valore_CheckList_Totale(nrRiga As Integer, verificato As Boolean, nzeb As Boolean)
    ' On Error Resume Next

    Tabella_Valore_CheckList_Totale(nrRiga, E_COLONNA.Descrizione, verificato, nzeb)
  End Sub

  ''' <summary>
  ''' Bottom black border up to Valore, then one blank row, or two when aggiungiTotale is True.
  ''' </summary>
  Public Overridable Sub Tabella_Chiusura_CheckList(Optional aggiungiTotale As Boolean = True)
    ' On Error Resume Next

    For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Valore
      Select Case i
        Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1
          'non faccio nulla
        Case Else
          Grid_Cella_RigaSottoNera(nRiga, i)
      End Select
    Next

    aggiungiRiga()

    If aggiungiTotale Then
      aggiungiRiga()
    End If
  End Sub

  ''' <summary>
  ''' Hosts a fresh details button in the summary row at nrColonna. It is skipped when no summary
  ''' row is known or that row lies past the grid's row count.
  ''' </summary>
  Protected Sub Tabella_CheckList_AggiungiDettagli(nrColonna As Integer)
    ' On Error Resume Next

    If nRigaCheckList_Totale = 0 OrElse nRigaCheckList_Totale > Grid.RowCount Then
      Exit Sub
    End If

    InitBtnDettagli()

    Grid.Item(nRigaCheckList_Totale, nrColonna).CellType = GridCellTypeName.Control
    Grid.Item(nRigaCheckList_Totale, nrColonna).Control = btnDettagli
  End Sub

  ''' <summary>
  ''' The public overload always places the button in the ValorePrima column.
  ''' </summary>
  Public Overridable Sub Tabella_CheckList_AggiungiDettagli()
    ' On Error Resume Next

    Tabella_CheckList_AggiungiDettagli(E_COLONNA.ValorePrima)
  End Sub

  ''' <summary>
  ''' Detaches and disposes the button, then rebuilds the grid from its own XML saved to a temp
  ''' file. This round trip is how the control cell is replaced, and the temp file is deleted
  ''' afterwards.
  ''' </summary>
  Public Sub Tabella_CheckList_RimuoviDettagli()
    ' On Error Resume Next

    If nRigaCheckList_Totale = 0 OrElse nRigaCheckList_Totale > Grid.RowCount OrElse btnDettagli Is Nothing Then
      Exit Sub
    End If

    RemoveHandler btnDettagli.Click, AddressOf btnDettagli_Click
    btnDettagli.Dispose()
    btnDettagli = Nothing

    Dim percorsoXml = Path.Combine(Path.GetTempPath, "grid.xml")
    Grid.SaveXml(percorsoXml)

    Grid.BeginUpdate(Syncfusion.Windows.Forms.BeginUpdateOptions.Invalidate)
    Grid.InitializeFromXml(percorsoXml)
    Grid.EndUpdate(True)

    File.Delete(percorsoXml)
  End Sub

  ''' <summary>
  ''' Any earlier button is unhooked and disposed first, so at most one instance keeps a Click
  ''' handler.
  ''' </summary>
  Private Sub InitBtnDettagli()
    ' On Error Resume Next

    If btnDettagli IsNot Nothing Then
      RemoveHandler btnDettagli.Click, AddressOf btnDettagli_Click
      btnDettagli.Dispose()
      btnDettagli = Nothing
    End If

    btnDettagli = New ButtonX
    btnDettagli.Text = "Dettagli"
    btnDettagli.Tooltip = "Consulta i dettagli della verifica"
    btnDettagli.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
    btnDettagli.ImagePosition = eImagePosition.Left
    btnDettagli.Image = Archivi.My.Resources.Resources.Document_16
    btnDettagli.Style = eDotNetBarStyle.Office2010
    btnDettagli.ColorTable = eButtonColor.BlueOrb
    btnDettagli.Cursor = Cursors.Hand
    btnDettagli.FocusCuesEnabled = False

    AddHandler btnDettagli.Click, AddressOf btnDettagli_Click
  End Sub

#End Region

#Region "ANALISI CHECK LIST"

  ''' <summary>
  ''' Appends a titled list of failing elements at the end of the grid, then moves that whole block
  ''' up to nrRiga. A row of 0 means the row after the checklist summary. A target at or beyond the
  ''' current last row ends the method, as does an empty list.
  ''' </summary>
  Protected Sub Tabella_Verifiche_Negative(nrRiga As Integer, nrColonna As Integer, elementi As List(Of String), aggiungiAnalisi As Boolean)
    ' On Error Resume Next

    If elementi Is Nothing OrElse elementi.Count = 0 Then
      Exit Sub
    End If


    If nrRiga = 0 Then
      nrRiga = nRigaCheckList_Totale + 1
    End If

    If nrRiga >= nRiga Then
      Exit Sub
    End If

    ' The block starts at the current row before the title is written, so the title is moved too.
    Dim nrRigaIniziale As Integer = nRiga
    Titolo(My.Resources.ELENCO_DEGLI_ELEMENTI_CHE_NON_, "")

    CoveredRanges(nRiga, 2, nRiga, nrColonna)

    Grid_Cella_RigaSottoNera(nRiga, 2)

    riga_grigia = False

    For Each nome In elementi
      aggiungiRiga()

      CoveredRanges(nRiga, 2, nRiga, nrColonna)

      Grid(nRiga, 2).Text = nome
      Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left

      Grid_Cella_RigaSinistraNera(nRiga, 2)
      Grid_Cella_RigaDestraNera(nRiga, 2)
      Grid_Cella_RigaSottoGrigia(nRiga, 2)

      If riga_grigia Then
        Grid_Cella_RiempimentoGrigioChiaro(nRiga, 2)
      End If

      riga_grigia = False
    Next

    Grid_Cella_RigaSottoNera(nRiga, 2)

    ' Inclusive row count of the block. For example, rows 40 to 45 give 6 rows, moved so that they
    ' start at nrRiga.
    Dim count = nRiga - nrRigaIniziale + 1

    Grid.Rows.MoveRange(nrRigaIniziale, count, nrRiga)
  End Sub

  Public Overridable Sub Tabella_Verifiche_Negative(nrRiga As Integer, elementi As List(Of String), aggiungiAnalisi As Boolean)
    ' On Error Resume Next

    Tabella_Verifiche_Negative(nrRiga, E_COLONNA.Valore, elementi, aggiungiAnalisi)
  End Sub

  ''' <summary>
  ''' Only when Programma.isLogicalInterno(False) is True: adds a 5 px spacer row, then a full-width
  ''' link row. Its "ANALISI" tag is not an absolute URI, so a click raises LinkLabelClicked with
  ''' that tag.
  ''' </summary>
  Public Sub Tabella_LinkAnalisi()
    ' On Error Resume Next

    If Not Strumenti.Programma.isLogicalInterno(False) Then Exit Sub

    aggiungiRiga()
    CoveredRanges(nRiga, 2, nRiga, nColonne)
    Grid.RowHeights(nRiga) = 5

    aggiungiRiga()

    CoveredRanges(nRiga, 2, nRiga, nColonne)

    InitLink()

    Grid.Item(nRiga, 2).CellType = CustomCellTypes.LinkLabel.ToString
    Grid.Item(nRiga, 2).Text = "L'ASSISTENTE VIRTUALE ti aiuta ad analizzare e risolvere gli elementi che non superano la verifica"
    Grid.Item(nRiga, 2).Tag = "ANALISI"
    Grid.Item(nRiga, 2).CellTipText = My.Resources.Analizza_la_verifica_negativa.ToUpper & vbCrLf & My.Resources.Segui_i_suggerimenti_di_TERMOLOG
    Grid.Item(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
    Grid.Item(nRiga, 2).VerticalAlignment = GridVerticalAlignment.Middle

    Grid(nRiga, 2).Font = New GridFontInfo(clFont.FontStandard(10, False))
  End Sub

#End Region

  ''' <summary>
  ''' 'www.syncfusion.com/forums/78077/link-cell-in-grid
  ''' Test:
  ''' 1. clicco solo sul link (mi apre il link)
  ''' 2. clicco sul resto della cella (non apre il link)
  ''' 3. seleziono ma non clicco sul link
  ''' </summary>
  ''' <param name="commento"></param>
  Public Sub Tabella_BoxCommento(ParamArray commento() As String)
    ' Same box with no link row; the array passed as ParamArray goes through unchanged.
    Tabella_BoxCommento(Nothing, commento)
  End Sub

  ''' <summary>
  ''' 'www.syncfusion.com/forums/78077/link-cell-in-grid
  ''' Test:
  ''' 1. clicco solo sul link (mi apre il link)
  ''' 2. clicco sul resto della cella (non apre il link)
  ''' 3. seleziono ma non clicco sul link
  ''' </summary>
  ''' <param name="link">Descrizione, LinkDestinazione</param>
  ''' <param name="commento"></param>
  Public Sub Tabella_BoxCommento(link As Tuple(Of String, String), ParamArray commento() As String)
    ' On Error Resume Next
    Dim colonna_iniziale As Integer = 2 ' colonna iniziale ove scrivere il commento
    ' Each comment fills one merged row from column 2 to the last column, framed in dark grey,
    ' with the top line drawn on the first row only.
    Dim colonna_finale As Integer = nColonne ' colonna finale ove scrivere il commento

    Dim primaRiga = True

    For Each comm In commento
      aggiungiRiga()

      CoveredRanges(nRiga, colonna_iniziale, nRiga, colonna_finale)

      If primaRiga Then
        Griglia.RigaSopraGrigioScuro(Grid, nRiga, colonna_iniziale)

        primaRiga = False
      End If

      Griglia.RigaSinistraGrigioScuro(Grid, nRiga, colonna_iniziale)
      Griglia.RigaDestraGrigioScuro(Grid, nRiga, colonna_iniziale)

      ' Text containing HTML tags is shown through a hosted LabelX that renders it, while the cell
      ' text keeps a tag-free copy. Both paths indent with three spaces.
      If ControlliStringhe.HTML_ContieneTag(comm) Then
        Dim l As New LabelX()
        l.Text = comm
        l.PaddingLeft = 10
        l.Font = clFont.FontStandard(10, False)

        'www.syncfusion.com/kb/10053/how-to-embed-information-in-the-grid-cell
        Grid(nRiga, colonna_iniziale).CellType = GridCellTypeName.Control
        Grid(nRiga, colonna_iniziale).Control = l
        Grid(nRiga, colonna_iniziale).Text = String.Concat("   ", ControlliStringhe.HTML_RimuoviTag(comm))
      Else
        Grid(nRiga, colonna_iniziale).Text = String.Concat("   ", comm)
      End If


      Grid(nRiga, colonna_iniziale).HorizontalAlignment = GridHorizontalAlignment.Left
      Grid(nRiga, colonna_iniziale).Font = New GridFontInfo(clFont.FontStandard(10, False))
    Next

    ' Optional link row: Item1 is the visible text, and Item2 is the click target stored in Tag
    ' and shown as the tooltip.
    If Not IsNothing(link) Then
      aggiungiRiga()
      CoveredRanges(nRiga, colonna_iniziale, nRiga, colonna_finale)
      Griglia.RigaSinistraGrigioScuro(Grid, nRiga, colonna_iniziale)
      Griglia.RigaDestraGrigioScuro(Grid, nRiga, colonna_iniziale)

      InitLink()

      Grid(nRiga, colonna_iniziale).CellType = CustomCellTypes.LinkLabel.ToString
      Grid(nRiga, colonna_iniziale).Text = String.Concat("   ", link.Item1)
      Grid(nRiga, colonna_iniziale).Tag = link.Item2
      Grid(nRiga, colonna_iniziale).CellTipText = link.Item2

      Grid(nRiga, colonna_iniziale).HorizontalAlignment = GridHorizontalAlignment.Left
      Grid(nRiga, colonna_iniziale).Font = New GridFontInfo(clFont.FontStandard(10, False))
    End If

    ' Closes the frame on the last row written and adds a blank row after the box. With no
    ' comments and no link, only these two steps run.
    Griglia.RigaSottoGrigioScuro(Grid, nRiga, colonna_iniziale)
    Griglia.AggiungiRigaVuota(Grid, nRiga, colonna_finale)
  End Sub

  ''' <summary>
  ''' 'www.syncfusion.com/forums/78077/link-cell-in-grid
  ''' </summary>
  Private Sub InitLink()
    ' On Error Resume Next

    If Not Grid.CellModels.ContainsKey(CustomCellTypes.LinkLabel.ToString) Then
      ' The LinkLabel cell model is registered once per grid; the renderer is then set to draw
      ' active and visited links in black, like normal text.
      RegisterCellModel.GridCellType(Grid, CustomCellTypes.LinkLabel)

      Dim renderer = TryCast(Grid.CellRenderers("LinkLabelCell"), LinkLabelCellRenderer)

      renderer.ActiveLinkColor = Color.Black
      renderer.VisitedLinkColor = Color.Black
    End If
  End Sub

  ''' <summary>
  ''' Any key that Griglia.IsKeyPermesso rejects is marked handled, so the grid ignores it.
  ''' </summary>
  Private Sub Grid_KeyDown(sender As Object, e As KeyEventArgs)
    ' On Error Resume Next

    e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
  End Sub

  Private Sub btnDettagli_Click(sender As Object, e As EventArgs)
    RaiseEvent ButtonDettagliClicked(Me, e)
  End Sub

  Private Sub Grid_CellMouseDown(sender As Object, e As GridCellMouseEventArgs)
    ' On link cells the grid's own mouse handling is cancelled. The Tag is opened by the shell
    ' when it is an absolute URI, and otherwise handed to the owner as a keyword.
    If Grid.Item(e.RowIndex, e.ColIndex).CellType = CustomCellTypes.LinkLabel.ToString Then
      e.Cancel = True

      Dim link = CStr(Grid.Item(e.RowIndex, e.ColIndex).Tag)

      If Uri.IsWellFormedUriString(link, UriKind.Absolute) Then
        System.Diagnostics.Process.Start(link)
      Else
        RaiseEvent LinkLabelClicked(link)
      End If
    End If
  End Sub

  ''' <summary>
  ''' The details button is removed before saving, so the binary file holds no hosted control, then
  ''' recreated afterwards in the ValorePrima column.
  ''' </summary>
  Public Sub SaveBinary(xml As String)
    ' On Error Resume Next

    Dim dettagli = HaDettagli

    If dettagli Then
      Tabella_CheckList_RimuoviDettagli()
    End If

    Grid.SaveBinary(xml)

    If dettagli Then
      Tabella_CheckList_AggiungiDettagli()
    End If
  End Sub


End Class
