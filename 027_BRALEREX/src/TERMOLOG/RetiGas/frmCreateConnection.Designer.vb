Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateConnection
    Inherits System.Windows.Forms.Form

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
        Me.bttSameDraw = New System.Windows.Forms.Button()
        Me.bttNewDraw = New System.Windows.Forms.Button()
        Me.cmbPages = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.SuspendLayout()
        '
        'bttSameDraw
        '
        Me.bttSameDraw.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.bttSameDraw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bttSameDraw.Location = New System.Drawing.Point(12, 12)
        Me.bttSameDraw.Name = "bttSameDraw"
        Me.bttSameDraw.Size = New System.Drawing.Size(125, 50)
        Me.bttSameDraw.TabIndex = 0
        Me.bttSameDraw.Text = "Stesso Foglio"
        Me.bttSameDraw.UseVisualStyleBackColor = True
        '
        'bttNewDraw
        '
        Me.bttNewDraw.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.bttNewDraw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bttNewDraw.Location = New System.Drawing.Point(152, 12)
        Me.bttNewDraw.Name = "bttNewDraw"
        Me.bttNewDraw.Size = New System.Drawing.Size(125, 50)
        Me.bttNewDraw.TabIndex = 1
        Me.bttNewDraw.Text = "Nuovo Foglio"
        Me.bttNewDraw.UseVisualStyleBackColor = True
        '
        'cmbPages
        '
        Me.cmbPages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPages.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbPages.ForeColor = System.Drawing.Color.Black
        Me.cmbPages.FormattingEnabled = True
        Me.cmbPages.ItemHeight = 19
        Me.cmbPages.Location = New System.Drawing.Point(12, 74)
        Me.cmbPages.Name = "cmbPages"
        Me.cmbPages.Size = New System.Drawing.Size(265, 25)
        Me.cmbPages.TabIndex = 2
        '
        'frmCreateConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(286, 113)
        Me.Controls.Add(Me.cmbPages)
        Me.Controls.Add(Me.bttNewDraw)
        Me.Controls.Add(Me.bttSameDraw)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateConnection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmCreateConnection"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bttSameDraw As System.Windows.Forms.Button
    Friend WithEvents bttNewDraw As System.Windows.Forms.Button
    Friend WithEvents cmbPages As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
