' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): grid lines, scroll bar look, hidden columns, initialisation
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl

        Public Property DisplayVerticalLines As Boolean
            Get
                Return Model.Properties.DisplayVertLines
            End Get
            Set(value As Boolean)
                Model.Properties.DisplayVertLines = value
                CellBorderStyle = If(value, If(Model.Properties.DisplayHorzLines, System.Windows.Forms.DataGridViewCellBorderStyle.Single, System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical), If(Model.Properties.DisplayHorzLines, System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal, System.Windows.Forms.DataGridViewCellBorderStyle.None))
            End Set
        End Property

        Public Property DisplayHorizontalLines As Boolean
            Get
                Return Model.Properties.DisplayHorzLines
            End Get
            Set(value As Boolean)
                Model.Properties.DisplayHorzLines = value
                DisplayVerticalLines = DisplayVerticalLines
            End Set
        End Property

        Public Function GetColHidden(col As Integer) As Boolean
            Return Model.HideCols(col)
        End Function

        Public Sub BeginInit()
            CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        End Sub
    End Class
End Namespace
