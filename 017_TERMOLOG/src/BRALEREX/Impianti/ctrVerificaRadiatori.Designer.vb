Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrVerificaRadiatori
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim gridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim gridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim gridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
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
        gridCellInfo1.Col = -1
        gridCellInfo1.Row = -1
        gridCellInfo1.StyleInfo.Font.Bold = False
        gridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        gridCellInfo1.StyleInfo.Font.Italic = False
        gridCellInfo1.StyleInfo.Font.Size = 8.25!
        gridCellInfo1.StyleInfo.Font.Strikeout = False
        gridCellInfo1.StyleInfo.Font.Underline = False
        gridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        gridCellInfo2.Col = -1
        gridCellInfo2.Row = -1
        gridCellInfo2.StyleInfo.Font.Bold = False
        gridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        gridCellInfo2.StyleInfo.Font.Italic = False
        gridCellInfo2.StyleInfo.Font.Size = 8.25!
        gridCellInfo2.StyleInfo.Font.Strikeout = False
        gridCellInfo2.StyleInfo.Font.Underline = False
        gridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        gridCellInfo3.Col = -1
        gridCellInfo3.Row = -1
        gridCellInfo3.StyleInfo.Font.Bold = False
        gridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        gridCellInfo3.StyleInfo.Font.Italic = False
        gridCellInfo3.StyleInfo.Font.Size = 8.25!
        gridCellInfo3.StyleInfo.Font.Strikeout = False
        gridCellInfo3.StyleInfo.Font.Underline = False
        gridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {gridCellInfo1, gridCellInfo2, gridCellInfo3})
        Me.foglio.Location = New System.Drawing.Point(0, 0)
        Me.foglio.Name = "foglio"
        Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.foglio.Size = New System.Drawing.Size(757, 405)
        Me.foglio.SmartSizeBox = False
        Me.foglio.TabIndex = 3
        Me.foglio.Text = "GridControl1"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.LabelX2)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 405)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(757, 58)
        Me.Panel1.TabIndex = 4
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
        Me.LabelX2.Text = "<font color=""#C0504D"">■ </font>terminale sottodimensionato: resa insufficiente pe" &
    "r coprire il carico"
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
        Me.LabelX1.Text = "<font color=""#604C78"">■ </font>terminale sovradimensionato: considera la riduzio" &
    "ne delle dimensioni"
        '
        'PanelEx1
        '
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEx1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(757, 405)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.Color = System.Drawing.Color.White
        Me.PanelEx1.Style.BackColor2.Color = System.Drawing.Color.White
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.Color = System.Drawing.Color.Silver
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 12
        Me.PanelEx1.Text = "nessun radiatore presente..."
        '
        'ctrVerificaRadiatori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.foglio)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrVerificaRadiatori"
        Me.Size = New System.Drawing.Size(757, 463)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
End Class
End Namespace
