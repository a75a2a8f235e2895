' Stand-in for devDept.Eyeshot's modifierKeys: the key held with a navigation button.
Namespace devDept.Eyeshot
    Public Enum modifierKeys
        None
        Shift
        Control
        Alt
        Ctrl
    End Enum
End Namespace
