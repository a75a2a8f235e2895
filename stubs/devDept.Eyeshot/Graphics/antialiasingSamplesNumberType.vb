' Stand-in for devDept.Graphics.antialiasingSamplesNumberType: how many samples anti-aliasing takes (kept as set).
Namespace devDept.Graphics
    Public Enum antialiasingSamplesNumberType
        None
        Two
        Four
        Eight
        Sixteen
    End Enum
End Namespace
