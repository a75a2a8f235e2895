' Stand-in for TXTextControl.EditMode: whether the text can be edited.
Namespace TXTextControl
    Public Enum EditMode
        Edit
        [ReadOnly]
        ReadAndSelect
    End Enum
End Namespace
