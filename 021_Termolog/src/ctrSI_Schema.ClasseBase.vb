Partial Public Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl

End Class
