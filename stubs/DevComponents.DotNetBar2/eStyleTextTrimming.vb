' Stand-in for DevComponents.DotNetBar.eStyleTextTrimming: how a styled text too long for its place is cut.
Namespace DevComponents.DotNetBar
    Public Enum eStyleTextTrimming
        None
        Character
        EllipsisCharacter
        EllipsisPath
        EllipsisWord
        Word
    End Enum
End Namespace
