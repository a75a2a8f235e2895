<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnergyGap_Bollette
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelToolbar = New System.Windows.Forms.Panel()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonX()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnMostraGrafici = New DevComponents.DotNetBar.ButtonX()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonX()
        Me.btnEsporta = New DevComponents.DotNetBar.ButtonX()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnBiOraria = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonX()
        Me.btnAggiungi = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancellaTutto = New DevComponents.DotNetBar.ButtonX()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelTABS = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnTABEnergyGap = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabBollette = New DevComponents.DotNetBar.ButtonX()
        Me.CtrCentraliBollette1 = New Termolog.ctrCentraliBollette()
        Me.CtrEnergyGap1 = New Termolog.ctrEnergyGap()
        Me.PanelToolbarStampa = New System.Windows.Forms.Panel()
        Me.PanelToolbarComandi = New System.Windows.Forms.Panel()
        Me.PanelToolbar.SuspendLayout()
        Me.PanelUI.SuspendLayout()
        Me.PanelTABS.SuspendLayout()
        Me.PanelToolbarStampa.SuspendLayout()
        Me.PanelToolbarComandi.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelToolbar
        '
        Me.PanelToolbar.BackColor = System.Drawing.Color.White
        Me.PanelToolbar.Controls.Add(Me.PanelToolbarStampa)
        Me.PanelToolbar.Controls.Add(Me.PanelToolbarComandi)
        Me.PanelToolbar.Controls.Add(Me.PanelUI)
        Me.PanelToolbar.Controls.Add(Me.Line2)
        Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbar.Location = New System.Drawing.Point(83, 0)
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.PanelToolbar.Size = New System.Drawing.Size(1101, 41)
        Me.PanelToolbar.TabIndex = 1
        '
        'btnStampa
        '
        Me.btnStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStampa.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnStampa.FocusCuesEnabled = False
        Me.btnStampa.Location = New System.Drawing.Point(0, 0)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Size = New System.Drawing.Size(45, 38)
        Me.btnStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnStampa.Symbol = "59565"
        Me.btnStampa.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnStampa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnStampa.TabIndex = 4
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(363, 0)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(3, 38)
        Me.Line3.TabIndex = 13
        Me.Line3.Text = "Line3"
        Me.Line3.VerticalLine = True
        '
        'btnMostraGrafici
        '
        Me.btnMostraGrafici.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMostraGrafici.AutoCheckOnClick = True
        Me.btnMostraGrafici.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnMostraGrafici.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMostraGrafici.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMostraGrafici.FocusCuesEnabled = False
        Me.btnMostraGrafici.Location = New System.Drawing.Point(318, 0)
        Me.btnMostraGrafici.Name = "btnMostraGrafici"
        Me.btnMostraGrafici.Size = New System.Drawing.Size(45, 38)
        Me.btnMostraGrafici.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnMostraGrafici.Symbol = "57373"
        Me.btnMostraGrafici.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnMostraGrafici.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnMostraGrafici.TabIndex = 12
        '
        'btnImporta
        '
        Me.btnImporta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImporta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnImporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImporta.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnImporta.FocusCuesEnabled = False
        Me.btnImporta.Location = New System.Drawing.Point(273, 0)
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Size = New System.Drawing.Size(45, 38)
        Me.btnImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnImporta.Symbol = "59607"
        Me.btnImporta.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnImporta.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnImporta.TabIndex = 6
        '
        'btnEsporta
        '
        Me.btnEsporta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEsporta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnEsporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEsporta.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnEsporta.FocusCuesEnabled = False
        Me.btnEsporta.Location = New System.Drawing.Point(228, 0)
        Me.btnEsporta.Name = "btnEsporta"
        Me.btnEsporta.Size = New System.Drawing.Size(45, 38)
        Me.btnEsporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnEsporta.Symbol = "59513"
        Me.btnEsporta.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnEsporta.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEsporta.TabIndex = 5
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Location = New System.Drawing.Point(225, 0)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(3, 38)
        Me.Line4.TabIndex = 14
        Me.Line4.Text = "Line4"
        Me.Line4.VerticalLine = True
        '
        'btnBiOraria
        '
        Me.btnBiOraria.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBiOraria.AutoCheckOnClick = True
        Me.btnBiOraria.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnBiOraria.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBiOraria.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnBiOraria.FocusCuesEnabled = False
        Me.btnBiOraria.Location = New System.Drawing.Point(180, 0)
        Me.btnBiOraria.Name = "btnBiOraria"
        Me.btnBiOraria.Size = New System.Drawing.Size(45, 38)
        Me.btnBiOraria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnBiOraria.Symbol = "57371"
        Me.btnBiOraria.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnBiOraria.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnBiOraria.TabIndex = 3
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnElimina.FocusCuesEnabled = False
        Me.btnElimina.Location = New System.Drawing.Point(135, 0)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(45, 38)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnElimina.Symbol = "58829"
        Me.btnElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnElimina.TabIndex = 2
        '
        'btnDuplica
        '
        Me.btnDuplica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDuplica.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnDuplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDuplica.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDuplica.FocusCuesEnabled = False
        Me.btnDuplica.Location = New System.Drawing.Point(90, 0)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(45, 38)
        Me.btnDuplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDuplica.Symbol = "57677"
        Me.btnDuplica.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnDuplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDuplica.TabIndex = 1
        '
        'btnAggiungi
        '
        Me.btnAggiungi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiungi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnAggiungi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAggiungi.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAggiungi.FocusCuesEnabled = False
        Me.btnAggiungi.Location = New System.Drawing.Point(45, 0)
        Me.btnAggiungi.Name = "btnAggiungi"
        Me.btnAggiungi.Size = New System.Drawing.Size(45, 38)
        Me.btnAggiungi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnAggiungi.Symbol = "57672"
        Me.btnAggiungi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnAggiungi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAggiungi.TabIndex = 0
        '
        'btnCancellaTutto
        '
        Me.btnCancellaTutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancellaTutto.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnCancellaTutto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancellaTutto.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancellaTutto.FocusCuesEnabled = False
        Me.btnCancellaTutto.Location = New System.Drawing.Point(0, 0)
        Me.btnCancellaTutto.Name = "btnCancellaTutto"
        Me.btnCancellaTutto.Size = New System.Drawing.Size(45, 38)
        Me.btnCancellaTutto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnCancellaTutto.Symbol = "57548"
        Me.btnCancellaTutto.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnCancellaTutto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnCancellaTutto.TabIndex = 7
        '
        'PanelUI
        '
        Me.PanelUI.Controls.Add(Me.cmbUI)
        Me.PanelUI.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelUI.Location = New System.Drawing.Point(0, 0)
        Me.PanelUI.Name = "PanelUI"
        Me.PanelUI.Size = New System.Drawing.Size(219, 38)
        Me.PanelUI.TabIndex = 0
        '
        'cmbUI
        '
        Me.cmbUI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.ItemHeight = 23
        Me.cmbUI.Location = New System.Drawing.Point(6, 5)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(207, 29)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbUI.TabIndex = 0
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 38)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1101, 3)
        Me.Line2.TabIndex = 11
        Me.Line2.Text = "Line2"
        '
        'PanelTABS
        '
        Me.PanelTABS.BackColor = System.Drawing.Color.Silver
        Me.PanelTABS.Controls.Add(Me.Line1)
        Me.PanelTABS.Controls.Add(Me.btnTABEnergyGap)
        Me.PanelTABS.Controls.Add(Me.btnTabBollette)
        Me.PanelTABS.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelTABS.Location = New System.Drawing.Point(0, 0)
        Me.PanelTABS.Name = "PanelTABS"
        Me.PanelTABS.Padding = New System.Windows.Forms.Padding(5, 41, 0, 0)
        Me.PanelTABS.Size = New System.Drawing.Size(83, 614)
        Me.PanelTABS.TabIndex = 2
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(80, 183)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(3, 431)
        Me.Line1.TabIndex = 10
        Me.Line1.Text = "Line1"
        Me.Line1.VerticalLine = True
        '
        'btnTABEnergyGap
        '
        Me.btnTABEnergyGap.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTABEnergyGap.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTABEnergyGap.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTABEnergyGap.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTABEnergyGap.FocusCuesEnabled = False
        Me.btnTABEnergyGap.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTABEnergyGap.Location = New System.Drawing.Point(5, 112)
        Me.btnTABEnergyGap.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnTABEnergyGap.Name = "btnTABEnergyGap"
        Me.btnTABEnergyGap.Size = New System.Drawing.Size(78, 71)
        Me.btnTABEnergyGap.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnTABEnergyGap.Symbol = "58416"
        Me.btnTABEnergyGap.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnTABEnergyGap.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnTABEnergyGap.SymbolSize = 30.0!
        Me.btnTABEnergyGap.TabIndex = 9
        Me.btnTABEnergyGap.Text = "energy gap"
        '
        'btnTabBollette
        '
        Me.btnTabBollette.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabBollette.BackColor = System.Drawing.Color.White
        Me.btnTabBollette.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTabBollette.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabBollette.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabBollette.FocusCuesEnabled = False
        Me.btnTabBollette.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTabBollette.Location = New System.Drawing.Point(5, 41)
        Me.btnTabBollette.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnTabBollette.Name = "btnTabBollette"
        Me.btnTabBollette.Size = New System.Drawing.Size(78, 71)
        Me.btnTabBollette.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnTabBollette.Symbol = "58348"
        Me.btnTabBollette.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnTabBollette.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnTabBollette.SymbolSize = 30.0!
        Me.btnTabBollette.TabIndex = 8
        Me.btnTabBollette.Text = "consumi"
        '
        'CtrCentraliBollette1
        '
        Me.CtrCentraliBollette1.BackColor = System.Drawing.Color.White
        Me.CtrCentraliBollette1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrCentraliBollette1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrCentraliBollette1.guidUI = ""
        Me.CtrCentraliBollette1.Location = New System.Drawing.Point(83, 41)
        Me.CtrCentraliBollette1.Modificato = False
        Me.CtrCentraliBollette1.Name = "CtrCentraliBollette1"
        Me.CtrCentraliBollette1.Semplificato = False
        Me.CtrCentraliBollette1.Size = New System.Drawing.Size(1101, 573)
        Me.CtrCentraliBollette1.TabIndex = 0
        '
        'CtrEnergyGap1
        '
        Me.CtrEnergyGap1.BackColor = System.Drawing.Color.White
        Me.CtrEnergyGap1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrEnergyGap1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrEnergyGap1.Location = New System.Drawing.Point(83, 41)
        Me.CtrEnergyGap1.Name = "CtrEnergyGap1"
        Me.CtrEnergyGap1.Size = New System.Drawing.Size(1101, 573)
        Me.CtrEnergyGap1.TabIndex = 3
        '
        'PanelToolbarStampa
        '
        Me.PanelToolbarStampa.Controls.Add(Me.btnStampa)
        Me.PanelToolbarStampa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelToolbarStampa.Location = New System.Drawing.Point(585, 0)
        Me.PanelToolbarStampa.Name = "PanelToolbarStampa"
        Me.PanelToolbarStampa.Size = New System.Drawing.Size(516, 38)
        Me.PanelToolbarStampa.TabIndex = 4
        '
        'PanelToolbarComandi
        '
        Me.PanelToolbarComandi.AutoSize = True
        Me.PanelToolbarComandi.Controls.Add(Me.Line3)
        Me.PanelToolbarComandi.Controls.Add(Me.btnMostraGrafici)
        Me.PanelToolbarComandi.Controls.Add(Me.btnImporta)
        Me.PanelToolbarComandi.Controls.Add(Me.btnEsporta)
        Me.PanelToolbarComandi.Controls.Add(Me.Line4)
        Me.PanelToolbarComandi.Controls.Add(Me.btnBiOraria)
        Me.PanelToolbarComandi.Controls.Add(Me.btnElimina)
        Me.PanelToolbarComandi.Controls.Add(Me.btnDuplica)
        Me.PanelToolbarComandi.Controls.Add(Me.btnAggiungi)
        Me.PanelToolbarComandi.Controls.Add(Me.btnCancellaTutto)
        Me.PanelToolbarComandi.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelToolbarComandi.Location = New System.Drawing.Point(219, 0)
        Me.PanelToolbarComandi.Name = "PanelToolbarComandi"
        Me.PanelToolbarComandi.Size = New System.Drawing.Size(366, 38)
        Me.PanelToolbarComandi.TabIndex = 15
        '
        'frmEnergyGap_Bollette
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(1184, 614)
        Me.Controls.Add(Me.CtrCentraliBollette1)
        Me.Controls.Add(Me.CtrEnergyGap1)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Controls.Add(Me.PanelTABS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnergyGap_Bollette"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registra i consumi dell'edificio"
        Me.PanelToolbar.ResumeLayout(False)
        Me.PanelToolbar.PerformLayout()
        Me.PanelUI.ResumeLayout(False)
        Me.PanelTABS.ResumeLayout(False)
        Me.PanelToolbarStampa.ResumeLayout(False)
        Me.PanelToolbarComandi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrCentraliBollette1 As ctrCentraliBollette
    Friend WithEvents PanelToolbar As System.Windows.Forms.Panel
    Friend WithEvents btnCancellaTutto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEsporta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnStampa As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnBiOraria As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDuplica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAggiungi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelTABS As System.Windows.Forms.Panel
    Friend WithEvents btnTABEnergyGap As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabBollette As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrEnergyGap1 As ctrEnergyGap
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnMostraGrafici As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelUI As Panel
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelToolbarStampa As Panel
    Friend WithEvents PanelToolbarComandi As Panel
End Class
