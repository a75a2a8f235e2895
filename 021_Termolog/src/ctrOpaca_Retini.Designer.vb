<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Retini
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOpaca_Retini))
        Me.PanelRetini = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pctRetino = New System.Windows.Forms.PictureBox()
        Me.PanelRetiniColore = New System.Windows.Forms.Panel()
        Me.ColorPickerButton2 = New DevComponents.DotNetBar.ColorPickerButton()
        Me.ColorPickerButton1 = New DevComponents.DotNetBar.ColorPickerButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRetini.SuspendLayout()
        CType(Me.pctRetino, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRetiniColore.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRetini
        '
        Me.PanelRetini.AutoScroll = True
        Me.PanelRetini.BackColor = System.Drawing.Color.White
        Me.PanelRetini.Controls.Add(Me.Panel1)
        Me.PanelRetini.Controls.Add(Me.pctRetino)
        Me.PanelRetini.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRetini.Location = New System.Drawing.Point(0, 34)
        Me.PanelRetini.Name = "PanelRetini"
        Me.PanelRetini.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.PanelRetini.Size = New System.Drawing.Size(116, 299)
        Me.PanelRetini.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(12, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(92, 5)
        Me.Panel1.TabIndex = 1
        '
        'pctRetino
        '
        Me.pctRetino.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctRetino.Dock = System.Windows.Forms.DockStyle.Top
        Me.pctRetino.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pctRetino.Location = New System.Drawing.Point(12, 6)
        Me.pctRetino.Name = "pctRetino"
        Me.pctRetino.Size = New System.Drawing.Size(92, 25)
        Me.pctRetino.TabIndex = 0
        Me.pctRetino.TabStop = False
        '
        'PanelRetiniColore
        '
        Me.PanelRetiniColore.Controls.Add(Me.ColorPickerButton2)
        Me.PanelRetiniColore.Controls.Add(Me.ColorPickerButton1)
        Me.PanelRetiniColore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRetiniColore.Location = New System.Drawing.Point(0, 0)
        Me.PanelRetiniColore.Name = "PanelRetiniColore"
        Me.PanelRetiniColore.Size = New System.Drawing.Size(116, 34)
        Me.PanelRetiniColore.TabIndex = 2
        '
        'ColorPickerButton2
        '
        Me.ColorPickerButton2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ColorPickerButton2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ColorPickerButton2.Image = CType(resources.GetObject("ColorPickerButton2.Image"), System.Drawing.Image)
        Me.ColorPickerButton2.Location = New System.Drawing.Point(54, 6)
        Me.ColorPickerButton2.Name = "ColorPickerButton2"
        Me.ColorPickerButton2.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.ColorPickerButton2.Size = New System.Drawing.Size(36, 23)
        Me.ColorPickerButton2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ColorPickerButton2.TabIndex = 0
        Me.ColorPickerButton2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ColorPickerButton1
        '
        Me.ColorPickerButton1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ColorPickerButton1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ColorPickerButton1.Image = CType(resources.GetObject("ColorPickerButton1.Image"), System.Drawing.Image)
        Me.ColorPickerButton1.Location = New System.Drawing.Point(12, 6)
        Me.ColorPickerButton1.Name = "ColorPickerButton1"
        Me.ColorPickerButton1.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.ColorPickerButton1.Size = New System.Drawing.Size(36, 23)
        Me.ColorPickerButton1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ColorPickerButton1.TabIndex = 0
        Me.ColorPickerButton1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ctrOpaca_Retini
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelRetini)
        Me.Controls.Add(Me.PanelRetiniColore)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Retini"
        Me.Size = New System.Drawing.Size(116, 333)
        Me.PanelRetini.ResumeLayout(False)
        CType(Me.pctRetino, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRetiniColore.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelRetini As System.Windows.Forms.Panel
    Friend WithEvents pctRetino As System.Windows.Forms.PictureBox
    Friend WithEvents PanelRetiniColore As System.Windows.Forms.Panel
    Friend WithEvents ColorPickerButton2 As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents ColorPickerButton1 As DevComponents.DotNetBar.ColorPickerButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
