<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAllegatiFotografici
	Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
	'Non modificarla mediante l'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        splitterMAIN = New System.Windows.Forms.SplitContainer()
        trvAllegati = New LOGICAL_ControlliBase.Controlli.LogicalTreeView()
        ToolStrip = New LOGICAL_ControlliBase.Controlli.LogicalToolStrip(components)
        CType(splitterMAIN, System.ComponentModel.ISupportInitialize).BeginInit()
        splitterMAIN.Panel1.SuspendLayout()
        splitterMAIN.SuspendLayout()
        SuspendLayout()
        ' 
        ' splitterMAIN
        ' 
        splitterMAIN.Dock = System.Windows.Forms.DockStyle.Fill
        splitterMAIN.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        splitterMAIN.Location = New System.Drawing.Point(0, 25)
        splitterMAIN.Name = "splitterMAIN"
        ' 
        ' splitterMAIN.Panel1
        ' 
        splitterMAIN.Panel1.Controls.Add(trvAllegati)
        splitterMAIN.Panel1MinSize = 250
        splitterMAIN.Size = New System.Drawing.Size(600, 275)
        splitterMAIN.SplitterDistance = 250
        splitterMAIN.TabIndex = 0
        ' 
        ' trvAllegati
        ' 
        trvAllegati.BackColor = System.Drawing.Color.White
        trvAllegati.CancElimina = False
        trvAllegati.Dock = System.Windows.Forms.DockStyle.Fill
        trvAllegati.DoppioClickModifica = False
        trvAllegati.Font = New System.Drawing.Font("Tahoma", 8.25F)
        trvAllegati.ForeColor = System.Drawing.Color.Black
        trvAllegati.InsNuovo = False
        trvAllegati.InvioModifica = False
        trvAllegati.Location = New System.Drawing.Point(0, 0)
        trvAllegati.Name = "trvAllegati"
        trvAllegati.Size = New System.Drawing.Size(250, 275)
        trvAllegati.TabIndex = 1
        ' 
        ' ToolStrip
        ' 
        ToolStrip.BackColor = System.Drawing.Color.FromArgb(CByte(240), CByte(240), CByte(240))
        ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.25F)
        ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip.Location = New System.Drawing.Point(0, 0)
        ToolStrip.Name = "ToolStrip"
        ToolStrip.Size = New System.Drawing.Size(600, 25)
        ToolStrip.TabIndex = 10
        ToolStrip.Text = "LogicalToolStrip1"
        ' 
        ' ctrAllegatiFotografici
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Controls.Add(splitterMAIN)
        Controls.Add(ToolStrip)
        Name = "ctrAllegatiFotografici"
        Size = New System.Drawing.Size(600, 300)
        splitterMAIN.Panel1.ResumeLayout(False)
        CType(splitterMAIN, System.ComponentModel.ISupportInitialize).EndInit()
        splitterMAIN.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Private WithEvents splitterMAIN As System.Windows.Forms.SplitContainer
    Private WithEvents trvAllegati As LOGICAL_ControlliBase.Controlli.LogicalTreeView
    Private WithEvents ToolStrip As LOGICAL_ControlliBase.Controlli.LogicalToolStrip

End Class
