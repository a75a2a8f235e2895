<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPannelloComandi_Zoom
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnZoom_Finestra = New DevComponents.DotNetBar.ButtonX()
        Me.btnZoom_Tutto = New DevComponents.DotNetBar.ButtonX()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.FlowLayoutPanel1.Controls.Add(Me.btnZoom_Finestra)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnZoom_Tutto)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(56, 20)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(33, 62)
        Me.FlowLayoutPanel1.TabIndex = 5
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'btnZoom_Finestra
        '
        Me.btnZoom_Finestra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZoom_Finestra.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnZoom_Finestra.AutoCheckOnClick = True
        Me.btnZoom_Finestra.Checked = True
        Me.btnZoom_Finestra.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnZoom_Finestra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoom_Finestra.FocusCuesEnabled = False
        Me.btnZoom_Finestra.Location = New System.Drawing.Point(0, 0)
        Me.btnZoom_Finestra.Margin = New System.Windows.Forms.Padding(0)
        Me.btnZoom_Finestra.Name = "btnZoom_Finestra"
        Me.btnZoom_Finestra.Size = New System.Drawing.Size(33, 31)
        Me.btnZoom_Finestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnZoom_Finestra.Symbol = "57344"
        Me.btnZoom_Finestra.SymbolColor = System.Drawing.Color.White
        Me.btnZoom_Finestra.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnZoom_Finestra.SymbolSize = 20.0!
        Me.btnZoom_Finestra.TabIndex = 1
        '
        'btnZoom_Tutto
        '
        Me.btnZoom_Tutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZoom_Tutto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnZoom_Tutto.AutoCheckOnClick = True
        Me.btnZoom_Tutto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnZoom_Tutto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoom_Tutto.FocusCuesEnabled = False
        Me.btnZoom_Tutto.Location = New System.Drawing.Point(0, 31)
        Me.btnZoom_Tutto.Margin = New System.Windows.Forms.Padding(0)
        Me.btnZoom_Tutto.Name = "btnZoom_Tutto"
        Me.btnZoom_Tutto.Size = New System.Drawing.Size(33, 31)
        Me.btnZoom_Tutto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnZoom_Tutto.Symbol = "57379"
        Me.btnZoom_Tutto.SymbolColor = System.Drawing.Color.White
        Me.btnZoom_Tutto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnZoom_Tutto.SymbolSize = 20.0!
        Me.btnZoom_Tutto.TabIndex = 2
        '
        'ctrPannelloComandi_Zoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrPannelloComandi_Zoom"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents btnZoom_Finestra As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnZoom_Tutto As DevComponents.DotNetBar.ButtonX
End Class
