Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSelettoreStrutture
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("qaerg")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("ergqerg")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("bgf")
        Me.listaStru = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.trvStru = New DevComponents.AdvTree.AdvTree()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrev = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.btnNew = New DevComponents.DotNetBar.ButtonX()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonX()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.btnScenario = New DevComponents.DotNetBar.ButtonX()
        Me.lblNoItems = New System.Windows.Forms.Label()
        CType(Me.trvStru, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'listaStru
        '
        Me.listaStru.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.listaStru.Border.Class = "ListViewBorder"
        Me.listaStru.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.listaStru.ColumnHeaderFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.listaStru.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader6, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.listaStru.DisabledBackColor = System.Drawing.Color.Empty
        Me.listaStru.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listaStru.FocusCuesEnabled = False
        Me.listaStru.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.listaStru.ForeColor = System.Drawing.Color.Black
        Me.listaStru.FullRowSelect = True
        Me.listaStru.HideSelection = False
        Me.listaStru.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3})
        Me.listaStru.LabelWrap = False
        Me.listaStru.Location = New System.Drawing.Point(0, 31)
        Me.listaStru.MultiSelect = False
        Me.listaStru.Name = "listaStru"
        Me.listaStru.Size = New System.Drawing.Size(635, 305)
        Me.listaStru.TabIndex = 0
        Me.listaStru.UseCompatibleStateImageBehavior = False
        Me.listaStru.View = System.Windows.Forms.View.Tile
        Me.listaStru.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Elemento"
        Me.ColumnHeader1.Width = 119
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Codice"
        Me.ColumnHeader6.Width = 108
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "L"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "H"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "U"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Verso"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'trvStru
        '
        Me.trvStru.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.trvStru.AllowDrop = True
        Me.trvStru.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.trvStru.BackgroundStyle.Class = "TreeBorderKey"
        Me.trvStru.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.trvStru.LicenseKey = "YOUR-ADVTREE-LICENSE-KEY"
        Me.trvStru.Location = New System.Drawing.Point(461, 32)
        Me.trvStru.Name = "trvStru"
        Me.trvStru.NodesConnector = Me.NodeConnector1
        Me.trvStru.NodeStyle = Me.ElementStyle1
        Me.trvStru.PathSeparator = ";"
        Me.trvStru.Size = New System.Drawing.Size(100, 29)
        Me.trvStru.Styles.Add(Me.ElementStyle1)
        Me.trvStru.TabIndex = 1
        Me.trvStru.Text = "AdvTree1"
        Me.trvStru.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.btnPrev)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 336)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(635, 25)
        Me.Panel1.TabIndex = 2
        '
        'btnNext
        '
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNext.FocusCuesEnabled = False
        Me.btnNext.Location = New System.Drawing.Point(351, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(64, 21)
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNext.Symbol = "58828"
        Me.btnNext.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNext.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNext.SymbolSize = 22.0!
        Me.btnNext.TabIndex = 3
        '
        'btnPrev
        '
        Me.btnPrev.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrev.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPrev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrev.FocusCuesEnabled = False
        Me.btnPrev.Location = New System.Drawing.Point(281, 3)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(64, 21)
        Me.btnPrev.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPrev.Symbol = "58827"
        Me.btnPrev.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrev.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPrev.SymbolSize = 22.0!
        Me.btnPrev.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.Location = New System.Drawing.Point(568, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(67, 25)
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnClose.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "CHIUDI"
        '
        'btnNew
        '
        Me.btnNew.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNew.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNew.FocusCuesEnabled = False
        Me.btnNew.Location = New System.Drawing.Point(60, 2)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(27, 27)
        Me.btnNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNew.Symbol = "57671"
        Me.btnNew.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNew.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNew.SymbolSize = 18.0!
        Me.btnNew.TabIndex = 6
        Me.btnNew.Tooltip = "Aggiungi un elemento"
        '
        'btnRefresh
        '
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefresh.FocusCuesEnabled = False
        Me.btnRefresh.Location = New System.Drawing.Point(494, 2)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(27, 27)
        Me.btnRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRefresh.Symbol = "58837"
        Me.btnRefresh.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRefresh.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRefresh.SymbolSize = 18.0!
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Tooltip = "Aggiorna l'elenco"
        '
        'btnModifica
        '
        Me.btnModifica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnModifica.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnModifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnModifica.FocusCuesEnabled = False
        Me.btnModifica.Location = New System.Drawing.Point(300, 155)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(45, 25)
        Me.btnModifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnModifica.Symbol = "57680"
        Me.btnModifica.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnModifica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnModifica.TabIndex = 5
        Me.btnModifica.Tooltip = "Modifica l'elemento"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtCerca)
        Me.Panel2.Controls.Add(Me.btnRefresh)
        Me.Panel2.Controls.Add(Me.btnNew)
        Me.Panel2.Controls.Add(Me.btnPreferito)
        Me.Panel2.Controls.Add(Me.btnScenario)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(60, 2, 60, 2)
        Me.Panel2.Size = New System.Drawing.Size(635, 31)
        Me.Panel2.TabIndex = 3
        '
        'txtCerca
        '
        Me.txtCerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCerca.Border.Class = "TextBoxBorder"
        Me.txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtCerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCerca.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCerca.ForeColor = System.Drawing.Color.Black
        Me.txtCerca.Location = New System.Drawing.Point(87, 2)
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = True
        Me.txtCerca.Size = New System.Drawing.Size(407, 25)
        Me.txtCerca.TabIndex = 0
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferito.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreferito.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPreferito.FocusCuesEnabled = False
        Me.btnPreferito.Location = New System.Drawing.Point(521, 2)
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Size = New System.Drawing.Size(27, 27)
        Me.btnPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPreferito.Symbol = "59612"
        Me.btnPreferito.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPreferito.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPreferito.SymbolSize = 11.0!
        Me.btnPreferito.TabIndex = 6
        Me.btnPreferito.Tooltip = "Solo le strutture preferite"
        '
        'btnScenario
        '
        Me.btnScenario.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnScenario.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnScenario.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScenario.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnScenario.FocusCuesEnabled = False
        Me.btnScenario.Location = New System.Drawing.Point(548, 2)
        Me.btnScenario.Name = "btnScenario"
        Me.btnScenario.Size = New System.Drawing.Size(27, 27)
        Me.btnScenario.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnScenario.Symbol = "57526"
        Me.btnScenario.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnScenario.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScenario.SymbolSize = 14.0!
        Me.btnScenario.TabIndex = 5
        Me.btnScenario.Tooltip = "Esclude/Include le strutture migliorate"
        '
        'lblNoItems
        '
        Me.lblNoItems.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNoItems.AutoSize = True
        Me.lblNoItems.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblNoItems.Location = New System.Drawing.Point(246, 159)
        Me.lblNoItems.Name = "lblNoItems"
        Me.lblNoItems.Size = New System.Drawing.Size(220, 21)
        Me.lblNoItems.TabIndex = 6
        Me.lblNoItems.Text = "Nessun elemento disponibile..."
        Me.lblNoItems.Visible = False
        '
        'ctrSelettoreStrutture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblNoItems)
        Me.Controls.Add(Me.btnModifica)
        Me.Controls.Add(Me.listaStru)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.trvStru)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrSelettoreStrutture"
        Me.Size = New System.Drawing.Size(635, 361)
        CType(Me.trvStru, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents listaStru As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents trvStru As DevComponents.AdvTree.AdvTree
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrev As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnScenario As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNew As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents lblNoItems As Label
End Class
End Namespace
