' Stand-in for the Syncfusion TabControlAdv tab style settings (ThemeStyle.TabStyle); kept, not drawn.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabStyleInfo
        Public Property ActiveBorderColor As System.Drawing.Color
        Public Property ActiveFont As System.Drawing.Font
        Public Property InactiveFont As System.Drawing.Font
        ' named by 021 (ctrDetrazioni, ctrCAM): text colour of the active tab when the control is disabled
        Public Property DisabledActiveForeColor As System.Drawing.Color
    End Class
End Namespace
