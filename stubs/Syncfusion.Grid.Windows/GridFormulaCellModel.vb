' Stand-in for Syncfusion.Windows.Forms.Grid.GridFormulaCellModel: the "FormulaCell" cell type of a grid model, with its engine.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridFormulaCellModel
        Public ReadOnly Property Engine As GridFormulaEngine
        Public Sub New(model As GridModel)
            Engine = New GridFormulaEngine(model)
        End Sub
    End Class
End Namespace
