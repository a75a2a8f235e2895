<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrRisultati_StagioniHC
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_StagioniHC))
        Me.PanelUI_Stagioni = New System.Windows.Forms.Panel()
        Me.cmbUI_Stagioni_H_C_2013 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel_2014 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmb2014_QualeZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelUI_Stagioni.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelUI_Stagioni
        '
        resources.ApplyResources(Me.PanelUI_Stagioni, "PanelUI_Stagioni")
        Me.PanelUI_Stagioni.Controls.Add(Me.cmbUI_Stagioni_H_C_2013)
        Me.PanelUI_Stagioni.Controls.Add(Me.Label8)
        Me.PanelUI_Stagioni.Name = "PanelUI_Stagioni"
        '
        'cmbUI_Stagioni_H_C_2013
        '
        Me.cmbUI_Stagioni_H_C_2013.DisplayMember = "Text"
        Me.cmbUI_Stagioni_H_C_2013.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI_Stagioni_H_C_2013.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI_Stagioni_H_C_2013.ForeColor = System.Drawing.Color.Black
        Me.cmbUI_Stagioni_H_C_2013.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI_Stagioni_H_C_2013, "cmbUI_Stagioni_H_C_2013")
        Me.cmbUI_Stagioni_H_C_2013.Name = "cmbUI_Stagioni_H_C_2013"
        Me.cmbUI_Stagioni_H_C_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Panel_2014
        '
        resources.ApplyResources(Me.Panel_2014, "Panel_2014")
        Me.Panel_2014.Name = "Panel_2014"
        '
        'Panel10
        '
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Controls.Add(Me.cmb2014_QualeZona)
        Me.Panel10.Name = "Panel10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmb2014_QualeZona
        '
        Me.cmb2014_QualeZona.DisplayMember = "Text"
        Me.cmb2014_QualeZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_QualeZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2014_QualeZona.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_QualeZona.FormattingEnabled = True
        resources.ApplyResources(Me.cmb2014_QualeZona, "cmb2014_QualeZona")
        Me.cmb2014_QualeZona.Name = "cmb2014_QualeZona"
        Me.cmb2014_QualeZona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ctrRisultati_StagioniHC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel_2014)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.PanelUI_Stagioni)
        Me.Name = "ctrRisultati_StagioniHC"
        Me.PanelUI_Stagioni.ResumeLayout(False)
        Me.PanelUI_Stagioni.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelUI_Stagioni As System.Windows.Forms.Panel
    Friend WithEvents cmbUI_Stagioni_H_C_2013 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel_2014 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmb2014_QualeZona As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
