Imports RensaTra.Classi.Grid
Imports Syncfusion.Windows.Forms.Grid

Namespace Controlli

    ''' <summary>
    ''' Griglia dei pannelli: le colonne (Colonne) e le righe (Righe) si aggiungono una alla volta; la colonna 0 e la
    ''' riga 0 sono le intestazioni, la prima colonna/riga aggiunta è la 1.
    ''' </summary>
    Public Class LogicalGrid
        Inherits GridControl

        Public ReadOnly Property Colonne As New List(Of GridColumn)
        Public ReadOnly Property Righe As New List(Of GridRow)

        Public Sub New()
            MyBase.New()
            RowCount = 0
            ColCount = 0
        End Sub

        ''' <summary>Svuota la griglia: niente righe né colonne.</summary>
        Public Sub Pulisci()
            Colonne.Clear()
            Righe.Clear()
            RowCount = 0
            ColCount = 0
        End Sub

        Public Sub AggiungiColonna(ByVal col As GridColumn)
            Colonne.Add(col)
            ColCount = Colonne.Count
            col.Indice = ColCount
            ColWidths(ColCount) = col.Width
            HideCols(ColCount) = col.Hidden
            col.Griglia = Me
            With ColStyles(ColCount)
                .HorizontalAlignment = col.HorizontalAlignment
                Select Case col.CellType
                    Case GRID_CELL_TYPE.CheckBox
                        .CellType = "CheckBox"
                        .CellValueType = GetType(Boolean)
                    Case GRID_CELL_TYPE.DropList
                        .CellType = "ComboBox"
                    Case GRID_CELL_TYPE.Numerico
                        .CellValueType = GetType(Double)
                End Select
            End With
            Item(0, ColCount).Text = col.Text
            Item(0, ColCount).CellTipText = col.Tip
        End Sub

        Public Sub AggiungiRiga(ByVal riga As GridRow)
            Righe.Add(riga)
            RowCount = Righe.Count
            riga.Griglia = Me
            riga.Indice = RowCount
            riga.Hidden = riga.Hidden
            Item(RowCount, 0).Text = riga.Text
        End Sub

        Public Sub RimuoviRiga(ByVal indice As Integer)
            Righe.RemoveAt(indice - 1)
            Rows.RemoveRange(indice, indice)
            For i As Integer = indice - 1 To Righe.Count - 1
                Righe(i).Indice = i + 1
            Next
        End Sub

    End Class

End Namespace
