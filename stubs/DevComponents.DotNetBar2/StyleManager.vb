' Stand-in for DevComponents.DotNetBar.StyleManager: keeps the program-wide style and Metro colours the program sets (the stand-in controls draw in their own colours).
Namespace DevComponents.DotNetBar
    Public Class StyleManager
        Inherits System.ComponentModel.Component

        Public Property ManagerStyle As eStyle
        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters
    End Class
End Namespace
