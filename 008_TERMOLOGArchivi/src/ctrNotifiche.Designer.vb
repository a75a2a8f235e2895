<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrNotifiche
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrNotifiche))
        Me.lblNotifiche = New DevComponents.DotNetBar.LabelX()
        Me.pnlNotifiche = New System.Windows.Forms.Panel()
        Me.PanelNotifiche = New DevComponents.DotNetBar.ItemPanel()
        Me.lblNoNotifiche = New DevComponents.DotNetBar.LabelX()
        Me.tblTitolo = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLetto = New System.Windows.Forms.LinkLabel()
        Me.btnOpzioni = New System.Windows.Forms.Button()
        Me.LinkElimina = New System.Windows.Forms.LinkLabel()
        Me.pnlNotifiche.SuspendLayout()
        Me.tblTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNotifiche
        '
        resources.ApplyResources(Me.lblNotifiche, "lblNotifiche")
        '
        '
        '
        Me.lblNotifiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNotifiche.Name = "lblNotifiche"
        '
        'pnlNotifiche
        '
        Me.pnlNotifiche.Controls.Add(Me.PanelNotifiche)
        Me.pnlNotifiche.Controls.Add(Me.lblNoNotifiche)
        resources.ApplyResources(Me.pnlNotifiche, "pnlNotifiche")
        Me.pnlNotifiche.Name = "pnlNotifiche"
        '
        'PanelNotifiche
        '
        '
        '
        '
        Me.PanelNotifiche.BackgroundStyle.Class = "ItemPanel"
        Me.PanelNotifiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelNotifiche.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.PanelNotifiche, "PanelNotifiche")
        Me.PanelNotifiche.DragDropSupport = True
        Me.PanelNotifiche.ItemSpacing = 0
        Me.PanelNotifiche.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.PanelNotifiche.Name = "PanelNotifiche"
        '
        'lblNoNotifiche
        '
        resources.ApplyResources(Me.lblNoNotifiche, "lblNoNotifiche")
        '
        '
        '
        Me.lblNoNotifiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNoNotifiche.Name = "lblNoNotifiche"
        '
        'tblTitolo
        '
        resources.ApplyResources(Me.tblTitolo, "tblTitolo")
        Me.tblTitolo.Controls.Add(Me.LinkLetto, 2, 0)
        Me.tblTitolo.Controls.Add(Me.lblNotifiche, 1, 0)
        Me.tblTitolo.Controls.Add(Me.btnOpzioni, 6, 0)
        Me.tblTitolo.Controls.Add(Me.LinkElimina, 4, 0)
        Me.tblTitolo.Name = "tblTitolo"
        '
        'LinkLetto
        '
        resources.ApplyResources(Me.LinkLetto, "LinkLetto")
        Me.LinkLetto.Name = "LinkLetto"
        Me.LinkLetto.TabStop = True
        '
        'btnOpzioni
        '
        resources.ApplyResources(Me.btnOpzioni, "btnOpzioni")
        Me.btnOpzioni.Name = "btnOpzioni"
        Me.btnOpzioni.UseVisualStyleBackColor = True
        '
        'LinkElimina
        '
        resources.ApplyResources(Me.LinkElimina, "LinkElimina")
        Me.LinkElimina.Name = "LinkElimina"
        Me.LinkElimina.TabStop = True
        '
        'ctrNotifiche
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlNotifiche)
        Me.Controls.Add(Me.tblTitolo)
        Me.Name = "ctrNotifiche"
        Me.pnlNotifiche.ResumeLayout(False)
        Me.pnlNotifiche.PerformLayout()
        Me.tblTitolo.ResumeLayout(False)
        Me.tblTitolo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents lblNotifiche As DevComponents.DotNetBar.LabelX
    Private WithEvents pnlNotifiche As System.Windows.Forms.Panel
    Private WithEvents lblNoNotifiche As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelNotifiche As DevComponents.DotNetBar.ItemPanel
    Private WithEvents tblTitolo As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnOpzioni As System.Windows.Forms.Button
    Private WithEvents LinkLetto As System.Windows.Forms.LinkLabel
    Private WithEvents LinkElimina As System.Windows.Forms.LinkLabel
End Class
