' Stand-in for Syncfusion.Windows.Forms.Tools.TabRendererWhidbey: names the Whidbey tab look (the stand-in tab control draws one look only).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabRendererWhidbey
    End Class
End Namespace
