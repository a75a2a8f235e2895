Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmettitori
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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridCellInfo5 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo6 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.PanelTOP = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnHamburger = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.TABRad = New System.Windows.Forms.LinkLabel()
        Me.TABVent = New System.Windows.Forms.LinkLabel()
        Me.TABPan = New System.Windows.Forms.LinkLabel()
        Me.PanelRAD = New System.Windows.Forms.Panel()
        Me.foglioRAD = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.foglioRADTipo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.CtrEfficienzaRadiatori1 = New TERMOLOG.Impianti.ctrEfficienzaRadiatori()
        Me.PanelVEN = New System.Windows.Forms.Panel()
        Me.PanelPAN = New System.Windows.Forms.Panel()
        Me.PanelButtons = New System.Windows.Forms.Panel()
        Me.btnFind = New DevComponents.DotNetBar.ButtonX()
        Me.radRADEfficienza = New System.Windows.Forms.RadioButton()
        Me.radioRADdb = New System.Windows.Forms.RadioButton()
        Me.radioRADTermo = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTOP.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelRAD.SuspendLayout()
        CType(Me.foglioRAD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.foglioRADTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTOP
        '
        Me.PanelTOP.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelTOP.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTOP.Location = New System.Drawing.Point(3, 3)
        Me.PanelTOP.Name = "PanelTOP"
        Me.PanelTOP.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PanelTOP.Size = New System.Drawing.Size(1082, 40)
        Me.PanelTOP.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnHamburger, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TABRad, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TABVent, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TABPan, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1082, 29)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'btnHamburger
        '
        Me.btnHamburger.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHamburger.AutoExpandOnClick = True
        Me.btnHamburger.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnHamburger.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHamburger.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnHamburger.FocusCuesEnabled = False
        Me.btnHamburger.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnHamburger.Location = New System.Drawing.Point(348, 3)
        Me.btnHamburger.Name = "btnHamburger"
        Me.btnHamburger.ShowSubItems = False
        Me.btnHamburger.Size = New System.Drawing.Size(43, 23)
        Me.btnHamburger.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnHamburger.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4})
        Me.btnHamburger.Symbol = "58834"
        Me.btnHamburger.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnHamburger.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHamburger.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnHamburger, "Cerca un radiatore in archivio")
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Caratteristiche geometriche dei terminali"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "Parametri termici dei terminali"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "Efficienza dei terminali"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.BeginGroup = True
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "Cerca un terminale in archivio"
        '
        'TABRad
        '
        Me.TABRad.AutoSize = True
        Me.TABRad.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TABRad.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.TABRad.LinkColor = System.Drawing.Color.Black
        Me.TABRad.Location = New System.Drawing.Point(397, 0)
        Me.TABRad.Name = "TABRad"
        Me.TABRad.Size = New System.Drawing.Size(93, 21)
        Me.TABRad.TabIndex = 0
        Me.TABRad.TabStop = True
        Me.TABRad.Text = "RADIATORI"
        '
        'TABVent
        '
        Me.TABVent.AutoSize = True
        Me.TABVent.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.TABVent.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.TABVent.LinkColor = System.Drawing.Color.Black
        Me.TABVent.Location = New System.Drawing.Point(582, 0)
        Me.TABVent.Name = "TABVent"
        Me.TABVent.Size = New System.Drawing.Size(152, 21)
        Me.TABVent.TabIndex = 2
        Me.TABVent.TabStop = True
        Me.TABVent.Text = "VENTILCONVETTORI"
        '
        'TABPan
        '
        Me.TABPan.AutoSize = True
        Me.TABPan.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.TABPan.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.TABPan.LinkColor = System.Drawing.Color.Black
        Me.TABPan.Location = New System.Drawing.Point(496, 0)
        Me.TABPan.Name = "TABPan"
        Me.TABPan.Size = New System.Drawing.Size(80, 21)
        Me.TABPan.TabIndex = 1
        Me.TABPan.TabStop = True
        Me.TABPan.Text = "PANNELLI"
        '
        'PanelRAD
        '
        Me.PanelRAD.Controls.Add(Me.foglioRAD)
        Me.PanelRAD.Controls.Add(Me.foglioRADTipo)
        Me.PanelRAD.Controls.Add(Me.CtrEfficienzaRadiatori1)
        Me.PanelRAD.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRAD.Location = New System.Drawing.Point(50, 43)
        Me.PanelRAD.Name = "PanelRAD"
        Me.PanelRAD.Size = New System.Drawing.Size(1035, 527)
        Me.PanelRAD.TabIndex = 0
        '
        'foglioRAD
        '
        Me.foglioRAD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglioRAD.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        GridCellInfo5.Col = -1
        GridCellInfo5.Row = -1
        GridCellInfo5.StyleInfo.Font.Bold = False
        GridCellInfo5.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo5.StyleInfo.Font.Italic = False
        GridCellInfo5.StyleInfo.Font.Size = 8.25!
        GridCellInfo5.StyleInfo.Font.Strikeout = False
        GridCellInfo5.StyleInfo.Font.Underline = False
        GridCellInfo5.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglioRAD.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo5})
        Me.foglioRAD.Location = New System.Drawing.Point(0, 0)
        Me.foglioRAD.Name = "foglioRAD"
        Me.foglioRAD.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.foglioRAD.Size = New System.Drawing.Size(1035, 527)
        Me.foglioRAD.SmartSizeBox = False
        Me.foglioRAD.TabIndex = 2
        Me.foglioRAD.Text = "GridControl1"
        '
        'foglioRADTipo
        '
        Me.foglioRADTipo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglioRADTipo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        GridCellInfo6.Col = -1
        GridCellInfo6.Row = -1
        GridCellInfo6.StyleInfo.Font.Bold = False
        GridCellInfo6.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo6.StyleInfo.Font.Italic = False
        GridCellInfo6.StyleInfo.Font.Size = 8.25!
        GridCellInfo6.StyleInfo.Font.Strikeout = False
        GridCellInfo6.StyleInfo.Font.Underline = False
        GridCellInfo6.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglioRADTipo.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo6})
        Me.foglioRADTipo.Location = New System.Drawing.Point(0, 0)
        Me.foglioRADTipo.Name = "foglioRADTipo"
        Me.foglioRADTipo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.foglioRADTipo.Size = New System.Drawing.Size(1035, 527)
        Me.foglioRADTipo.SmartSizeBox = False
        Me.foglioRADTipo.TabIndex = 3
        Me.foglioRADTipo.Text = "GridControl1"
        Me.foglioRADTipo.Visible = False
        '
        'CtrEfficienzaRadiatori1
        '
        Me.CtrEfficienzaRadiatori1.BackColor = System.Drawing.Color.White
        Me.CtrEfficienzaRadiatori1.Confronta = True
        Me.CtrEfficienzaRadiatori1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrEfficienzaRadiatori1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrEfficienzaRadiatori1.Location = New System.Drawing.Point(0, 0)
        Me.CtrEfficienzaRadiatori1.Name = "CtrEfficienzaRadiatori1"
        Me.CtrEfficienzaRadiatori1.Size = New System.Drawing.Size(1035, 527)
        Me.CtrEfficienzaRadiatori1.TabIndex = 4
        '
        'PanelVEN
        '
        Me.PanelVEN.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelVEN.Location = New System.Drawing.Point(50, 570)
        Me.PanelVEN.Name = "PanelVEN"
        Me.PanelVEN.Size = New System.Drawing.Size(1035, 384)
        Me.PanelVEN.TabIndex = 2
        Me.PanelVEN.Visible = False
        '
        'PanelPAN
        '
        Me.PanelPAN.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPAN.Location = New System.Drawing.Point(50, 954)
        Me.PanelPAN.Name = "PanelPAN"
        Me.PanelPAN.Size = New System.Drawing.Size(1035, 384)
        Me.PanelPAN.TabIndex = 3
        Me.PanelPAN.Visible = False
        '
        'PanelButtons
        '
        Me.PanelButtons.Controls.Add(Me.btnFind)
        Me.PanelButtons.Controls.Add(Me.radRADEfficienza)
        Me.PanelButtons.Controls.Add(Me.radioRADdb)
        Me.PanelButtons.Controls.Add(Me.radioRADTermo)
        Me.PanelButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelButtons.Location = New System.Drawing.Point(3, 43)
        Me.PanelButtons.Name = "PanelButtons"
        Me.PanelButtons.Padding = New System.Windows.Forms.Padding(2)
        Me.PanelButtons.Size = New System.Drawing.Size(47, 518)
        Me.PanelButtons.TabIndex = 4
        Me.PanelButtons.Visible = False
        '
        'btnFind
        '
        Me.btnFind.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFind.AutoCheckOnClick = True
        Me.btnFind.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnFind.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnFind.FocusCuesEnabled = False
        Me.btnFind.Image = My.Resources.Resources.find
        Me.btnFind.Location = New System.Drawing.Point(2, 477)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(43, 39)
        Me.btnFind.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnFind.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnFind, "Cerca un radiatore in archivio")
        '
        'radRADEfficienza
        '
        Me.radRADEfficienza.Appearance = System.Windows.Forms.Appearance.Button
        Me.radRADEfficienza.AutoSize = True
        Me.radRADEfficienza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.radRADEfficienza.Dock = System.Windows.Forms.DockStyle.Top
        Me.radRADEfficienza.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.radRADEfficienza.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.radRADEfficienza.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.radRADEfficienza.Image = My.Resources.Resources.radiatore_impianto_24
        Me.radRADEfficienza.Location = New System.Drawing.Point(2, 82)
        Me.radRADEfficienza.MinimumSize = New System.Drawing.Size(40, 40)
        Me.radRADEfficienza.Name = "radRADEfficienza"
        Me.radRADEfficienza.Size = New System.Drawing.Size(43, 40)
        Me.radRADEfficienza.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.radRADEfficienza, "Efficienza dei radiatori")
        Me.radRADEfficienza.UseVisualStyleBackColor = True
        '
        'radioRADdb
        '
        Me.radioRADdb.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioRADdb.AutoSize = True
        Me.radioRADdb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.radioRADdb.Dock = System.Windows.Forms.DockStyle.Top
        Me.radioRADdb.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.radioRADdb.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.radioRADdb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.radioRADdb.Image = My.Resources.Resources.radiatore_impianto_24
        Me.radioRADdb.Location = New System.Drawing.Point(2, 42)
        Me.radioRADdb.MinimumSize = New System.Drawing.Size(40, 40)
        Me.radioRADdb.Name = "radioRADdb"
        Me.radioRADdb.Size = New System.Drawing.Size(43, 40)
        Me.radioRADdb.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.radioRADdb, "Elenco dei terminali per marca e modello")
        Me.radioRADdb.UseVisualStyleBackColor = True
        '
        'radioRADTermo
        '
        Me.radioRADTermo.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioRADTermo.AutoSize = True
        Me.radioRADTermo.Checked = True
        Me.radioRADTermo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.radioRADTermo.Dock = System.Windows.Forms.DockStyle.Top
        Me.radioRADTermo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.radioRADTermo.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.radioRADTermo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.radioRADTermo.Image = My.Resources.Resources.detentore_24
        Me.radioRADTermo.Location = New System.Drawing.Point(2, 2)
        Me.radioRADTermo.MinimumSize = New System.Drawing.Size(40, 40)
        Me.radioRADTermo.Name = "radioRADTermo"
        Me.radioRADTermo.Size = New System.Drawing.Size(43, 40)
        Me.radioRADTermo.TabIndex = 0
        Me.radioRADTermo.TabStop = True
        Me.ToolTip1.SetToolTip(Me.radioRADTermo, "Elenco dei terminali per elementi e carico assegnato")
        Me.radioRADTermo.UseVisualStyleBackColor = True
        '
        'frmEmettitori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1088, 564)
        Me.Controls.Add(Me.PanelPAN)
        Me.Controls.Add(Me.PanelVEN)
        Me.Controls.Add(Me.PanelRAD)
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.PanelTOP)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmettitori"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Configura l'emissione"
        Me.PanelTOP.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelRAD.ResumeLayout(False)
        CType(Me.foglioRAD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.foglioRADTipo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelButtons.ResumeLayout(False)
        Me.PanelButtons.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTOP As System.Windows.Forms.Panel
    Friend WithEvents PanelRAD As System.Windows.Forms.Panel
    Friend WithEvents TABVent As System.Windows.Forms.LinkLabel
    Friend WithEvents TABPan As System.Windows.Forms.LinkLabel
    Friend WithEvents TABRad As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelVEN As System.Windows.Forms.Panel
    Friend WithEvents PanelPAN As System.Windows.Forms.Panel
    Friend WithEvents foglioRAD As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelButtons As System.Windows.Forms.Panel
    Friend WithEvents radioRADdb As System.Windows.Forms.RadioButton
    Friend WithEvents radioRADTermo As System.Windows.Forms.RadioButton
    Friend WithEvents foglioRADTipo As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CtrEfficienzaRadiatori1 As TERMOLOG.Impianti.ctrEfficienzaRadiatori
    Friend WithEvents radRADEfficienza As System.Windows.Forms.RadioButton
    Friend WithEvents btnFind As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnHamburger As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
