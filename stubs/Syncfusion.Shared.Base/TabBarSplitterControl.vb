' Stand-in for Syncfusion.Windows.Forms.TabBarSplitterControl: pages shown one at a time under a bar of tabs (a TabControl
' with its tabs at the bottom, as a workbook's sheets); the look the designer sets is kept as set.
Namespace Syncfusion.Windows.Forms
    Public Class TabBarSplitterControl
        Inherits System.Windows.Forms.TabControl

        Public Sub New()
            Alignment = System.Windows.Forms.TabAlignment.Bottom
            TabBarPages = New TabBarPageCollection(Me)
        End Sub

        Public ReadOnly Property TabBarPages As TabBarPageCollection

        ' The page shown, by its place among the pages (-1 with none).
        Public Property ActivePageIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(value As Integer)
                If value < TabPages.Count Then SelectedIndex = value
            End Set
        End Property

        Public Property ActivePageBorderColor As System.Drawing.Color
        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property BorderStyle As System.Windows.Forms.BorderStyle
        Public Property DisabledColor As System.Drawing.Color
        Public Property EnabledColor As System.Drawing.Color
        Public Property Office2007ColorScheme As Office2007Theme
        Public Property Office2007ScrollBarsColorScheme As Office2007ColorScheme
        Public Property RelativeWidth As Integer
        Public Property RepeatClickDelay As Integer
        Public Property Style As TabBarSplitterStyle
        Public Property TabFolderDelta As Integer
        Public Property ThemeName As String = ""
    End Class
End Namespace
