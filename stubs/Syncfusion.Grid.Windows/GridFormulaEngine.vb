' Stand-in for Syncfusion.Windows.Forms.Grid.GridFormulaEngine: the stand-in's cells hold plain values read from files, so
' there are no formulas to recalculate.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridFormulaEngine
        Private ReadOnly model As GridModel

        Public Sub New(model As GridModel)
            Me.model = model
        End Sub

        Public Sub RecalculateRange(range As GridRangeInfo, model As GridModel, ancheCelleDipendenti As Boolean, forza As Boolean)
        End Sub
    End Class
End Namespace
