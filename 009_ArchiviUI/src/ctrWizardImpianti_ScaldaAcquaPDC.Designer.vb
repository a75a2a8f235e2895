<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_ScaldaAcquaPDC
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
        Me.components = New System.ComponentModel.Container()
        Me.btnUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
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
        'btnUI
        '
        Me.btnUI.BackColor = System.Drawing.Color.White
        Me.btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUI.Location = New System.Drawing.Point(797, 38)
        Me.btnUI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUI.Name = "btnUI"
        Me.btnUI.Size = New System.Drawing.Size(30, 29)
        Me.btnUI.Symbol = "58836"
        Me.btnUI.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnUI.SymbolSize = 0.0!
        Me.btnUI.TabIndex = 6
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
        Me.cmbGeneratore.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbGeneratore.Location = New System.Drawing.Point(167, 3)
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Size = New System.Drawing.Size(624, 29)
        Me.cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbGeneratore.TabIndex = 0
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.WatermarkText = "Seleziona una pompa di calore dall'archivio"
        '
        'ComboItem1
        '
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.Text = "Riscaldamento"
        '
        'ComboItem2
        '
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.Text = "Riscaldamento e ACS"
        '
        'ComboItem3
        '
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.Text = "ACS"
        '
        'ComboItem4
        '
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.Text = "Raffrescamento"
        '
        'ComboItem5
        '
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.Text = "Riscaldamento, Raffrescamento e ACS"
        '
        'ComboItem6
        '
        Me.ComboItem6.FontSize = 12.0!
        Me.ComboItem6.Text = "Riscaldamento e Raffrescamento"
        '
        'btnScegliGen
        '
        Me.btnScegliGen.BackColor = System.Drawing.Color.White
        Me.btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliGen.Location = New System.Drawing.Point(797, 3)
        Me.btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliGen.Name = "btnScegliGen"
        Me.btnScegliGen.Size = New System.Drawing.Size(30, 29)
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
        Me.Label7.Location = New System.Drawing.Point(28, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 19)
        Me.Label7.TabIndex = 89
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
        Me.cmbUI.Size = New System.Drawing.Size(298, 29)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbUI.TabIndex = 5
        Me.cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbUI.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.WatermarkText = "A chi è collegata la centrale?"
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(28, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 19)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "Generatore"
        '
        'cmbTACEN
        '
        Me.cmbTACEN.AutoItemHeight = False
        Me.cmbTACEN.DisplayMember = "Text"
        Me.cmbTACEN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTACEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTACEN.Enabled = False
        Me.cmbTACEN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTACEN.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.ForeColor = System.Drawing.Color.Black
        Me.cmbTACEN.FormattingEnabled = True
        Me.cmbTACEN.ItemHeight = 23
        Me.cmbTACEN.Items.AddRange(New Object() {Me.ComboItem17, Me.ComboItem26})
        Me.cmbTACEN.Location = New System.Drawing.Point(167, 38)
        Me.cmbTACEN.Name = "cmbTACEN"
        Me.cmbTACEN.Size = New System.Drawing.Size(320, 29)
        Me.cmbTACEN.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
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
        'ctrWizardImpianti_ScaldaAcquaPDC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbTACEN)
        Me.Controls.Add(Me.btnUI)
        Me.Controls.Add(Me.cmbGeneratore)
        Me.Controls.Add(Me.btnScegliGen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbUI)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_ScaldaAcquaPDC"
        Me.Size = New System.Drawing.Size(1049, 502)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnUI As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents btnScegliGen As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbTACEN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As ToolStripMenuItem
End Class
