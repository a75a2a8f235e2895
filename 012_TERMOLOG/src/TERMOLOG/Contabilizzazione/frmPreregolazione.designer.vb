Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreregolazione
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreregolazione))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'ChartControl1
        '
        Me.ChartControl1.AddRandomSeries = False
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.BorderAppearance.BaseColor = System.Drawing.Color.Silver
        Me.ChartControl1.BorderAppearance.FrameThickness = New Syncfusion.Windows.Forms.Chart.ChartThickness(1.0!, 1.0!, 1.0!, 1.0!)
        Me.ChartControl1.BorderAppearance.Interior.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.ChartControl1.BorderAppearance.Interior.Width = 1.0!
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.DataSourceName = "[none]"
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.Visible = CType(resources.GetObject("ChartControl1.Legend.Visible"), Boolean)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.ForeColor = System.Drawing.Color.Black
        Me.ChartControl1.PrimaryXAxis.GridLineType.BackColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = CType(0, Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode)
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = CType(0, Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode)
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.ShowScrollBars = False
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.VisualTheme = ""
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'frmPreregolazione
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChartControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreregolazione"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
End Namespace
