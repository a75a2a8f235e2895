' Stand-in for Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel: a panel of a StatusBarAdv showing its text.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class StatusBarAdvPanel
        Inherits System.Windows.Forms.Label

        Public Property Border3DStyle As System.Windows.Forms.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
    End Class
End Namespace
