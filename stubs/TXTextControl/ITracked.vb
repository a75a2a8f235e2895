' Part of the TXTextControl stand-in: a stretch of the text (field, table, section, image) whose position follows edits made through the control.
Namespace TXTextControl
    Friend Interface ITracked
        Property RangeStart As Integer
        Property RangeLength As Integer
    End Interface
End Namespace
