<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrZoneValoriProgetto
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
        Me.lblP1 = New System.Windows.Forms.Label()
        Me.txtV1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblNomeZona = New System.Windows.Forms.Label()
        Me.lblUM1 = New System.Windows.Forms.Label()
        Me.lblS1 = New System.Windows.Forms.Label()
        Me.lblP2 = New System.Windows.Forms.Label()
        Me.lblS2 = New System.Windows.Forms.Label()
        Me.lblUm2 = New System.Windows.Forms.Label()
        Me.txtV2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblP3 = New System.Windows.Forms.Label()
        Me.lblS3 = New System.Windows.Forms.Label()
        Me.lblUm3 = New System.Windows.Forms.Label()
        Me.txtV3 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblP4 = New System.Windows.Forms.Label()
        Me.lblS4 = New System.Windows.Forms.Label()
        Me.lblUm4 = New System.Windows.Forms.Label()
        Me.txtV4 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblP1
        '
        Me.lblP1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblP1.AutoSize = True
        Me.lblP1.Location = New System.Drawing.Point(3, 46)
        Me.lblP1.Name = "lblP1"
        Me.lblP1.Size = New System.Drawing.Size(49, 19)
        Me.lblP1.TabIndex = 0
        Me.lblP1.Text = "Label1"
        '
        'txtV1
        '
        Me.txtV1.Anchor = System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.txtV1.Border.Class = "TextBoxBorder"
        Me.txtV1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtV1.Location = New System.Drawing.Point(113, 43)
        Me.txtV1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtV1.Name = "txtV1"
        Me.txtV1.PreventEnterBeep = True
        Me.txtV1.ReadOnly = True
        Me.txtV1.Size = New System.Drawing.Size(64, 25)
        Me.txtV1.TabIndex = 1
        Me.txtV1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNomeZona
        '
        Me.lblNomeZona.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblNomeZona, 4)
        Me.lblNomeZona.Location = New System.Drawing.Point(3, 20)
        Me.lblNomeZona.Name = "lblNomeZona"
        Me.lblNomeZona.Size = New System.Drawing.Size(49, 19)
        Me.lblNomeZona.TabIndex = 0
        Me.lblNomeZona.Text = "Label1"
        '
        'lblUM1
        '
        Me.lblUM1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUM1.AutoSize = True
        Me.lblUM1.Location = New System.Drawing.Point(183, 46)
        Me.lblUM1.Name = "lblUM1"
        Me.lblUM1.Size = New System.Drawing.Size(49, 19)
        Me.lblUM1.TabIndex = 0
        Me.lblUM1.Text = "Label1"
        '
        'lblS1
        '
        Me.lblS1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblS1.AutoSize = True
        Me.lblS1.Location = New System.Drawing.Point(58, 46)
        Me.lblS1.Name = "lblS1"
        Me.lblS1.Size = New System.Drawing.Size(49, 19)
        Me.lblS1.TabIndex = 0
        Me.lblS1.Text = "Label1"
        '
        'lblP2
        '
        Me.lblP2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblP2.AutoSize = True
        Me.lblP2.Location = New System.Drawing.Point(3, 79)
        Me.lblP2.Name = "lblP2"
        Me.lblP2.Size = New System.Drawing.Size(49, 19)
        Me.lblP2.TabIndex = 0
        Me.lblP2.Text = "Label1"
        '
        'lblS2
        '
        Me.lblS2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblS2.AutoSize = True
        Me.lblS2.Location = New System.Drawing.Point(58, 79)
        Me.lblS2.Name = "lblS2"
        Me.lblS2.Size = New System.Drawing.Size(49, 19)
        Me.lblS2.TabIndex = 0
        Me.lblS2.Text = "Label1"
        '
        'lblUm2
        '
        Me.lblUm2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUm2.AutoSize = True
        Me.lblUm2.Location = New System.Drawing.Point(183, 79)
        Me.lblUm2.Name = "lblUm2"
        Me.lblUm2.Size = New System.Drawing.Size(49, 19)
        Me.lblUm2.TabIndex = 0
        Me.lblUm2.Text = "Label1"
        '
        'txtV2
        '
        Me.txtV2.Anchor = System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.txtV2.Border.Class = "TextBoxBorder"
        Me.txtV2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtV2.Location = New System.Drawing.Point(113, 76)
        Me.txtV2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtV2.Name = "txtV2"
        Me.txtV2.PreventEnterBeep = True
        Me.txtV2.ReadOnly = True
        Me.txtV2.Size = New System.Drawing.Size(64, 25)
        Me.txtV2.TabIndex = 1
        Me.txtV2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblP3
        '
        Me.lblP3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblP3.AutoSize = True
        Me.lblP3.Location = New System.Drawing.Point(3, 112)
        Me.lblP3.Name = "lblP3"
        Me.lblP3.Size = New System.Drawing.Size(49, 19)
        Me.lblP3.TabIndex = 0
        Me.lblP3.Text = "Label1"
        '
        'lblS3
        '
        Me.lblS3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblS3.AutoSize = True
        Me.lblS3.Location = New System.Drawing.Point(58, 112)
        Me.lblS3.Name = "lblS3"
        Me.lblS3.Size = New System.Drawing.Size(49, 19)
        Me.lblS3.TabIndex = 0
        Me.lblS3.Text = "Label1"
        '
        'lblUm3
        '
        Me.lblUm3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUm3.AutoSize = True
        Me.lblUm3.Location = New System.Drawing.Point(183, 112)
        Me.lblUm3.Name = "lblUm3"
        Me.lblUm3.Size = New System.Drawing.Size(49, 19)
        Me.lblUm3.TabIndex = 0
        Me.lblUm3.Text = "Label1"
        '
        'txtV3
        '
        Me.txtV3.Anchor = System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.txtV3.Border.Class = "TextBoxBorder"
        Me.txtV3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtV3.Location = New System.Drawing.Point(113, 109)
        Me.txtV3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtV3.Name = "txtV3"
        Me.txtV3.PreventEnterBeep = True
        Me.txtV3.ReadOnly = True
        Me.txtV3.Size = New System.Drawing.Size(64, 25)
        Me.txtV3.TabIndex = 1
        Me.txtV3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblP4
        '
        Me.lblP4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblP4.AutoSize = True
        Me.lblP4.Location = New System.Drawing.Point(3, 145)
        Me.lblP4.Name = "lblP4"
        Me.lblP4.Size = New System.Drawing.Size(49, 19)
        Me.lblP4.TabIndex = 0
        Me.lblP4.Text = "Label1"
        '
        'lblS4
        '
        Me.lblS4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblS4.AutoSize = True
        Me.lblS4.Location = New System.Drawing.Point(58, 145)
        Me.lblS4.Name = "lblS4"
        Me.lblS4.Size = New System.Drawing.Size(49, 19)
        Me.lblS4.TabIndex = 0
        Me.lblS4.Text = "Label1"
        '
        'lblUm4
        '
        Me.lblUm4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUm4.AutoSize = True
        Me.lblUm4.Location = New System.Drawing.Point(183, 145)
        Me.lblUm4.Name = "lblUm4"
        Me.lblUm4.Size = New System.Drawing.Size(49, 19)
        Me.lblUm4.TabIndex = 0
        Me.lblUm4.Text = "Label1"
        '
        'txtV4
        '
        Me.txtV4.Anchor = System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.txtV4.Border.Class = "TextBoxBorder"
        Me.txtV4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtV4.Location = New System.Drawing.Point(113, 142)
        Me.txtV4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtV4.Name = "txtV4"
        Me.txtV4.PreventEnterBeep = True
        Me.txtV4.ReadOnly = True
        Me.txtV4.Size = New System.Drawing.Size(64, 25)
        Me.txtV4.TabIndex = 1
        Me.txtV4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblP1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNomeZona, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUm4, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtV4, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUm3, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUm2, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtV3, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtV1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUM1, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtV2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblP2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblP3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS4, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblP4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS3, 1, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(439, 171)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'ctrZoneValoriProgetto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrZoneValoriProgetto"
        Me.Size = New System.Drawing.Size(550, 233)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblP1 As Label
    Friend WithEvents txtV1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblNomeZona As Label
    Friend WithEvents lblUM1 As Label
    Friend WithEvents lblS1 As Label
    Friend WithEvents lblP2 As Label
    Friend WithEvents lblS2 As Label
    Friend WithEvents lblUm2 As Label
    Friend WithEvents txtV2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblP3 As Label
    Friend WithEvents lblS3 As Label
    Friend WithEvents lblUm3 As Label
    Friend WithEvents txtV3 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblP4 As Label
    Friend WithEvents lblS4 As Label
    Friend WithEvents lblUm4 As Label
    Friend WithEvents txtV4 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
