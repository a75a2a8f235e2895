' Stand-in for Syncfusion.GridHelperClasses.RegisterCellModel: registers an extra cell type in a grid's cell models under its name.
Namespace Syncfusion.GridHelperClasses
    Public NotInheritable Class RegisterCellModel
        Public Shared Sub GridCellType(ByVal grid As Syncfusion.Windows.Forms.Grid.GridControl, ByVal tipo As CustomCellTypes)
            If Not grid.CellModels.ContainsKey(tipo.ToString) Then grid.CellModels.Add(tipo.ToString, tipo)
            ' a link cell type comes with its renderer, under the name Syncfusion gives it
            If tipo = CustomCellTypes.LinkLabel AndAlso Not grid.CellRenderers.ContainsKey("LinkLabelCell") Then grid.CellRenderers("LinkLabelCell") = New LinkLabelCellRenderer
        End Sub
    End Class
End Namespace
