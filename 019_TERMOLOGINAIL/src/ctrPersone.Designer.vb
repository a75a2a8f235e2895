<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPersone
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

    'Richiesto da Progettazione Windows Form.
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ElementStyle7 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle6 = New DevComponents.DotNetBar.ElementStyle()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.btnComprimi = New DevComponents.DotNetBar.ButtonX()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnPreferiti = New DevComponents.DotNetBar.ButtonX()
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.PanelGen = New System.Windows.Forms.Panel()
        Me.PanelFloat = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonX()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonX()
        Me.AdvTree2 = New DevComponents.AdvTree.AdvTree()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelCerca.SuspendLayout()
        Me.PanelGen.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'btnComprimi
        '
        Me.btnComprimi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComprimi.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnComprimi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnComprimi.FocusCuesEnabled = False
        Me.btnComprimi.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnComprimi.Location = New System.Drawing.Point(577, 3)
        Me.btnComprimi.Name = "btnComprimi"
        Me.btnComprimi.Size = New System.Drawing.Size(23, 23)
        Me.btnComprimi.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnComprimi.TabIndex = 1
        Me.btnComprimi.Tooltip = "Chiudi tutti i nodi"
        '
        'BackgroundWorker1
        '
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(170, 233)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(294, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 497
        Me.ProgressBar1.Visible = False
        '
        'btnPreferiti
        '
        Me.btnPreferiti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferiti.AutoCheckOnClick = True
        Me.btnPreferiti.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnPreferiti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreferiti.FocusCuesEnabled = False
        Me.btnPreferiti.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnPreferiti.Location = New System.Drawing.Point(607, 3)
        Me.btnPreferiti.Name = "btnPreferiti"
        Me.btnPreferiti.Size = New System.Drawing.Size(23, 23)
        Me.btnPreferiti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnPreferiti.TabIndex = 0
        Me.btnPreferiti.Tooltip = "Attiva/disattiva visualizzazione dei soli preferiti"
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
        Me.txtCerca.Location = New System.Drawing.Point(3, 3)
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = True
        Me.txtCerca.Size = New System.Drawing.Size(568, 25)
        Me.txtCerca.TabIndex = 0
        Me.txtCerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCerca.WatermarkText = "digita e premi invio per cercare"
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
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(634, 31)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'PanelCerca
        '
        Me.PanelCerca.AutoSize = True
        Me.PanelCerca.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelCerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCerca.Location = New System.Drawing.Point(0, 0)
        Me.PanelCerca.Name = "PanelCerca"
        Me.PanelCerca.Size = New System.Drawing.Size(634, 31)
        Me.PanelCerca.TabIndex = 1
        '
        'PanelGen
        '
        Me.PanelGen.Controls.Add(Me.PanelFloat)
        Me.PanelGen.Controls.Add(Me.AdvTree2)
        Me.PanelGen.Controls.Add(Me.PanelCerca)
        Me.PanelGen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGen.Location = New System.Drawing.Point(0, 0)
        Me.PanelGen.Name = "PanelGen"
        Me.PanelGen.Size = New System.Drawing.Size(634, 488)
        Me.PanelGen.TabIndex = 498
        Me.PanelGen.Visible = False
        '
        'PanelFloat
        '
        Me.PanelFloat.AutoSize = True
        Me.PanelFloat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelFloat.Controls.Add(Me.btnModifica)
        Me.PanelFloat.Controls.Add(Me.btnPreferito)
        Me.PanelFloat.Controls.Add(Me.btnImporta)
        Me.PanelFloat.Location = New System.Drawing.Point(0, 0)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Size = New System.Drawing.Size(108, 27)
        Me.PanelFloat.TabIndex = 0
        Me.PanelFloat.Visible = False
        '
        'btnModifica
        '
        Me.btnModifica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnModifica.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnModifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnModifica.FocusCuesEnabled = False
        Me.btnModifica.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnModifica.Location = New System.Drawing.Point(3, 3)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(30, 21)
        Me.btnModifica.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnModifica.TabIndex = 3
        Me.btnModifica.Text = "✎"
        Me.btnModifica.Tooltip = "Modifica l'elemento"
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferito.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreferito.FocusCuesEnabled = False
        Me.btnPreferito.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnPreferito.Location = New System.Drawing.Point(39, 3)
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Size = New System.Drawing.Size(30, 21)
        Me.btnPreferito.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnPreferito.TabIndex = 4
        Me.btnPreferito.Text = "❤"
        Me.btnPreferito.Tooltip = "Aggiunge o rimuove il nome al gruppo dei preferiti "
        '
        'btnImporta
        '
        Me.btnImporta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImporta.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnImporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImporta.FocusCuesEnabled = False
        Me.btnImporta.Font = New System.Drawing.Font("Segoe UI Symbol", 10.0!)
        Me.btnImporta.Location = New System.Drawing.Point(75, 3)
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Size = New System.Drawing.Size(30, 21)
        Me.btnImporta.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnImporta.TabIndex = 2
        Me.btnImporta.Text = "⯈"
        Me.btnImporta.Tooltip = "Importa il nome nella pratica corrente"
        '
        'AdvTree2
        '
        Me.AdvTree2.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree2.AllowDrop = True
        Me.AdvTree2.AllowExternalDrop = False
        Me.AdvTree2.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AdvTree2.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree2.ColumnsBackgroundStyle = Me.ElementStyle6
        Me.AdvTree2.ColumnsVisible = False
        Me.AdvTree2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree2.DragDropNodeCopyEnabled = False
        Me.AdvTree2.DropAsChildOffset = 1000
        Me.AdvTree2.GridLinesColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AdvTree2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree2.Location = New System.Drawing.Point(0, 31)
        Me.AdvTree2.MultiNodeDragCountVisible = False
        Me.AdvTree2.MultiNodeDragDropAllowed = False
        Me.AdvTree2.Name = "AdvTree2"
        Me.AdvTree2.NodesConnector = Me.NodeConnector2
        Me.AdvTree2.NodeStyle = Me.ElementStyle6
        Me.AdvTree2.PathSeparator = ";"
        Me.AdvTree2.Size = New System.Drawing.Size(634, 457)
        Me.AdvTree2.Styles.Add(Me.ElementStyle6)
        Me.AdvTree2.Styles.Add(Me.ElementStyle7)
        Me.AdvTree2.TabIndex = 85
        Me.AdvTree2.Text = "AdvTree2"
        Me.AdvTree2.TileGroupLineColor = System.Drawing.Color.Silver
        '
        'ctrPersone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PanelGen)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrPersone"
        Me.Size = New System.Drawing.Size(634, 488)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelCerca.PerformLayout()
        Me.PanelGen.ResumeLayout(False)
        Me.PanelGen.PerformLayout()
        Me.PanelFloat.ResumeLayout(False)
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ElementStyle7 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle6 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents btnComprimi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPreferiti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents PanelGen As System.Windows.Forms.Panel
    Friend WithEvents AdvTree2 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelFloat As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX

End Class
