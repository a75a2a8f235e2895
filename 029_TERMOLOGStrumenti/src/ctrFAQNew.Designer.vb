<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFAQNew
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
        Me.lblNum = New System.Windows.Forms.Label()
        Me.linkFAQ = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblNum
        '
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNum.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNum.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblNum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNum.Location = New System.Drawing.Point(0, 0)
        Me.lblNum.MinimumSize = New System.Drawing.Size(20, 0)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(28, 42)
        Me.lblNum.TabIndex = 0
        Me.lblNum.Text = "10."
        '
        'linkFAQ
        '
        Me.linkFAQ.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(73, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.linkFAQ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkFAQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.linkFAQ.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.linkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFAQ.LinkColor = System.Drawing.Color.Black
        Me.linkFAQ.Location = New System.Drawing.Point(28, 0)
        Me.linkFAQ.Name = "linkFAQ"
        Me.linkFAQ.Size = New System.Drawing.Size(572, 42)
        Me.linkFAQ.TabIndex = 1
        Me.linkFAQ.TabStop = True
        Me.linkFAQ.Text = "Come modello l’involucro per via tabellare? " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Come modello l’involucro per via " &
    "tabellare? "
        Me.ToolTip1.SetToolTip(Me.linkFAQ, "Clicca per visualizzare")
        '
        'ctrFAQNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.linkFAQ)
        Me.Controls.Add(Me.lblNum)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrFAQNew"
        Me.Size = New System.Drawing.Size(600, 42)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents linkFAQ As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
