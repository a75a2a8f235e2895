' A report control with two charts in a split panel: the main chart always loads, while the
' support chart loads only when its panel is shown and is emptied otherwise. FolderTemp sets the
' HTML file paths both charts use, so set it before calling CaricaGrafico.
Imports System.Drawing.Imaging
Imports System.IO
Imports RensaTra
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables

Namespace Chart
Public Class ctrReportJS

    Public Sub New()
        Me.InitializeComponent()
        ChartMain.ShowContextMenu = False
        ChartSupporto.ShowContextMenu = False
        ' For example, height 600 and width 400 give 600 - 400 + 40 = 240 pixels.
        SplitPanel.SplitterDistance = CInt(SplitPanel.Height - SplitPanel.Width + SplitPanel.Width / 10)
    End Sub

    Public WriteOnly Property FolderTemp As String
        Set(ByVal Value As String)
            If String.IsNullOrEmpty(Value) Then
                ChartMain.NomeFile = ""
                ChartSupporto.NomeFile = ""
            Else
                ChartMain.NomeFile = IO.Path.Combine(Value, "ChartReportMain.html")
                ChartSupporto.NomeFile = IO.Path.Combine(Value, "ChartReportSupporto.html")
            End If
        End Set
    End Property

    Public Property SupportoVisible As Boolean
        Get
            Return Not SplitPanel.Panel2Collapsed
        End Get
        Set(ByVal value As Boolean)
            SplitPanel.Panel2Collapsed = Not value
        End Set
    End Property

    Public Sub CaricaGrafico()
        ' Errors are skipped, so a failed main chart does not stop the support chart from loading.
        On Error Resume Next
        ChartMain.CaricaGrafico(False, "", 0.0F)
        If SupportoVisible Then
            ChartSupporto.CaricaGrafico(False, "", 0.0F)
        Else
            ChartSupporto.SvuotaGrafico()
        End If
    End Sub

End Class
End Namespace
