' Stand-in for DevComponents.DotNetBar.Rendering.Office2007ColorTable: the colours of every DotNetBar part, set by the program to theme its windows.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007ColorTable
        Public Property ButtonItemColors As List(Of Office2007ItemColorTable) = New List(Of Office2007ItemColorTable)(Enumerable.Range(0, 8).Select(Function(i) New Office2007ItemColorTable()))
        Public Property ApplicationButtonColors As List(Of Office2007ItemColorTable) = New List(Of Office2007ItemColorTable)(Enumerable.Range(0, 2).Select(Function(i) New Office2007ItemColorTable()))
        Public Property RibbonTabItemColors As List(Of Office2007ItemColorTable) = New List(Of Office2007ItemColorTable)(Enumerable.Range(0, 4).Select(Function(i) New Office2007ItemColorTable()))
        Public Property CheckBoxItem As New Office2007ItemColorTable()
        Public Property ComboBox As New Office2007ItemColorTable()
        Public Property Form As New Office2007ItemColorTable()
        Public Property ScrollBar As New Office2007ItemColorTable()
        Public Property AppScrollBar As New Office2007ItemColorTable()
        Public Property SystemButton As New Office2007ItemColorTable()
        Public Property SystemButtonClose As New Office2007ItemColorTable()
        Public Property ListViewEx As New Office2007ListViewColorTable()
        Public Property ProgressBarItem As New Office2007ProgressBarColorTable()
        Public Property RibbonControl As New Office2007RibbonColorTable()
        Public Property SuperTooltip As New Office2007SuperTooltipColorTable()
        Public Property WarningBox As New Office2007WarningBoxColorTable()
        Public Property AdvTree As New TreeColorTable()
    End Class
End Namespace
