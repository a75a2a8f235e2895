<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOffertaTRIAL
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOffertaTRIAL))
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.btnAPE = New System.Windows.Forms.Button()
        Me.btnDemRic = New System.Windows.Forms.Button()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSuperBonus = New System.Windows.Forms.Button()
        Me.btnApe2 = New System.Windows.Forms.Button()
        Me.btnSuperBonus2 = New System.Windows.Forms.Button()
        Me.btnDemRic2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.LabelX1.Location = New System.Drawing.Point(557, 335)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.PaddingLeft = 10
        Me.LabelX1.PaddingRight = 10
        Me.LabelX1.PaddingTop = 10
        Me.LabelX1.Size = New System.Drawing.Size(272, 216)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = resources.GetString("LabelX1.Text")
        Me.LabelX1.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.ToolTip1.SetToolTip(Me.LabelX1, "Clicca per avere un'offerta speciale!")
        Me.LabelX1.WordWrap = True
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.LabelX2.Location = New System.Drawing.Point(280, 335)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingLeft = 10
        Me.LabelX2.PaddingRight = 10
        Me.LabelX2.PaddingTop = 10
        Me.LabelX2.Size = New System.Drawing.Size(271, 216)
        Me.LabelX2.TabIndex = 0
        Me.LabelX2.Text = resources.GetString("LabelX2.Text")
        Me.LabelX2.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.ToolTip1.SetToolTip(Me.LabelX2, "Clicca per avere un'offerta speciale!")
        Me.LabelX2.WordWrap = True
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.LabelX3.Location = New System.Drawing.Point(3, 335)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingLeft = 10
        Me.LabelX3.PaddingRight = 10
        Me.LabelX3.PaddingTop = 10
        Me.LabelX3.Size = New System.Drawing.Size(271, 216)
        Me.LabelX3.TabIndex = 0
        Me.LabelX3.Text = resources.GetString("LabelX3.Text")
        Me.LabelX3.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.ToolTip1.SetToolTip(Me.LabelX3, "Clicca per avere un'offerta speciale!")
        Me.LabelX3.WordWrap = True
        '
        'LabelX4
        '
        Me.LabelX4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelX4.AutoSize = True
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX4.Location = New System.Drawing.Point(312, 3)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(206, 40)
        Me.LabelX4.TabIndex = 2
        Me.LabelX4.Text = "Le offerte per te"
        '
        'btnAPE
        '
        Me.btnAPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnAPE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAPE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAPE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnAPE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAPE.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnAPE.ForeColor = System.Drawing.Color.White
        Me.btnAPE.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAPE.Location = New System.Drawing.Point(10, 49)
        Me.btnAPE.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.btnAPE.Name = "btnAPE"
        Me.btnAPE.Size = New System.Drawing.Size(257, 232)
        Me.btnAPE.TabIndex = 16
        Me.btnAPE.Text = "APE " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "APE in t" &
    "utta Italia, ponti termici e rinnovabili" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "€ 349/Anno" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Scopri l" &
    "'offerta."
        Me.ToolTip1.SetToolTip(Me.btnAPE, "Scopri l'offerta dedicata a te")
        Me.btnAPE.UseVisualStyleBackColor = False
        '
        'btnDemRic
        '
        Me.btnDemRic.BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnDemRic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDemRic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDemRic.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnDemRic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDemRic.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnDemRic.ForeColor = System.Drawing.Color.White
        Me.btnDemRic.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDemRic.Location = New System.Drawing.Point(564, 49)
        Me.btnDemRic.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.btnDemRic.Name = "btnDemRic"
        Me.btnDemRic.Size = New System.Drawing.Size(258, 232)
        Me.btnDemRic.TabIndex = 16
        Me.btnDemRic.Text = "POMPE DI CALORE SMART" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dimensionamen" &
    "to pompe di calore per appartamenti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "€ 399/Anno" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
    "Scopri l'offerta."
        Me.ToolTip1.SetToolTip(Me.btnDemRic, "Scopri l'offerta dedicata a te")
        Me.btnDemRic.UseVisualStyleBackColor = False
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Location = New System.Drawing.Point(791, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(38, 40)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.Symbol = "58829"
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX1.TabIndex = 17
        '
        'btnSuperBonus
        '
        Me.btnSuperBonus.BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnSuperBonus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSuperBonus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSuperBonus.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnSuperBonus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuperBonus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnSuperBonus.ForeColor = System.Drawing.Color.White
        Me.btnSuperBonus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSuperBonus.Location = New System.Drawing.Point(287, 49)
        Me.btnSuperBonus.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.btnSuperBonus.Name = "btnSuperBonus"
        Me.btnSuperBonus.Size = New System.Drawing.Size(257, 232)
        Me.btnSuperBonus.TabIndex = 19
        Me.btnSuperBonus.Text = "APE E LEGGE 10" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "APE e le" &
    "gge 10 in tutta Italia" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "€ 699/Anno" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Scopri l" &
    "'offerta."
        Me.ToolTip1.SetToolTip(Me.btnSuperBonus, "Scopri l'offerta dedicata a te")
        Me.btnSuperBonus.UseVisualStyleBackColor = False
        '
        'btnApe2
        '
        Me.btnApe2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnApe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnApe2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.btnApe2.FlatAppearance.BorderSize = 2
        Me.btnApe2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApe2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnApe2.ForeColor = System.Drawing.Color.White
        Me.btnApe2.Location = New System.Drawing.Point(79, 294)
        Me.btnApe2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnApe2.Name = "btnApe2"
        Me.btnApe2.Size = New System.Drawing.Size(118, 35)
        Me.btnApe2.TabIndex = 18
        Me.btnApe2.Text = "ACQUISTA"
        Me.ToolTip1.SetToolTip(Me.btnApe2, "Scopri l'offerta dedicata a te")
        Me.btnApe2.UseVisualStyleBackColor = False
        '
        'btnSuperBonus2
        '
        Me.btnSuperBonus2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSuperBonus2.BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnSuperBonus2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.btnSuperBonus2.FlatAppearance.BorderSize = 2
        Me.btnSuperBonus2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuperBonus2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnSuperBonus2.ForeColor = System.Drawing.Color.White
        Me.btnSuperBonus2.Location = New System.Drawing.Point(356, 294)
        Me.btnSuperBonus2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnSuperBonus2.Name = "btnSuperBonus2"
        Me.btnSuperBonus2.Size = New System.Drawing.Size(118, 35)
        Me.btnSuperBonus2.TabIndex = 18
        Me.btnSuperBonus2.Text = "ACQUISTA"
        Me.ToolTip1.SetToolTip(Me.btnSuperBonus2, "Scopri l'offerta dedicata a te")
        Me.btnSuperBonus2.UseVisualStyleBackColor = False
        '
        'btnDemRic2
        '
        Me.btnDemRic2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDemRic2.BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnDemRic2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.btnDemRic2.FlatAppearance.BorderSize = 2
        Me.btnDemRic2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDemRic2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnDemRic2.ForeColor = System.Drawing.Color.White
        Me.btnDemRic2.Location = New System.Drawing.Point(634, 294)
        Me.btnDemRic2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnDemRic2.Name = "btnDemRic2"
        Me.btnDemRic2.Size = New System.Drawing.Size(118, 35)
        Me.btnDemRic2.TabIndex = 18
        Me.btnDemRic2.Text = "ACQUISTA"
        Me.ToolTip1.SetToolTip(Me.btnDemRic2, "Scopri l'offerta dedicata a te")
        Me.btnDemRic2.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnSuperBonus, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAPE, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDemRic2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSuperBonus2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDemRic, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnApe2, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(832, 542)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'frmOffertaTRIAL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(852, 562)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DropShadow = True
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOffertaTRIAL"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Offerta"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnAPE As System.Windows.Forms.Button
    Friend WithEvents btnDemRic As System.Windows.Forms.Button
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnApe2 As System.Windows.Forms.Button
    Friend WithEvents btnSuperBonus2 As System.Windows.Forms.Button
    Friend WithEvents btnDemRic2 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnSuperBonus As Button
End Class
