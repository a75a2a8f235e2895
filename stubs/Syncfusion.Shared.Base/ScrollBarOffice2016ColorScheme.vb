' Stand-in for Syncfusion.Windows.Forms.ScrollBarOffice2016ColorScheme: the colours of Office 2016 scroll bars.
Namespace Syncfusion.Windows.Forms
    Public Enum ScrollBarOffice2016ColorScheme
        Colorful
        White
        Black
        DarkGray
    End Enum
End Namespace
