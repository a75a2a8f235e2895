' Stand-in for Syncfusion.DocIO.DLS.TabLeader: tab leader characters.
Namespace Syncfusion.DocIO.DLS
    Public Enum TabLeader
        NoLeader = 0
        Dotted = 1
        Hyphenated = 2
        [Single] = 3
    End Enum
End Namespace
