#Region "Imports"
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports TERMOLOG.Archivi

Imports System.Data.SqlServerCe

Imports Syncfusion.Windows.Forms
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Data


#End Region

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl


End Class
