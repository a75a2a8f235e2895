' Stand-in for DevComponents.DotNetBar.Controls.ComboBoxEx: a Windows Forms ComboBox.
Namespace DevComponents.DotNetBar.Controls
    Public Class ComboBoxEx
        Inherits System.Windows.Forms.ComboBox

        Public Property AutoItemHeight As Boolean
        Public Property DisableInternalDrawing As Boolean

        Public Property Style As eDotNetBarStyle
        Public Property FocusCuesEnabled As Boolean
        Public Property WatermarkEnabled As Boolean
        Public Property UseCustomBackColor As Boolean
        Public Property DropDownColumns As String
    End Class
End Namespace
