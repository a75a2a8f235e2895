' Stand-in for Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey: names the docking tab look (the stand-in tab control draws one look only).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabRendererDockingWhidbey
    End Class
End Namespace
