' Provides a two-row grid for entering twelve monthly numbers: January to June on the first row
' and July to December on the second. Each month label sits in an odd column with its value in the
' even column to its right, and column 13 holds the unit of measure. InitForm builds the layout
' once, from the constructor. Callers fill Valori and call New_Load so Mostra copies it into the
' grid, then call Registra to copy edited cells back into Valori. Event handlers keep the cursor
' on value cells and turn a typed "." or "," into the current culture's decimal separator.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Namespace TERMOLOG.Solare
Public Class ctrDatiAnnuali


#Region " Codice generato da Progettazione Windows Form "

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere l'inizializzazione successiva alla chiamata InitializeComponent()
        InitForm()

    End Sub

    Private Property pNomiMesi As Object
    ''' <summary>
    ''' Solid grey border drawn by InitForm on the top of cells and the left of the first column.
    ''' </summary>
    Dim Bordo As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.FromArgb(CType(147, Byte), CType(154, Byte), CType(163, Byte)))
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Twelve values in calendar order, index 0 for January through 11 for December; InitForm sizes
    ''' the array.
    ''' </summary>
    Public Property Valori() As Double()
    ''' <summary>
    ''' Formato, ValoreMassimo and ValoreMinimo are read by InitForm while the constructor runs, so
    ''' later assignments do not reach the grid through this code.
    ''' </summary>
    Public Property Formato As String = "#,##0.000"
    Public Property ValoreMassimo As Double = 1.0E+19
    Public Property ValoreMinimo As Double = 0
    Public Property NomeDato As String

    ''' <summary>
    ''' Both rows carry the same unit in column 13; the getter reads only the first row.
    ''' </summary>
    Public Property UM() As String
        Get
            With gridDati
                Return .Item(1, 13).Text
            End With
        End Get
        Set(ByVal Value As String)
            With gridDati
                .Item(1, 13).Text = Value
                .Item(2, 13).Text = Value
            End With
        End Set
    End Property

    Public Property Titolo() As String
        Get
            With lblTitolo
                Return .Text
            End With
        End Get
        Set(ByVal Value As String)
            With lblTitolo
                .Text = Value
                ' An empty title hides the whole title panel instead of showing an empty strip.
                PanelTitolo.Visible = (Value <> "")
            End With
        End Set
    End Property

    Public Property [ReadOnly]() As Boolean
        Get
            With gridDati
                Return .ReadOnly
            End With
        End Get
        Set(ByVal Value As Boolean)
            With gridDati
                .ReadOnly = Value
            End With
        End Set
    End Property

    Public Property Colore() As System.Drawing.Color
        Get
            With gridDati
                ' Reads only the January cell, relying on the setter giving every value cell the
                ' same colour.
                Return .Item(1, 2).BackColor
            End With
        End Get
        Set(ByVal Value As System.Drawing.Color)
            With gridDati
                For ciclo As Integer = 2 To 12 Step 2
                    .Item(1, ciclo).BackColor = Value
                    .Item(2, ciclo).BackColor = Value
                Next
            End With
        End Set
    End Property

    Private Sub gridDati_CurrentCellErrorMessage(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellErrorMessageEventArgs) Handles gridDati.CurrentCellErrorMessage
        MsgBox(e.Text, MsgBoxStyle.Information, "BRALEREX")
        ' Cancelling stops the grid's own error display, so the message box above is the only one
        ' shown.
        e.Cancel = True
    End Sub


    Private Sub gridDati_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridDati.CurrentCellActivating
        On Error Resume Next

        ' Odd columns hold month labels, so activation moves one column right to the value;
        ' clicking the Feb label in column 3 activates column 4.
        If e.ColIndex Mod 2 <> 0 Then
            e.ColIndex += 1
        End If
    End Sub

    Private Sub gridDati_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridDati.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' Mid(1.1, 2, 1) turns 1.1 into text under the current culture and takes its second
            ' character, which is the decimal separator. With a comma separator, typing "." fails
            ' this test, so the key is swallowed and "," is written instead.
            If Asc(e.KeyChar.ToString) <> Asc((Trim(Mid(1.1, 2, 1)))) Then
                e.Handled = True
                With DirectCast(gridDati.CurrentCell.Renderer, GridTextBoxCellRenderer)
                    ' The separator is appended to the end of the text, whatever the caret
                    ' position, and the caret then moves to the end.
                    .ControlText &= (Trim(Mid(1.1, 2, 1)))
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If
    End Sub

    Public Sub SetTooltip(ByVal tt As Syncfusion.Windows.Forms.Tools.ToolTipInfo)
        ' Only the value cells in even columns get the tip; the label cells and the unit cells do
        ' not.
        For ci As Int32 = 2 To 12 Step 2
            Me.gridDati.Item(1, ci).CellTipText = tt.Body.Text
            Me.gridDati.Item(2, ci).CellTipText = tt.Body.Text
        Next
    End Sub

    Private Sub InitForm()
        On Error Resume Next
        ' ReDim gives twelve elements, 0 through 11, all zero.
        ReDim Valori(11)
        Dim Colonna As Integer

        'inizializzazione grid
        Call TERMOLOG.Strumenti.Griglia.initGriglia(gridDati, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Call TERMOLOG.Strumenti.Griglia.PulisciGriglia(gridDati)
        Call TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(gridDati)
        With gridDati
            ' Row 1 is January to June and row 2 is July to December; the month loops below depend
            ' on this.
            .RowCount = 2
            .Font = fontNuovo
            .EnterKeyBehavior = GridDirectionType.None
            .ListBoxSelectionMode = SelectionMode.None
            .IgnoreReadOnly = True
            .DefaultRowHeight = 21
        End With

        ' tipo colonna
        Colonna = 1


        'Gen
        gridDati.Item(Colonna, 1).Text = My.Resources.Gen.Substring(0, 3)
        'Feb
        gridDati.Item(Colonna, 3).Text = My.Resources.Feb.Substring(0, 3)
        'Mar
        gridDati.Item(Colonna, 5).Text = My.Resources.Mar.Substring(0, 3)
        'Apr
        gridDati.Item(Colonna, 7).Text = My.Resources.Apr.Substring(0, 3)
        'Mag
        gridDati.Item(Colonna, 9).Text = My.Resources.Mag.Substring(0, 3)
        'Giu
        gridDati.Item(Colonna, 11).Text = My.Resources.Giu.Substring(0, 3)

        'Luglio
        Colonna += 1
        'Lug
        gridDati.Item(Colonna, 1).Text = My.Resources.Lug.Substring(0, 3)
        'Ago
        gridDati.Item(Colonna, 3).Text = My.Resources.Ago.Substring(0, 3)
        'Sett
        gridDati.Item(Colonna, 5).Text = My.Resources.Sett.Substring(0, 3)
        'Ott
        gridDati.Item(Colonna, 7).Text = My.Resources.Ott.Substring(0, 3)
        'Nov
        gridDati.Item(Colonna, 9).Text = My.Resources.Nov.Substring(0, 3)
        'Dic
        gridDati.Item(Colonna, 11).Text = My.Resources.Dic.Substring(0, 3)


        ' Each odd column gets static, non-clickable label cells in both rows, 35 pixels wide and
        ' centred.
        Colonna = 1
        For ciclo As Integer = 1 To 12 Step 2
            'colore mesi
            gridDati(Colonna, ciclo).Borders.Top = Bordo
            gridDati(Colonna, ciclo).Clickable = False
            gridDati(Colonna, ciclo).CellType = GridCellTypeName.Static
            gridDati(Colonna, ciclo).BackColor = Color.WhiteSmoke

            gridDati(Colonna, ciclo).Font.Bold = True
            gridDati(Colonna, ciclo).TextColor = Color.Gray

            gridDati(Colonna + 1, ciclo).CellType = GridCellTypeName.Static
            gridDati(Colonna + 1, ciclo).BackColor = Color.WhiteSmoke
            gridDati(Colonna + 1, ciclo).Clickable = False

            'imposta larghezza colonne
            gridDati.ColWidths(ciclo) = 35

            ' imposta allineamento righe caselle mesi dato =====
            gridDati.ColStyles(ciclo).HorizontalAlignment = GridHorizontalAlignment.Center
            gridDati(Colonna, ciclo).VerticalAlignment = GridVerticalAlignment.Middle
            gridDati(Colonna + 1, ciclo).VerticalAlignment = GridVerticalAlignment.Middle

            gridDati(Colonna + 1, ciclo).Font.Bold = True
            gridDati(Colonna + 1, ciclo).TextColor = Color.Gray

        Next

        ' Each even column gets Double textbox cells in both rows, 80 pixels wide, right-aligned
        ' and checked against ValoreMinimo and ValoreMassimo. The error text shows both limits.
        For c As Integer = 2 To 12 Step 2
            gridDati(Colonna, c).Borders.Top = Bordo
            gridDati(Colonna, c).CellType = GridCellTypeName.TextBox
            gridDati(Colonna, c).CellValueType = GetType(Double)
            gridDati(Colonna, c).Error = My.Resources.Valore_non_valido
            gridDati(Colonna, c).Format = Formato

            gridDati(Colonna + 1, c).CellType = GridCellTypeName.TextBox
            gridDati(Colonna + 1, c).CellValueType = GetType(Double)
            gridDati(Colonna + 1, c).Format = Formato
            gridDati(Colonna + 1, c).Error = My.Resources.Valore_non_valido

            gridDati.ColWidths(c) = 80

            gridDati.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Right
            gridDati.ColStyles(c).ValidateValue.Minimum = ValoreMinimo
            gridDati.ColStyles(c).ValidateValue.Maximum = ValoreMassimo
            gridDati.ColStyles(c).ValidateValue.ErrorMessage = String.Format(My.Resources.ValoreNumerico, ValoreMinimo.ToString, ValoreMassimo.ToString)
        Next

        'imposta larghezza ultima colonna
        gridDati.ColWidths(13) = 35

        ' imposta colore cella UM
        gridDati(Colonna, 13).BackColor = Color.WhiteSmoke
        gridDati(Colonna + 1, 13).BackColor = Color.WhiteSmoke
        gridDati(Colonna, 13).Borders.Top = Bordo

        ' imposta bordo manuale colonna intestazioni mesi
        gridDati(Colonna, 1).Borders.Left = Bordo
        gridDati(Colonna + 1, 1).Borders.Left = Bordo

    End Sub

    ''' <summary>
    ''' Public entry that redraws the grid from Valori; call it after assigning Valori or after
    ''' Reset.
    ''' </summary>
    Public Sub New_Load()
        Call Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Dim c As Integer = 1
        Dim K As Integer
        Dim Formato As String = IIf(UM <> "", " [" & UM & "]", "")
        ' K walks 0 to 5 as r walks the value columns. At r = 2, Valori(0) goes to row 1 (January)
        ' and Valori(6) to row 2 (July). At r = 12, Valori(5) goes to June and Valori(11) to
        ' December.
        For r As Integer = 2 To 12 Step 2
            gridDati.Item(c, r).CellValue = Valori(K)
            gridDati.Item(c + 1, r).CellValue = Valori(K + 6)
            K += 1
        Next
    End Sub

    Public Sub Registra()
        ' Under On Error Resume Next, a failing assignment is skipped and the loop goes on to the
        ' next cell.
        On Error Resume Next

        Dim Colonna As Integer = 1
        Dim K As Integer
        For r As Integer = 2 To 12 Step 2
            ' Uses the same mapping as Mostra, so a Mostra followed by Registra with no edits
            ' gives back the same Valori.
            Valori(K) = gridDati.Item(Colonna, r).CellValue
            Valori(K + 6) = gridDati.Item(Colonna + 1, r).CellValue
            K += 1
        Next
    End Sub

    Public Sub Reset()
        ' Only the array is zeroed; the grid keeps its old numbers until Mostra runs through
        ' New_Load.
        For c = 0 To Valori.Length - 1
            Valori(c) = 0
        Next
    End Sub
#End Region
End Class
End Namespace
