Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLuce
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLuce))
        Me.chkAccesa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ctrColore = New DevComponents.DotNetBar.ColorPickerButton()
        Me.txtOx = New System.Windows.Forms.TextBox()
        Me.txtOy = New System.Windows.Forms.TextBox()
        Me.txtOz = New System.Windows.Forms.TextBox()
        Me.txtVx = New System.Windows.Forms.TextBox()
        Me.txtVy = New System.Windows.Forms.TextBox()
        Me.txtVz = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PanelCoord = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.txtAngolo = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelCoord.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.txtAngolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAccesa
        '
        Me.chkAccesa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkAccesa, "chkAccesa")
        Me.chkAccesa.Name = "chkAccesa"
        Me.chkAccesa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ctrColore
        '
        Me.ctrColore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ctrColore.AutoExpandOnClick = True
        Me.ctrColore.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ctrColore.FadeEffect = False
        Me.ctrColore.Image = CType(resources.GetObject("ctrColore.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ctrColore, "ctrColore")
        Me.ctrColore.Name = "ctrColore"
        Me.ctrColore.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.ctrColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ctrColore.ThemeAware = True
        '
        'txtOx
        '
        resources.ApplyResources(Me.txtOx, "txtOx")
        Me.txtOx.Name = "txtOx"
        '
        'txtOy
        '
        resources.ApplyResources(Me.txtOy, "txtOy")
        Me.txtOy.Name = "txtOy"
        '
        'txtOz
        '
        resources.ApplyResources(Me.txtOz, "txtOz")
        Me.txtOz.Name = "txtOz"
        '
        'txtVx
        '
        resources.ApplyResources(Me.txtVx, "txtVx")
        Me.txtVx.Name = "txtVx"
        '
        'txtVy
        '
        resources.ApplyResources(Me.txtVy, "txtVy")
        Me.txtVy.Name = "txtVy"
        '
        'txtVz
        '
        resources.ApplyResources(Me.txtVz, "txtVz")
        Me.txtVz.Name = "txtVz"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'PanelCoord
        '
        resources.ApplyResources(Me.PanelCoord, "PanelCoord")
        Me.PanelCoord.Controls.Add(Me.Button1)
        Me.PanelCoord.Controls.Add(Me.txtOx)
        Me.PanelCoord.Controls.Add(Me.Label5)
        Me.PanelCoord.Controls.Add(Me.Label4)
        Me.PanelCoord.Controls.Add(Me.txtVz)
        Me.PanelCoord.Controls.Add(Me.txtOz)
        Me.PanelCoord.Controls.Add(Me.txtVy)
        Me.PanelCoord.Controls.Add(Me.txtOy)
        Me.PanelCoord.Controls.Add(Me.txtVx)
        Me.PanelCoord.Name = "PanelCoord"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.txtAngolo)
        Me.PanelMain.Controls.Add(Me.Label6)
        Me.PanelMain.Controls.Add(Me.Label3)
        Me.PanelMain.Controls.Add(Me.ctrColore)
        Me.PanelMain.Name = "PanelMain"
        '
        'txtAngolo
        '
        Me.txtAngolo.DecimalPlaces = 2
        resources.ApplyResources(Me.txtAngolo, "txtAngolo")
        Me.txtAngolo.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.txtAngolo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtAngolo.Name = "txtAngolo"
        Me.txtAngolo.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ctrLuce
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PanelCoord)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkAccesa)
        Me.Controls.Add(Me.cmbTipo)
        Me.Name = "ctrLuce"
        Me.PanelCoord.ResumeLayout(False)
        Me.PanelCoord.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.txtAngolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAccesa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ctrColore As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents txtOx As System.Windows.Forms.TextBox
    Friend WithEvents txtOy As System.Windows.Forms.TextBox
    Friend WithEvents txtOz As System.Windows.Forms.TextBox
    Friend WithEvents txtVx As System.Windows.Forms.TextBox
    Friend WithEvents txtVy As System.Windows.Forms.TextBox
    Friend WithEvents txtVz As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelCoord As Panel
    Friend WithEvents PanelMain As Panel
    Friend WithEvents txtAngolo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
End Namespace
