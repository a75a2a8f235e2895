Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrVerificaVentilconvettori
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
        Dim GridCellInfo107 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo108 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo109 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo110 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo111 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo112 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'foglio
        '
        Me.foglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglio.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        GridCellInfo107.Col = -1
        GridCellInfo107.Row = -1
        GridCellInfo107.StyleInfo.Font.Bold = False
        GridCellInfo107.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo107.StyleInfo.Font.Italic = False
        GridCellInfo107.StyleInfo.Font.Size = 8.25!
        GridCellInfo107.StyleInfo.Font.Strikeout = False
        GridCellInfo107.StyleInfo.Font.Underline = False
        GridCellInfo107.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo108.Col = -1
        GridCellInfo108.Row = -1
        GridCellInfo108.StyleInfo.Font.Bold = False
        GridCellInfo108.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo108.StyleInfo.Font.Italic = False
        GridCellInfo108.StyleInfo.Font.Size = 8.25!
        GridCellInfo108.StyleInfo.Font.Strikeout = False
        GridCellInfo108.StyleInfo.Font.Underline = False
        GridCellInfo108.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo109.Col = -1
        GridCellInfo109.Row = -1
        GridCellInfo109.StyleInfo.Font.Bold = False
        GridCellInfo109.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo109.StyleInfo.Font.Italic = False
        GridCellInfo109.StyleInfo.Font.Size = 8.25!
        GridCellInfo109.StyleInfo.Font.Strikeout = False
        GridCellInfo109.StyleInfo.Font.Underline = False
        GridCellInfo109.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo110.Col = -1
        GridCellInfo110.Row = -1
        GridCellInfo110.StyleInfo.Font.Bold = False
        GridCellInfo110.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo110.StyleInfo.Font.Italic = False
        GridCellInfo110.StyleInfo.Font.Size = 8.25!
        GridCellInfo110.StyleInfo.Font.Strikeout = False
        GridCellInfo110.StyleInfo.Font.Underline = False
        GridCellInfo110.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo111.Col = -1
        GridCellInfo111.Row = -1
        GridCellInfo111.StyleInfo.Font.Bold = False
        GridCellInfo111.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo111.StyleInfo.Font.Italic = False
        GridCellInfo111.StyleInfo.Font.Size = 8.25!
        GridCellInfo111.StyleInfo.Font.Strikeout = False
        GridCellInfo111.StyleInfo.Font.Underline = False
        GridCellInfo111.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo112.Col = -1
        GridCellInfo112.Row = -1
        GridCellInfo112.StyleInfo.Font.Bold = False
        GridCellInfo112.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo112.StyleInfo.Font.Italic = False
        GridCellInfo112.StyleInfo.Font.Size = 8.25!
        GridCellInfo112.StyleInfo.Font.Strikeout = False
        GridCellInfo112.StyleInfo.Font.Underline = False
        GridCellInfo112.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 8.25!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo107, GridCellInfo108, GridCellInfo109, GridCellInfo110, GridCellInfo111, GridCellInfo112, GridCellInfo2})
        Me.foglio.Location = New System.Drawing.Point(0, 0)
        Me.foglio.Name = "foglio"
        Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.foglio.Size = New System.Drawing.Size(822, 371)
        Me.foglio.SmartSizeBox = False
        Me.foglio.TabIndex = 7
        Me.foglio.Text = "GridControl1"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.LabelX2)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 371)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(822, 58)
        Me.Panel1.TabIndex = 8
        '
        'LabelX2
        '
        Me.LabelX2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX2.Location = New System.Drawing.Point(19, 32)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(599, 23)
        Me.LabelX2.TabIndex = 0
        Me.LabelX2.Text = "<font color=""#C0504D"">■ </font>terminale sottodimensionato: resa insufficiente per" &
    " coprire il carico"
        '
        'LabelX1
        '
        Me.LabelX1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX1.Location = New System.Drawing.Point(19, 7)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(599, 23)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "<font color=""#604C78"">■ </font>terminale sovradimensionato: considera la riduzi" &
    "one delle dimensioni"
        '
        'PanelEx1
        '
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEx1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(822, 371)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.Color = System.Drawing.Color.White
        Me.PanelEx1.Style.BackColor2.Color = System.Drawing.Color.White
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.Color = System.Drawing.Color.Silver
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 16
        Me.PanelEx1.Text = "nessun ventilconvettore presente..."
        '
        'ctrVerificaVentilconvettori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.foglio)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrVerificaVentilconvettori"
        Me.Size = New System.Drawing.Size(822, 429)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx

End Class
End Namespace
