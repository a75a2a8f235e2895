Imports LibraryEvidenzia
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar

Partial Public Class ctrDispersioni
        Inherits System.Windows.Forms.UserControl

#Region "Eventi"
#End Region

End Class
