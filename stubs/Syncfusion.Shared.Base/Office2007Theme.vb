' Stand-in for Syncfusion.Windows.Forms.Office2007Theme: the Office 2007 colour scheme of a control (kept as set).
Namespace Syncfusion.Windows.Forms
    Public Enum Office2007Theme
        Managed = -1
        Blue = 0
        Silver = 1
        Black = 2
    End Enum
End Namespace
