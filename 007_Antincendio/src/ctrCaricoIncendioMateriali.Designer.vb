<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCaricoIncendioMateriali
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
    Private WithEvents lblTotale As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents tipm As RensaTra.Controlli.LogicalTipBox
    Private WithEvents tippsi As RensaTra.Controlli.LogicalTipBox

    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblTotale = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.tipm = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tippsi = New RensaTra.Controlli.LogicalTipBox(Me.components)
        CType(Me.tipm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tippsi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTotale
        '
        Me.lblTotale.BackColor = System.Drawing.Color.Transparent
        Me.lblTotale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTotale.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblTotale.Location = New System.Drawing.Point(0, 405)
        Me.lblTotale.Name = "lblTotale"
        Me.lblTotale.Size = New System.Drawing.Size(589, 16)
        Me.lblTotale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblTotale.TabIndex = 2
        Me.lblTotale.Text = "Titolo"
        '
        'tipm
        '
        Me.tipm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tipm.BackColor = System.Drawing.Color.White
        Me.tipm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipm.Location = New System.Drawing.Point(286, 202)
        Me.tipm.Name = "tipm"
        Me.tipm.Size = New System.Drawing.Size(16, 16)
        Me.tipm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipm.TabIndex = 33
        Me.tipm.TabStop = False
        '
        'tippsi
        '
        Me.tippsi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tippsi.BackColor = System.Drawing.Color.White
        Me.tippsi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tippsi.Location = New System.Drawing.Point(311, 224)
        Me.tippsi.Name = "tippsi"
        Me.tippsi.Size = New System.Drawing.Size(16, 16)
        Me.tippsi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tippsi.TabIndex = 34
        Me.tippsi.TabStop = False
        '
        'ctrCaricoIncendioMateriali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tippsi)
        Me.Controls.Add(Me.tipm)
        Me.Controls.Add(Me.lblTotale)
        Me.Name = "ctrCaricoIncendioMateriali"
        Me.Size = New System.Drawing.Size(589, 421)
        CType(Me.tipm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tippsi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
