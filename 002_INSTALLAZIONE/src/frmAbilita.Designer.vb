<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbilita
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbilita))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.chkScuole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCodAbilit = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelAbi = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtNserie = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnElimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.PanelAbi.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'chkScuole
        '
        resources.ApplyResources(Me.chkScuole, "chkScuole")
        '
        '
        '
        Me.chkScuole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkScuole.CheckSignSize = New System.Drawing.Size(15, 15)
        Me.chkScuole.Name = "chkScuole"
        Me.ToolTip1.SetToolTip(Me.chkScuole, resources.GetString("chkScuole.ToolTip"))
        '
        'txtCodAbilit
        '
        '
        '
        '
        Me.txtCodAbilit.Border.Class = "TextBoxBorder"
        Me.txtCodAbilit.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodAbilit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        resources.ApplyResources(Me.txtCodAbilit, "txtCodAbilit")
        Me.txtCodAbilit.Name = "txtCodAbilit"
        Me.ToolTip1.SetToolTip(Me.txtCodAbilit, resources.GetString("txtCodAbilit.ToolTip"))
        Me.txtCodAbilit.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCodAbilit.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Name = "Label1"
        '
        'Line1
        '
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.DimGray
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'PanelAbi
        '
        resources.ApplyResources(Me.PanelAbi, "PanelAbi")
        Me.PanelAbi.Controls.Add(Me.Label4)
        Me.PanelAbi.Controls.Add(Me.ProgressBar1)
        Me.PanelAbi.Name = "PanelAbi"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'txtNserie
        '
        Me.txtNserie.DisplayMember = "Text"
        Me.txtNserie.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.txtNserie, "txtNserie")
        Me.txtNserie.FormattingEnabled = True
        Me.txtNserie.Name = "txtNserie"
        Me.txtNserie.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.ToolTip1.SetToolTip(Me.txtNserie, resources.GetString("txtNserie.ToolTip"))
        Me.txtNserie.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNserie.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'btnElimina
        '
        '
        '
        '
        Me.btnElimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Symbol = "57676"
        Me.btnElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnElimina, resources.GetString("btnElimina.ToolTip"))
        '
        'frmAbilita
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.txtNserie)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.chkScuole)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.txtCodAbilit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PanelAbi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbilita"
        Me.PanelAbi.ResumeLayout(False)
        Me.PanelAbi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents txtCodAbilit As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label1 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents chkScuole As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelAbi As Panel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label4 As Label
    Friend WithEvents txtNserie As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnElimina As DevComponents.DotNetBar.Controls.SymbolBox
End Class
