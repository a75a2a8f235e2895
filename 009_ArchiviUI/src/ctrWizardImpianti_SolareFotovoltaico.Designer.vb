<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_SolareFotovoltaico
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
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.txtInclinazione = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAzimuth = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem29 = New DevComponents.Editors.ComboItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbTipoImpianto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPotenza = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.txtInclinazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAzimuth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPotenza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnUI
        '
        Me.btnUI.BackColor = System.Drawing.Color.White
        Me.btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUI.Location = New System.Drawing.Point(724, 38)
        Me.btnUI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUI.Name = "btnUI"
        Me.btnUI.Size = New System.Drawing.Size(29, 29)
        Me.btnUI.Symbol = "58836"
        Me.btnUI.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnUI.SymbolSize = 0.0!
        Me.btnUI.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.btnUI, "Decidi a quale unità o zona la centrale è connessa")
        '
        'txtInclinazione
        '
        Me.txtInclinazione.AutoSize = True
        Me.txtInclinazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInclinazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInclinazione.Location = New System.Drawing.Point(167, 139)
        Me.txtInclinazione.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.txtInclinazione.Name = "txtInclinazione"
        Me.txtInclinazione.Size = New System.Drawing.Size(50, 25)
        Me.txtInclinazione.TabIndex = 6
        Me.txtInclinazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(21, 142)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 19)
        Me.Label4.TabIndex = 136
        Me.Label4.Text = "Inclinazione"
        '
        'txtAzimuth
        '
        Me.txtAzimuth.AutoSize = True
        Me.txtAzimuth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAzimuth.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAzimuth.Location = New System.Drawing.Point(167, 108)
        Me.txtAzimuth.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.txtAzimuth.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.txtAzimuth.Name = "txtAzimuth"
        Me.txtAzimuth.Size = New System.Drawing.Size(50, 25)
        Me.txtAzimuth.TabIndex = 5
        Me.txtAzimuth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(21, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 19)
        Me.Label3.TabIndex = 134
        Me.Label3.Text = "Azimuth"
        '
        'ComboItem14
        '
        Me.ComboItem14.Text = "Stand Alone (non connesso alla rete)"
        '
        'ComboItem13
        '
        Me.ComboItem13.Text = "Storage (connesso alla rete con accumulo) "
        '
        'ComboItem29
        '
        Me.ComboItem29.FontSize = 12.0!
        Me.ComboItem29.Text = "Impianto Grid connected (connesso alla rete senza accumulo) "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(21, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 19)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "Tipo di impianto"
        '
        'cmbTipoImpianto
        '
        Me.cmbTipoImpianto.AutoItemHeight = False
        Me.cmbTipoImpianto.DisplayMember = "Text"
        Me.cmbTipoImpianto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoImpianto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoImpianto.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoImpianto.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoImpianto.FormattingEnabled = True
        Me.cmbTipoImpianto.IntegralHeight = False
        Me.cmbTipoImpianto.ItemHeight = 23
        Me.cmbTipoImpianto.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem13, Me.ComboItem14})
        Me.cmbTipoImpianto.Location = New System.Drawing.Point(167, 73)
        Me.cmbTipoImpianto.Name = "cmbTipoImpianto"
        Me.cmbTipoImpianto.Size = New System.Drawing.Size(551, 29)
        Me.cmbTipoImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoImpianto.TabIndex = 4
        Me.cmbTipoImpianto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTipoImpianto.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoImpianto.WatermarkText = "Tipo di impianto"
        '
        'ComboItem16
        '
        Me.ComboItem16.Text = "Questa centrale si ripete identica in più unità termoautonome"
        '
        'ComboItem12
        '
        Me.ComboItem12.Text = "Questa centrale serve una selezione di unità o zone"
        '
        'ComboItem9
        '
        Me.ComboItem9.FontSize = 12.0!
        Me.ComboItem9.Text = "Questa centrale serve una sola unità o zona"
        '
        'ComboItem8
        '
        Me.ComboItem8.FontSize = 12.0!
        Me.ComboItem8.Text = "Questa centrale serve tutte le unità"
        '
        'cmbGeneratore
        '
        Me.cmbGeneratore.AutoItemHeight = False
        Me.cmbGeneratore.DisplayMember = "Text"
        Me.cmbGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbGeneratore.FormattingEnabled = True
        Me.cmbGeneratore.IntegralHeight = False
        Me.cmbGeneratore.ItemHeight = 23
        Me.cmbGeneratore.Location = New System.Drawing.Point(167, 3)
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Size = New System.Drawing.Size(551, 29)
        Me.cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbGeneratore.TabIndex = 0
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.WatermarkText = "Seleziona un pannello dall'archivio"
        '
        'btnScegliGen
        '
        Me.btnScegliGen.BackColor = System.Drawing.Color.White
        Me.btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliGen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnScegliGen.Location = New System.Drawing.Point(724, 3)
        Me.btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliGen.Name = "btnScegliGen"
        Me.btnScegliGen.Size = New System.Drawing.Size(29, 29)
        Me.btnScegliGen.Symbol = "58836"
        Me.btnScegliGen.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliGen.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliGen.SymbolSize = 0.0!
        Me.btnScegliGen.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(21, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 19)
        Me.Label7.TabIndex = 129
        Me.Label7.Text = "Connessione"
        '
        'cmbUI
        '
        Me.cmbUI.AutoItemHeight = False
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.ItemHeight = 23
        Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        Me.cmbUI.Location = New System.Drawing.Point(167, 38)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(551, 29)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbUI.TabIndex = 3
        Me.cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbUI.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.WatermarkText = "A quale unità immobiliare è collegato il pannello?"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(21, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 19)
        Me.Label5.TabIndex = 138
        Me.Label5.Text = "Potenza"
        '
        'txtPotenza
        '
        Me.txtPotenza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPotenza.DecimalPlaces = 2
        Me.txtPotenza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPotenza.Location = New System.Drawing.Point(167, 170)
        Me.txtPotenza.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.Size = New System.Drawing.Size(71, 25)
        Me.txtPotenza.TabIndex = 7
        Me.txtPotenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenza.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(244, 173)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 19)
        Me.Label1.TabIndex = 138
        Me.Label1.Text = "kW"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(235, 111)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 19)
        Me.Label6.TabIndex = 140
        Me.Label6.Text = "Positivo verso Ovest"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(21, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 19)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "Pannello"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivioToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.AggiungiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(134, 76)
        '
        'ArchivioToolStripMenuItem
        '
        Me.ArchivioToolStripMenuItem.Name = "ArchivioToolStripMenuItem"
        Me.ArchivioToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        Me.ArchivioToolStripMenuItem.Text = "Archivio"
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'AggiungiToolStripMenuItem
        '
        Me.AggiungiToolStripMenuItem.Name = "AggiungiToolStripMenuItem"
        Me.AggiungiToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        Me.AggiungiToolStripMenuItem.Text = "Aggiungi"
        '
        'ctrWizardImpianti_SolareFotovoltaico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnUI)
        Me.Controls.Add(Me.txtPotenza)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtInclinazione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAzimuth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbTipoImpianto)
        Me.Controls.Add(Me.cmbGeneratore)
        Me.Controls.Add(Me.btnScegliGen)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbUI)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_SolareFotovoltaico"
        Me.Size = New System.Drawing.Size(1005, 532)
        CType(Me.txtInclinazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAzimuth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPotenza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtInclinazione As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAzimuth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoImpianto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnScegliGen As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPotenza As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnUI As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
