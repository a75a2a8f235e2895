' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellTypeName: the names of the cell types.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellTypeName
        Public Const Header As String = "Header"
        Public Const TextBox As String = "TextBox"
        Public Const [Static] As String = "Static"
        Public Const CheckBox As String = "CheckBox"
        Public Const ComboBox As String = "ComboBox"
        Public Const Image As String = "Image"
        Public Const Currency As String = "Currency"
        Public Const NumericUpDown As String = "NumericUpDown"
        Public Const PushButton As String = "PushButton"
        Public Const FormulaCell As String = "FormulaCell"
        Public Const Control As String = "Control"
    End Class
End Namespace
