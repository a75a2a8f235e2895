Namespace TERMOLOG.IG
Partial Class IG
    Inherits System.Windows.Forms.UserControl

    Public WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
End Class
End Namespace
