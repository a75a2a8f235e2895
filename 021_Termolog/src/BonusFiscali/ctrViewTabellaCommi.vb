' A user control that shows a read-only grid of commi with their bonus data: reference, notes,
' deduction or spending cap, rate over years, and expiry. The constructor lays out the grid once
' through InitForm. New_Load builds the list for a replacement type and a structure, then calls
' Mostra. Mostra fills one row per item, stretches the Note column over the remaining width, and
' sizes the control's height to its rows. Keys not approved by Griglia.IsKeyPermesso are
' swallowed.
Imports System.Windows.Forms
Imports Termolog.Archivi
Imports Termolog.Archivi.BonusFiscali
Imports Termolog.Archivi.Certificazione.Sostituzione
Imports Termolog.Strumenti

Namespace BonusFiscali
Public Class ctrViewTabellaCommi
    ''' <summary>
    ''' Values are grid column indexes starting at 1; row 0 holds the header texts set in InitForm.
    ''' </summary>
    Private Enum E_COLONNA
        Comma = 1
        Note = 2
        Detrazione = 3
        Spesa = 4
        Scadenza = 5
        Perc = 6
    End Enum

    Private Property ElencoCommi As clElencoCommi
    Public Sub New()
        InitializeComponent()
        InitForm()

    End Sub

    Private Sub InitForm()

        ' Any failing styling step is skipped and the rest of the setup still runs.
        On Error Resume Next

        lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))

        Grid_Commi.BeginUpdate()
        Termolog.Strumenti.Griglia.initGriglia(Grid_Commi, System.Drawing.Color.White, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Termolog.Strumenti.Griglia.PulisciGriglia(Grid_Commi)

        Grid_Commi.Properties.RowHeaders = False
        Grid_Commi.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        Grid_Commi(0, E_COLONNA.Comma).Text = "Riferimento"
        Grid_Commi(0, E_COLONNA.Detrazione).Text = "Detrazione"
        Grid_Commi(0, E_COLONNA.Spesa).Text = "Spesa"
        Grid_Commi(0, E_COLONNA.Perc).Text = "Aliquota"
        Grid_Commi(0, E_COLONNA.Scadenza).Text = "Scadenza"
        Grid_Commi(0, E_COLONNA.Note).Text = "Note"


        Grid_Commi.ColStyles(E_COLONNA.Perc).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Grid_Commi.ColStyles(E_COLONNA.Scadenza).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center


        Grid_Commi.ColWidths(E_COLONNA.Comma) = 110
        Grid_Commi.ColWidths(E_COLONNA.Detrazione) = 110
        Grid_Commi.ColWidths(E_COLONNA.Spesa) = 110
        Grid_Commi.ColWidths(E_COLONNA.Perc) = 70
        Grid_Commi.ColWidths(E_COLONNA.Scadenza) = 70
        Grid_Commi.ColWidths(E_COLONNA.Note) = 50

        Termolog.Strumenti.Griglia.IntestazioneColonne(Grid_Commi)


        ' Every column becomes Static, so cells show text but cannot be edited in place.
        Dim ncols As Integer = Grid_Commi.ColCount
        For i As Integer = 1 To ncols
            Grid_Commi.Model.ColStyles(i).CellType = "Static"
        Next

        Grid_Commi.EndUpdate()
    End Sub

    ''' <summary>
    ''' Each call replaces the list and redraws, and struttura defaults to Tutte.
    ''' </summary>
    Public Sub New_Load(sostituzione As E_TIPO_SOSTITUZIONES, Optional struttura As E_TIPO_STRUTTURAS = E_TIPO_STRUTTURAS.Tutte)
        ElencoCommi = New clElencoCommi(sostituzione, struttura)
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        Grid_Commi.BeginUpdate()
        Dim cl As Syncfusion.Windows.Forms.Grid.GridBorder


        ' Resetting to 0 drops the rows of any earlier load before refilling.
        Grid_Commi.RowCount = 0
        If ElencoCommi IsNot Nothing AndAlso ElencoCommi.Count > 0 Then
            Grid_Commi.RowCount = ElencoCommi.Count
            For r As Integer = 1 To ElencoCommi.Count
                ' Grid rows are 1-based and the list is 0-based, so row r shows item r-1.
                Dim sing As clSingoloComma = ElencoCommi(r - 1)
                Grid_Commi(r, E_COLONNA.Comma).Text = sing.Nome & vbNewLine & sing.TipoDiBonus.Nome

                ' SpesaMassima goes under Detrazione when its text contains "detrazione" in any
                ' case, otherwise under Spesa, and the other column gets a centred "-".
                If sing.TipoDiBonus.SpesaMassima.ToLower.Contains("detrazione") Then
                    Grid_Commi(r, E_COLONNA.Detrazione).Text = sing.TipoDiBonus.SpesaMassima
                    Grid_Commi(r, E_COLONNA.Spesa).Text = "-"
                    Grid_Commi(r, E_COLONNA.Spesa).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                Else
                    Grid_Commi(r, E_COLONNA.Spesa).Text = sing.TipoDiBonus.SpesaMassima
                    Grid_Commi(r, E_COLONNA.Detrazione).Text = "-"
                    Grid_Commi(r, E_COLONNA.Detrazione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                End If

                ' Percentuale 65 with Rientro 10 gives "65%" and, on a second line, "in 10 anni",
                ' since N0 drops decimals.
                Grid_Commi(r, E_COLONNA.Perc).Text = sing.TipoDiBonus.Percentuale.ToString("N0") & "%" & vbNewLine & "in " & sing.TipoDiBonus.Rientro & " anni"
                Grid_Commi(r, E_COLONNA.Perc).BackColor = Color.FromArgb(255, 228, 201)
                Grid_Commi(r, E_COLONNA.Scadenza).Text = sing.TipoDiBonus.Scadenza.ToShortDateString & IIf(String.IsNullOrEmpty(sing.TipoDiBonus.Scadenza_Note), "", " " & vbNewLine & sing.TipoDiBonus.Scadenza_Note)
                ' Intervento, when present, sits on its own line above Comma_Note.
                Grid_Commi(r, E_COLONNA.Note).Text = IIf(String.IsNullOrEmpty(sing.Intervento), "", sing.Intervento & vbNewLine) & sing.Comma_Note

                For nc As Integer = 1 To Grid_Commi.ColCount
                    Grid_Commi(r, nc).CellTipText = Grid_Commi(r, nc).Text
                Next
            Next
        End If

        cl = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(163, Byte), Integer)))

        ' Column 1 gets a left border on every row, header row 0 included.
        For nr As Integer = 0 To Grid_Commi.RowCount
            Grid_Commi(nr, 1).Borders.Left = cl

        Next

        ' With the other columns at 110+110+110+70+70 = 470 and Width 600, 130 is left. The floor
        ' of 50 applies before the scrollbar width is taken off.
        Dim [dim] As Integer = Grid_Commi.Width

        For nc As Integer = 1 To Grid_Commi.ColCount
            If nc = E_COLONNA.Note Then Continue For
            [dim] = [dim] - (Grid_Commi.ColWidths(nc))
        Next
        If [dim] < 50 Then [dim] = 50
        Grid_Commi.ColWidths(E_COLONNA.Note) = [dim] - SystemInformation.VerticalScrollBarWidth
        ' Rows are fitted to their wrapped text first, because the height sum below is read from
        ' them.
        Grid_Commi.RowHeights.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table, Syncfusion.Windows.Forms.Grid.GridResizeToFitOptions.IncludeHeaders)
        [dim] = 0
        ' The control's height becomes the sum of all row heights, header included.
        For nr As Integer = 0 To Grid_Commi.RowCount
            [dim] = [dim] + Grid_Commi.RowHeights(nr)
        Next

        Grid_Commi.Height = [dim]
        Grid_Commi.EndUpdate()
    End Sub

    Private Sub Grid_Commi_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid_Commi.KeyDown

        On Error Resume Next

        ' Handled is set for keys that are not allowed, so the grid ignores them.
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)


    End Sub
End Class
End Namespace
