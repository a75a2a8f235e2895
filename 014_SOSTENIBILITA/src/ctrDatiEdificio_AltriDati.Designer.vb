<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiEdificio_AltriDati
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelSchermature = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TrackBarSchermature = New DevComponents.DotNetBar.Controls.Slider()
        Me.PanelSetPointH = New System.Windows.Forms.Panel()
        Me.Line6 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TrackBarH = New DevComponents.DotNetBar.Controls.Slider()
        Me.PanelSetPointC = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TrackBarC = New DevComponents.DotNetBar.Controls.Slider()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelDurataH = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TrackBarH1 = New DevComponents.DotNetBar.Controls.RangeSlider()
        Me.TrackBarH2 = New DevComponents.DotNetBar.Controls.RangeSlider()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelDurataC = New System.Windows.Forms.Panel()
        Me.TrackBarC1 = New DevComponents.DotNetBar.Controls.RangeSlider()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelENEA = New System.Windows.Forms.Panel()
        Me.txtHEnd = New System.Windows.Forms.NumericUpDown()
        Me.txtHStart = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblMeseFinale = New System.Windows.Forms.Label()
        Me.lblMeseIniziale = New System.Windows.Forms.Label()
        Me.chkENEA = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelDurataHWC = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.chkSERVIZI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelBack = New System.Windows.Forms.Panel()
        Me.btnAltriDati = New DevComponents.DotNetBar.ButtonX()
        Me.PanelLuci = New System.Windows.Forms.Panel()
        Me.SliderLuci = New DevComponents.DotNetBar.Controls.Slider()
        Me.lblLuci = New System.Windows.Forms.Label()
        Me.PanelU = New System.Windows.Forms.Panel()
        Me.chkOmbreggiamenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtUZnr = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtUFinestre = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtUpareti = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelDurataW = New System.Windows.Forms.Panel()
        Me.lblACS = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RangeSlider1 = New DevComponents.DotNetBar.Controls.RangeSlider()
        Me.RangeSlider2 = New DevComponents.DotNetBar.Controls.RangeSlider()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line5 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelCarbonCompensation = New System.Windows.Forms.Panel()
        Me.cmbTipoDIAlbero = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem43 = New DevComponents.Editors.ComboItem()
        Me.ComboItem44 = New DevComponents.Editors.ComboItem()
        Me.ComboItem45 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelSchermature.SuspendLayout()
        Me.PanelSetPointH.SuspendLayout()
        Me.PanelSetPointC.SuspendLayout()
        Me.PanelDurataH.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelDurataC.SuspendLayout()
        Me.PanelENEA.SuspendLayout()
        CType(Me.txtHEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDurataHWC.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBack.SuspendLayout()
        Me.PanelLuci.SuspendLayout()
        Me.PanelU.SuspendLayout()
        Me.PanelDurataW.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelCarbonCompensation.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSchermature
        '
        Me.PanelSchermature.AutoSize = True
        Me.PanelSchermature.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelSchermature.Controls.Add(Me.Label1)
        Me.PanelSchermature.Controls.Add(Me.TrackBarSchermature)
        Me.PanelSchermature.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchermature.Location = New System.Drawing.Point(0, 548)
        Me.PanelSchermature.Name = "PanelSchermature"
        Me.PanelSchermature.Size = New System.Drawing.Size(357, 72)
        Me.PanelSchermature.TabIndex = 0
        Me.PanelSchermature.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(31, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Schermature assenti"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBarSchermature
        '
        Me.TrackBarSchermature.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBarSchermature.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TrackBarSchermature.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.TrackBarSchermature.LabelVisible = False
        Me.TrackBarSchermature.Location = New System.Drawing.Point(32, 39)
        Me.TrackBarSchermature.Maximum = 6
        Me.TrackBarSchermature.Name = "TrackBarSchermature"
        Me.TrackBarSchermature.Size = New System.Drawing.Size(251, 30)
        Me.TrackBarSchermature.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.TrackBarSchermature.TabIndex = 1
        Me.TrackBarSchermature.Value = 0
        '
        'PanelSetPointH
        '
        Me.PanelSetPointH.AutoSize = True
        Me.PanelSetPointH.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelSetPointH.Controls.Add(Me.Line6)
        Me.PanelSetPointH.Controls.Add(Me.Label4)
        Me.PanelSetPointH.Controls.Add(Me.Label2)
        Me.PanelSetPointH.Controls.Add(Me.TrackBarH)
        Me.PanelSetPointH.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSetPointH.Location = New System.Drawing.Point(0, 398)
        Me.PanelSetPointH.Name = "PanelSetPointH"
        Me.PanelSetPointH.Size = New System.Drawing.Size(357, 72)
        Me.PanelSetPointH.TabIndex = 1
        '
        'Line6
        '
        Me.Line6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line6.ForeColor = System.Drawing.Color.Silver
        Me.Line6.Location = New System.Drawing.Point(0, 0)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(357, 6)
        Me.Line6.TabIndex = 4
        Me.Line6.Text = "Line6"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(295, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 32)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "20°"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(31, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Termostato invernale"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBarH
        '
        Me.TrackBarH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBarH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TrackBarH.LabelVisible = False
        Me.TrackBarH.Location = New System.Drawing.Point(32, 39)
        Me.TrackBarH.Maximum = 22
        Me.TrackBarH.Minimum = 18
        Me.TrackBarH.Name = "TrackBarH"
        Me.TrackBarH.Size = New System.Drawing.Size(251, 30)
        Me.TrackBarH.TabIndex = 1
        Me.TrackBarH.Value = 20
        '
        'PanelSetPointC
        '
        Me.PanelSetPointC.AutoSize = True
        Me.PanelSetPointC.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelSetPointC.Controls.Add(Me.Label5)
        Me.PanelSetPointC.Controls.Add(Me.Label3)
        Me.PanelSetPointC.Controls.Add(Me.TrackBarC)
        Me.PanelSetPointC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSetPointC.Location = New System.Drawing.Point(0, 470)
        Me.PanelSetPointC.Name = "PanelSetPointC"
        Me.PanelSetPointC.Size = New System.Drawing.Size(357, 72)
        Me.PanelSetPointC.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(295, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 32)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "26°"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(31, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 21)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Termostato estivo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBarC
        '
        Me.TrackBarC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBarC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TrackBarC.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.TrackBarC.LabelVisible = False
        Me.TrackBarC.Location = New System.Drawing.Point(32, 39)
        Me.TrackBarC.Maximum = 28
        Me.TrackBarC.Minimum = 24
        Me.TrackBarC.Name = "TrackBarC"
        Me.TrackBarC.Size = New System.Drawing.Size(251, 30)
        Me.TrackBarC.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.TrackBarC.TabIndex = 1
        Me.TrackBarC.Value = 26
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 542)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(357, 6)
        Me.Line1.TabIndex = 3
        Me.Line1.Text = "Line1"
        '
        'PanelDurataH
        '
        Me.PanelDurataH.AutoSize = True
        Me.PanelDurataH.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDurataH.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelDurataH.Controls.Add(Me.Label6)
        Me.PanelDurataH.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDurataH.Location = New System.Drawing.Point(0, 698)
        Me.PanelDurataH.Name = "PanelDurataH"
        Me.PanelDurataH.Size = New System.Drawing.Size(357, 84)
        Me.PanelDurataH.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TrackBarH1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TrackBarH2, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(32, 36)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(253, 45)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'TrackBarH1
        '
        Me.TrackBarH1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TrackBarH1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBarH1.FocusCuesEnabled = False
        Me.TrackBarH1.Location = New System.Drawing.Point(0, 0)
        Me.TrackBarH1.Margin = New System.Windows.Forms.Padding(0)
        Me.TrackBarH1.Maximum = 12
        Me.TrackBarH1.Name = "TrackBarH1"
        Me.TrackBarH1.RangeTooltipFormat = "Min: {0} - Max: {1}"
        Me.TrackBarH1.Size = New System.Drawing.Size(126, 45)
        Me.TrackBarH1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.TrackBarH1.TabIndex = 0
        Me.TrackBarH1.Value = New DevComponents.DotNetBar.RangeValue(6, 9)
        '
        'TrackBarH2
        '
        Me.TrackBarH2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TrackBarH2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBarH2.FocusCuesEnabled = False
        Me.TrackBarH2.Location = New System.Drawing.Point(126, 0)
        Me.TrackBarH2.Margin = New System.Windows.Forms.Padding(0)
        Me.TrackBarH2.Maximum = 24
        Me.TrackBarH2.Minimum = 12
        Me.TrackBarH2.Name = "TrackBarH2"
        Me.TrackBarH2.RangeTooltipFormat = "Min: {0} - Max: {1}"
        Me.TrackBarH2.Size = New System.Drawing.Size(127, 45)
        Me.TrackBarH2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.TrackBarH2.TabIndex = 1
        Me.TrackBarH2.Value = New DevComponents.DotNetBar.RangeValue(18, 22)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(31, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(300, 21)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Riscaldo: dalle 6 alle 8, poi dalle 18 alle 22"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelDurataC
        '
        Me.PanelDurataC.AutoSize = True
        Me.PanelDurataC.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDurataC.Controls.Add(Me.TrackBarC1)
        Me.PanelDurataC.Controls.Add(Me.Label7)
        Me.PanelDurataC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDurataC.Location = New System.Drawing.Point(0, 782)
        Me.PanelDurataC.Name = "PanelDurataC"
        Me.PanelDurataC.Size = New System.Drawing.Size(357, 84)
        Me.PanelDurataC.TabIndex = 0
        '
        'TrackBarC1
        '
        Me.TrackBarC1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBarC1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TrackBarC1.FocusCuesEnabled = False
        Me.TrackBarC1.Location = New System.Drawing.Point(32, 36)
        Me.TrackBarC1.Maximum = 24
        Me.TrackBarC1.Name = "TrackBarC1"
        Me.TrackBarC1.RangeTooltipFormat = "Min: {0} - Max: {1}"
        Me.TrackBarC1.Size = New System.Drawing.Size(251, 45)
        Me.TrackBarC1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.TrackBarC1.TabIndex = 0
        Me.TrackBarC1.Value = New DevComponents.DotNetBar.RangeValue(8, 18)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(31, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(178, 21)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Raffresco: dalle 8 alle 18"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelENEA
        '
        Me.PanelENEA.AutoSize = True
        Me.PanelENEA.Controls.Add(Me.txtHEnd)
        Me.PanelENEA.Controls.Add(Me.txtHStart)
        Me.PanelENEA.Controls.Add(Me.Label17)
        Me.PanelENEA.Controls.Add(Me.lblMeseFinale)
        Me.PanelENEA.Controls.Add(Me.lblMeseIniziale)
        Me.PanelENEA.Controls.Add(Me.chkENEA)
        Me.PanelENEA.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelENEA.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.PanelENEA.Location = New System.Drawing.Point(0, 956)
        Me.PanelENEA.Name = "PanelENEA"
        Me.PanelENEA.Size = New System.Drawing.Size(357, 139)
        Me.PanelENEA.TabIndex = 6
        '
        'txtHEnd
        '
        Me.txtHEnd.Enabled = False
        Me.txtHEnd.Location = New System.Drawing.Point(136, 107)
        Me.txtHEnd.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtHEnd.Name = "txtHEnd"
        Me.txtHEnd.Size = New System.Drawing.Size(61, 29)
        Me.txtHEnd.TabIndex = 2
        Me.txtHEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHStart
        '
        Me.txtHStart.Enabled = False
        Me.txtHStart.Location = New System.Drawing.Point(136, 70)
        Me.txtHStart.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtHStart.Name = "txtHStart"
        Me.txtHStart.Size = New System.Drawing.Size(61, 29)
        Me.txtHStart.TabIndex = 1
        Me.txtHStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Enabled = False
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(31, 38)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 21)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Giorni di riduzione"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeseFinale
        '
        Me.lblMeseFinale.AutoSize = True
        Me.lblMeseFinale.Enabled = False
        Me.lblMeseFinale.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblMeseFinale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblMeseFinale.Location = New System.Drawing.Point(31, 109)
        Me.lblMeseFinale.Name = "lblMeseFinale"
        Me.lblMeseFinale.Size = New System.Drawing.Size(89, 21)
        Me.lblMeseFinale.TabIndex = 1
        Me.lblMeseFinale.Text = "Mese finale"
        Me.lblMeseFinale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeseIniziale
        '
        Me.lblMeseIniziale.AutoSize = True
        Me.lblMeseIniziale.Enabled = False
        Me.lblMeseIniziale.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblMeseIniziale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblMeseIniziale.Location = New System.Drawing.Point(31, 72)
        Me.lblMeseIniziale.Name = "lblMeseIniziale"
        Me.lblMeseIniziale.Size = New System.Drawing.Size(99, 21)
        Me.lblMeseIniziale.TabIndex = 1
        Me.lblMeseIniziale.Text = "Mese iniziale"
        Me.lblMeseIniziale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkENEA
        '
        Me.chkENEA.AutoSize = True
        Me.chkENEA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkENEA.FocusCuesEnabled = False
        Me.chkENEA.Location = New System.Drawing.Point(35, 11)
        Me.chkENEA.Name = "chkENEA"
        Me.chkENEA.Size = New System.Drawing.Size(216, 24)
        Me.chkENEA.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkENEA.TabIndex = 0
        Me.chkENEA.Text = "Riduci mese iniziale e finale"
        Me.chkENEA.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'PanelDurataHWC
        '
        Me.PanelDurataHWC.AutoSize = True
        Me.PanelDurataHWC.Controls.Add(Me.DataGridView1)
        Me.PanelDurataHWC.Controls.Add(Me.chkSERVIZI)
        Me.PanelDurataHWC.Controls.Add(Me.Label16)
        Me.PanelDurataHWC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDurataHWC.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.PanelDurataHWC.Location = New System.Drawing.Point(0, 1095)
        Me.PanelDurataHWC.Name = "PanelDurataHWC"
        Me.PanelDurataHWC.Size = New System.Drawing.Size(357, 422)
        Me.PanelDurataHWC.TabIndex = 7
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.SteelBlue
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(32, 67)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 25
        Me.DataGridView1.Size = New System.Drawing.Size(288, 352)
        Me.DataGridView1.TabIndex = 1
        Me.DataGridView1.Visible = False
        '
        'chkSERVIZI
        '
        Me.chkSERVIZI.AutoSize = True
        Me.chkSERVIZI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSERVIZI.FocusCuesEnabled = False
        Me.chkSERVIZI.Location = New System.Drawing.Point(32, 15)
        Me.chkSERVIZI.Name = "chkSERVIZI"
        Me.chkSERVIZI.Size = New System.Drawing.Size(175, 24)
        Me.chkSERVIZI.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkSERVIZI.TabIndex = 0
        Me.chkSERVIZI.Text = "Riduci uno o più mesi"
        Me.chkSERVIZI.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(28, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(223, 21)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Giorni di riduzione per servizio"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label16.Visible = False
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 950)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(357, 6)
        Me.Line2.TabIndex = 8
        Me.Line2.Text = "Line2"
        '
        'PanelBack
        '
        Me.PanelBack.Controls.Add(Me.btnAltriDati)
        Me.PanelBack.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBack.Location = New System.Drawing.Point(0, 0)
        Me.PanelBack.Name = "PanelBack"
        Me.PanelBack.Size = New System.Drawing.Size(357, 52)
        Me.PanelBack.TabIndex = 3
        '
        'btnAltriDati
        '
        Me.btnAltriDati.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAltriDati.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnAltriDati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAltriDati.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnAltriDati.Location = New System.Drawing.Point(32, 17)
        Me.btnAltriDati.Name = "btnAltriDati"
        Me.btnAltriDati.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3, 3, 3, 333)
        Me.btnAltriDati.Size = New System.Drawing.Size(80, 29)
        Me.btnAltriDati.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnAltriDati.TabIndex = 0
        Me.btnAltriDati.Text = "Indietro"
        '
        'PanelLuci
        '
        Me.PanelLuci.AutoSize = True
        Me.PanelLuci.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelLuci.Controls.Add(Me.SliderLuci)
        Me.PanelLuci.Controls.Add(Me.lblLuci)
        Me.PanelLuci.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLuci.Location = New System.Drawing.Point(0, 620)
        Me.PanelLuci.Name = "PanelLuci"
        Me.PanelLuci.Size = New System.Drawing.Size(357, 72)
        Me.PanelLuci.TabIndex = 6
        '
        'SliderLuci
        '
        Me.SliderLuci.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SliderLuci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SliderLuci.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.SliderLuci.LabelVisible = False
        Me.SliderLuci.Location = New System.Drawing.Point(32, 39)
        Me.SliderLuci.Maximum = 24
        Me.SliderLuci.Name = "SliderLuci"
        Me.SliderLuci.Size = New System.Drawing.Size(251, 30)
        Me.SliderLuci.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.SliderLuci.TabIndex = 1
        Me.SliderLuci.Value = 6
        '
        'lblLuci
        '
        Me.lblLuci.AutoSize = True
        Me.lblLuci.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblLuci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblLuci.Location = New System.Drawing.Point(31, 10)
        Me.lblLuci.Name = "lblLuci"
        Me.lblLuci.Size = New System.Drawing.Size(248, 21)
        Me.lblLuci.TabIndex = 0
        Me.lblLuci.Text = "Accensione giornaliera luci per 6 h"
        Me.lblLuci.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelU
        '
        Me.PanelU.AutoSize = True
        Me.PanelU.Controls.Add(Me.chkOmbreggiamenti)
        Me.PanelU.Controls.Add(Me.txtUZnr)
        Me.PanelU.Controls.Add(Me.Label14)
        Me.PanelU.Controls.Add(Me.Label15)
        Me.PanelU.Controls.Add(Me.txtUFinestre)
        Me.PanelU.Controls.Add(Me.txtUpareti)
        Me.PanelU.Controls.Add(Me.Label10)
        Me.PanelU.Controls.Add(Me.Label11)
        Me.PanelU.Controls.Add(Me.Label12)
        Me.PanelU.Controls.Add(Me.Label13)
        Me.PanelU.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelU.Location = New System.Drawing.Point(0, 58)
        Me.PanelU.Name = "PanelU"
        Me.PanelU.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelU.Size = New System.Drawing.Size(357, 233)
        Me.PanelU.TabIndex = 22
        '
        'chkOmbreggiamenti
        '
        Me.chkOmbreggiamenti.AutoSize = True
        Me.chkOmbreggiamenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOmbreggiamenti.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkOmbreggiamenti.Location = New System.Drawing.Point(32, 196)
        Me.chkOmbreggiamenti.Name = "chkOmbreggiamenti"
        Me.chkOmbreggiamenti.Size = New System.Drawing.Size(267, 24)
        Me.chkOmbreggiamenti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkOmbreggiamenti.TabIndex = 22
        Me.chkOmbreggiamenti.Text = "Considera effetto ombreggiamenti"
        '
        'txtUZnr
        '
        Me.txtUZnr.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtUZnr.Border.Class = "TextBoxBorder"
        Me.txtUZnr.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtUZnr.DisabledBackColor = System.Drawing.Color.White
        Me.txtUZnr.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtUZnr.ForeColor = System.Drawing.Color.Black
        Me.txtUZnr.Location = New System.Drawing.Point(32, 152)
        Me.txtUZnr.Name = "txtUZnr"
        Me.txtUZnr.PreventEnterBeep = True
        Me.txtUZnr.Size = New System.Drawing.Size(80, 29)
        Me.txtUZnr.TabIndex = 2
        Me.txtUZnr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(135, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(179, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Trasmittanza struttura opaca nuova"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(32, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(191, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Opache verso zone non climatizzate"
        '
        'txtUFinestre
        '
        Me.txtUFinestre.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtUFinestre.Border.Class = "TextBoxBorder"
        Me.txtUFinestre.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtUFinestre.DisabledBackColor = System.Drawing.Color.White
        Me.txtUFinestre.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtUFinestre.ForeColor = System.Drawing.Color.Black
        Me.txtUFinestre.Location = New System.Drawing.Point(32, 91)
        Me.txtUFinestre.Name = "txtUFinestre"
        Me.txtUFinestre.PreventEnterBeep = True
        Me.txtUFinestre.Size = New System.Drawing.Size(80, 29)
        Me.txtUFinestre.TabIndex = 1
        Me.txtUFinestre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUpareti
        '
        Me.txtUpareti.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtUpareti.Border.Class = "TextBoxBorder"
        Me.txtUpareti.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtUpareti.DisabledBackColor = System.Drawing.Color.White
        Me.txtUpareti.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtUpareti.ForeColor = System.Drawing.Color.Black
        Me.txtUpareti.Location = New System.Drawing.Point(32, 30)
        Me.txtUpareti.Name = "txtUpareti"
        Me.txtUpareti.PreventEnterBeep = True
        Me.txtUpareti.Size = New System.Drawing.Size(80, 29)
        Me.txtUpareti.TabIndex = 0
        Me.txtUpareti.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(136, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Trasmittanza finestra nuova"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(32, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Finestre verso esterno"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(136, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(179, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Trasmittanza struttura opaca nuova"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(32, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(119, 13)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Opache verso esterno"
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(0, 692)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(357, 6)
        Me.Line3.TabIndex = 23
        Me.Line3.Text = "Line3"
        '
        'PanelDurataW
        '
        Me.PanelDurataW.AutoSize = True
        Me.PanelDurataW.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDurataW.Controls.Add(Me.lblACS)
        Me.PanelDurataW.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelDurataW.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDurataW.Location = New System.Drawing.Point(0, 866)
        Me.PanelDurataW.Name = "PanelDurataW"
        Me.PanelDurataW.Size = New System.Drawing.Size(357, 84)
        Me.PanelDurataW.TabIndex = 22
        '
        'lblACS
        '
        Me.lblACS.AutoSize = True
        Me.lblACS.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblACS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblACS.Location = New System.Drawing.Point(31, 10)
        Me.lblACS.Name = "lblACS"
        Me.lblACS.Size = New System.Drawing.Size(142, 21)
        Me.lblACS.TabIndex = 24
        Me.lblACS.Text = "ACS: dalle 8 alle 18"
        Me.lblACS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.RangeSlider1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RangeSlider2, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(32, 36)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(253, 45)
        Me.TableLayoutPanel2.TabIndex = 23
        '
        'RangeSlider1
        '
        Me.RangeSlider1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RangeSlider1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RangeSlider1.FocusCuesEnabled = False
        Me.RangeSlider1.Location = New System.Drawing.Point(0, 0)
        Me.RangeSlider1.Margin = New System.Windows.Forms.Padding(0)
        Me.RangeSlider1.Maximum = 12
        Me.RangeSlider1.Name = "RangeSlider1"
        Me.RangeSlider1.RangeTooltipFormat = "Min: {0} - Max: {1}"
        Me.RangeSlider1.Size = New System.Drawing.Size(126, 45)
        Me.RangeSlider1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RangeSlider1.TabIndex = 0
        Me.RangeSlider1.Value = New DevComponents.DotNetBar.RangeValue(6, 9)
        '
        'RangeSlider2
        '
        Me.RangeSlider2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RangeSlider2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RangeSlider2.FocusCuesEnabled = False
        Me.RangeSlider2.Location = New System.Drawing.Point(126, 0)
        Me.RangeSlider2.Margin = New System.Windows.Forms.Padding(0)
        Me.RangeSlider2.Maximum = 24
        Me.RangeSlider2.Minimum = 12
        Me.RangeSlider2.Name = "RangeSlider2"
        Me.RangeSlider2.RangeTooltipFormat = "Min: {0} - Max: {1}"
        Me.RangeSlider2.Size = New System.Drawing.Size(127, 45)
        Me.RangeSlider2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RangeSlider2.TabIndex = 1
        Me.RangeSlider2.Value = New DevComponents.DotNetBar.RangeValue(18, 22)
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Location = New System.Drawing.Point(0, 291)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(357, 6)
        Me.Line4.TabIndex = 24
        Me.Line4.Text = "Line4"
        '
        'Line5
        '
        Me.Line5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line5.ForeColor = System.Drawing.Color.Silver
        Me.Line5.Location = New System.Drawing.Point(0, 52)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(357, 6)
        Me.Line5.TabIndex = 25
        Me.Line5.Text = "Line5"
        '
        'PanelCarbonCompensation
        '
        Me.PanelCarbonCompensation.AutoSize = True
        Me.PanelCarbonCompensation.Controls.Add(Me.cmbTipoDIAlbero)
        Me.PanelCarbonCompensation.Controls.Add(Me.Label9)
        Me.PanelCarbonCompensation.Controls.Add(Me.Label8)
        Me.PanelCarbonCompensation.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCarbonCompensation.Location = New System.Drawing.Point(0, 297)
        Me.PanelCarbonCompensation.Name = "PanelCarbonCompensation"
        Me.PanelCarbonCompensation.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelCarbonCompensation.Size = New System.Drawing.Size(357, 101)
        Me.PanelCarbonCompensation.TabIndex = 26
        '
        'cmbTipoDIAlbero
        '
        Me.cmbTipoDIAlbero.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoDIAlbero.AutoItemHeight = False
        Me.cmbTipoDIAlbero.DisplayMember = "Text"
        Me.cmbTipoDIAlbero.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDIAlbero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDIAlbero.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoDIAlbero.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDIAlbero.FormattingEnabled = True
        Me.cmbTipoDIAlbero.ItemHeight = 23
        Me.cmbTipoDIAlbero.Items.AddRange(New Object() {Me.ComboItem43, Me.ComboItem44, Me.ComboItem45, Me.ComboItem1, Me.ComboItem2})
        Me.cmbTipoDIAlbero.Location = New System.Drawing.Point(32, 59)
        Me.cmbTipoDIAlbero.Name = "cmbTipoDIAlbero"
        Me.cmbTipoDIAlbero.Size = New System.Drawing.Size(312, 29)
        Me.cmbTipoDIAlbero.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoDIAlbero.TabIndex = 0
        Me.cmbTipoDIAlbero.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbTipoDIAlbero.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoDIAlbero.WatermarkText = "Tipologia di albero"
        '
        'ComboItem43
        '
        Me.ComboItem43.FontSize = 12.0!
        Me.ComboItem43.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem43.Text = "Alloro, Biancospino, Gelso, Sambuco, Melo"
        '
        'ComboItem44
        '
        Me.ComboItem44.FontSize = 12.0!
        Me.ComboItem44.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem44.Text = "Acero, Ciliegio, Mirabolano, Parrozia"
        '
        'ComboItem45
        '
        Me.ComboItem45.FontSize = 12.0!
        Me.ComboItem45.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem45.Text = "Frassino, Olmo, Tiglio, Ontano, Robinia"
        '
        'ComboItem1
        '
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem1.Text = "Betulla, Cerro "
        '
        'ComboItem2
        '
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem2.Text = "Acero riccio"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(32, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Tipo di albero"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(31, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(163, 21)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Carbon compensation"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctrDatiEdificio_AltriDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.PanelDurataHWC)
        Me.Controls.Add(Me.PanelENEA)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.PanelDurataW)
        Me.Controls.Add(Me.PanelDurataC)
        Me.Controls.Add(Me.PanelDurataH)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.PanelLuci)
        Me.Controls.Add(Me.PanelSchermature)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.PanelSetPointC)
        Me.Controls.Add(Me.PanelSetPointH)
        Me.Controls.Add(Me.PanelCarbonCompensation)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.PanelU)
        Me.Controls.Add(Me.Line5)
        Me.Controls.Add(Me.PanelBack)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrDatiEdificio_AltriDati"
        Me.Size = New System.Drawing.Size(357, 778)
        Me.PanelSchermature.ResumeLayout(False)
        Me.PanelSchermature.PerformLayout()
        Me.PanelSetPointH.ResumeLayout(False)
        Me.PanelSetPointH.PerformLayout()
        Me.PanelSetPointC.ResumeLayout(False)
        Me.PanelSetPointC.PerformLayout()
        Me.PanelDurataH.ResumeLayout(False)
        Me.PanelDurataH.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelDurataC.ResumeLayout(False)
        Me.PanelDurataC.PerformLayout()
        Me.PanelENEA.ResumeLayout(False)
        Me.PanelENEA.PerformLayout()
        CType(Me.txtHEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDurataHWC.ResumeLayout(False)
        Me.PanelDurataHWC.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBack.ResumeLayout(False)
        Me.PanelLuci.ResumeLayout(False)
        Me.PanelLuci.PerformLayout()
        Me.PanelU.ResumeLayout(False)
        Me.PanelU.PerformLayout()
        Me.PanelDurataW.ResumeLayout(False)
        Me.PanelDurataW.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.PanelCarbonCompensation.ResumeLayout(False)
        Me.PanelCarbonCompensation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelSchermature As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBarSchermature As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents PanelSetPointH As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBarH As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents PanelSetPointC As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TrackBarC As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelDurataH As System.Windows.Forms.Panel
    Friend WithEvents TrackBarH2 As DevComponents.DotNetBar.Controls.RangeSlider
    Friend WithEvents TrackBarH1 As DevComponents.DotNetBar.Controls.RangeSlider
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PanelDurataC As System.Windows.Forms.Panel
    Friend WithEvents TrackBarC1 As DevComponents.DotNetBar.Controls.RangeSlider
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PanelENEA As System.Windows.Forms.Panel
    Friend WithEvents txtHEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtHStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkENEA As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelDurataHWC As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents chkSERVIZI As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblMeseIniziale As System.Windows.Forms.Label
    Friend WithEvents lblMeseFinale As System.Windows.Forms.Label
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents btnAltriDati As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelLuci As System.Windows.Forms.Panel
    Friend WithEvents lblLuci As System.Windows.Forms.Label
    Friend WithEvents SliderLuci As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents PanelU As System.Windows.Forms.Panel
    Friend WithEvents txtUFinestre As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtUpareti As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtUZnr As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelDurataW As System.Windows.Forms.Panel
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents lblACS As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RangeSlider1 As DevComponents.DotNetBar.Controls.RangeSlider
    Friend WithEvents RangeSlider2 As DevComponents.DotNetBar.Controls.RangeSlider
    Friend WithEvents chkOmbreggiamenti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelCarbonCompensation As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoDIAlbero As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem43 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem44 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem45 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Line6 As DevComponents.DotNetBar.Controls.Line

End Class
