<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_SolareTermico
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtNumPannelli = New System.Windows.Forms.NumericUpDown()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbCentrale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbServizi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem29 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.txtAzimuth = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtInclinazione = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnScegliAccumulo = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.txtNumPannelli, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAzimuth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInclinazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNumPannelli
        '
        Me.txtNumPannelli.AutoSize = True
        Me.txtNumPannelli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumPannelli.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumPannelli.Location = New System.Drawing.Point(167, 108)
        Me.txtNumPannelli.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumPannelli.Name = "txtNumPannelli"
        Me.txtNumPannelli.Size = New System.Drawing.Size(50, 25)
        Me.txtNumPannelli.TabIndex = 5
        Me.txtNumPannelli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumPannelli.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbGeneratore
        '
        Me.cmbGeneratore.AutoItemHeight = False
        Me.cmbGeneratore.DisplayMember = "Text"
        Me.cmbGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneratore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbGeneratore.FormattingEnabled = True
        Me.cmbGeneratore.IntegralHeight = False
        Me.cmbGeneratore.ItemHeight = 23
        Me.cmbGeneratore.Location = New System.Drawing.Point(167, 3)
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Size = New System.Drawing.Size(551, 29)
        Me.cmbGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbGeneratore.TabIndex = 0
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.WatermarkText = "Seleziona un solare termico dall'archivio"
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(21, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 19)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "N. di pannelli"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(21, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 19)
        Me.Label7.TabIndex = 92
        Me.Label7.Text = "Centrale"
        '
        'cmbCentrale
        '
        Me.cmbCentrale.AutoItemHeight = False
        Me.cmbCentrale.DisplayMember = "Text"
        Me.cmbCentrale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCentrale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCentrale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCentrale.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbCentrale.ForeColor = System.Drawing.Color.Black
        Me.cmbCentrale.FormattingEnabled = True
        Me.cmbCentrale.ItemHeight = 23
        Me.cmbCentrale.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        Me.cmbCentrale.Location = New System.Drawing.Point(167, 38)
        Me.cmbCentrale.Name = "cmbCentrale"
        Me.cmbCentrale.Size = New System.Drawing.Size(551, 29)
        Me.cmbCentrale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCentrale.TabIndex = 3
        Me.cmbCentrale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbCentrale.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbCentrale.WatermarkText = "A quale centrale è collegato il pannello?"
        '
        'ComboItem8
        '
        Me.ComboItem8.FontSize = 12.0!
        Me.ComboItem8.Text = "Questa centrale serve tutte le unità"
        '
        'ComboItem9
        '
        Me.ComboItem9.FontSize = 12.0!
        Me.ComboItem9.Text = "Questa centrale serve una sola unità o zona"
        '
        'ComboItem12
        '
        Me.ComboItem12.Text = "Questa centrale serve una selezione di unità o zone"
        '
        'ComboItem16
        '
        Me.ComboItem16.Text = "Questa centrale si ripete identica in più unità termoautonome"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(21, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 19)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "Servizi collegati"
        '
        'cmbServizi
        '
        Me.cmbServizi.AutoItemHeight = False
        Me.cmbServizi.DisplayMember = "Text"
        Me.cmbServizi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbServizi.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbServizi.ForeColor = System.Drawing.Color.Black
        Me.cmbServizi.FormattingEnabled = True
        Me.cmbServizi.IntegralHeight = False
        Me.cmbServizi.ItemHeight = 23
        Me.cmbServizi.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem13, Me.ComboItem14})
        Me.cmbServizi.Location = New System.Drawing.Point(167, 73)
        Me.cmbServizi.Name = "cmbServizi"
        Me.cmbServizi.Size = New System.Drawing.Size(551, 29)
        Me.cmbServizi.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbServizi.TabIndex = 4
        Me.cmbServizi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbServizi.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbServizi.WatermarkText = "Quali servizi sono collegati?"
        '
        'ComboItem29
        '
        Me.ComboItem29.FontSize = 12.0!
        Me.ComboItem29.Text = "Riscaldamento"
        '
        'ComboItem13
        '
        Me.ComboItem13.Text = "ACS"
        '
        'ComboItem14
        '
        Me.ComboItem14.Text = "Riscaldamento e ACS"
        '
        'txtAzimuth
        '
        Me.txtAzimuth.AutoSize = True
        Me.txtAzimuth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAzimuth.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAzimuth.Location = New System.Drawing.Point(167, 139)
        Me.txtAzimuth.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.txtAzimuth.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.txtAzimuth.Name = "txtAzimuth"
        Me.txtAzimuth.Size = New System.Drawing.Size(50, 25)
        Me.txtAzimuth.TabIndex = 6
        Me.txtAzimuth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(21, 142)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 19)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Azimuth"
        '
        'txtInclinazione
        '
        Me.txtInclinazione.AutoSize = True
        Me.txtInclinazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInclinazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInclinazione.Location = New System.Drawing.Point(167, 170)
        Me.txtInclinazione.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.txtInclinazione.Name = "txtInclinazione"
        Me.txtInclinazione.Size = New System.Drawing.Size(50, 25)
        Me.txtInclinazione.TabIndex = 7
        Me.txtInclinazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(21, 173)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 19)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "Inclinazione"
        '
        'btnScegliAccumulo
        '
        Me.btnScegliAccumulo.BackColor = System.Drawing.Color.White
        Me.btnScegliAccumulo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliAccumulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnScegliAccumulo.Location = New System.Drawing.Point(724, 201)
        Me.btnScegliAccumulo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliAccumulo.Name = "btnScegliAccumulo"
        Me.btnScegliAccumulo.Size = New System.Drawing.Size(29, 29)
        Me.btnScegliAccumulo.Symbol = "58836"
        Me.btnScegliAccumulo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliAccumulo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliAccumulo.SymbolSize = 0.0!
        Me.btnScegliAccumulo.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(21, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 19)
        Me.Label5.TabIndex = 124
        Me.Label5.Text = "Accumulo"
        '
        'cmbAccumulo
        '
        Me.cmbAccumulo.AutoItemHeight = False
        Me.cmbAccumulo.DisplayMember = "Text"
        Me.cmbAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccumulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbAccumulo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbAccumulo.FormattingEnabled = True
        Me.cmbAccumulo.ItemHeight = 23
        Me.cmbAccumulo.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem10, Me.ComboItem11, Me.ComboItem15})
        Me.cmbAccumulo.Location = New System.Drawing.Point(167, 201)
        Me.cmbAccumulo.Name = "cmbAccumulo"
        Me.cmbAccumulo.Size = New System.Drawing.Size(551, 29)
        Me.cmbAccumulo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbAccumulo.TabIndex = 8
        Me.cmbAccumulo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbAccumulo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAccumulo.WatermarkText = "Seleziona un accumulo dall'archivio"
        '
        'ComboItem7
        '
        Me.ComboItem7.FontSize = 12.0!
        Me.ComboItem7.Text = "Questa centrale serve tutte le unità"
        '
        'ComboItem10
        '
        Me.ComboItem10.FontSize = 12.0!
        Me.ComboItem10.Text = "Questa centrale serve una sola unità o zona"
        '
        'ComboItem11
        '
        Me.ComboItem11.Text = "Questa centrale serve una selezione di unità o zone"
        '
        'ComboItem15
        '
        Me.ComboItem15.Text = "Questa centrale si ripete identica in più unità termoautonome"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(232, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 19)
        Me.Label6.TabIndex = 118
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
        Me.Label8.TabIndex = 92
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
        'ctrWizardImpianti_SolareTermico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnScegliAccumulo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbAccumulo)
        Me.Controls.Add(Me.txtInclinazione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAzimuth)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbServizi)
        Me.Controls.Add(Me.txtNumPannelli)
        Me.Controls.Add(Me.cmbGeneratore)
        Me.Controls.Add(Me.btnScegliGen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbCentrale)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_SolareTermico"
        Me.Size = New System.Drawing.Size(885, 565)
        CType(Me.txtNumPannelli, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAzimuth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInclinazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNumPannelli As NumericUpDown
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnScegliGen As ctrWizardPulsanteSimbolo
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbCentrale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbServizi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents txtAzimuth As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents txtInclinazione As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents btnScegliAccumulo As ctrWizardPulsanteSimbolo
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As ToolStripMenuItem
End Class
