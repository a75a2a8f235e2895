Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMassimaliSuperbonus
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
    'Non modificarla tramite l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        PanelTab = New System.Windows.Forms.Panel()
        WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'PanelTab
        '
        PanelTab.BackColor = System.Drawing.Color.White
        PanelTab.Dock = System.Windows.Forms.DockStyle.Top
        PanelTab.Location = New System.Drawing.Point(0, 0)
        PanelTab.Name = "PanelTab"
        PanelTab.Size = New System.Drawing.Size(553, 20)
        PanelTab.TabIndex = 728
        '
        'WebBrowser1
        '
        WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        WebBrowser1.IsWebBrowserContextMenuEnabled = False
        WebBrowser1.Location = New System.Drawing.Point(0, 20)
        WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        WebBrowser1.Name = "WebBrowser1"
        WebBrowser1.Size = New System.Drawing.Size(553, 482)
        WebBrowser1.TabIndex = 730
        WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'ctrMassimaliSuperbonus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(WebBrowser1)
        Me.Controls.Add(PanelTab)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMassimaliSuperbonus"
        Me.Size = New System.Drawing.Size(553, 502)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WebBrowser1 As WebBrowser
    Private WithEvents PanelTab As Panel
End Class
End Namespace
