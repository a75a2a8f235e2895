' Exposes a toolbar and a Syncfusion tab control with two tab pages as public WithEvents fields,
' so other code can reach them and handle their events.
Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    Public WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip

    Public WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Public WithEvents TabPageAdv_Tabellare As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Public WithEvents TabPageAdv_TabellareGrafico As Syncfusion.Windows.Forms.Tools.TabPageAdv
End Class
