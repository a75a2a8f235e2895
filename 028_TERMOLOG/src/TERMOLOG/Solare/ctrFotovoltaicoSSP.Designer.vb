Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFotovoltaicoSSP
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla strumento di modifica codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOe = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtcei = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCusf = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEs = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCRA = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCS = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DataGridViewX1 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DataGridViewX2 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.DataGridViewX3 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAutoconsumo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewX3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 513)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Onere Energia Oe"
        '
        'txtOe
        '
        Me.txtOe.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtOe.Border.Class = "TextBoxBorder"
        Me.txtOe.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtOe.DisabledBackColor = System.Drawing.Color.White
        Me.txtOe.ForeColor = System.Drawing.Color.Black
        Me.txtOe.Location = New System.Drawing.Point(128, 508)
        Me.txtOe.Name = "txtOe"
        Me.txtOe.PreventEnterBeep = True
        Me.txtOe.ReadOnly = True
        Me.txtOe.Size = New System.Drawing.Size(68, 22)
        Me.txtOe.TabIndex = 1
        Me.txtOe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtcei
        '
        Me.txtcei.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtcei.Border.Class = "TextBoxBorder"
        Me.txtcei.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtcei.DisabledBackColor = System.Drawing.Color.White
        Me.txtcei.ForeColor = System.Drawing.Color.Black
        Me.txtcei.Location = New System.Drawing.Point(414, 508)
        Me.txtcei.Name = "txtcei"
        Me.txtcei.PreventEnterBeep = True
        Me.txtcei.ReadOnly = True
        Me.txtcei.Size = New System.Drawing.Size(68, 22)
        Me.txtcei.TabIndex = 3
        Me.txtcei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(227, 513)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(181, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Controvalore energia immessa CEI"
        '
        'txtCusf
        '
        Me.txtCusf.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCusf.Border.Class = "TextBoxBorder"
        Me.txtCusf.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCusf.DisabledBackColor = System.Drawing.Color.White
        Me.txtCusf.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCusf.ForeColor = System.Drawing.Color.Black
        Me.txtCusf.Location = New System.Drawing.Point(345, 126)
        Me.txtCusf.Name = "txtCusf"
        Me.txtCusf.PreventEnterBeep = True
        Me.txtCusf.Size = New System.Drawing.Size(68, 25)
        Me.txtCusf.TabIndex = 7
        Me.txtCusf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(27, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(306, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Corrispettivo unitario di scambio forfettario CUsf"
        '
        'txtEs
        '
        Me.txtEs.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtEs.Border.Class = "TextBoxBorder"
        Me.txtEs.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEs.DisabledBackColor = System.Drawing.Color.White
        Me.txtEs.ForeColor = System.Drawing.Color.Black
        Me.txtEs.Location = New System.Drawing.Point(643, 508)
        Me.txtEs.Name = "txtEs"
        Me.txtEs.PreventEnterBeep = True
        Me.txtEs.ReadOnly = True
        Me.txtEs.Size = New System.Drawing.Size(68, 22)
        Me.txtEs.TabIndex = 5
        Me.txtEs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(522, 513)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Energia scambiata ES"
        '
        'txtCRA
        '
        Me.txtCRA.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtCRA.Border.Class = "TextBoxBorder"
        Me.txtCRA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCRA.DisabledBackColor = System.Drawing.Color.White
        Me.txtCRA.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCRA.ForeColor = System.Drawing.Color.Black
        Me.txtCRA.Location = New System.Drawing.Point(913, 582)
        Me.txtCRA.Name = "txtCRA"
        Me.txtCRA.PreventEnterBeep = True
        Me.txtCRA.ReadOnly = True
        Me.txtCRA.Size = New System.Drawing.Size(68, 25)
        Me.txtCRA.TabIndex = 11
        Me.txtCRA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCRA.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(22, 584)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 21)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Eccedenza Cr,a:"
        '
        'txtCS
        '
        Me.txtCS.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtCS.Border.Class = "TextBoxBorder"
        Me.txtCS.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCS.DisabledBackColor = System.Drawing.Color.White
        Me.txtCS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCS.ForeColor = System.Drawing.Color.Black
        Me.txtCS.Location = New System.Drawing.Point(913, 552)
        Me.txtCS.Name = "txtCS"
        Me.txtCS.PreventEnterBeep = True
        Me.txtCS.ReadOnly = True
        Me.txtCS.Size = New System.Drawing.Size(68, 25)
        Me.txtCS.TabIndex = 9
        Me.txtCS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCS.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(22, 554)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(253, 21)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Contributo in conto scambio Cs:"
        '
        'DataGridViewX1
        '
        Me.DataGridViewX1.AllowUserToAddRows = False
        Me.DataGridViewX1.AllowUserToDeleteRows = False
        Me.DataGridViewX1.AllowUserToResizeColumns = False
        Me.DataGridViewX1.AllowUserToResizeRows = False
        Me.DataGridViewX1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewX1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridViewX1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewX1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewX1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewX1.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewX1.HighlightSelectedColumnHeaders = False
        Me.DataGridViewX1.Location = New System.Drawing.Point(26, 224)
        Me.DataGridViewX1.Name = "DataGridViewX1"
        Me.DataGridViewX1.ReadOnly = True
        Me.DataGridViewX1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewX1.RowHeadersVisible = False
        Me.DataGridViewX1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewX1.Size = New System.Drawing.Size(1304, 168)
        Me.DataGridViewX1.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(202, 513)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "€"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(488, 513)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "€"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(419, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 19)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "€/kWh"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(280, 554)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 21)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "€"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(280, 584)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 21)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "€"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(717, 513)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "kWh"
        '
        'DataGridViewX2
        '
        Me.DataGridViewX2.AllowUserToAddRows = False
        Me.DataGridViewX2.AllowUserToDeleteRows = False
        Me.DataGridViewX2.AllowUserToResizeColumns = False
        Me.DataGridViewX2.AllowUserToResizeRows = False
        Me.DataGridViewX2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewX2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewX2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewX2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewX2.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewX2.HighlightSelectedColumnHeaders = False
        Me.DataGridViewX2.Location = New System.Drawing.Point(26, 44)
        Me.DataGridViewX2.Name = "DataGridViewX2"
        Me.DataGridViewX2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewX2.RowHeadersVisible = False
        Me.DataGridViewX2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewX2.Size = New System.Drawing.Size(1304, 71)
        Me.DataGridViewX2.TabIndex = 12
        '
        'DataGridViewX3
        '
        Me.DataGridViewX3.AllowUserToAddRows = False
        Me.DataGridViewX3.AllowUserToDeleteRows = False
        Me.DataGridViewX3.AllowUserToResizeColumns = False
        Me.DataGridViewX3.AllowUserToResizeRows = False
        Me.DataGridViewX3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewX3.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridViewX3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewX3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewX3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewX3.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewX3.HighlightSelectedColumnHeaders = False
        Me.DataGridViewX3.Location = New System.Drawing.Point(26, 425)
        Me.DataGridViewX3.Name = "DataGridViewX3"
        Me.DataGridViewX3.ReadOnly = True
        Me.DataGridViewX3.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewX3.RowHeadersVisible = False
        Me.DataGridViewX3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewX3.Size = New System.Drawing.Size(1304, 71)
        Me.DataGridViewX3.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(26, 202)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(287, 19)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Tabella della produzione e del consumo [kWh]"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(26, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(290, 19)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Prezzi dell'energia, domanda e offerta [€/kWh]"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label15.Location = New System.Drawing.Point(26, 403)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(140, 19)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Valore dell'energia [€]"
        '
        'txtAutoconsumo
        '
        Me.txtAutoconsumo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAutoconsumo.Border.Class = "TextBoxBorder"
        Me.txtAutoconsumo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAutoconsumo.DisabledBackColor = System.Drawing.Color.White
        Me.txtAutoconsumo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAutoconsumo.ForeColor = System.Drawing.Color.Black
        Me.txtAutoconsumo.Location = New System.Drawing.Point(345, 158)
        Me.txtAutoconsumo.Name = "txtAutoconsumo"
        Me.txtAutoconsumo.PreventEnterBeep = True
        Me.txtAutoconsumo.Size = New System.Drawing.Size(68, 25)
        Me.txtAutoconsumo.TabIndex = 14
        Me.txtAutoconsumo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.Location = New System.Drawing.Point(27, 161)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(289, 19)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Percentuale di autoconsumo energia prodotta"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label17.Location = New System.Drawing.Point(419, 161)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(20, 19)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "%"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label18.Location = New System.Drawing.Point(419, 555)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(301, 19)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Calcolato come: minimo[ OE ; CEI ] + CUsf * ES"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label19.Location = New System.Drawing.Point(419, 585)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(475, 19)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Calcolato come: CEI - OE. Può essere messa a credito o liquidato nell'anno"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label20.Location = New System.Drawing.Point(475, 129)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(429, 19)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Identifica gli oneri di sistema e i costi di rete presenti nella bolletta"
        '
        'ctrFotovoltaicoSSP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtAutoconsumo)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.DataGridViewX3)
        Me.Controls.Add(Me.DataGridViewX2)
        Me.Controls.Add(Me.DataGridViewX1)
        Me.Controls.Add(Me.txtCRA)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCS)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCusf)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtEs)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtcei)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtOe)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrFotovoltaicoSSP"
        Me.Size = New System.Drawing.Size(1705, 719)
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewX3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txtOe As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtcei As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCusf As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As Label
    Friend WithEvents txtEs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As Label
    Friend WithEvents txtCRA As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As Label
    Friend WithEvents txtCS As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As Label
    Friend WithEvents DataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents DataGridViewX2 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewX3 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtAutoconsumo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
End Class
End Namespace
