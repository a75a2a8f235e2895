' Stand-in for WW.Cad.Model.Entities.AttachmentPoint: where an MTEXT sits on its insertion point (DXF group 71).
Namespace WW.Cad.Model.Entities
    Public Enum AttachmentPoint
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
    End Enum
End Namespace
