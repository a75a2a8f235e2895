<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_AriaCalda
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.btnUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtVolume = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbRipartisci = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem27 = New DevComponents.Editors.ComboItem()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTACEN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        'btnUI
        '
        Me.btnUI.BackColor = System.Drawing.Color.White
        Me.btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnUI.Location = New System.Drawing.Point(794, 38)
        Me.btnUI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUI.Name = "btnUI"
        Me.btnUI.Size = New System.Drawing.Size(30, 29)
        Me.btnUI.Symbol = "58836"
        Me.btnUI.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnUI.SymbolSize = 0.0!
        Me.btnUI.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(21, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 19)
        Me.Label7.TabIndex = 91
        Me.Label7.Text = "Configurazione"
        '
        'cmbUI
        '
        Me.cmbUI.AutoItemHeight = False
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUI.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.ItemHeight = 23
        Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        Me.cmbUI.Location = New System.Drawing.Point(493, 38)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(295, 29)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbUI.TabIndex = 5
        Me.cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbUI.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.WatermarkText = "A chi è collegato la centrale?"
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
        Me.cmbGeneratore.Size = New System.Drawing.Size(621, 29)
        Me.cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbGeneratore.TabIndex = 0
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.WatermarkText = "Seleziona un generatore ad aria calda dall'archivio"
        '
        'btnScegliGen
        '
        Me.btnScegliGen.BackColor = System.Drawing.Color.White
        Me.btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliGen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnScegliGen.Location = New System.Drawing.Point(794, 3)
        Me.btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliGen.Name = "btnScegliGen"
        Me.btnScegliGen.Size = New System.Drawing.Size(30, 29)
        Me.btnScegliGen.Symbol = "58836"
        Me.btnScegliGen.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliGen.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliGen.SymbolSize = 0.0!
        Me.btnScegliGen.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(797, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 21)
        Me.Label14.TabIndex = 101
        Me.Label14.Text = "m³"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(575, 113)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 19)
        Me.Label15.TabIndex = 100
        Me.Label15.Text = "Volume lordo"
        '
        'txtVolume
        '
        Me.txtVolume.AutoSelectAll = True
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.Border.Class = "TextBoxBorder"
        Me.txtVolume.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVolume.DisabledBackColor = System.Drawing.Color.White
        Me.txtVolume.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(672, 108)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.PreventEnterBeep = True
        Me.txtVolume.Size = New System.Drawing.Size(116, 29)
        Me.txtVolume.TabIndex = 9
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVolume.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtVolume.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtVolume.WatermarkText = "Volume"
        '
        'cmbRipartisci
        '
        Me.cmbRipartisci.AutoItemHeight = False
        Me.cmbRipartisci.DisplayMember = "Text"
        Me.cmbRipartisci.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRipartisci.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRipartisci.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRipartisci.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRipartisci.ForeColor = System.Drawing.Color.Black
        Me.cmbRipartisci.FormattingEnabled = True
        Me.cmbRipartisci.IntegralHeight = False
        Me.cmbRipartisci.ItemHeight = 23
        Me.cmbRipartisci.Items.AddRange(New Object() {Me.ComboItem24, Me.ComboItem25})
        Me.cmbRipartisci.Location = New System.Drawing.Point(167, 108)
        Me.cmbRipartisci.Name = "cmbRipartisci"
        Me.cmbRipartisci.Size = New System.Drawing.Size(320, 29)
        Me.cmbRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRipartisci.TabIndex = 8
        Me.cmbRipartisci.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbRipartisci.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRipartisci.WatermarkText = "Vuoi ripartire la centrale"
        '
        'ComboItem24
        '
        Me.ComboItem24.FontSize = 12.0!
        Me.ComboItem24.Text = "No"
        '
        'ComboItem25
        '
        Me.ComboItem25.FontSize = 12.0!
        Me.ComboItem25.Text = "Sì"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(21, 113)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 19)
        Me.Label13.TabIndex = 99
        Me.Label13.Text = "Ripartizione"
        '
        'cmbInstallazione
        '
        Me.cmbInstallazione.AutoItemHeight = False
        Me.cmbInstallazione.DisplayMember = "Text"
        Me.cmbInstallazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInstallazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInstallazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbInstallazione.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbInstallazione.ForeColor = System.Drawing.Color.Black
        Me.cmbInstallazione.FormattingEnabled = True
        Me.cmbInstallazione.IntegralHeight = False
        Me.cmbInstallazione.ItemHeight = 23
        Me.cmbInstallazione.Items.AddRange(New Object() {Me.ComboItem27, Me.ComboItem34, Me.ComboItem35})
        Me.cmbInstallazione.Location = New System.Drawing.Point(167, 73)
        Me.cmbInstallazione.Name = "cmbInstallazione"
        Me.cmbInstallazione.Size = New System.Drawing.Size(621, 29)
        Me.cmbInstallazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbInstallazione.TabIndex = 7
        Me.cmbInstallazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbInstallazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbInstallazione.WatermarkText = "Dov'è installata la centrale?"
        '
        'ComboItem27
        '
        Me.ComboItem27.FontSize = 12.0!
        Me.ComboItem27.Text = "Interno"
        '
        'ComboItem34
        '
        Me.ComboItem34.FontSize = 12.0!
        Me.ComboItem34.Text = "Esterno"
        '
        'ComboItem35
        '
        Me.ComboItem35.Text = "Centrale termica"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(21, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 19)
        Me.Label9.TabIndex = 98
        Me.Label9.Text = "Installazione"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(21, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 19)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Generatore"
        '
        'cmbTACEN
        '
        Me.cmbTACEN.AutoItemHeight = False
        Me.cmbTACEN.DisplayMember = "Text"
        Me.cmbTACEN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTACEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTACEN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTACEN.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.ForeColor = System.Drawing.Color.Black
        Me.cmbTACEN.FormattingEnabled = True
        Me.cmbTACEN.ItemHeight = 23
        Me.cmbTACEN.Items.AddRange(New Object() {Me.ComboItem17, Me.ComboItem26})
        Me.cmbTACEN.Location = New System.Drawing.Point(167, 38)
        Me.cmbTACEN.Name = "cmbTACEN"
        Me.cmbTACEN.Size = New System.Drawing.Size(320, 29)
        Me.cmbTACEN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTACEN.TabIndex = 4
        Me.cmbTACEN.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbTACEN.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.WatermarkText = "Che tipo di impianto è?"
        '
        'ComboItem17
        '
        Me.ComboItem17.Text = "Centralizzato"
        '
        'ComboItem26
        '
        Me.ComboItem26.Text = "Autonomo"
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
        'ctrWizardImpianti_AriaCalda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbTACEN)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtVolume)
        Me.Controls.Add(Me.cmbRipartisci)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmbInstallazione)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnUI)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbUI)
        Me.Controls.Add(Me.cmbGeneratore)
        Me.Controls.Add(Me.btnScegliGen)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_AriaCalda"
        Me.Size = New System.Drawing.Size(1063, 391)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents btnUI As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnScegliGen As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtVolume As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbRipartisci As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTACEN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As ToolStripMenuItem
End Class
