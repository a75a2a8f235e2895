Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFotovoltaico_Bollette
    Inherits RensaTra.LogicalForm

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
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
        Me.PanelConverti = New System.Windows.Forms.Panel()
        Me.btnConverti = New DevComponents.DotNetBar.ButtonX()
        Me.CtrBollette1 = New TERMOLOG.Solare.ctrBollette()
        Me.PanelConverti.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelConverti
        '
        Me.PanelConverti.Controls.Add(Me.btnConverti)
        Me.PanelConverti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelConverti.Location = New System.Drawing.Point(0, 571)
        Me.PanelConverti.Name = "PanelConverti"
        Me.PanelConverti.Size = New System.Drawing.Size(1084, 40)
        Me.PanelConverti.TabIndex = 1
        Me.PanelConverti.Visible = False
        '
        'btnConverti
        '
        Me.btnConverti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnConverti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConverti.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnConverti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnConverti.Location = New System.Drawing.Point(810, 5)
        Me.btnConverti.Name = "btnConverti"
        Me.btnConverti.Size = New System.Drawing.Size(262, 30)
        Me.btnConverti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnConverti.TabIndex = 0
        Me.btnConverti.Text = "Converti in carichi per il pannello"
        '
        'CtrBollette1
        '
        Me.CtrBollette1.BackColor = System.Drawing.Color.White
        Me.CtrBollette1.Bollette = Nothing
        Me.CtrBollette1.Costo = 0R
        Me.CtrBollette1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrBollette1.FasciaBiOraria = False
        Me.CtrBollette1.FolderTemp = Nothing
        Me.CtrBollette1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrBollette1.Location = New System.Drawing.Point(0, 0)
        Me.CtrBollette1.Name = "CtrBollette1"
        Me.CtrBollette1.numeroBollette = 0
        Me.CtrBollette1.ShowToolbar = True
        Me.CtrBollette1.Size = New System.Drawing.Size(1084, 571)
        Me.CtrBollette1.TabIndex = 0
        '
        'frmFotovoltaico_Bollette
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1084, 611)
        Me.Controls.Add(Me.CtrBollette1)
        Me.Controls.Add(Me.PanelConverti)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFotovoltaico_Bollette"
        Me.Text = "Bollette elettricità"
        Me.PanelConverti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrBollette1 As TERMOLOG.Solare.ctrBollette
    Friend WithEvents PanelConverti As System.Windows.Forms.Panel
    Friend WithEvents btnConverti As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
