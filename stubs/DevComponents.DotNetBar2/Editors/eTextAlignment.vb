' Stand-in for DevComponents.Editors.eTextAlignment: where a text sits in an editor.
Namespace DevComponents.Editors
    Public Enum eTextAlignment
        Left
        Center
        Right
    End Enum
End Namespace
