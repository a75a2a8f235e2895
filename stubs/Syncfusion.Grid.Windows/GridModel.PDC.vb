' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (part): its cell models by cell type name (the formula cell's engine).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Private pCellModels As Dictionary(Of String, Object)
        Public ReadOnly Property CellModels As Dictionary(Of String, Object)
            Get
                If pCellModels Is Nothing Then
                    pCellModels = New Dictionary(Of String, Object) From {{"FormulaCell", New GridFormulaCellModel(Me)}}
                End If
                Return pCellModels
            End Get
        End Property
    End Class
End Namespace
