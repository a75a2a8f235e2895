' When the control loads, it creates three charts, assigns them to the chart fields and fills a
' separate panel with each. A link copies the state of the Qhr reduction checkbox to every zone of
' the current diagnosis after a yes/no prompt.
Imports TERMOLOG.Strumenti.Chart

Partial Public Class ctrZone
    Inherits System.Windows.Forms.UserControl


    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' A failing assignment moves on to the next zone instead of stopping the loop.
        On Error Resume Next

        ' Answering Yes overwrites RiduciQhr on all zones, replacing any per-zone values.
        If MsgBox("Applico a tutte le zone?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        For Each Z As TERMOLOG.Archivi.DIAGNOSI.clZona In pDiagnosi.Zone
            Z.RiduciQhr = chkHQhr.Checked
        Next
    End Sub

    Private Sub gridOreL_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridOreL.CellClick

    End Sub

    Private Sub ctrZone_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure while building a chart is silently skipped, so a chart may end up missing or
        ' undocked.
        On Error Resume Next

        ChartJS_Raff = New ctrChartJS
        ChartJS_Risc = New ctrChartJS
        ChartLetture = New ctrChartJS

        With ChartJS_Raff
            .CreateControl()
            .BackColor = Color.White
            .Bordo = False
            .Name = "ChartJS_Raff"
        End With

        With ChartJS_Risc
            .CreateControl()
            .BackColor = Color.White
            .Bordo = True
            .Name = "ChartJS_Risc"
        End With

        With ChartLetture
            .CreateControl()
            .BackColor = Color.White
            .Bordo = False
            .Name = "ChartLetture"
        End With

        PanelGrafico_Raff.Controls.Add(ChartJS_Raff)
        PanelGrafico.Controls.Add(ChartJS_Risc)
        ExpandablePanelT.Controls.Add(ChartLetture)

        ChartJS_Raff.Dock = DockStyle.Fill
        ChartLetture.Dock = DockStyle.Fill
        ChartJS_Risc.Dock = DockStyle.Fill

        ' Puts the readings chart above the panel's other children in z-order, so it is drawn on
        ' top of them.
        ChartLetture.BringToFront()

    End Sub

End Class
