<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_TipoCircuito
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

    'Richiesto da Progettaz. Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettaz. Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mai utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelAltro = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel6 = New System.Windows.Forms.Panel
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Line5 = New DevComponents.DotNetBar.Controls.Line
        Me.PanelACS = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel4 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line
        Me.PanelSolari = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel5 = New System.Windows.Forms.Panel
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Line6 = New DevComponents.DotNetBar.Controls.Line
        Me.PanelPDC = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel2 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line
        Me.PanelCombustioone = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctrT18 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT10 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT19 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT20 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT11 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT12 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT13 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT15 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT16 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT23 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT22 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT6 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT9 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT7 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT8 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT21 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT1 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT2 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT3 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT4 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.ctrT5 = New ArchiviUI.ctrWizardImpianti_Archetipo
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelAltro.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.PanelACS.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.PanelSolari.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.PanelPDC.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.PanelCombustioone.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.FlowLayoutPanel1.Controls.Add(Me.ctrT21)
        Me.FlowLayoutPanel1.Controls.Add(Me.ctrT1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ctrT2)
        Me.FlowLayoutPanel1.Controls.Add(Me.ctrT3)
        Me.FlowLayoutPanel1.Controls.Add(Me.ctrT4)
        Me.FlowLayoutPanel1.Controls.Add(Me.ctrT5)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 33)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(465, 219)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PanelAltro)
        Me.Panel1.Controls.Add(Me.PanelACS)
        Me.Panel1.Controls.Add(Me.PanelSolari)
        Me.Panel1.Controls.Add(Me.PanelPDC)
        Me.Panel1.Controls.Add(Me.PanelCombustioone)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(974, 749)
        Me.Panel1.TabIndex = 16
        '
        'PanelAltro
        '
        Me.PanelAltro.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelAltro.Controls.Add(Me.FlowLayoutPanel6)
        Me.PanelAltro.Controls.Add(Me.Panel12)
        Me.PanelAltro.Location = New System.Drawing.Point(662, 289)
        Me.PanelAltro.Name = "PanelAltro"
        Me.PanelAltro.Size = New System.Drawing.Size(301, 252)
        Me.PanelAltro.TabIndex = 7
        '
        'FlowLayoutPanel6
        '
        Me.FlowLayoutPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.FlowLayoutPanel6.Controls.Add(Me.ctrT18)
        Me.FlowLayoutPanel6.Controls.Add(Me.ctrT10)
        Me.FlowLayoutPanel6.Controls.Add(Me.ctrT19)
        Me.FlowLayoutPanel6.Controls.Add(Me.ctrT20)
        Me.FlowLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel6.Location = New System.Drawing.Point(0, 33)
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        Me.FlowLayoutPanel6.Size = New System.Drawing.Size(301, 219)
        Me.FlowLayoutPanel6.TabIndex = 5
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.White
        Me.Panel12.Controls.Add(Me.Label5)
        Me.Panel12.Controls.Add(Me.Line5)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(301, 33)
        Me.Panel12.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(301, 30)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Sistemi ad aria ed altri impianti"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Line5
        '
        Me.Line5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.Line5.Location = New System.Drawing.Point(0, 30)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(301, 3)
        Me.Line5.TabIndex = 0
        Me.Line5.Text = "Line5"
        Me.Line5.Thickness = 3
        '
        'PanelACS
        '
        Me.PanelACS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelACS.Controls.Add(Me.FlowLayoutPanel4)
        Me.PanelACS.Controls.Add(Me.Panel11)
        Me.PanelACS.Location = New System.Drawing.Point(12, 289)
        Me.PanelACS.Name = "PanelACS"
        Me.PanelACS.Size = New System.Drawing.Size(312, 252)
        Me.PanelACS.TabIndex = 7
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.FlowLayoutPanel4.Controls.Add(Me.ctrT11)
        Me.FlowLayoutPanel4.Controls.Add(Me.ctrT12)
        Me.FlowLayoutPanel4.Controls.Add(Me.ctrT13)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(0, 33)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(312, 219)
        Me.FlowLayoutPanel4.TabIndex = 3
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.White
        Me.Panel11.Controls.Add(Me.Label4)
        Me.Panel11.Controls.Add(Me.Line4)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(312, 33)
        Me.Panel11.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(312, 30)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Generatori per sola ACS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Line4.Location = New System.Drawing.Point(0, 30)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(312, 3)
        Me.Line4.TabIndex = 0
        Me.Line4.Text = "Line4"
        Me.Line4.Thickness = 3
        '
        'PanelSolari
        '
        Me.PanelSolari.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelSolari.Controls.Add(Me.FlowLayoutPanel5)
        Me.PanelSolari.Controls.Add(Me.Panel13)
        Me.PanelSolari.Location = New System.Drawing.Point(349, 289)
        Me.PanelSolari.Name = "PanelSolari"
        Me.PanelSolari.Size = New System.Drawing.Size(292, 252)
        Me.PanelSolari.TabIndex = 7
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.FlowLayoutPanel5.Controls.Add(Me.ctrT15)
        Me.FlowLayoutPanel5.Controls.Add(Me.ctrT16)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(0, 33)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(292, 219)
        Me.FlowLayoutPanel5.TabIndex = 4
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.White
        Me.Panel13.Controls.Add(Me.Label6)
        Me.Panel13.Controls.Add(Me.Line6)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(292, 33)
        Me.Panel13.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(292, 30)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Rinnovabili solari"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Line6
        '
        Me.Line6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.Line6.Location = New System.Drawing.Point(0, 30)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(292, 3)
        Me.Line6.TabIndex = 0
        Me.Line6.Text = "Line6"
        Me.Line6.Thickness = 3
        '
        'PanelPDC
        '
        Me.PanelPDC.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelPDC.Controls.Add(Me.FlowLayoutPanel2)
        Me.PanelPDC.Controls.Add(Me.Panel10)
        Me.PanelPDC.Location = New System.Drawing.Point(496, 17)
        Me.PanelPDC.Name = "PanelPDC"
        Me.PanelPDC.Size = New System.Drawing.Size(467, 252)
        Me.PanelPDC.TabIndex = 7
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.FlowLayoutPanel2.Controls.Add(Me.ctrT23)
        Me.FlowLayoutPanel2.Controls.Add(Me.ctrT22)
        Me.FlowLayoutPanel2.Controls.Add(Me.ctrT6)
        Me.FlowLayoutPanel2.Controls.Add(Me.ctrT9)
        Me.FlowLayoutPanel2.Controls.Add(Me.ctrT7)
        Me.FlowLayoutPanel2.Controls.Add(Me.ctrT8)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 33)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(467, 219)
        Me.FlowLayoutPanel2.TabIndex = 1
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.White
        Me.Panel10.Controls.Add(Me.Label3)
        Me.Panel10.Controls.Add(Me.Line3)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(467, 33)
        Me.Panel10.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(467, 30)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Pompe di calore e split"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.Line3.Location = New System.Drawing.Point(0, 30)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(467, 3)
        Me.Line3.TabIndex = 0
        Me.Line3.Text = "Line3"
        Me.Line3.Thickness = 3
        '
        'PanelCombustioone
        '
        Me.PanelCombustioone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelCombustioone.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelCombustioone.Controls.Add(Me.Panel3)
        Me.PanelCombustioone.Location = New System.Drawing.Point(12, 17)
        Me.PanelCombustioone.Name = "PanelCombustioone"
        Me.PanelCombustioone.Size = New System.Drawing.Size(465, 252)
        Me.PanelCombustioone.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Line1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(465, 33)
        Me.Panel3.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(465, 30)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Generatori a combustione"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.Line1.Location = New System.Drawing.Point(0, 30)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(465, 3)
        Me.Line1.TabIndex = 0
        Me.Line1.Text = "Line1"
        Me.Line1.Thickness = 3
        '
        'ctrT18
        '
        Me.ctrT18.BackColor = System.Drawing.Color.White
        Me.ctrT18.Checked = False
        Me.ctrT18.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT18.Immagine = Nothing
        Me.ctrT18.ImmagineChecked = Nothing
        Me.ctrT18.ImmagineHovered = Nothing
        Me.ctrT18.Location = New System.Drawing.Point(24, 112)
        Me.ctrT18.Name = "ctrT18"
        Me.ctrT18.Size = New System.Drawing.Size(123, 101)
        Me.ctrT18.TabIndex = 9
        Me.ctrT18.Titolo = "Teleriscaldamento"
        Me.ctrT18.Tooltip = ""
        '
        'ctrT10
        '
        Me.ctrT10.BackColor = System.Drawing.Color.White
        Me.ctrT10.Checked = False
        Me.ctrT10.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT10.Immagine = Nothing
        Me.ctrT10.ImmagineChecked = Nothing
        Me.ctrT10.ImmagineHovered = Nothing
        Me.ctrT10.Location = New System.Drawing.Point(24, 5)
        Me.ctrT10.Name = "ctrT10"
        Me.ctrT10.Size = New System.Drawing.Size(123, 101)
        Me.ctrT10.TabIndex = 17
        Me.ctrT10.Titolo = "Aria primaria"
        Me.ctrT10.Tooltip = ""
        '
        'ctrT19
        '
        Me.ctrT19.BackColor = System.Drawing.Color.White
        Me.ctrT19.Checked = False
        Me.ctrT19.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT19.Immagine = Nothing
        Me.ctrT19.ImmagineChecked = Nothing
        Me.ctrT19.ImmagineHovered = Nothing
        Me.ctrT19.Location = New System.Drawing.Point(153, 5)
        Me.ctrT19.Name = "ctrT19"
        Me.ctrT19.Size = New System.Drawing.Size(123, 101)
        Me.ctrT19.TabIndex = 14
        Me.ctrT19.Titolo = "Impianto a tutt'aria"
        Me.ctrT19.Tooltip = ""
        '
        'ctrT20
        '
        Me.ctrT20.BackColor = System.Drawing.Color.White
        Me.ctrT20.Checked = False
        Me.ctrT20.Enabled = False
        Me.ctrT20.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT20.Immagine = Nothing
        Me.ctrT20.ImmagineChecked = Nothing
        Me.ctrT20.ImmagineHovered = Nothing
        Me.ctrT20.Location = New System.Drawing.Point(153, 112)
        Me.ctrT20.Name = "ctrT20"
        Me.ctrT20.Size = New System.Drawing.Size(123, 101)
        Me.ctrT20.TabIndex = 15
        Me.ctrT20.Titolo = "Cogenerazione"
        Me.ctrT20.Tooltip = ""
        '
        'ctrT11
        '
        Me.ctrT11.BackColor = System.Drawing.Color.White
        Me.ctrT11.Checked = False
        Me.ctrT11.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT11.Immagine = Nothing
        Me.ctrT11.ImmagineChecked = Nothing
        Me.ctrT11.ImmagineHovered = Nothing
        Me.ctrT11.Location = New System.Drawing.Point(29, 7)
        Me.ctrT11.Name = "ctrT11"
        Me.ctrT11.Size = New System.Drawing.Size(123, 101)
        Me.ctrT11.TabIndex = 13
        Me.ctrT11.Titolo = "Boiler"
        Me.ctrT11.Tooltip = ""
        '
        'ctrT12
        '
        Me.ctrT12.BackColor = System.Drawing.Color.White
        Me.ctrT12.Checked = False
        Me.ctrT12.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT12.Immagine = Nothing
        Me.ctrT12.ImmagineChecked = Nothing
        Me.ctrT12.ImmagineHovered = Nothing
        Me.ctrT12.Location = New System.Drawing.Point(158, 7)
        Me.ctrT12.Name = "ctrT12"
        Me.ctrT12.Size = New System.Drawing.Size(123, 101)
        Me.ctrT12.TabIndex = 12
        Me.ctrT12.Titolo = "Scaldaacqua gas"
        Me.ctrT12.Tooltip = ""
        '
        'ctrT13
        '
        Me.ctrT13.BackColor = System.Drawing.Color.White
        Me.ctrT13.Checked = False
        Me.ctrT13.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT13.Immagine = Nothing
        Me.ctrT13.ImmagineChecked = Nothing
        Me.ctrT13.ImmagineHovered = Nothing
        Me.ctrT13.Location = New System.Drawing.Point(29, 115)
        Me.ctrT13.Name = "ctrT13"
        Me.ctrT13.Size = New System.Drawing.Size(123, 101)
        Me.ctrT13.TabIndex = 21
        Me.ctrT13.Titolo = "Scaldaacqua PDC"
        Me.ctrT13.Tooltip = ""
        '
        'ctrT15
        '
        Me.ctrT15.BackColor = System.Drawing.Color.White
        Me.ctrT15.Checked = False
        Me.ctrT15.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT15.Immagine = Nothing
        Me.ctrT15.ImmagineChecked = Nothing
        Me.ctrT15.ImmagineHovered = Nothing
        Me.ctrT15.Location = New System.Drawing.Point(19, 6)
        Me.ctrT15.Name = "ctrT15"
        Me.ctrT15.Size = New System.Drawing.Size(123, 101)
        Me.ctrT15.TabIndex = 10
        Me.ctrT15.Titolo = "Solare termico"
        Me.ctrT15.Tooltip = ""
        '
        'ctrT16
        '
        Me.ctrT16.BackColor = System.Drawing.Color.White
        Me.ctrT16.Checked = False
        Me.ctrT16.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT16.Immagine = Nothing
        Me.ctrT16.ImmagineChecked = Nothing
        Me.ctrT16.ImmagineHovered = Nothing
        Me.ctrT16.Location = New System.Drawing.Point(148, 6)
        Me.ctrT16.Name = "ctrT16"
        Me.ctrT16.Size = New System.Drawing.Size(123, 101)
        Me.ctrT16.TabIndex = 20
        Me.ctrT16.Titolo = "Fotovoltaico"
        Me.ctrT16.Tooltip = ""
        '
        'ctrT23
        '
        Me.ctrT23.BackColor = System.Drawing.Color.White
        Me.ctrT23.Checked = False
        Me.ctrT23.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT23.Immagine = Nothing
        Me.ctrT23.ImmagineChecked = Nothing
        Me.ctrT23.ImmagineHovered = Nothing
        Me.ctrT23.Location = New System.Drawing.Point(323, 108)
        Me.ctrT23.Name = "ctrT23"
        Me.ctrT23.Size = New System.Drawing.Size(123, 101)
        Me.ctrT23.TabIndex = 18
        Me.ctrT23.Titolo = "Macchina frigorifera"
        Me.ctrT23.Tooltip = ""
        '
        'ctrT22
        '
        Me.ctrT22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT22.BackColor = System.Drawing.Color.White
        Me.ctrT22.Checked = False
        Me.ctrT22.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT22.Immagine = Nothing
        Me.ctrT22.ImmagineChecked = Nothing
        Me.ctrT22.ImmagineHovered = Nothing
        Me.ctrT22.Location = New System.Drawing.Point(174, 108)
        Me.ctrT22.Name = "ctrT22"
        Me.ctrT22.Size = New System.Drawing.Size(123, 101)
        Me.ctrT22.TabIndex = 19
        Me.ctrT22.Titolo = "VRF"
        Me.ctrT22.Tooltip = ""
        '
        'ctrT6
        '
        Me.ctrT6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT6.BackColor = System.Drawing.Color.White
        Me.ctrT6.Checked = False
        Me.ctrT6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT6.Immagine = Nothing
        Me.ctrT6.ImmagineChecked = Nothing
        Me.ctrT6.ImmagineHovered = Nothing
        Me.ctrT6.Location = New System.Drawing.Point(27, 3)
        Me.ctrT6.Name = "ctrT6"
        Me.ctrT6.Size = New System.Drawing.Size(123, 101)
        Me.ctrT6.TabIndex = 6
        Me.ctrT6.Titolo = "Pompa di calore"
        Me.ctrT6.Tooltip = ""
        '
        'ctrT9
        '
        Me.ctrT9.BackColor = System.Drawing.Color.White
        Me.ctrT9.Checked = False
        Me.ctrT9.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT9.Immagine = Nothing
        Me.ctrT9.ImmagineChecked = Nothing
        Me.ctrT9.ImmagineHovered = Nothing
        Me.ctrT9.Location = New System.Drawing.Point(323, 6)
        Me.ctrT9.Name = "ctrT9"
        Me.ctrT9.Size = New System.Drawing.Size(123, 101)
        Me.ctrT9.TabIndex = 7
        Me.ctrT9.Titolo = "Split"
        Me.ctrT9.Tooltip = ""
        '
        'ctrT7
        '
        Me.ctrT7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT7.BackColor = System.Drawing.Color.White
        Me.ctrT7.Checked = False
        Me.ctrT7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT7.Immagine = Nothing
        Me.ctrT7.ImmagineChecked = Nothing
        Me.ctrT7.ImmagineHovered = Nothing
        Me.ctrT7.Location = New System.Drawing.Point(174, 6)
        Me.ctrT7.Name = "ctrT7"
        Me.ctrT7.Size = New System.Drawing.Size(123, 101)
        Me.ctrT7.TabIndex = 8
        Me.ctrT7.Titolo = "Ibrido"
        Me.ctrT7.Tooltip = ""
        '
        'ctrT8
        '
        Me.ctrT8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT8.BackColor = System.Drawing.Color.White
        Me.ctrT8.Checked = False
        Me.ctrT8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT8.Immagine = Nothing
        Me.ctrT8.ImmagineChecked = Nothing
        Me.ctrT8.ImmagineHovered = Nothing
        Me.ctrT8.Location = New System.Drawing.Point(27, 108)
        Me.ctrT8.Name = "ctrT8"
        Me.ctrT8.Size = New System.Drawing.Size(123, 101)
        Me.ctrT8.TabIndex = 18
        Me.ctrT8.Titolo = "geotermia"
        Me.ctrT8.Tooltip = ""
        '
        'ctrT21
        '
        Me.ctrT21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT21.BackColor = System.Drawing.Color.White
        Me.ctrT21.Checked = False
        Me.ctrT21.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT21.Immagine = Nothing
        Me.ctrT21.ImmagineChecked = Nothing
        Me.ctrT21.ImmagineHovered = Nothing
        Me.ctrT21.Location = New System.Drawing.Point(173, 108)
        Me.ctrT21.Name = "ctrT21"
        Me.ctrT21.Size = New System.Drawing.Size(123, 101)
        Me.ctrT21.TabIndex = 6
        Me.ctrT21.Titolo = "Termoconvettore elettrico"
        Me.ctrT21.Tooltip = ""
        Me.ToolTip1.SetToolTip(Me.ctrT21, "Aggiunge uno o più termoconvettori elettrici (radiatori elettrici)")
        '
        'ctrT1
        '
        Me.ctrT1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT1.BackColor = System.Drawing.Color.White
        Me.ctrT1.Checked = False
        Me.ctrT1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT1.Immagine = Nothing
        Me.ctrT1.ImmagineChecked = Nothing
        Me.ctrT1.ImmagineHovered = Nothing
        Me.ctrT1.Location = New System.Drawing.Point(26, 6)
        Me.ctrT1.Name = "ctrT1"
        Me.ctrT1.Size = New System.Drawing.Size(123, 101)
        Me.ctrT1.TabIndex = 1
        Me.ctrT1.Titolo = "Caldaia"
        Me.ctrT1.Tooltip = ""
        Me.ToolTip1.SetToolTip(Me.ctrT1, "Aggiunge uno o più impianti con caldaia a combustibile fossile")
        '
        'ctrT2
        '
        Me.ctrT2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT2.BackColor = System.Drawing.Color.White
        Me.ctrT2.Checked = False
        Me.ctrT2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT2.Immagine = Nothing
        Me.ctrT2.ImmagineChecked = Nothing
        Me.ctrT2.ImmagineHovered = Nothing
        Me.ctrT2.Location = New System.Drawing.Point(173, 6)
        Me.ctrT2.Name = "ctrT2"
        Me.ctrT2.Size = New System.Drawing.Size(123, 101)
        Me.ctrT2.TabIndex = 2
        Me.ctrT2.Titolo = "Camino/stufa"
        Me.ctrT2.Tooltip = ""
        Me.ToolTip1.SetToolTip(Me.ctrT2, "Aggiunge uno o più camini o stufe a legna")
        '
        'ctrT3
        '
        Me.ctrT3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT3.BackColor = System.Drawing.Color.White
        Me.ctrT3.Checked = False
        Me.ctrT3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT3.Immagine = Nothing
        Me.ctrT3.ImmagineChecked = Nothing
        Me.ctrT3.ImmagineHovered = Nothing
        Me.ctrT3.Location = New System.Drawing.Point(320, 6)
        Me.ctrT3.Name = "ctrT3"
        Me.ctrT3.Size = New System.Drawing.Size(123, 101)
        Me.ctrT3.TabIndex = 3
        Me.ctrT3.Titolo = "Termoconvettore a gas"
        Me.ctrT3.Tooltip = ""
        Me.ToolTip1.SetToolTip(Me.ctrT3, "Aggiunge uno o più termoconvettori a gas (stufe a gas)")
        '
        'ctrT4
        '
        Me.ctrT4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT4.BackColor = System.Drawing.Color.White
        Me.ctrT4.Checked = False
        Me.ctrT4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT4.Immagine = Nothing
        Me.ctrT4.ImmagineChecked = Nothing
        Me.ctrT4.ImmagineHovered = Nothing
        Me.ctrT4.Location = New System.Drawing.Point(26, 108)
        Me.ctrT4.Name = "ctrT4"
        Me.ctrT4.Size = New System.Drawing.Size(123, 101)
        Me.ctrT4.TabIndex = 4
        Me.ctrT4.Titolo = "Biomassa"
        Me.ctrT4.Tooltip = ""
        Me.ToolTip1.SetToolTip(Me.ctrT4, "Aggiunge uno o più impianti con caldaia a combustibile fossile")
        '
        'ctrT5
        '
        Me.ctrT5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrT5.BackColor = System.Drawing.Color.White
        Me.ctrT5.Checked = False
        Me.ctrT5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrT5.Immagine = Nothing
        Me.ctrT5.ImmagineChecked = Nothing
        Me.ctrT5.ImmagineHovered = Nothing
        Me.ctrT5.Location = New System.Drawing.Point(320, 108)
        Me.ctrT5.Name = "ctrT5"
        Me.ctrT5.Size = New System.Drawing.Size(123, 101)
        Me.ctrT5.TabIndex = 5
        Me.ctrT5.Titolo = "Caldaia aria calda"
        Me.ctrT5.Tooltip = ""
        Me.ToolTip1.SetToolTip(Me.ctrT5, "Aggiunge uno o più impianti ad aria calda generata da caldaia a combustibile foss" & _
                "ile")
        '
        'ctrWizardImpianti_TipoCircuito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_TipoCircuito"
        Me.Size = New System.Drawing.Size(974, 749)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelAltro.ResumeLayout(False)
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.PanelACS.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.PanelSolari.ResumeLayout(False)
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.PanelPDC.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.PanelCombustioone.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.Panel
    Friend WithEvents ctrT1 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT2 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT3 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT4 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT5 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT6 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT9 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT7 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT18 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT15 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT12 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT11 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT19 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT20 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ctrT10 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT8 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT16 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents PanelCombustioone As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents FlowLayoutPanel6 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelAltro As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelACS As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelSolari As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Line6 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelPDC As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ctrT13 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT21 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT22 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ctrT23 As ArchiviUI.ctrWizardImpianti_Archetipo
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
