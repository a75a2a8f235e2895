' Stand-in for DevComponents.DotNetBar.Rendering.TreeSelectionColorTable: the fill and text colour of one kind of AdvTree selection.
Namespace DevComponents.DotNetBar.Rendering
    Public Class TreeSelectionColorTable
        Public Property Fill As DevComponents.WinForms.Drawing.SolidFill
        Public Property TextColor As System.Drawing.Color
    End Class
End Namespace
