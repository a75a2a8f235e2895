Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Temperature_Camino
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gridMateriali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.CtrTitolo1 = New TERMOLOG.CanneFumarie.ctrTitolo()
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridMateriali
        '
        Me.gridMateriali.AccessibilityEnabled = True
        Me.gridMateriali.AllowDrop = True
        Me.gridMateriali.ColCount = 7
        Me.gridMateriali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridMateriali.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Flat
        Me.gridMateriali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridMateriali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridMateriali.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridMateriali.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridMateriali.Location = New System.Drawing.Point(0, 36)
        Me.gridMateriali.Margin = New System.Windows.Forms.Padding(2)
        Me.gridMateriali.Name = "gridMateriali"
        Me.gridMateriali.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.gridMateriali.Properties.RowHeaders = False
        Me.gridMateriali.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridMateriali.RowCount = 17
        Me.gridMateriali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridMateriali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridMateriali.ShowRowHeaders = False
        Me.gridMateriali.Size = New System.Drawing.Size(933, 417)
        Me.gridMateriali.SmartSizeBox = False
        Me.gridMateriali.SmoothMouseWheelScrolling = False
        Me.gridMateriali.TabIndex = 12
        Me.gridMateriali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(933, 36)
        Me.CtrTitolo1.TabIndex = 16
        Me.CtrTitolo1.Titolo = "CAMINO"
        '
        'ctrRisultati_Temperature_Camino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridMateriali)
        Me.Controls.Add(Me.CtrTitolo1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Temperature_Camino"
        Me.Size = New System.Drawing.Size(933, 453)
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridMateriali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents CtrTitolo1 As TERMOLOG.CanneFumarie.ctrTitolo

End Class
End Namespace
