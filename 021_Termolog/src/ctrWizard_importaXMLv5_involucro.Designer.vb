<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrWizard_importaXMLv5_involucro
    Inherits System.Windows.Forms.UserControl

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.LogicalLabel8 = New System.Windows.Forms.Label()
        Me.LogicalLabel9 = New System.Windows.Forms.Label()
        Me.LogicalLabel14 = New System.Windows.Forms.Label()
        Me.LogicalLabel15 = New System.Windows.Forms.Label()
        Me.LogicalLabel16 = New System.Windows.Forms.Label()
        Me.lblzone = New System.Windows.Forms.Label()
        Me.lblOpache = New System.Windows.Forms.Label()
        Me.lblFinestre = New System.Windows.Forms.Label()
        Me.lblVetri = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LogicalLabel10 = New System.Windows.Forms.Label()
        Me.LogicalLabel13 = New System.Windows.Forms.Label()
        Me.lblLocali = New System.Windows.Forms.Label()
        Me.lblZoneNon = New System.Windows.Forms.Label()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblzoneWarning = New System.Windows.Forms.Label()
        Me.lblLocaliWarning = New System.Windows.Forms.Label()
        Me.lblZoneNonWarning = New System.Windows.Forms.Label()
        Me.lblOpacheWarning = New System.Windows.Forms.Label()
        Me.lblFinestreWarning = New System.Windows.Forms.Label()
        Me.lblVetriWarning = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPonti = New System.Windows.Forms.Label()
        Me.lblPontiWarning = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDispersioni = New System.Windows.Forms.Label()
        Me.lblDispersioniWarning = New System.Windows.Forms.Label()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.ColumnCount = 5
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Controls.Add(Me.Line1, 0, 1)
        Me.tbl.Controls.Add(Me.LogicalLabel8, 0, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel9, 0, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel14, 0, 9)
        Me.tbl.Controls.Add(Me.LogicalLabel15, 0, 10)
        Me.tbl.Controls.Add(Me.LogicalLabel16, 0, 11)
        Me.tbl.Controls.Add(Me.lblzone, 2, 2)
        Me.tbl.Controls.Add(Me.lblOpache, 2, 9)
        Me.tbl.Controls.Add(Me.lblFinestre, 2, 10)
        Me.tbl.Controls.Add(Me.lblVetri, 2, 11)
        Me.tbl.Controls.Add(Me.Label1, 0, 0)
        Me.tbl.Controls.Add(Me.LogicalLabel10, 0, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel13, 0, 4)
        Me.tbl.Controls.Add(Me.lblLocali, 2, 3)
        Me.tbl.Controls.Add(Me.lblZoneNon, 2, 4)
        Me.tbl.Controls.Add(Me.Line2, 0, 8)
        Me.tbl.Controls.Add(Me.lblzoneWarning, 4, 2)
        Me.tbl.Controls.Add(Me.lblLocaliWarning, 4, 3)
        Me.tbl.Controls.Add(Me.lblZoneNonWarning, 4, 4)
        Me.tbl.Controls.Add(Me.lblOpacheWarning, 4, 9)
        Me.tbl.Controls.Add(Me.lblFinestreWarning, 4, 10)
        Me.tbl.Controls.Add(Me.lblVetriWarning, 4, 11)
        Me.tbl.Controls.Add(Me.Label3, 0, 12)
        Me.tbl.Controls.Add(Me.lblPonti, 2, 12)
        Me.tbl.Controls.Add(Me.lblPontiWarning, 4, 12)
        Me.tbl.Controls.Add(Me.Label2, 0, 5)
        Me.tbl.Controls.Add(Me.lblDispersioni, 2, 5)
        Me.tbl.Controls.Add(Me.lblDispersioniWarning, 4, 5)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(15, 10)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 14
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Size = New System.Drawing.Size(766, 449)
        Me.tbl.TabIndex = 70
        '
        'Line1
        '
        Me.tbl.SetColumnSpan(Me.Line1, 3)
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(3, 30)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(212, 2)
        Me.Line1.TabIndex = 94
        Me.Line1.Text = "Line2"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel8.Location = New System.Drawing.Point(4, 39)
        Me.LogicalLabel8.Margin = New System.Windows.Forms.Padding(4)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.LogicalLabel8.Size = New System.Drawing.Size(131, 19)
        Me.LogicalLabel8.TabIndex = 53
        Me.LogicalLabel8.Text = "Zone riscaldate"
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel9.Location = New System.Drawing.Point(4, 167)
        Me.LogicalLabel9.Margin = New System.Windows.Forms.Padding(4)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(64, 19)
        Me.LogicalLabel9.TabIndex = 54
        Me.LogicalLabel9.Text = "Strutture"
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel14.Location = New System.Drawing.Point(4, 202)
        Me.LogicalLabel14.Margin = New System.Windows.Forms.Padding(4)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.LogicalLabel14.Size = New System.Drawing.Size(142, 19)
        Me.LogicalLabel14.TabIndex = 73
        Me.LogicalLabel14.Text = "Strutture opache"
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalLabel15.AutoSize = True
        Me.LogicalLabel15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel15.Location = New System.Drawing.Point(4, 229)
        Me.LogicalLabel15.Margin = New System.Windows.Forms.Padding(4)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.LogicalLabel15.Size = New System.Drawing.Size(87, 19)
        Me.LogicalLabel15.TabIndex = 74
        Me.LogicalLabel15.Text = "Finestre"
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalLabel16.AutoSize = True
        Me.LogicalLabel16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel16.Location = New System.Drawing.Point(4, 256)
        Me.LogicalLabel16.Margin = New System.Windows.Forms.Padding(4)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.LogicalLabel16.Size = New System.Drawing.Size(67, 19)
        Me.LogicalLabel16.TabIndex = 75
        Me.LogicalLabel16.Text = "Vetri"
        '
        'lblzone
        '
        Me.lblzone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblzone.AutoSize = True
        Me.lblzone.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblzone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblzone.Location = New System.Drawing.Point(200, 40)
        Me.lblzone.Name = "lblzone"
        Me.lblzone.Size = New System.Drawing.Size(15, 17)
        Me.lblzone.TabIndex = 84
        Me.lblzone.Text = "0"
        '
        'lblOpache
        '
        Me.lblOpache.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOpache.AutoSize = True
        Me.lblOpache.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblOpache.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOpache.Location = New System.Drawing.Point(200, 203)
        Me.lblOpache.Name = "lblOpache"
        Me.lblOpache.Size = New System.Drawing.Size(15, 17)
        Me.lblOpache.TabIndex = 86
        Me.lblOpache.Text = "0"
        '
        'lblFinestre
        '
        Me.lblFinestre.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFinestre.AutoSize = True
        Me.lblFinestre.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblFinestre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFinestre.Location = New System.Drawing.Point(200, 230)
        Me.lblFinestre.Name = "lblFinestre"
        Me.lblFinestre.Size = New System.Drawing.Size(15, 17)
        Me.lblFinestre.TabIndex = 87
        Me.lblFinestre.Text = "0"
        '
        'lblVetri
        '
        Me.lblVetri.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVetri.AutoSize = True
        Me.lblVetri.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblVetri.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVetri.Location = New System.Drawing.Point(200, 257)
        Me.lblVetri.Name = "lblVetri"
        Me.lblVetri.Size = New System.Drawing.Size(15, 17)
        Me.lblVetri.TabIndex = 88
        Me.lblVetri.Text = "0"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 19)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "Involucro"
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel10.Location = New System.Drawing.Point(4, 66)
        Me.LogicalLabel10.Margin = New System.Windows.Forms.Padding(4)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.LogicalLabel10.Size = New System.Drawing.Size(73, 19)
        Me.LogicalLabel10.TabIndex = 82
        Me.LogicalLabel10.Text = "Locali"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel13.Location = New System.Drawing.Point(4, 93)
        Me.LogicalLabel13.Margin = New System.Windows.Forms.Padding(4)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.LogicalLabel13.Size = New System.Drawing.Size(159, 19)
        Me.LogicalLabel13.TabIndex = 83
        Me.LogicalLabel13.Text = "Zone non riscaldate"
        '
        'lblLocali
        '
        Me.lblLocali.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLocali.AutoSize = True
        Me.lblLocali.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblLocali.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLocali.Location = New System.Drawing.Point(200, 67)
        Me.lblLocali.Name = "lblLocali"
        Me.lblLocali.Size = New System.Drawing.Size(15, 17)
        Me.lblLocali.TabIndex = 91
        Me.lblLocali.Text = "0"
        '
        'lblZoneNon
        '
        Me.lblZoneNon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblZoneNon.AutoSize = True
        Me.lblZoneNon.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblZoneNon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblZoneNon.Location = New System.Drawing.Point(200, 94)
        Me.lblZoneNon.Name = "lblZoneNon"
        Me.lblZoneNon.Size = New System.Drawing.Size(15, 17)
        Me.lblZoneNon.TabIndex = 92
        Me.lblZoneNon.Text = "0"
        '
        'Line2
        '
        Me.tbl.SetColumnSpan(Me.Line2, 3)
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(3, 193)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(212, 2)
        Me.Line2.TabIndex = 95
        Me.Line2.Text = "Line2"
        '
        'lblzoneWarning
        '
        Me.lblzoneWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblzoneWarning.AutoSize = True
        Me.lblzoneWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblzoneWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblzoneWarning.Location = New System.Drawing.Point(232, 41)
        Me.lblzoneWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblzoneWarning.Name = "lblzoneWarning"
        Me.lblzoneWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblzoneWarning.TabIndex = 96
        Me.lblzoneWarning.Text = "-"
        '
        'lblLocaliWarning
        '
        Me.lblLocaliWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLocaliWarning.AutoSize = True
        Me.lblLocaliWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblLocaliWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLocaliWarning.Location = New System.Drawing.Point(232, 68)
        Me.lblLocaliWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblLocaliWarning.Name = "lblLocaliWarning"
        Me.lblLocaliWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblLocaliWarning.TabIndex = 97
        Me.lblLocaliWarning.Text = "-"
        '
        'lblZoneNonWarning
        '
        Me.lblZoneNonWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblZoneNonWarning.AutoSize = True
        Me.lblZoneNonWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblZoneNonWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblZoneNonWarning.Location = New System.Drawing.Point(232, 95)
        Me.lblZoneNonWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblZoneNonWarning.Name = "lblZoneNonWarning"
        Me.lblZoneNonWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblZoneNonWarning.TabIndex = 98
        Me.lblZoneNonWarning.Text = "-"
        '
        'lblOpacheWarning
        '
        Me.lblOpacheWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOpacheWarning.AutoSize = True
        Me.lblOpacheWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblOpacheWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOpacheWarning.Location = New System.Drawing.Point(232, 204)
        Me.lblOpacheWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblOpacheWarning.Name = "lblOpacheWarning"
        Me.lblOpacheWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblOpacheWarning.TabIndex = 99
        Me.lblOpacheWarning.Text = "-"
        '
        'lblFinestreWarning
        '
        Me.lblFinestreWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFinestreWarning.AutoSize = True
        Me.lblFinestreWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblFinestreWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFinestreWarning.Location = New System.Drawing.Point(232, 231)
        Me.lblFinestreWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFinestreWarning.Name = "lblFinestreWarning"
        Me.lblFinestreWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblFinestreWarning.TabIndex = 100
        Me.lblFinestreWarning.Text = "-"
        '
        'lblVetriWarning
        '
        Me.lblVetriWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVetriWarning.AutoSize = True
        Me.lblVetriWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblVetriWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVetriWarning.Location = New System.Drawing.Point(232, 258)
        Me.lblVetriWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblVetriWarning.Name = "lblVetriWarning"
        Me.lblVetriWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblVetriWarning.TabIndex = 101
        Me.lblVetriWarning.Text = "-"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(4, 283)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(115, 19)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "Ponti termici"
        '
        'lblPonti
        '
        Me.lblPonti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPonti.AutoSize = True
        Me.lblPonti.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblPonti.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPonti.Location = New System.Drawing.Point(200, 284)
        Me.lblPonti.Name = "lblPonti"
        Me.lblPonti.Size = New System.Drawing.Size(15, 17)
        Me.lblPonti.TabIndex = 105
        Me.lblPonti.Text = "0"
        '
        'lblPontiWarning
        '
        Me.lblPontiWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPontiWarning.AutoSize = True
        Me.lblPontiWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblPontiWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPontiWarning.Location = New System.Drawing.Point(232, 285)
        Me.lblPontiWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblPontiWarning.Name = "lblPontiWarning"
        Me.lblPontiWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblPontiWarning.TabIndex = 106
        Me.lblPontiWarning.Text = "-"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(4, 120)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(106, 19)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Dispersioni"
        '
        'lblDispersioni
        '
        Me.lblDispersioni.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispersioni.AutoSize = True
        Me.lblDispersioni.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDispersioni.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDispersioni.Location = New System.Drawing.Point(200, 121)
        Me.lblDispersioni.Name = "lblDispersioni"
        Me.lblDispersioni.Size = New System.Drawing.Size(15, 17)
        Me.lblDispersioni.TabIndex = 90
        Me.lblDispersioni.Text = "0"
        '
        'lblDispersioniWarning
        '
        Me.lblDispersioniWarning.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispersioniWarning.AutoSize = True
        Me.lblDispersioniWarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblDispersioniWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDispersioniWarning.Location = New System.Drawing.Point(232, 122)
        Me.lblDispersioniWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.lblDispersioniWarning.Name = "lblDispersioniWarning"
        Me.lblDispersioniWarning.Size = New System.Drawing.Size(12, 15)
        Me.lblDispersioniWarning.TabIndex = 103
        Me.lblDispersioniWarning.Text = "-"
        '
        'ctrWizard_importaXMLv5_involucro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrWizard_importaXMLv5_involucro"
        Me.Padding = New System.Windows.Forms.Padding(15, 10, 15, 0)
        Me.Size = New System.Drawing.Size(796, 459)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip1 As ToolTip
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents LogicalLabel8 As Label
    Private WithEvents LogicalLabel9 As Label
    Private WithEvents LogicalLabel14 As Label
    Private WithEvents LogicalLabel15 As Label
    Private WithEvents LogicalLabel16 As Label
    Private WithEvents lblzone As Label
    Private WithEvents lblOpache As Label
    Private WithEvents lblFinestre As Label
    Private WithEvents lblVetri As Label
    Private WithEvents Label1 As Label
    Private WithEvents LogicalLabel10 As Label
    Private WithEvents LogicalLabel13 As Label
    Private WithEvents lblLocali As Label
    Private WithEvents lblZoneNon As Label
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblzoneWarning As Label
    Private WithEvents lblLocaliWarning As Label
    Private WithEvents lblZoneNonWarning As Label
    Private WithEvents lblOpacheWarning As Label
    Private WithEvents lblFinestreWarning As Label
    Private WithEvents lblVetriWarning As Label
    Private WithEvents Label3 As Label
    Private WithEvents lblPonti As Label
    Private WithEvents lblPontiWarning As Label
    Private WithEvents Label2 As Label
    Private WithEvents lblDispersioni As Label
    Private WithEvents lblDispersioniWarning As Label
End Class
