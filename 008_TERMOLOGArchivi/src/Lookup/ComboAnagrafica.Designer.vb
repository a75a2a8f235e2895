Namespace Lookup
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComboAnagrafica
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ComboAnagrafica))
    Me.Tbl = New System.Windows.Forms.TableLayoutPanel()
    Me.btnMenu = New DevComponents.DotNetBar.ButtonX()
    Me.btnCerca2 = New DevComponents.DotNetBar.ButtonItem()
    Me.btnModifica2 = New DevComponents.DotNetBar.ButtonItem()
    Me.btnAggiungi2 = New DevComponents.DotNetBar.ButtonItem()
    Me.cmbRicerca = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.Highlighter = New DevComponents.DotNetBar.Validator.Highlighter()
    Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.Tbl.SuspendLayout()
    Me.SuspendLayout()
    '
    'Tbl
    '
    Me.Tbl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.Tbl.ColumnCount = 2
    Me.Tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.Tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.Tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.Tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.Tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.Tbl.Controls.Add(Me.btnMenu, 1, 0)
    Me.Tbl.Controls.Add(Me.cmbRicerca, 0, 0)
    Me.Tbl.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Tbl.Location = New System.Drawing.Point(0, 0)
    Me.Tbl.Margin = New System.Windows.Forms.Padding(0)
    Me.Tbl.Name = "Tbl"
    Me.Tbl.RowCount = 1
    Me.Tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.Tbl.Size = New System.Drawing.Size(404, 33)
    Me.Tbl.TabIndex = 1
    '
    'btnMenu
    '
    Me.btnMenu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnMenu.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btnMenu.AutoExpandOnClick = True
    Me.btnMenu.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
    Me.btnMenu.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnMenu.FocusCuesEnabled = False
    Me.btnMenu.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.btnMenu.Image = CType(resources.GetObject("btnMenu.Image"), System.Drawing.Image)
    Me.btnMenu.Location = New System.Drawing.Point(366, 6)
    Me.btnMenu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.btnMenu.Name = "btnMenu"
    Me.btnMenu.ShowSubItems = False
    Me.btnMenu.Size = New System.Drawing.Size(35, 21)
    Me.btnMenu.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCerca2, Me.btnModifica2, Me.btnAggiungi2})
    Me.btnMenu.TabIndex = 1002
    '
    'btnCerca2
    '
    Me.btnCerca2.GlobalItem = False
    Me.btnCerca2.Image = CType(resources.GetObject("btnCerca2.Image"), System.Drawing.Image)
    Me.btnCerca2.Name = "btnCerca2"
    Me.btnCerca2.Text = "Cerca un elemento"
    '
    'btnModifica2
    '
    Me.btnModifica2.GlobalItem = False
    Me.btnModifica2.Image = CType(resources.GetObject("btnModifica2.Image"), System.Drawing.Image)
    Me.btnModifica2.Name = "btnModifica2"
    Me.btnModifica2.Text = "Modifica l'elemento"
    '
    'btnAggiungi2
    '
    Me.btnAggiungi2.GlobalItem = False
    Me.btnAggiungi2.Name = "btnAggiungi2"
    Me.btnAggiungi2.ShowSubItems = False
    Me.btnAggiungi2.Text = "Aggiungi un nuovo elemento"
    '
    'cmbRicerca
    '
    Me.cmbRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmbRicerca.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbRicerca.DropDownHeight = 200
    Me.cmbRicerca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbRicerca.DropDownWidth = 106
    Me.cmbRicerca.FocusCuesEnabled = False
    Me.cmbRicerca.ForeColor = System.Drawing.Color.Black
    Me.cmbRicerca.IntegralHeight = False
    Me.cmbRicerca.ItemHeight = 19
    Me.cmbRicerca.Location = New System.Drawing.Point(0, 4)
    Me.cmbRicerca.Margin = New System.Windows.Forms.Padding(0)
    Me.cmbRicerca.MaxDropDownItems = 16
    Me.cmbRicerca.Name = "cmbRicerca"
    Me.cmbRicerca.Size = New System.Drawing.Size(363, 25)
    Me.cmbRicerca.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.cmbRicerca.TabIndex = 0
    '
    'Highlighter
    '
    Me.Highlighter.ContainerControl = Me
    Me.Highlighter.CustomHighlightColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer))}
    Me.Highlighter.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
    Me.Highlighter.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    '
    'ToolTip
    '
    Me.ToolTip.UseAnimation = False
    Me.ToolTip.UseFading = False
    '
    'ComboAnagrafica
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.Controls.Add(Me.Tbl)
    Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.MinimumSize = New System.Drawing.Size(70, 33)
    Me.Name = "ComboAnagrafica"
    Me.Size = New System.Drawing.Size(404, 33)
    Me.Tbl.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

  Private WithEvents cmbRicerca As DevComponents.DotNetBar.Controls.ComboBoxEx
  Private WithEvents Tbl As TableLayoutPanel
  Protected WithEvents Highlighter As DevComponents.DotNetBar.Validator.Highlighter
  Private WithEvents ToolTip As ToolTip
  Friend WithEvents btnMenu As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnCerca2 As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnModifica2 As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnAggiungi2 As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
