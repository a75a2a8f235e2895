<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_VRF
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
        components = New System.ComponentModel.Container()
        btnUI = New ctrWizardPulsanteSimbolo()
        cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem1 = New DevComponents.Editors.ComboItem()
        ComboItem2 = New DevComponents.Editors.ComboItem()
        ComboItem3 = New DevComponents.Editors.ComboItem()
        ComboItem4 = New DevComponents.Editors.ComboItem()
        ComboItem5 = New DevComponents.Editors.ComboItem()
        ComboItem6 = New DevComponents.Editors.ComboItem()
        btnScegliGen = New ctrWizardPulsanteSimbolo()
        Label7 = New System.Windows.Forms.Label()
        cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem8 = New DevComponents.Editors.ComboItem()
        ComboItem9 = New DevComponents.Editors.ComboItem()
        ComboItem12 = New DevComponents.Editors.ComboItem()
        ComboItem16 = New DevComponents.Editors.ComboItem()
        ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Label2 = New System.Windows.Forms.Label()
        cmbInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem27 = New DevComponents.Editors.ComboItem()
        ComboItem34 = New DevComponents.Editors.ComboItem()
        ComboItem35 = New DevComponents.Editors.ComboItem()
        Label9 = New System.Windows.Forms.Label()
        cmbServizi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem29 = New DevComponents.Editors.ComboItem()
        ComboItem13 = New DevComponents.Editors.ComboItem()
        ComboItem14 = New DevComponents.Editors.ComboItem()
        Label1 = New System.Windows.Forms.Label()
        cmbTACEN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem17 = New DevComponents.Editors.ComboItem()
        ComboItem26 = New DevComponents.Editors.ComboItem()
        ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(components)
        ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        ' 
        ' btnUI
        ' 
        btnUI.BackColor = System.Drawing.Color.White
        btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        btnUI.Location = New System.Drawing.Point(844, 73)
        btnUI.Margin = New System.Windows.Forms.Padding(0)
        btnUI.Name = "btnUI"
        btnUI.Size = New System.Drawing.Size(30, 29)
        btnUI.Symbol = "58836"
        btnUI.SymbolColor = System.Drawing.Color.FromArgb(CByte(190), CByte(0), CByte(0), CByte(0))
        btnUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        btnUI.SymbolSize = 0F
        btnUI.TabIndex = 7
        ' 
        ' cmbGeneratore
        ' 
        cmbGeneratore.AutoItemHeight = False
        cmbGeneratore.DisplayMember = "Text"
        cmbGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbGeneratore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbGeneratore.Font = New System.Drawing.Font("Segoe UI", 12F)
        cmbGeneratore.ForeColor = System.Drawing.Color.Black
        cmbGeneratore.FormattingEnabled = True
        cmbGeneratore.IntegralHeight = False
        cmbGeneratore.ItemHeight = 23
        cmbGeneratore.Items.AddRange(New Object() {ComboItem1, ComboItem2, ComboItem3, ComboItem4, ComboItem5, ComboItem6})
        cmbGeneratore.Location = New System.Drawing.Point(167, 38)
        cmbGeneratore.Name = "cmbGeneratore"
        cmbGeneratore.Size = New System.Drawing.Size(671, 29)
        cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        cmbGeneratore.TabIndex = 1
        cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12F)
        cmbGeneratore.WatermarkText = "Seleziona un generatore dall'archivio"
        ' 
        ' ComboItem1
        ' 
        ComboItem1.FontSize = 12F
        ComboItem1.Text = "Riscaldamento"
        ' 
        ' ComboItem2
        ' 
        ComboItem2.FontSize = 12F
        ComboItem2.Text = "Riscaldamento e ACS"
        ' 
        ' ComboItem3
        ' 
        ComboItem3.FontSize = 12F
        ComboItem3.Text = "ACS"
        ' 
        ' ComboItem4
        ' 
        ComboItem4.FontSize = 12F
        ComboItem4.Text = "Raffrescamento"
        ' 
        ' ComboItem5
        ' 
        ComboItem5.FontSize = 12F
        ComboItem5.Text = "Riscaldamento, Raffrescamento e ACS"
        ' 
        ' ComboItem6
        ' 
        ComboItem6.FontSize = 12F
        ComboItem6.Text = "Riscaldamento e Raffrescamento"
        ' 
        ' btnScegliGen
        ' 
        btnScegliGen.BackColor = System.Drawing.Color.White
        btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        btnScegliGen.Location = New System.Drawing.Point(844, 38)
        btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        btnScegliGen.Name = "btnScegliGen"
        btnScegliGen.Size = New System.Drawing.Size(30, 29)
        btnScegliGen.Symbol = "58836"
        btnScegliGen.SymbolColor = System.Drawing.Color.FromArgb(CByte(190), CByte(0), CByte(0), CByte(0))
        btnScegliGen.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        btnScegliGen.SymbolSize = 0F
        btnScegliGen.TabIndex = 2
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New System.Drawing.Font("Segoe UI", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Label7.ForeColor = System.Drawing.Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label7.Location = New System.Drawing.Point(21, 78)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(101, 19)
        Label7.TabIndex = 89
        Label7.Text = "Configurazione"
        ' 
        ' cmbUI
        ' 
        cmbUI.AutoItemHeight = False
        cmbUI.DisplayMember = "Text"
        cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbUI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbUI.Font = New System.Drawing.Font("Segoe UI", 12F)
        cmbUI.ForeColor = System.Drawing.Color.Black
        cmbUI.FormattingEnabled = True
        cmbUI.ItemHeight = 23
        cmbUI.Items.AddRange(New Object() {ComboItem8, ComboItem9, ComboItem12, ComboItem16})
        cmbUI.Location = New System.Drawing.Point(493, 73)
        cmbUI.Name = "cmbUI"
        cmbUI.Size = New System.Drawing.Size(345, 29)
        cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        cmbUI.TabIndex = 6
        cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        cmbUI.WatermarkFont = New System.Drawing.Font("Segoe UI", 12F)
        cmbUI.WatermarkText = "A chi è collegata la centrale?"
        ' 
        ' ComboItem8
        ' 
        ComboItem8.FontSize = 12F
        ComboItem8.Text = "Questa centrale serve tutte le unità"
        ' 
        ' ComboItem9
        ' 
        ComboItem9.FontSize = 12F
        ComboItem9.Text = "Questa centrale serve una sola unità o zona"
        ' 
        ' ComboItem12
        ' 
        ComboItem12.Text = "Questa centrale serve una selezione di unità o zone"
        ' 
        ' ComboItem16
        ' 
        ComboItem16.Text = "Questa centrale si ripete identica in più unità termoautonome"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New System.Drawing.Font("Segoe UI", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Label2.ForeColor = System.Drawing.Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label2.Location = New System.Drawing.Point(21, 8)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(101, 19)
        Label2.TabIndex = 112
        Label2.Text = "Servizi collegati"
        ' 
        ' cmbInstallazione
        ' 
        cmbInstallazione.AutoItemHeight = False
        cmbInstallazione.DisplayMember = "Text"
        cmbInstallazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbInstallazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbInstallazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbInstallazione.Font = New System.Drawing.Font("Segoe UI", 12F)
        cmbInstallazione.ForeColor = System.Drawing.Color.Black
        cmbInstallazione.FormattingEnabled = True
        cmbInstallazione.IntegralHeight = False
        cmbInstallazione.ItemHeight = 23
        cmbInstallazione.Items.AddRange(New Object() {ComboItem27, ComboItem34, ComboItem35})
        cmbInstallazione.Location = New System.Drawing.Point(167, 108)
        cmbInstallazione.Name = "cmbInstallazione"
        cmbInstallazione.Size = New System.Drawing.Size(671, 29)
        cmbInstallazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        cmbInstallazione.TabIndex = 8
        cmbInstallazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        cmbInstallazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12F)
        cmbInstallazione.WatermarkText = "Dov'è installata la centrale?"
        ' 
        ' ComboItem27
        ' 
        ComboItem27.FontSize = 12F
        ComboItem27.Text = "Interno"
        ' 
        ' ComboItem34
        ' 
        ComboItem34.FontSize = 12F
        ComboItem34.Text = "Esterno"
        ' 
        ' ComboItem35
        ' 
        ComboItem35.Text = "Centrale termica"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Font = New System.Drawing.Font("Segoe UI", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Label9.ForeColor = System.Drawing.Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label9.Location = New System.Drawing.Point(21, 113)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(84, 19)
        Label9.TabIndex = 113
        Label9.Text = "Installazione"
        ' 
        ' cmbServizi
        ' 
        cmbServizi.AutoItemHeight = False
        cmbServizi.DisplayMember = "Text"
        cmbServizi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbServizi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbServizi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbServizi.Font = New System.Drawing.Font("Segoe UI", 12F)
        cmbServizi.ForeColor = System.Drawing.Color.Black
        cmbServizi.FormattingEnabled = True
        cmbServizi.IntegralHeight = False
        cmbServizi.ItemHeight = 23
        cmbServizi.Items.AddRange(New Object() {ComboItem29, ComboItem13, ComboItem14})
        cmbServizi.Location = New System.Drawing.Point(167, 3)
        cmbServizi.Name = "cmbServizi"
        cmbServizi.Size = New System.Drawing.Size(671, 29)
        cmbServizi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        cmbServizi.TabIndex = 0
        cmbServizi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        cmbServizi.WatermarkFont = New System.Drawing.Font("Segoe UI", 12F)
        cmbServizi.WatermarkText = "Quali servizi sono collegati?"
        ' 
        ' ComboItem29
        ' 
        ComboItem29.FontSize = 12F
        ComboItem29.Text = "Riscaldamento"
        ' 
        ' ComboItem13
        ' 
        ComboItem13.Text = "Raffrescamento"
        ' 
        ' ComboItem14
        ' 
        ComboItem14.Text = "Riscaldamento e raffrescamento"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New System.Drawing.Font("Segoe UI", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Label1.ForeColor = System.Drawing.Color.FromArgb(CByte(57), CByte(57), CByte(57))
        Label1.Location = New System.Drawing.Point(21, 43)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(78, 19)
        Label1.TabIndex = 112
        Label1.Text = "Generatore"
        ' 
        ' cmbTACEN
        ' 
        cmbTACEN.AutoItemHeight = False
        cmbTACEN.DisplayMember = "Text"
        cmbTACEN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbTACEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbTACEN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbTACEN.Font = New System.Drawing.Font("Segoe UI", 12F)
        cmbTACEN.ForeColor = System.Drawing.Color.Black
        cmbTACEN.FormattingEnabled = True
        cmbTACEN.ItemHeight = 23
        cmbTACEN.Items.AddRange(New Object() {ComboItem17, ComboItem26})
        cmbTACEN.Location = New System.Drawing.Point(167, 73)
        cmbTACEN.Name = "cmbTACEN"
        cmbTACEN.Size = New System.Drawing.Size(320, 29)
        cmbTACEN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        cmbTACEN.TabIndex = 5
        cmbTACEN.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        cmbTACEN.WatermarkFont = New System.Drawing.Font("Segoe UI", 12F)
        cmbTACEN.WatermarkText = "Che tipo di impianto è?"
        ' 
        ' ComboItem17
        ' 
        ComboItem17.Text = "Centralizzato"
        ' 
        ' ComboItem26
        ' 
        ComboItem26.Text = "Autonomo"
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10F)
        ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ArchivioToolStripMenuItem, ModificaToolStripMenuItem, AggiungiToolStripMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New System.Drawing.Size(134, 76)
        ' 
        ' ArchivioToolStripMenuItem
        ' 
        ArchivioToolStripMenuItem.Name = "ArchivioToolStripMenuItem"
        ArchivioToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        ArchivioToolStripMenuItem.Text = "Archivio"
        ' 
        ' ModificaToolStripMenuItem
        ' 
        ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        ModificaToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        ModificaToolStripMenuItem.Text = "Modifica"
        ' 
        ' AggiungiToolStripMenuItem
        ' 
        AggiungiToolStripMenuItem.Name = "AggiungiToolStripMenuItem"
        AggiungiToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        AggiungiToolStripMenuItem.Text = "Aggiungi"
        ' 
        ' ctrWizardImpianti_VRF
        ' 
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(cmbTACEN)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(cmbInstallazione)
        Me.Controls.Add(Label9)
        Me.Controls.Add(cmbServizi)
        Me.Controls.Add(btnUI)
        Me.Controls.Add(cmbGeneratore)
        Me.Controls.Add(btnScegliGen)
        Me.Controls.Add(Label7)
        Me.Controls.Add(cmbUI)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25F)
        Me.Name = "ctrWizardImpianti_VRF"
        Me.Size = New System.Drawing.Size(1005, 542)
        ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents btnUI As ctrWizardPulsanteSimbolo
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents btnScegliGen As ctrWizardPulsanteSimbolo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbServizi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTACEN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As ToolStripMenuItem
End Class
