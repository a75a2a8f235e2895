Namespace Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicalLookup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicalLookup))
        Me.cmbRicerca = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtRicerca = New RensaTra.Controlli.LogicalTextBox()
        Me.btnMenu = New DevComponents.DotNetBar.ButtonX()
        Me.btnCerca2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnModifica2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnAggiungi2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Highlighter = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.SuspendLayout()
        '
        'cmbRicerca
        '
        resources.ApplyResources(Me.cmbRicerca, "cmbRicerca")
        Me.cmbRicerca.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRicerca.DropDownHeight = 200
        Me.cmbRicerca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRicerca.DropDownWidth = 106
        Me.cmbRicerca.FocusCuesEnabled = False
        Me.cmbRicerca.ForeColor = System.Drawing.Color.Black
        Me.cmbRicerca.Name = "cmbRicerca"
        Me.cmbRicerca.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtRicerca
        '
        Me.txtRicerca.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRicerca, "txtRicerca")
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtRicerca.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtRicerca.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip.SetToolTip(Me.txtRicerca, resources.GetString("txtRicerca.ToolTip"))
        Me.txtRicerca.ValoreMaxValidazione = 0R
        Me.txtRicerca.ValoreMinValidazione = 0R
        '
        'btnMenu
        '
        Me.btnMenu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMenu.AutoExpandOnClick = True
        Me.btnMenu.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnMenu.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnMenu, "btnMenu")
        Me.btnMenu.FocusCuesEnabled = False
        Me.btnMenu.Image = Global.RensaTra.My.Resources.Resources.punti
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.ShowSubItems = False
        Me.btnMenu.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCerca2, Me.btnModifica2, Me.btnAggiungi2})
        '
        'btnCerca2
        '
        Me.btnCerca2.GlobalItem = False
        Me.btnCerca2.Image = Global.RensaTra.My.Resources.Resources.cerca_16
        Me.btnCerca2.Name = "btnCerca2"
        resources.ApplyResources(Me.btnCerca2, "btnCerca2")
        '
        'btnModifica2
        '
        Me.btnModifica2.GlobalItem = False
        Me.btnModifica2.Image = Global.RensaTra.My.Resources.Resources.modifica_16
        Me.btnModifica2.Name = "btnModifica2"
        resources.ApplyResources(Me.btnModifica2, "btnModifica2")
        '
        'btnAggiungi2
        '
        Me.btnAggiungi2.GlobalItem = False
        Me.btnAggiungi2.Name = "btnAggiungi2"
        Me.btnAggiungi2.ShowSubItems = False
        resources.ApplyResources(Me.btnAggiungi2, "btnAggiungi2")
        '
        'ToolTip
        '
        Me.ToolTip.UseAnimation = False
        Me.ToolTip.UseFading = False
        '
        'Highlighter
        '
        Me.Highlighter.ContainerControl = Me
        Me.Highlighter.CustomHighlightColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer))}
        resources.ApplyResources(Me.Highlighter, "Highlighter")
        Me.Highlighter.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'LogicalLookup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbRicerca)
        Me.Controls.Add(Me.txtRicerca)
        Me.Controls.Add(Me.btnMenu)
        Me.Name = "LogicalLookup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Protected WithEvents txtRicerca As LogicalTextBox
    Private WithEvents cmbRicerca As DevComponents.DotNetBar.Controls.ComboBoxEx
    Protected WithEvents Highlighter As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents btnMenu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCerca2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnModifica2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAggiungi2 As DevComponents.DotNetBar.ButtonItem

End Class
End Namespace
