<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrPINBase
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelContenuto = New System.Windows.Forms.Panel()
        Me.LineTop = New DevComponents.DotNetBar.Controls.Line()
        Me.LineLeft = New DevComponents.DotNetBar.Controls.Line()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PanelContenuto, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(944, 58)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PanelContenuto
        '
        Me.PanelContenuto.AutoSize = True
        Me.PanelContenuto.BackColor = System.Drawing.Color.White
        Me.PanelContenuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelContenuto.Location = New System.Drawing.Point(19, 29)
        Me.PanelContenuto.MinimumSize = New System.Drawing.Size(905, 0)
        Me.PanelContenuto.Name = "PanelContenuto"
        Me.PanelContenuto.Size = New System.Drawing.Size(905, 0)
        Me.PanelContenuto.TabIndex = 0
        '
        'LineTop
        '
        Me.LineTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineTop.Location = New System.Drawing.Point(75, 0)
        Me.LineTop.Margin = New System.Windows.Forms.Padding(0)
        Me.LineTop.Name = "LineTop"
        Me.LineTop.Size = New System.Drawing.Size(944, 23)
        Me.LineTop.TabIndex = 22
        Me.LineTop.Text = "Line1"
        '
        'LineLeft
        '
        Me.LineLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.LineLeft.Location = New System.Drawing.Point(0, 0)
        Me.LineLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.LineLeft.Name = "LineLeft"
        Me.LineLeft.Size = New System.Drawing.Size(75, 259)
        Me.LineLeft.TabIndex = 23
        Me.LineLeft.Text = "Line1"
        Me.LineLeft.VerticalLine = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(75, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(944, 236)
        Me.Panel1.TabIndex = 24
        '
        'ctrPINBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LineTop)
        Me.Controls.Add(Me.LineLeft)
        Me.Name = "ctrPINBase"
        Me.Size = New System.Drawing.Size(1019, 259)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelContenuto As System.Windows.Forms.Panel
    Private WithEvents LineTop As DevComponents.DotNetBar.Controls.Line
    Private WithEvents LineLeft As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
