Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCollettore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCollettore))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.cmbElementoArchivio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelCollettore = New System.Windows.Forms.Panel()
        Me.cmbStile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtH = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbNPorte = New System.Windows.Forms.NumericUpDown()
        Me.chkDisegnaPorte = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelCollettore.SuspendLayout()
        CType(Me.txtH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNPorte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtCodice, resources.GetString("txtCodice.ToolTip"))
        '
        'cmbElementoArchivio
        '
        resources.ApplyResources(Me.cmbElementoArchivio, "cmbElementoArchivio")
        Me.cmbElementoArchivio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbElementoArchivio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElementoArchivio.DropDownWidth = 400
        Me.cmbElementoArchivio.ForeColor = System.Drawing.Color.Black
        Me.cmbElementoArchivio.FormattingEnabled = True
        Me.cmbElementoArchivio.Name = "cmbElementoArchivio"
        Me.cmbElementoArchivio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'PanelCollettore
        '
        resources.ApplyResources(Me.PanelCollettore, "PanelCollettore")
        Me.PanelCollettore.Controls.Add(Me.cmbStile)
        Me.PanelCollettore.Controls.Add(Me.Button1)
        Me.PanelCollettore.Controls.Add(Me.txtH)
        Me.PanelCollettore.Controls.Add(Me.Label3)
        Me.PanelCollettore.Controls.Add(Me.Label4)
        Me.PanelCollettore.Controls.Add(Me.Label1)
        Me.PanelCollettore.Controls.Add(Me.cmbNPorte)
        Me.PanelCollettore.Controls.Add(Me.chkDisegnaPorte)
        Me.PanelCollettore.Controls.Add(Me.Label15)
        Me.PanelCollettore.Controls.Add(Me.Label2)
        Me.PanelCollettore.Controls.Add(Me.txtCodice)
        Me.PanelCollettore.Controls.Add(Me.cmbElementoArchivio)
        Me.PanelCollettore.Controls.Add(Me.Label59)
        Me.PanelCollettore.Controls.Add(Me.txtDescrizione)
        Me.PanelCollettore.Name = "PanelCollettore"
        '
        'cmbStile
        '
        resources.ApplyResources(Me.cmbStile, "cmbStile")
        Me.cmbStile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStile.DropDownWidth = 165
        Me.cmbStile.ForeColor = System.Drawing.Color.Black
        Me.cmbStile.FormattingEnabled = True
        Me.cmbStile.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbStile.Name = "cmbStile"
        Me.cmbStile.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Image = My.Resources.Resources.find
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtH
        '
        Me.txtH.DecimalPlaces = 2
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtH.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.txtH.Name = "txtH"
        Me.txtH.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbNPorte
        '
        resources.ApplyResources(Me.cmbNPorte, "cmbNPorte")
        Me.cmbNPorte.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.cmbNPorte.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbNPorte.Name = "cmbNPorte"
        Me.cmbNPorte.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkDisegnaPorte
        '
        resources.ApplyResources(Me.chkDisegnaPorte, "chkDisegnaPorte")
        Me.chkDisegnaPorte.Checked = True
        Me.chkDisegnaPorte.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisegnaPorte.Name = "chkDisegnaPorte"
        Me.chkDisegnaPorte.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'BackgroundWorker1
        '
        '
        'ctrCollettore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelCollettore)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Name = "ctrCollettore"
        Me.PanelCollettore.ResumeLayout(False)
        Me.PanelCollettore.PerformLayout()
        CType(Me.txtH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNPorte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelCollettore As System.Windows.Forms.Panel
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents chkDisegnaPorte As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbNPorte As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbStile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Label4 As Label
End Class
End Namespace
