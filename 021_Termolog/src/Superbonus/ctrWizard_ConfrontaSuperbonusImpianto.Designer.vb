Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusImpianto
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
        Me.components = New System.ComponentModel.Container()
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.cmbCentrale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.CtrGestioneGeneratori1 = New Termolog.ctrGestioneGeneratori()
        Me.CheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.SuspendLayout()
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel11.Location = New System.Drawing.Point(31, 19)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(179, 13)
        Me.LogicalLabel11.TabIndex = 18
        Me.LogicalLabel11.Text = "Sistema di generazione da sostituire"
        '
        'cmbCentrale
        '
        Me.cmbCentrale.DisplayMember = "Text"
        Me.cmbCentrale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCentrale.FormattingEnabled = True
        Me.cmbCentrale.ItemHeight = 15
        Me.cmbCentrale.Location = New System.Drawing.Point(216, 15)
        Me.cmbCentrale.Name = "cmbCentrale"
        Me.cmbCentrale.Size = New System.Drawing.Size(250, 21)
        Me.cmbCentrale.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbCentrale.TabIndex = 19
        '
        'CtrGestioneGeneratori1
        '
        Me.CtrGestioneGeneratori1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrGestioneGeneratori1.BackColor = System.Drawing.Color.White
        Me.CtrGestioneGeneratori1.Centrale = Nothing
        Me.CtrGestioneGeneratori1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrGestioneGeneratori1.Location = New System.Drawing.Point(3, 68)
        Me.CtrGestioneGeneratori1.Name = "CtrGestioneGeneratori1"
        Me.CtrGestioneGeneratori1.Size = New System.Drawing.Size(574, 381)
        Me.CtrGestioneGeneratori1.TabIndex = 20
        '
        'CheckBoxX2
        '
        Me.CheckBoxX2.AutoSize = True
        '
        '
        '
        Me.CheckBoxX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX2.Location = New System.Drawing.Point(34, 46)
        Me.CheckBoxX2.Name = "CheckBoxX2"
        Me.CheckBoxX2.Size = New System.Drawing.Size(148, 16)
        Me.CheckBoxX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.CheckBoxX2.TabIndex = 21
        Me.CheckBoxX2.Text = "Sostituisci questa centrale"
        '
        'ctrWizard_ConfrontaSuperbonusImpianto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CheckBoxX2)
        Me.Controls.Add(Me.CtrGestioneGeneratori1)
        Me.Controls.Add(Me.cmbCentrale)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrWizard_ConfrontaSuperbonusImpianto"
        Me.Size = New System.Drawing.Size(580, 452)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents cmbCentrale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CtrGestioneGeneratori1 As Termolog.ctrGestioneGeneratori
    Friend WithEvents CheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
End Namespace
