Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImporrtaCerXRelX
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.labelNext = New System.Windows.Forms.Label()
        Me.labelPrev = New System.Windows.Forms.Label()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrev = New DevComponents.DotNetBar.ButtonX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PanelBottom.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.labelNext)
        Me.PanelBottom.Controls.Add(Me.labelPrev)
        Me.PanelBottom.Controls.Add(Me.btnNext)
        Me.PanelBottom.Controls.Add(Me.btnPrev)
        Me.PanelBottom.Controls.Add(Me.Line1)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 490)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.PanelBottom.Size = New System.Drawing.Size(980, 38)
        Me.PanelBottom.TabIndex = 0
        '
        'labelNext
        '
        Me.labelNext.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.labelNext.AutoSize = True
        Me.labelNext.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.labelNext.Location = New System.Drawing.Point(850, 10)
        Me.labelNext.Name = "labelNext"
        Me.labelNext.Size = New System.Drawing.Size(48, 19)
        Me.labelNext.TabIndex = 2
        Me.labelNext.Text = "Avanti"
        Me.labelNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelPrev
        '
        Me.labelPrev.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.labelPrev.AutoSize = True
        Me.labelPrev.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.labelPrev.Location = New System.Drawing.Point(81, 10)
        Me.labelPrev.Name = "labelPrev"
        Me.labelPrev.Size = New System.Drawing.Size(57, 19)
        Me.labelPrev.TabIndex = 2
        Me.labelPrev.Text = "Indietro"
        Me.labelPrev.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelPrev.Visible = False
        '
        'btnNext
        '
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNext.Location = New System.Drawing.Point(930, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(50, 36)
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2012Light
        Me.btnNext.Symbol = "58828"
        Me.btnNext.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNext.TabIndex = 1
        '
        'btnPrev
        '
        Me.btnPrev.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrev.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnPrev.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrev.Location = New System.Drawing.Point(0, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(50, 36)
        Me.btnPrev.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2012Light
        Me.btnPrev.Symbol = "58132"
        Me.btnPrev.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 1)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(980, 1)
        Me.Line1.TabIndex = 3
        Me.Line1.Text = "Line1"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(980, 490)
        Me.PanelMain.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(980, 490)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'frmImporrtaCerXRelX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(980, 528)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImporrtaCerXRelX"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa"
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrev As DevComponents.DotNetBar.ButtonX
    Friend WithEvents labelNext As System.Windows.Forms.Label
    Friend WithEvents labelPrev As System.Windows.Forms.Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
End Namespace
