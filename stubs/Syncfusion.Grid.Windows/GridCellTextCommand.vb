' Stand-in for one entry of Syncfusion's grid undo stack: a cell's text before and after an edit (ToString names the cell).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellTextCommand
        Public ReadOnly Property Cella As GridStyleInfo
        Public ReadOnly Property Riga As Integer
        Public ReadOnly Property Colonna As Integer
        Public ReadOnly Property Vecchio As String
        Public ReadOnly Property Nuovo As String

        Public Sub New(cella As GridStyleInfo, riga As Integer, colonna As Integer, vecchio As String, nuovo As String)
            Me.Cella = cella : Me.Riga = riga : Me.Colonna = colonna : Me.Vecchio = vecchio : Me.Nuovo = nuovo
        End Sub

        Public Overrides Function ToString() As String
            Return "Modifica cella R" & Riga & "C" & Colonna
        End Function
    End Class
End Namespace
