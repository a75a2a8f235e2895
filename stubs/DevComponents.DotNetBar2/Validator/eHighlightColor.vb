' Stand-in for DevComponents.DotNetBar.Validator.eHighlightColor: the colour of a highlight.
Namespace DevComponents.DotNetBar.Validator
    Public Enum eHighlightColor
        None
        Green
        Custom
        Red
        Orange
        Blue
    End Enum
End Namespace
