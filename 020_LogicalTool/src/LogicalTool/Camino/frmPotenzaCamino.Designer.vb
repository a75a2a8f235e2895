Imports RensaTra

Namespace LogicalTool.Camino
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPotenzaCamino
    Inherits LogicalForm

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
        Me.CtrCamino = New LogicalTool.Camino.ctrPotenzaCamino()
        Me.SuspendLayout()
        '
        'CtrCamino
        '
        Me.CtrCamino.BackColor = System.Drawing.Color.White
        Me.CtrCamino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrCamino.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrCamino.Location = New System.Drawing.Point(0, 0)
        Me.CtrCamino.Name = "CtrCamino"
        Me.CtrCamino.Size = New System.Drawing.Size(810, 455)
        Me.CtrCamino.TabIndex = 0
        '
        'frmPotenzaCamino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderThickness = 1
        Me.ClientSize = New System.Drawing.Size(810, 455)
        Me.Controls.Add(Me.CtrCamino)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPotenzaCamino"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents CtrCamino As ctrPotenzaCamino
End Class
End Namespace
