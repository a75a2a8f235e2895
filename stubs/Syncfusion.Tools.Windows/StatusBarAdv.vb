' Stand-in for Syncfusion.Windows.Forms.Tools.StatusBarAdv: a status bar as a Windows Forms Panel holding its panels, with a border colour drawn round it.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class StatusBarAdv
        Inherits GradientPanel
    End Class
End Namespace
