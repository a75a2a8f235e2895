<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditBatteriaAccumulo
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtCosto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtModello = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCapacita = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPotenza = New RensaTra.Controlli.LogicalTextBox()
        Me.txtEfficienza = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCicli = New RensaTra.Controlli.LogicalTextBox()
        Me.txtH = New RensaTra.Controlli.LogicalTextBox()
        Me.txtL = New RensaTra.Controlli.LogicalTextBox()
        Me.txtP = New RensaTra.Controlli.LogicalTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtMarca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.txtCosto, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtModello, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCapacita, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPotenza, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtEfficienza, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCicli, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtH, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtL, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtP, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMarca, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 11
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(436, 300)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'txtCosto
        '
        Me.txtCosto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCosto.Location = New System.Drawing.Point(71, 255)
        Me.txtCosto.Name = "txtCosto"
        Me.txtCosto.Size = New System.Drawing.Size(74, 22)
        Me.txtCosto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtCosto.TabIndex = 9
        Me.txtCosto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCosto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCosto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCosto.ValoreMaxValidazione = 0.0R
        Me.txtCosto.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(3, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "Marca"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 133
        Me.Label4.Text = "Modello"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 133
        Me.Label1.Text = "Capacità"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "Potenza"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(3, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 133
        Me.Label5.Text = "Efficienza"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(3, 147)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 13)
        Me.Label6.TabIndex = 133
        Me.Label6.Text = "Cicli"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(3, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 133
        Me.Label7.Text = "Altezza"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(3, 203)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Larghezza"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(3, 231)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 133
        Me.Label9.Text = "Profondità"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(151, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 133
        Me.Label15.Text = "kWh"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(151, 91)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 13)
        Me.Label14.TabIndex = 133
        Me.Label14.Text = "kW"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(151, 119)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 13)
        Me.Label13.TabIndex = 133
        Me.Label13.Text = "%"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(151, 203)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(21, 13)
        Me.Label11.TabIndex = 133
        Me.Label11.Text = "cm"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(151, 175)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 13)
        Me.Label12.TabIndex = 133
        Me.Label12.Text = "cm"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(151, 231)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(21, 13)
        Me.Label10.TabIndex = 133
        Me.Label10.Text = "cm"
        '
        'txtModello
        '
        Me.txtModello.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtModello.Border.Class = "TextBoxBorder"
        Me.txtModello.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtModello, 2)
        Me.txtModello.Location = New System.Drawing.Point(71, 31)
        Me.txtModello.Name = "txtModello"
        Me.txtModello.PreventEnterBeep = True
        Me.txtModello.Size = New System.Drawing.Size(362, 22)
        Me.txtModello.TabIndex = 1
        '
        'txtCapacita
        '
        Me.txtCapacita.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCapacita.Location = New System.Drawing.Point(71, 59)
        Me.txtCapacita.Name = "txtCapacita"
        Me.txtCapacita.Size = New System.Drawing.Size(74, 22)
        Me.txtCapacita.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtCapacita.TabIndex = 2
        Me.txtCapacita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCapacita.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCapacita.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCapacita.ValoreMaxValidazione = 0.0R
        Me.txtCapacita.ValoreMinValidazione = 0.0R
        '
        'txtPotenza
        '
        Me.txtPotenza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPotenza.Location = New System.Drawing.Point(71, 87)
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.Size = New System.Drawing.Size(74, 22)
        Me.txtPotenza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtPotenza.TabIndex = 3
        Me.txtPotenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPotenza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPotenza.ValoreMaxValidazione = 0.0R
        Me.txtPotenza.ValoreMinValidazione = 0.0R
        '
        'txtEfficienza
        '
        Me.txtEfficienza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEfficienza.Location = New System.Drawing.Point(71, 115)
        Me.txtEfficienza.Name = "txtEfficienza"
        Me.txtEfficienza.Size = New System.Drawing.Size(74, 22)
        Me.txtEfficienza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtEfficienza.TabIndex = 4
        Me.txtEfficienza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEfficienza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtEfficienza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEfficienza.ValoreMaxValidazione = 0.0R
        Me.txtEfficienza.ValoreMinValidazione = 0.0R
        '
        'txtCicli
        '
        Me.txtCicli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCicli.Location = New System.Drawing.Point(71, 143)
        Me.txtCicli.Name = "txtCicli"
        Me.txtCicli.Size = New System.Drawing.Size(74, 22)
        Me.txtCicli.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtCicli.TabIndex = 5
        Me.txtCicli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCicli.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCicli.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCicli.ValoreMaxValidazione = 0.0R
        Me.txtCicli.ValoreMinValidazione = 0.0R
        '
        'txtH
        '
        Me.txtH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtH.Location = New System.Drawing.Point(71, 171)
        Me.txtH.Name = "txtH"
        Me.txtH.Size = New System.Drawing.Size(74, 22)
        Me.txtH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtH.TabIndex = 6
        Me.txtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtH.ValoreMaxValidazione = 0.0R
        Me.txtH.ValoreMinValidazione = 0.0R
        '
        'txtL
        '
        Me.txtL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtL.Location = New System.Drawing.Point(71, 199)
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(74, 22)
        Me.txtL.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtL.TabIndex = 7
        Me.txtL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtL.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtL.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtL.ValoreMaxValidazione = 0.0R
        Me.txtL.ValoreMinValidazione = 0.0R
        '
        'txtP
        '
        Me.txtP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtP.Location = New System.Drawing.Point(71, 227)
        Me.txtP.Name = "txtP"
        Me.txtP.Size = New System.Drawing.Size(74, 22)
        Me.txtP.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SenzaSeparatoreMigliaia
        Me.txtP.TabIndex = 8
        Me.txtP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtP.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtP.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtP.ValoreMaxValidazione = 0.0R
        Me.txtP.ValoreMinValidazione = 0.0R
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(3, 259)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 13)
        Me.Label16.TabIndex = 133
        Me.Label16.Text = "Costo"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(151, 259)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 13)
        Me.Label17.TabIndex = 133
        Me.Label17.Text = "Euro"
        '
        'txtMarca
        '
        Me.txtMarca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtMarca.Border.Class = "TextBoxBorder"
        Me.txtMarca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtMarca, 2)
        Me.txtMarca.Location = New System.Drawing.Point(71, 3)
        Me.txtMarca.Name = "txtMarca"
        Me.txtMarca.PreventEnterBeep = True
        Me.txtMarca.Size = New System.Drawing.Size(362, 22)
        Me.txtMarca.TabIndex = 134
        '
        'UcEditBatteriaAccumulo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "UcEditBatteriaAccumulo"
        Me.Size = New System.Drawing.Size(442, 289)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtCosto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtModello As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCapacita As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtPotenza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtEfficienza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCicli As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtH As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtL As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtP As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMarca As DevComponents.DotNetBar.Controls.TextBoxX
End Class
