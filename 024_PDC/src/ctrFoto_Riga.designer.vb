<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFoto_Riga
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
        TableLayoutPanel1 = New TableLayoutPanel()
        lblColonna1 = New Label()
        chkNo = New CheckBox()
        txtColonna4 = New TextBox()
        chkSi = New CheckBox()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.BackColor = Color.White
        TableLayoutPanel1.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 201F))
        TableLayoutPanel1.Controls.Add(lblColonna1, 0, 0)
        TableLayoutPanel1.Controls.Add(chkNo, 2, 0)
        TableLayoutPanel1.Controls.Add(txtColonna4, 3, 0)
        TableLayoutPanel1.Controls.Add(chkSi, 1, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Margin = New Padding(4)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(761, 72)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' lblColonna1
        ' 
        lblColonna1.AutoSize = True
        lblColonna1.Dock = DockStyle.Fill
        lblColonna1.Location = New Point(4, 1)
        lblColonna1.Name = "lblColonna1"
        lblColonna1.Size = New Size(419, 70)
        lblColonna1.TabIndex = 0
        lblColonna1.Text = "Label1"
        lblColonna1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' chkNo
        ' 
        chkNo.Anchor = AnchorStyles.None
        chkNo.AutoSize = True
        chkNo.Location = New Point(518, 29)
        chkNo.Margin = New Padding(25, 3, 25, 3)
        chkNo.Name = "chkNo"
        chkNo.Size = New Size(15, 14)
        chkNo.TabIndex = 2
        chkNo.UseVisualStyleBackColor = True
        ' 
        ' txtColonna4
        ' 
        txtColonna4.Dock = DockStyle.Fill
        txtColonna4.Location = New Point(562, 4)
        txtColonna4.Multiline = True
        txtColonna4.Name = "txtColonna4"
        txtColonna4.ScrollBars = ScrollBars.Vertical
        txtColonna4.Size = New Size(195, 64)
        txtColonna4.TabIndex = 3
        ' 
        ' chkSi
        ' 
        chkSi.Anchor = AnchorStyles.None
        chkSi.AutoSize = True
        chkSi.Location = New Point(452, 29)
        chkSi.Margin = New Padding(25, 3, 25, 3)
        chkSi.Name = "chkSi"
        chkSi.Size = New Size(15, 14)
        chkSi.TabIndex = 1
        chkSi.UseVisualStyleBackColor = True
        ' 
        ' ctrFoto_Riga
        ' 
        AutoScaleDimensions = New SizeF(7F, 17F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(TableLayoutPanel1)
        Font = New Font("Segoe UI", 10F)
        Margin = New Padding(4)
        Name = "ctrFoto_Riga"
        Size = New Size(761, 72)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblColonna1 As Label
    Friend WithEvents chkNo As CheckBox
    Friend WithEvents txtColonna4 As TextBox
    Friend WithEvents chkSi As CheckBox
End Class
