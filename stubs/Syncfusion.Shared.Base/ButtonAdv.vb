' Stand-in for Syncfusion.Windows.Forms.ButtonAdv: a Windows Forms Button with the look settings kept.
Namespace Syncfusion.Windows.Forms
    Public Class ButtonAdv
        Inherits System.Windows.Forms.Button

        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property IsBackStageButton As Boolean
        Public Property UseVisualStyle As Boolean
    End Class
End Namespace
