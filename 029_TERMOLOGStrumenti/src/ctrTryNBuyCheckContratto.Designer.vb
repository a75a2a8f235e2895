<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyCheckContratto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrTryNBuyCheckContratto))
        Me.tblCheck = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkContratto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCondizioni = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.linkCondizioni = New DevComponents.DotNetBar.LabelX()
        Me.linkContratto = New DevComponents.DotNetBar.LabelX()
        Me.tblCheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblCheck
        '
        resources.ApplyResources(Me.tblCheck, "tblCheck")
        Me.tblCheck.Controls.Add(Me.Label6, 0, 0)
        Me.tblCheck.Controls.Add(Me.chkContratto, 0, 2)
        Me.tblCheck.Controls.Add(Me.chkCondizioni, 0, 1)
        Me.tblCheck.Controls.Add(Me.linkCondizioni, 1, 1)
        Me.tblCheck.Controls.Add(Me.linkContratto, 1, 2)
        Me.tblCheck.Name = "tblCheck"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.tblCheck.SetColumnSpan(Me.Label6, 2)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'chkContratto
        '
        Me.chkContratto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkContratto.CheckSignSize = New System.Drawing.Size(15, 15)
        Me.chkContratto.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkContratto, "chkContratto")
        Me.chkContratto.Name = "chkContratto"
        Me.chkContratto.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkCondizioni
        '
        Me.chkCondizioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCondizioni.CheckSignSize = New System.Drawing.Size(15, 15)
        Me.chkCondizioni.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkCondizioni, "chkCondizioni")
        Me.chkCondizioni.Name = "chkCondizioni"
        Me.chkCondizioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'linkCondizioni
        '
        resources.ApplyResources(Me.linkCondizioni, "linkCondizioni")
        Me.linkCondizioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.linkCondizioni.ForeColor = System.Drawing.Color.Black
        Me.linkCondizioni.Name = "linkCondizioni"
        Me.linkCondizioni.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'linkContratto
        '
        resources.ApplyResources(Me.linkContratto, "linkContratto")
        Me.linkContratto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.linkContratto.ForeColor = System.Drawing.Color.Black
        Me.linkContratto.Name = "linkContratto"
        Me.linkContratto.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'ctrTryNBuyCheckContratto
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblCheck)
        Me.Name = "ctrTryNBuyCheckContratto"
        Me.tblCheck.ResumeLayout(False)
        Me.tblCheck.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tblCheck As System.Windows.Forms.TableLayoutPanel
    Private WithEvents chkContratto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkCondizioni As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents linkCondizioni As DevComponents.DotNetBar.LabelX
    Private WithEvents linkContratto As DevComponents.DotNetBar.LabelX
    Private WithEvents Label6 As System.Windows.Forms.Label

End Class
