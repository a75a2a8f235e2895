Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports Syncfusion.Windows.Forms.Grid.Grouping

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl
    Public WithEvents PanelLivelli As Panel
    Public WithEvents PanelProprietà As Panel
End Class
End Namespace
