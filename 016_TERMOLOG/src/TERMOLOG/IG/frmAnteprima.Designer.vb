Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAnteprima
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnteprima))
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.chkColore = New System.Windows.Forms.CheckBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.btnSquadratura = New System.Windows.Forms.Button()
        Me.chkSquadratura = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.cmbScala = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbStampante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NormaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LArghiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmbTipoSquadratura = New System.Windows.Forms.ToolStripComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        DirectCast(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintPreviewControl1
        '
        resources.ApplyResources(Me.PrintPreviewControl1, "PrintPreviewControl1")
        Me.PrintPreviewControl1.BackColor = System.Drawing.Color.White
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.ToolTip1.SetToolTip(Me.PrintPreviewControl1, resources.GetString("PrintPreviewControl1.ToolTip"))
        Me.PrintPreviewControl1.UseAntiAlias = True
        '
        'PageSetupDialog1
        '
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.chkColore)
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.NumericUpDown1)
        Me.Panel1.Controls.Add(Me.btnColore)
        Me.Panel1.Controls.Add(Me.btnSquadratura)
        Me.Panel1.Controls.Add(Me.chkSquadratura)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.cmbScala)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmbStampante)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.Name = "Button9"
        Me.ToolTip1.SetToolTip(Me.Button9, resources.GetString("Button9.ToolTip"))
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.Name = "Button6"
        Me.ToolTip1.SetToolTip(Me.Button6, resources.GetString("Button6.ToolTip"))
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.Name = "Button5"
        Me.ToolTip1.SetToolTip(Me.Button5, resources.GetString("Button5.ToolTip"))
        Me.Button5.UseVisualStyleBackColor = True
        '
        'chkColore
        '
        resources.ApplyResources(Me.chkColore, "chkColore")
        Me.chkColore.Name = "chkColore"
        Me.ToolTip1.SetToolTip(Me.chkColore, resources.GetString("chkColore.ToolTip"))
        Me.chkColore.UseVisualStyleBackColor = True
        '
        'Button8
        '
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.Name = "Button8"
        Me.ToolTip1.SetToolTip(Me.Button8, resources.GetString("Button8.ToolTip"))
        Me.Button8.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, resources.GetString("NumericUpDown1.ToolTip"))
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnColore
        '
        resources.ApplyResources(Me.btnColore, "btnColore")
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColore.Name = "btnColore"
        Me.ToolTip1.SetToolTip(Me.btnColore, resources.GetString("btnColore.ToolTip"))
        Me.btnColore.UseVisualStyleBackColor = True
        '
        'btnSquadratura
        '
        resources.ApplyResources(Me.btnSquadratura, "btnSquadratura")
        Me.btnSquadratura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSquadratura.Name = "btnSquadratura"
        Me.ToolTip1.SetToolTip(Me.btnSquadratura, resources.GetString("btnSquadratura.ToolTip"))
        Me.btnSquadratura.UseVisualStyleBackColor = True
        '
        'chkSquadratura
        '
        resources.ApplyResources(Me.chkSquadratura, "chkSquadratura")
        Me.chkSquadratura.Checked = True
        Me.chkSquadratura.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSquadratura.Name = "chkSquadratura"
        Me.ToolTip1.SetToolTip(Me.chkSquadratura, resources.GetString("chkSquadratura.ToolTip"))
        Me.chkSquadratura.UseVisualStyleBackColor = True
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button7.Name = "Button7"
        Me.ToolTip1.SetToolTip(Me.Button7, resources.GetString("Button7.ToolTip"))
        Me.Button7.UseVisualStyleBackColor = True
        '
        'cmbScala
        '
        resources.ApplyResources(Me.cmbScala, "cmbScala")
        Me.cmbScala.DisplayMember = "Text"
        Me.cmbScala.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbScala.ForeColor = System.Drawing.Color.Black
        Me.cmbScala.FormattingEnabled = True
        Me.cmbScala.Name = "cmbScala"
        Me.cmbScala.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbScala, resources.GetString("cmbScala.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'cmbStampante
        '
        resources.ApplyResources(Me.cmbStampante, "cmbStampante")
        Me.cmbStampante.DisplayMember = "Text"
        Me.cmbStampante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStampante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStampante.DropDownWidth = 250
        Me.cmbStampante.ForeColor = System.Drawing.Color.Black
        Me.cmbStampante.FormattingEnabled = True
        Me.cmbStampante.Name = "cmbStampante"
        Me.cmbStampante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbStampante, resources.GetString("cmbStampante.ToolTip"))
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.Image = My.Resources.PrintSetupHS
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip2
        '
        resources.ApplyResources(Me.ContextMenuStrip2, "ContextMenuStrip2")
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip2, resources.GetString("ContextMenuStrip2.ToolTip"))
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormaliToolStripMenuItem, Me.StrettiToolStripMenuItem, Me.LArghiToolStripMenuItem, Me.ToolStripMenuItem1, Me.cmbTipoSquadratura})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        '
        'NormaliToolStripMenuItem
        '
        resources.ApplyResources(Me.NormaliToolStripMenuItem, "NormaliToolStripMenuItem")
        Me.NormaliToolStripMenuItem.Name = "NormaliToolStripMenuItem"
        '
        'StrettiToolStripMenuItem
        '
        resources.ApplyResources(Me.StrettiToolStripMenuItem, "StrettiToolStripMenuItem")
        Me.StrettiToolStripMenuItem.Name = "StrettiToolStripMenuItem"
        '
        'LArghiToolStripMenuItem
        '
        resources.ApplyResources(Me.LArghiToolStripMenuItem, "LArghiToolStripMenuItem")
        Me.LArghiToolStripMenuItem.Name = "LArghiToolStripMenuItem"
        '
        'ToolStripMenuItem1
        '
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'cmbTipoSquadratura
        '
        resources.ApplyResources(Me.cmbTipoSquadratura, "cmbTipoSquadratura")
        Me.cmbTipoSquadratura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSquadratura.Items.AddRange(New Object() {resources.GetString("cmbTipoSquadratura.Items"), resources.GetString("cmbTipoSquadratura.Items1"), resources.GetString("cmbTipoSquadratura.Items2"), resources.GetString("cmbTipoSquadratura.Items3")})
        Me.cmbTipoSquadratura.Name = "cmbTipoSquadratura"
        '
        'Timer1
        '
        '
        'frmAnteprima
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button1)
        Me.KeyPreview = True
        Me.Name = "frmAnteprima"
        Me.ShowIcon = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        DirectCast(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbScala As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbStampante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnColore As System.Windows.Forms.Button
    Friend WithEvents btnSquadratura As System.Windows.Forms.Button
    Friend WithEvents chkSquadratura As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents chkColore As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NormaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrettiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LArghiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmbTipoSquadratura As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As Timer
End Class
End Namespace
