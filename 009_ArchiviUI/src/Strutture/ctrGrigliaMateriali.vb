' Shows a list of material layers in a grid, one row per layer with name and thickness, and fits
' the control's height to the rows. Mostra fills the rows, while RidimensionaColonne sets column
' widths on every resize and whenever ShowUnitaMisura changes. MostraUM affects both thickness
' text and column width, so set it before calling Mostra.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel

Namespace Strutture
Public Class ctrGrigliaMateriali

#Region "Variabili"
    Private MostraUM As Boolean = False
#End Region

#Region "Costruttori"
    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Griglia.initGriglia(gridMateriali, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        gridMateriali.DefaultRowHeight = 21

        ' Columns 1 and 2 hold name and thickness, while column 0 and row 0 are the header column
        ' and row.
        gridMateriali.ColCount = 2
        gridMateriali(0, 1).Text = "Materiale"
        gridMateriali(0, 2).Text = "S [mm]"
        gridMateriali.ShowColumnHeaders = True
    End Sub
#End Region

#Region "Proprietà"
    <Description("Indica se mostrare l'header."), _
    DefaultValue(True), Browsable(False)> _
    Public Property ShowColumnHeaders() As Boolean
        Get
            Return gridMateriali.ShowColumnHeaders
        End Get
        Set(ByVal value As Boolean)
            gridMateriali.ShowColumnHeaders = value
        End Set
    End Property

    <Description("Indica se mostrare l'unità di misura dello spessore."), _
    DefaultValue(False), Browsable(False)> _
    Public Property ShowUnitaMisura() As Boolean
        Get
            Return MostraUM
        End Get
        Set(ByVal value As Boolean)
            MostraUM = value
            ' Widths update at once, but thickness text already shown keeps its old suffix until
            ' Mostra runs again.
            RidimensionaColonne()
        End Set
    End Property

#End Region

#Region "Metodi"

    Public Sub Mostra(ByVal strati As List(Of TERMOLOG.Archivi.Elementi.Materiale))

        ' A failing statement is skipped and the next one runs, so an error can leave the grid
        ' partly filled.
        On Error Resume Next
        Dim i As Integer = 0

        gridMateriali.BeginUpdate()
        gridMateriali.RowCount = strati.Count

        Dim b As New GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Office2007Custom, Color.Silver)
        gridMateriali(0, 0).Borders.Left = b
        If gridMateriali.RowCount > 0 Then
            gridMateriali(1, 0).Borders.Top = b

        End If

        For Each m As Materiale In strati
            ' i is incremented first, so layers fill rows 1 to Count below the header row.
            i += 1
            gridMateriali(i, 0).Borders.Left = b
            gridMateriali(i, 1).Text = m.Nome
            ' Zero or negative thickness leaves the cell empty, and 12.34 shows as 12.3, or 12.3
            ' mm with the flag set.
            If m.Spessore <= 0 Then
                gridMateriali(i, 2).Text = String.Empty
            Else
                gridMateriali(i, 2).Text = m.Spessore.ToString("N1") & IIf(Me.MostraUM, " mm", String.Empty)
            End If
            gridMateriali(i, 2).HorizontalAlignment = GridHorizontalAlignment.Center

            gridMateriali.RowStyles(i).CellType = GridCellTypeName.Static

        Next

        gridMateriali.EndUpdate()

        AutoSizeHeight(gridMateriali)
        Me.Height = gridMateriali.Height

    End Sub

    Private Sub RidimensionaColonne()
        On Error Resume Next
        gridMateriali.ColWidths(0) = 22
        gridMateriali.ColWidths(2) = IIf(MostraUM, 80, 60)
        ' The name column takes the rest: a 300-pixel grid without the unit gives 300 - 22 - 60 -
        ' 1 = 217.
        gridMateriali.ColWidths(1) = Me.gridMateriali.Width - gridMateriali.ColWidths(0) - gridMateriali.ColWidths(2) - 1

    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        RidimensionaColonne()
    End Sub

#End Region

#Region "Controlli"


    Private Sub gridMateriali_KeyDown(sender As Object, e As KeyEventArgs) Handles gridMateriali.KeyDown
        On Error Resume Next
        ' Keys rejected by IsKeyPermesso are marked handled, so the grid ignores them.
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

#End Region

End Class
End Namespace
