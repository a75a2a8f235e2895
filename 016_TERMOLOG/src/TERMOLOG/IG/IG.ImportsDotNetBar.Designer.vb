Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Namespace TERMOLOG.IG
Partial Class IG
    Inherits System.Windows.Forms.UserControl

End Class
End Namespace
