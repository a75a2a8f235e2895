' Declares two public WithEvents check box fields on a partial user control.
Namespace TERMOLOG.IG
Partial Public Class ctrVisualizzazione
    Inherits System.Windows.Forms.UserControl

    Public WithEvents CheckBox1 As CheckBox
    Public WithEvents chk2DAbaco As CheckBox

End Class
End Namespace
