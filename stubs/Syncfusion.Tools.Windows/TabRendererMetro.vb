' Stand-in for Syncfusion.Windows.Forms.Tools.TabRendererMetro: names the metro tab look (the stand-in tab control draws one look only).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabRendererMetro
    End Class
End Namespace
