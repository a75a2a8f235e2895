<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFoto_Tabella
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.lblHead3 = New System.Windows.Forms.Label()
        Me.lblHead4 = New System.Windows.Forms.Label()
        Me.lblHead1 = New System.Windows.Forms.Label()
        Me.lblHead2 = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 201.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHead3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHead4, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHead1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHead2, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(716, 81)
        Me.TableLayoutPanel1.TabIndex = 1
        Me.TableLayoutPanel1.Tag = "A"
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.BackColor = System.Drawing.Color.LightGray
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTitolo, 4)
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.Location = New System.Drawing.Point(1, 1)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(714, 39)
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Text = "Label1"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHead3
        '
        Me.lblHead3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHead3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblHead3.Location = New System.Drawing.Point(448, 41)
        Me.lblHead3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblHead3.Name = "lblHead3"
        Me.lblHead3.Size = New System.Drawing.Size(65, 39)
        Me.lblHead3.TabIndex = 3
        Me.lblHead3.Text = "No"
        Me.lblHead3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHead4
        '
        Me.lblHead4.AutoSize = True
        Me.lblHead4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHead4.Location = New System.Drawing.Point(518, 41)
        Me.lblHead4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHead4.Name = "lblHead4"
        Me.lblHead4.Size = New System.Drawing.Size(193, 39)
        Me.lblHead4.TabIndex = 2
        Me.lblHead4.Text = "Label2"
        Me.lblHead4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHead1
        '
        Me.lblHead1.AutoSize = True
        Me.lblHead1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHead1.Location = New System.Drawing.Point(5, 41)
        Me.lblHead1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHead1.Name = "lblHead1"
        Me.lblHead1.Size = New System.Drawing.Size(372, 39)
        Me.lblHead1.TabIndex = 1
        Me.lblHead1.Text = "Label1"
        Me.lblHead1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHead2
        '
        Me.lblHead2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHead2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblHead2.Location = New System.Drawing.Point(382, 41)
        Me.lblHead2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblHead2.Name = "lblHead2"
        Me.lblHead2.Size = New System.Drawing.Size(65, 39)
        Me.lblHead2.TabIndex = 0
        Me.lblHead2.Text = "Si"
        Me.lblHead2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNote
        '
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblNote.Location = New System.Drawing.Point(0, 808)
        Me.lblNote.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(716, 43)
        Me.lblNote.TabIndex = 2
        Me.lblNote.Text = "[1] Per le zone/aree riportate ai punti da 1 a 7, la definizione, i dati di riferi" &
    "mento e le relative fonti sono riportati nell’Allegato al D.M. n. 52 del 30.03.2" &
    "015, punto 4.3."
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNote.Visible = False
        '
        'ctrFoto_Tabella
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrFoto_Tabella"
        Me.Size = New System.Drawing.Size(716, 851)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblHead3 As Label
    Friend WithEvents lblHead4 As Label
    Friend WithEvents lblHead1 As Label
    Friend WithEvents lblHead2 As Label
    Friend WithEvents lblTitolo As Label
    Friend WithEvents lblNote As Label
End Class
