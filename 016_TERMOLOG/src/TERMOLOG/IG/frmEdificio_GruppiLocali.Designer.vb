Imports Syncfusion.Windows.Forms

Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdificio_GruppiLocali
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.advLocali = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.advGruppi = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnEliminaSelezione = New DevComponents.DotNetBar.ButtonX()
        Me.btnEliminaTutto = New DevComponents.DotNetBar.ButtonX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.advLocali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.advGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(794, 532)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(76, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 12)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.advLocali)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.advGruppi)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(928, 514)
        Me.SplitContainer1.SplitterDistance = 462
        Me.SplitContainer1.SplitterWidth = 10
        Me.SplitContainer1.TabIndex = 1
        '
        'advLocali
        '
        Me.advLocali.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.advLocali.AllowDrop = True
        Me.advLocali.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.advLocali.BackgroundStyle.Class = "TreeBorderKey"
        Me.advLocali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.advLocali.Columns.Add(Me.ColumnHeader1)
        Me.advLocali.Columns.Add(Me.ColumnHeader2)
        Me.advLocali.ColumnsVisible = False
        Me.advLocali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.advLocali.DragDropEnabled = False
        Me.advLocali.DragDropNodeCopyEnabled = False
        Me.advLocali.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.advLocali.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.advLocali.Location = New System.Drawing.Point(0, 34)
        Me.advLocali.MultiNodeDragCountVisible = False
        Me.advLocali.MultiNodeDragDropAllowed = False
        Me.advLocali.Name = "advLocali"
        Me.advLocali.NodesConnector = Me.NodeConnector1
        Me.advLocali.NodeStyle = Me.ElementStyle1
        Me.advLocali.PathSeparator = ";"
        Me.advLocali.Size = New System.Drawing.Size(462, 480)
        Me.advLocali.Styles.Add(Me.ElementStyle1)
        Me.advLocali.TabIndex = 1
        Me.advLocali.Text = "AdvTree1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 150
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.Panel1.Size = New System.Drawing.Size(462, 34)
        Me.Panel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Elenco dei locali del tuo edificio"
        '
        'advGruppi
        '
        Me.advGruppi.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.advGruppi.AllowDrop = True
        Me.advGruppi.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.advGruppi.BackgroundStyle.Class = "TreeBorderKey"
        Me.advGruppi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.advGruppi.Columns.Add(Me.ColumnHeader3)
        Me.advGruppi.Columns.Add(Me.ColumnHeader4)
        Me.advGruppi.ColumnsVisible = False
        Me.advGruppi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.advGruppi.DragDropEnabled = False
        Me.advGruppi.DragDropNodeCopyEnabled = False
        Me.advGruppi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.advGruppi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.advGruppi.Location = New System.Drawing.Point(0, 34)
        Me.advGruppi.MultiNodeDragCountVisible = False
        Me.advGruppi.MultiNodeDragDropAllowed = False
        Me.advGruppi.Name = "advGruppi"
        Me.advGruppi.NodesConnector = Me.NodeConnector2
        Me.advGruppi.NodeStyle = Me.ElementStyle2
        Me.advGruppi.PathSeparator = ";"
        Me.advGruppi.Size = New System.Drawing.Size(456, 480)
        Me.advGruppi.Styles.Add(Me.ElementStyle2)
        Me.advGruppi.TabIndex = 1
        Me.advGruppi.Text = "AdvTree1"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnEliminaSelezione)
        Me.Panel2.Controls.Add(Me.btnEliminaTutto)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.Panel2.Size = New System.Drawing.Size(456, 34)
        Me.Panel2.TabIndex = 3
        '
        'btnEliminaSelezione
        '
        Me.btnEliminaSelezione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEliminaSelezione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEliminaSelezione.Location = New System.Drawing.Point(138, 6)
        Me.btnEliminaSelezione.Name = "btnEliminaSelezione"
        Me.btnEliminaSelezione.Size = New System.Drawing.Size(23, 22)
        Me.btnEliminaSelezione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnEliminaSelezione.Symbol = "57676"
        Me.btnEliminaSelezione.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEliminaSelezione.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEliminaSelezione.TabIndex = 4
        Me.btnEliminaSelezione.Tooltip = "Elimina l'elemento selezionato"
        '
        'btnEliminaTutto
        '
        Me.btnEliminaTutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEliminaTutto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEliminaTutto.Location = New System.Drawing.Point(109, 6)
        Me.btnEliminaTutto.Name = "btnEliminaTutto"
        Me.btnEliminaTutto.Size = New System.Drawing.Size(23, 22)
        Me.btnEliminaTutto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnEliminaTutto.Symbol = "58309"
        Me.btnEliminaTutto.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEliminaTutto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEliminaTutto.TabIndex = 3
        Me.btnEliminaTutto.Tooltip = "Elimina tutti i gruppi"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Gruppi di locali"
        '
        'frmEdificio_GruppiLocali
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(952, 573)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdificio_GruppiLocali"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Raggruppa i locali"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.advLocali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.advGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents advLocali As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents advGruppi As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnEliminaSelezione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEliminaTutto As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
