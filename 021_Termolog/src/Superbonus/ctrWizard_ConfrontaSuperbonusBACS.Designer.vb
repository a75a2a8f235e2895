Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusBACS
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.lblClasse = New RensaTra.Controlli.LogicalLabel(Me.components)
    Me.cmbClasse = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.PanelTarga = New System.Windows.Forms.Panel()
    Me.SuspendLayout()
    '
    'lblClasse
    '
    Me.lblClasse.AutoSize = True
    Me.lblClasse.Location = New System.Drawing.Point(28, 28)
    Me.lblClasse.Name = "lblClasse"
    Me.lblClasse.Size = New System.Drawing.Size(216, 13)
    Me.lblClasse.TabIndex = 0
    Me.lblClasse.Text = "Classe BACS proposta per la riqualificazione"
    '
    'cmbClasse
    '
    Me.cmbClasse.DisplayMember = "Text"
    Me.cmbClasse.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbClasse.FormattingEnabled = True
    Me.cmbClasse.ItemHeight = 15
    Me.cmbClasse.Location = New System.Drawing.Point(280, 26)
    Me.cmbClasse.Name = "cmbClasse"
    Me.cmbClasse.Size = New System.Drawing.Size(250, 21)
    Me.cmbClasse.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
    Me.cmbClasse.TabIndex = 1
    '
    'PanelTarga
    '
    Me.PanelTarga.Location = New System.Drawing.Point(31, 53)
    Me.PanelTarga.Name = "PanelTarga"
    Me.PanelTarga.Size = New System.Drawing.Size(499, 250)
    Me.PanelTarga.TabIndex = 2
    '
    'ctrWizard_ConfrontaSuperbonusBACS
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.PanelTarga)
    Me.Controls.Add(Me.cmbClasse)
    Me.Controls.Add(Me.lblClasse)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "ctrWizard_ConfrontaSuperbonusBACS"
    Me.Size = New System.Drawing.Size(654, 375)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Private WithEvents lblClasse As RensaTra.Controlli.LogicalLabel
  Private WithEvents cmbClasse As DevComponents.DotNetBar.Controls.ComboBoxEx
  Private WithEvents PanelTarga As System.Windows.Forms.Panel
End Class
End Namespace
