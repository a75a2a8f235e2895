' Stand-in for WW.Cad.Model.Tables.TextAlignment: where a dimension's text sits on its dimension line.
Namespace WW.Cad.Model.Tables
    Public Enum TextAlignment
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum
End Namespace
