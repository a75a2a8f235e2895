<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGeneratori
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
        Me.PanelGen = New System.Windows.Forms.Panel()
        Me.PanelFloat = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonX()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonX()
        Me.AdvTree2 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader10 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader11 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader12 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle6 = New DevComponents.DotNetBar.ElementStyle()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle7 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnComprimi = New DevComponents.DotNetBar.ButtonX()
        Me.btnPreferiti = New DevComponents.DotNetBar.ButtonX()
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelGen.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCerca.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelGen
        '
        Me.PanelGen.Controls.Add(Me.PanelFloat)
        Me.PanelGen.Controls.Add(Me.AdvTree2)
        Me.PanelGen.Controls.Add(Me.PanelCerca)
        Me.PanelGen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGen.Location = New System.Drawing.Point(0, 0)
        Me.PanelGen.Name = "PanelGen"
        Me.PanelGen.Size = New System.Drawing.Size(420, 385)
        Me.PanelGen.TabIndex = 496
        Me.PanelGen.Visible = False
        '
        'PanelFloat
        '
        Me.PanelFloat.AutoSize = True
        Me.PanelFloat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelFloat.Controls.Add(Me.btnModifica)
        Me.PanelFloat.Controls.Add(Me.btnPreferito)
        Me.PanelFloat.Controls.Add(Me.btnImporta)
        Me.PanelFloat.Location = New System.Drawing.Point(156, 179)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Size = New System.Drawing.Size(108, 27)
        Me.PanelFloat.TabIndex = 86
        Me.PanelFloat.Visible = False
        '
        'btnModifica
        '
        Me.btnModifica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnModifica.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnModifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnModifica.FocusCuesEnabled = False
        Me.btnModifica.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnModifica.Location = New System.Drawing.Point(3, 3)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(30, 21)
        Me.btnModifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnModifica.TabIndex = 3
        Me.btnModifica.Text = "✎"
        Me.btnModifica.Tooltip = "Modifica l'elemento"
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferito.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreferito.FocusCuesEnabled = False
        Me.btnPreferito.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnPreferito.Location = New System.Drawing.Point(39, 3)
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Size = New System.Drawing.Size(30, 21)
        Me.btnPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPreferito.TabIndex = 4
        Me.btnPreferito.Text = "❤"
        Me.btnPreferito.Tooltip = "Aggiunge o rimuove il nome al gruppo dei preferiti "
        '
        'btnImporta
        '
        Me.btnImporta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImporta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnImporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImporta.FocusCuesEnabled = False
        Me.btnImporta.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnImporta.Location = New System.Drawing.Point(75, 3)
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Size = New System.Drawing.Size(30, 21)
        Me.btnImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnImporta.TabIndex = 2
        Me.btnImporta.Text = "⯈"
        Me.btnImporta.Tooltip = "Importa il nome nella pratica corrente"
        '
        'AdvTree2
        '
        Me.AdvTree2.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree2.AllowExternalDrop = False
        Me.AdvTree2.BackColor = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree2.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader10)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader11)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader8)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader12)
        Me.AdvTree2.ColumnsBackgroundStyle = Me.ElementStyle6
        Me.AdvTree2.ColumnsVisible = False
        Me.AdvTree2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree2.DragDropNodeCopyEnabled = False
        Me.AdvTree2.GridLinesColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AdvTree2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree2.Location = New System.Drawing.Point(0, 31)
        Me.AdvTree2.MultiNodeDragCountVisible = False
        Me.AdvTree2.MultiNodeDragDropAllowed = False
        Me.AdvTree2.Name = "AdvTree2"
        Me.AdvTree2.NodesConnector = Me.NodeConnector2
        Me.AdvTree2.NodeStyle = Me.ElementStyle6
        Me.AdvTree2.PathSeparator = ";"
        Me.AdvTree2.Size = New System.Drawing.Size(420, 354)
        Me.AdvTree2.Styles.Add(Me.ElementStyle6)
        Me.AdvTree2.Styles.Add(Me.ElementStyle7)
        Me.AdvTree2.TabIndex = 85
        Me.AdvTree2.Text = "AdvTree2"
        Me.AdvTree2.TileGroupLineColor = System.Drawing.Color.Silver
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.CellsBackColor = System.Drawing.Color.White
        Me.ColumnHeader7.Name = "ColumnHeader7"
        Me.ColumnHeader7.Text = "Marca/Modello"
        Me.ColumnHeader7.Width.Absolute = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        Me.ColumnHeader9.Text = "Sistema"
        Me.ColumnHeader9.Width.Absolute = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        Me.ColumnHeader10.Text = "Tipo"
        Me.ColumnHeader10.Width.Absolute = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Name = "ColumnHeader11"
        Me.ColumnHeader11.Text = "Combustibile"
        Me.ColumnHeader11.Width.Absolute = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        Me.ColumnHeader8.Text = "Utilizzo"
        Me.ColumnHeader8.Width.Absolute = 150
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Name = "ColumnHeader12"
        Me.ColumnHeader12.Text = "Potenza [KW]"
        Me.ColumnHeader12.Width.Absolute = 150
        '
        'ElementStyle6
        '
        Me.ElementStyle6.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle6.Name = "ElementStyle6"
        Me.ElementStyle6.TextColor = System.Drawing.SystemColors.ControlText
        '
        'NodeConnector2
        '
        Me.NodeConnector2.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector2.LineColor = System.Drawing.Color.Silver
        '
        'ElementStyle7
        '
        Me.ElementStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ElementStyle7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.ElementStyle7.BackColorGradientAngle = 90
        Me.ElementStyle7.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderBottomWidth = 1
        Me.ElementStyle7.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle7.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderLeftWidth = 1
        Me.ElementStyle7.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderRightWidth = 1
        Me.ElementStyle7.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderTopWidth = 1
        Me.ElementStyle7.CornerDiameter = 4
        Me.ElementStyle7.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle7.Description = "Green"
        Me.ElementStyle7.Name = "ElementStyle7"
        Me.ElementStyle7.PaddingBottom = 1
        Me.ElementStyle7.PaddingLeft = 1
        Me.ElementStyle7.PaddingRight = 1
        Me.ElementStyle7.PaddingTop = 1
        Me.ElementStyle7.TextColor = System.Drawing.Color.Black
        '
        'PanelCerca
        '
        Me.PanelCerca.AutoSize = True
        Me.PanelCerca.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelCerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCerca.Location = New System.Drawing.Point(0, 0)
        Me.PanelCerca.Name = "PanelCerca"
        Me.PanelCerca.Size = New System.Drawing.Size(420, 31)
        Me.PanelCerca.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnComprimi, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreferiti, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCerca, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(420, 31)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnComprimi
        '
        Me.btnComprimi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComprimi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnComprimi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnComprimi.FocusCuesEnabled = False
        Me.btnComprimi.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnComprimi.Location = New System.Drawing.Point(363, 3)
        Me.btnComprimi.Name = "btnComprimi"
        Me.btnComprimi.Size = New System.Drawing.Size(23, 23)
        Me.btnComprimi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnComprimi.TabIndex = 1
        Me.btnComprimi.Tooltip = "Chiudi tutti i nodi"
        '
        'btnPreferiti
        '
        Me.btnPreferiti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferiti.AutoCheckOnClick = True
        Me.btnPreferiti.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPreferiti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreferiti.FocusCuesEnabled = False
        Me.btnPreferiti.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnPreferiti.Location = New System.Drawing.Point(393, 3)
        Me.btnPreferiti.Name = "btnPreferiti"
        Me.btnPreferiti.Size = New System.Drawing.Size(23, 23)
        Me.btnPreferiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPreferiti.TabIndex = 0
        Me.btnPreferiti.Tooltip = "Attiva/disattiva visualizzazione dei soli preferiti"
        '
        'txtCerca
        '
        Me.txtCerca.BackColor = System.Drawing.Color.White
        Me.txtCerca.Border.Class = "TextBoxBorder"
        Me.txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtCerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCerca.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCerca.ForeColor = System.Drawing.Color.Black
        Me.txtCerca.Location = New System.Drawing.Point(3, 3)
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = True
        Me.txtCerca.Size = New System.Drawing.Size(354, 25)
        Me.txtCerca.TabIndex = 0
        Me.txtCerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCerca.WatermarkText = "digita e premi invio per cercare"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(63, 181)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(294, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Visible = False
        '
        'ctrGeneratori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PanelGen)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrGeneratori"
        Me.Size = New System.Drawing.Size(420, 385)
        Me.PanelGen.ResumeLayout(False)
        Me.PanelGen.PerformLayout()
        Me.PanelFloat.ResumeLayout(False)
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelCerca.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelGen As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnPreferiti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnComprimi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents AdvTree2 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader9 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader10 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader11 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader8 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader12 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ElementStyle6 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle7 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelFloat As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonX
End Class
