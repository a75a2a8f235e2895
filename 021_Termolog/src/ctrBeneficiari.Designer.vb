<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBeneficiari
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrBeneficiari))
        Me.butNuovo = New System.Windows.Forms.ToolStripButton()
        Me.ListViewEx1 = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnModifica = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.cmdElimina = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LogicalHighlighted1 = New RensaTra.Controlli.LogicalHighlighted()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butNuovo
        '
        Me.butNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butNuovo.Image = My.Resources.Resources.aggiungi_16
        Me.butNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butNuovo.Name = "butNuovo"
        Me.butNuovo.Size = New System.Drawing.Size(23, 27)
        Me.butNuovo.Text = "Nuovo"
        Me.butNuovo.ToolTipText = "Nuovo"
        '
        'ListViewEx1
        '
        Me.ListViewEx1.BackColor = System.Drawing.Color.White
        Me.ListViewEx1.Border.Class = "ListViewBorder"
        Me.ListViewEx1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewEx1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListViewEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewEx1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ListViewEx1.ForeColor = System.Drawing.Color.Black
        Me.ListViewEx1.HideSelection = False
        Me.ListViewEx1.Location = New System.Drawing.Point(0, 30)
        Me.ListViewEx1.Name = "ListViewEx1"
        Me.ListViewEx1.Size = New System.Drawing.Size(614, 258)
        Me.ListViewEx1.TabIndex = 12
        Me.ListViewEx1.UseCompatibleStateImageBehavior = False
        Me.ListViewEx1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ColumnHeader"
        Me.ColumnHeader1.Width = 207
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ColumnHeader"
        Me.ColumnHeader2.Width = 218
        '
        'btnModifica
        '
        Me.btnModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnModifica.Image = CType(resources.GetObject("btnModifica.Image"), System.Drawing.Image)
        Me.btnModifica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(23, 27)
        Me.btnModifica.Text = "Modifica"
        Me.btnModifica.ToolTipText = "Modifica"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.White
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butNuovo, Me.btnModifica, Me.cmdElimina})
        Me.ToolStrip2.Location = New System.Drawing.Point(100, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(514, 30)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'cmdElimina
        '
        Me.cmdElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdElimina.Image = CType(resources.GetObject("cmdElimina.Image"), System.Drawing.Image)
        Me.cmdElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Size = New System.Drawing.Size(23, 27)
        Me.cmdElimina.Text = "Elimina"
        Me.cmdElimina.ToolTipText = "Elimina"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStrip2)
        Me.Panel1.Controls.Add(Me.LogicalHighlighted1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(614, 30)
        Me.Panel1.TabIndex = 13
        '
        'LogicalHighlighted1
        '
        Me.LogicalHighlighted1.BackColor = System.Drawing.Color.White
        Me.LogicalHighlighted1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LogicalHighlighted1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalHighlighted1.Location = New System.Drawing.Point(0, 0)
        Me.LogicalHighlighted1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LogicalHighlighted1.MinimumSize = New System.Drawing.Size(0, 25)
        Me.LogicalHighlighted1.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.modInizio
        Me.LogicalHighlighted1.Name = "LogicalHighlighted1"
        Me.LogicalHighlighted1.Size = New System.Drawing.Size(100, 30)
        Me.LogicalHighlighted1.TabIndex = 0
        Me.LogicalHighlighted1.TipDistanza = 6
        Me.LogicalHighlighted1.TipVisibile = False
        '
        'ColumnHeader3
        '
        '
        'ctrBeneficiari
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListViewEx1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ctrBeneficiari"
        Me.Size = New System.Drawing.Size(614, 288)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListViewEx1 As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LogicalHighlighted1 As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader

End Class
