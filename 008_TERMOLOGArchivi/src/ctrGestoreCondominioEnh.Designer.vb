<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGestoreCondominioEnh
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGestoreCondominioEnh))
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.txtFind = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelAlbero = New System.Windows.Forms.Panel()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonX()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PanelTop.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelAlbero.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.Line1)
        Me.PanelTop.Controls.Add(Me.txtFind)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(686, 48)
        Me.PanelTop.TabIndex = 5
        Me.PanelTop.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 45)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(686, 3)
        Me.Line1.TabIndex = 3
        Me.Line1.Text = "Line1"
        '
        'txtFind
        '
        Me.txtFind.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtFind.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtFind.Border.Class = "TextBoxBorder"
        Me.txtFind.Border.CornerDiameter = 3
        Me.txtFind.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtFind.ButtonCustom.Visible = True
        Me.txtFind.ButtonCustom2.Visible = True
        Me.txtFind.DisabledBackColor = System.Drawing.Color.White
        Me.txtFind.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFind.ForeColor = System.Drawing.Color.Black
        Me.txtFind.Location = New System.Drawing.Point(94, 11)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.PreventEnterBeep = True
        Me.txtFind.Size = New System.Drawing.Size(499, 27)
        Me.txtFind.TabIndex = 5
        Me.txtFind.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtFind.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtFind.WatermarkText = "Digita il testo e premi INVIO per cercare"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.Line2)
        Me.PanelMain.Controls.Add(Me.PanelAlbero)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 48)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(686, 428)
        Me.PanelMain.TabIndex = 6
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(253, 0)
        Me.Line2.Name = "Line2"
        Me.Line2.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Line2.Size = New System.Drawing.Size(4, 428)
        Me.Line2.TabIndex = 7
        Me.Line2.Text = "Line2"
        Me.Line2.VerticalLine = True
        '
        'PanelAlbero
        '
        Me.PanelAlbero.Controls.Add(Me.AdvTree1)
        Me.PanelAlbero.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelAlbero.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelAlbero.Location = New System.Drawing.Point(0, 0)
        Me.PanelAlbero.Name = "PanelAlbero"
        Me.PanelAlbero.Size = New System.Drawing.Size(253, 428)
        Me.PanelAlbero.TabIndex = 0
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.ExpandWidth = 5
        Me.AdvTree1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.AdvTree1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 36)
        Me.AdvTree1.MultiSelect = True
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(253, 392)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 8
        Me.AdvTree1.Text = "AdvTree1"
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
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.FocusCuesEnabled = False
        Me.btnElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnElimina.Location = New System.Drawing.Point(135, 3)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(38, 30)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnElimina.Symbol = ChrW(58829)
        Me.btnElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnElimina.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnElimina, "Elimina l'appartamento selezionato")
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovo.FocusCuesEnabled = False
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnNuovo.Location = New System.Drawing.Point(47, 3)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(38, 30)
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnNuovo.Symbol = ChrW(57672)
        Me.btnNuovo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNuovo.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnNuovo, "Aggiungi un appartamento")
        '
        'btnImporta
        '
        Me.btnImporta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImporta.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnImporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImporta.FocusCuesEnabled = False
        Me.btnImporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnImporta.Location = New System.Drawing.Point(3, 3)
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Size = New System.Drawing.Size(38, 30)
        Me.btnImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnImporta.Symbol = ChrW(57673)
        Me.btnImporta.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnImporta.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnImporta.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnImporta, "Importa un condominio da file")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "appartamento-a.png")
        Me.ImageList1.Images.SetKeyName(1, "appartamento-b.png")
        Me.ImageList1.Images.SetKeyName(2, "appartamento-c.png")
        Me.ImageList1.Images.SetKeyName(3, "appartamento-d.png")
        Me.ImageList1.Images.SetKeyName(4, "appartamento-e.png")
        Me.ImageList1.Images.SetKeyName(5, "appartamento-f.png")
        Me.ImageList1.Images.SetKeyName(6, "appartamento-g.png")
        Me.ImageList1.Images.SetKeyName(7, "appartamento-h.png")
        '
        'btnDuplica
        '
        Me.btnDuplica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDuplica.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnDuplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDuplica.FocusCuesEnabled = False
        Me.btnDuplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnDuplica.Location = New System.Drawing.Point(91, 3)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(38, 30)
        Me.btnDuplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnDuplica.Symbol = ChrW(57677)
        Me.btnDuplica.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnDuplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDuplica.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btnDuplica, "Duplica l'elemento selezionato")
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.btnImporta)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnNuovo)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDuplica)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnElimina)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(253, 36)
        Me.FlowLayoutPanel1.TabIndex = 11
        '
        'ctrGestoreCondominioEnh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrGestoreCondominioEnh"
        Me.Size = New System.Drawing.Size(686, 476)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelAlbero.ResumeLayout(False)
        Me.PanelAlbero.PerformLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents txtFind As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelAlbero As Panel
    Friend WithEvents btnDuplica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents ctrCondominio1 As ctrCondominio
    Friend WithEvents ctrEdificio1 As ctrEdificio
    Friend WithEvents ctrAppartamento1 As ctrAppartamento
    Friend WithEvents ctrAmbiente1 As ctrAmbiente
End Class
