' Stand-in for DevComponents.DotNetBar.eCheckBoxStyle: whether a CheckBoxX draws a check box or a radio button.
Namespace DevComponents.DotNetBar
    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum
End Namespace
