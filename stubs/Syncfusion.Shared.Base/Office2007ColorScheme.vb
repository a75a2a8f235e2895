' Stand-in for Syncfusion.Windows.Forms.Office2007ColorScheme: the Office 2007 colours of scroll bars (kept as set).
Namespace Syncfusion.Windows.Forms
    Public Enum Office2007ColorScheme
        Blue
        Silver
        Black
        Managed
    End Enum
End Namespace
