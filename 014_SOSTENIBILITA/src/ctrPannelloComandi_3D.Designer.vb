<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPannelloComandi_3D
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
        Me.btn3D_pianocorrente = New DevComponents.DotNetBar.ButtonX()
        Me.btn3D_tutto = New DevComponents.DotNetBar.ButtonX()
        Me.btn3D_esploso = New DevComponents.DotNetBar.ButtonX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn3D_pianocorrente
        '
        Me.btn3D_pianocorrente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn3D_pianocorrente.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btn3D_pianocorrente.AutoCheckOnClick = True
        Me.btn3D_pianocorrente.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn3D_pianocorrente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3D_pianocorrente.FocusCuesEnabled = False
        Me.btn3D_pianocorrente.Location = New System.Drawing.Point(0, 0)
        Me.btn3D_pianocorrente.Margin = New System.Windows.Forms.Padding(0)
        Me.btn3D_pianocorrente.Name = "btn3D_pianocorrente"
        Me.btn3D_pianocorrente.Size = New System.Drawing.Size(33, 31)
        Me.btn3D_pianocorrente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn3D_pianocorrente.Symbol = "57379"
        Me.btn3D_pianocorrente.SymbolColor = System.Drawing.Color.White
        Me.btn3D_pianocorrente.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn3D_pianocorrente.SymbolSize = 20.0!
        Me.btn3D_pianocorrente.TabIndex = 2
        '
        'btn3D_tutto
        '
        Me.btn3D_tutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn3D_tutto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btn3D_tutto.AutoCheckOnClick = True
        Me.btn3D_tutto.Checked = True
        Me.btn3D_tutto.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn3D_tutto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3D_tutto.FocusCuesEnabled = False
        Me.btn3D_tutto.Location = New System.Drawing.Point(0, 62)
        Me.btn3D_tutto.Margin = New System.Windows.Forms.Padding(0)
        Me.btn3D_tutto.Name = "btn3D_tutto"
        Me.btn3D_tutto.Size = New System.Drawing.Size(33, 31)
        Me.btn3D_tutto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn3D_tutto.Symbol = "57344"
        Me.btn3D_tutto.SymbolColor = System.Drawing.Color.White
        Me.btn3D_tutto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn3D_tutto.SymbolSize = 20.0!
        Me.btn3D_tutto.TabIndex = 1
        '
        'btn3D_esploso
        '
        Me.btn3D_esploso.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn3D_esploso.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btn3D_esploso.AutoCheckOnClick = True
        Me.btn3D_esploso.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn3D_esploso.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3D_esploso.FocusCuesEnabled = False
        Me.btn3D_esploso.Location = New System.Drawing.Point(0, 31)
        Me.btn3D_esploso.Margin = New System.Windows.Forms.Padding(0)
        Me.btn3D_esploso.Name = "btn3D_esploso"
        Me.btn3D_esploso.Size = New System.Drawing.Size(33, 31)
        Me.btn3D_esploso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn3D_esploso.Symbol = "57373"
        Me.btn3D_esploso.SymbolColor = System.Drawing.Color.White
        Me.btn3D_esploso.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn3D_esploso.SymbolSize = 20.0!
        Me.btn3D_esploso.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.FlowLayoutPanel1.Controls.Add(Me.btn3D_pianocorrente)
        Me.FlowLayoutPanel1.Controls.Add(Me.btn3D_esploso)
        Me.FlowLayoutPanel1.Controls.Add(Me.btn3D_tutto)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(33, 93)
        Me.FlowLayoutPanel1.TabIndex = 4
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'ctrPannelloComandi_3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrPannelloComandi_3D"
        Me.Size = New System.Drawing.Size(42, 113)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn3D_pianocorrente As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn3D_tutto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn3D_esploso As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel

End Class
