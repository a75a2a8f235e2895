Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusSerramenti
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
    'Non modificarla nell'editor del codice
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelSerramento = New System.Windows.Forms.Panel()
        Me.CtrConfronta_Schermature1 = New Termolog.ctrConfronta_Schermature()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.cmbVetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTelaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelSerramento.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSerramento
        '
        Me.PanelSerramento.Controls.Add(Me.LogicalLabel2)
        Me.PanelSerramento.Controls.Add(Me.cmbTelaio)
        Me.PanelSerramento.Controls.Add(Me.cmbVetro)
        Me.PanelSerramento.Controls.Add(Me.LogicalLabel1)
        Me.PanelSerramento.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSerramento.Location = New System.Drawing.Point(0, 0)
        Me.PanelSerramento.Name = "PanelSerramento"
        Me.PanelSerramento.Size = New System.Drawing.Size(584, 84)
        Me.PanelSerramento.TabIndex = 0
        '
        'CtrConfronta_Schermature1
        '
        Me.CtrConfronta_Schermature1.AutoSize = True
        Me.CtrConfronta_Schermature1.BackColor = System.Drawing.Color.White
        Me.CtrConfronta_Schermature1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrConfronta_Schermature1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrConfronta_Schermature1.Location = New System.Drawing.Point(0, 84)
        Me.CtrConfronta_Schermature1.Name = "CtrConfronta_Schermature1"
        Me.CtrConfronta_Schermature1.Size = New System.Drawing.Size(584, 137)
        Me.CtrConfronta_Schermature1.TabIndex = 1
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.Location = New System.Drawing.Point(12, 17)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel1.TabIndex = 0
        Me.LogicalLabel1.Text = "Vetro"
        '
        'cmbVetro
        '
        Me.cmbVetro.DisplayMember = "Text"
        Me.cmbVetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVetro.FormattingEnabled = True
        Me.cmbVetro.ItemHeight = 15
        Me.cmbVetro.Location = New System.Drawing.Point(151, 15)
        Me.cmbVetro.Name = "cmbVetro"
        Me.cmbVetro.Size = New System.Drawing.Size(302, 21)
        Me.cmbVetro.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbVetro.TabIndex = 1
        '
        'cmbTelaio
        '
        Me.cmbTelaio.DisplayMember = "Text"
        Me.cmbTelaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTelaio.FormattingEnabled = True
        Me.cmbTelaio.ItemHeight = 15
        Me.cmbTelaio.Location = New System.Drawing.Point(151, 42)
        Me.cmbTelaio.Name = "cmbTelaio"
        Me.cmbTelaio.Size = New System.Drawing.Size(302, 21)
        Me.cmbTelaio.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTelaio.TabIndex = 2
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.Location = New System.Drawing.Point(12, 46)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(35, 13)
        Me.LogicalLabel2.TabIndex = 3
        Me.LogicalLabel2.Text = "Telaio"
        '
        'ctrWizard_ConfrontaSuperbonusSerramenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrConfronta_Schermature1)
        Me.Controls.Add(Me.PanelSerramento)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrWizard_ConfrontaSuperbonusSerramenti"
        Me.Size = New System.Drawing.Size(584, 411)
        Me.PanelSerramento.ResumeLayout(False)
        Me.PanelSerramento.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelSerramento As System.Windows.Forms.Panel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents cmbTelaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbVetro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents CtrConfronta_Schermature1 As Termolog.ctrConfronta_Schermature

End Class
End Namespace
