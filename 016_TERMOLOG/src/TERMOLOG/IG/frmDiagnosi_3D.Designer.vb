Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiagnosi_3D
    Inherits RensaTra.LogicalForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagnosi_3D))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListViewEx1 = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnScatta = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.PanelTesto = New System.Windows.Forms.Panel()
        Me.txtDidascalia = New DevComponents.DotNetBar.Controls.TextBoxX()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelTesto.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        resources.ApplyResources(Me.SplitContainer1.Panel1, "SplitContainer1.Panel1")
        '
        'SplitContainer1.Panel2
        '
        resources.ApplyResources(Me.SplitContainer1.Panel2, "SplitContainer1.Panel2")
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListViewEx1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelTesto)
        '
        'ListViewEx1
        '
        resources.ApplyResources(Me.ListViewEx1, "ListViewEx1")
        Me.ListViewEx1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ListViewEx1.Border.Class = "ListViewBorder"
        Me.ListViewEx1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewEx1.ForeColor = System.Drawing.Color.Black
        Me.ListViewEx1.HideSelection = False
        Me.ListViewEx1.LargeImageList = Me.ImageList1
        Me.ListViewEx1.Name = "ListViewEx1"
        Me.ListViewEx1.ShowItemToolTips = True
        Me.ListViewEx1.SmallImageList = Me.ImageList1
        Me.ListViewEx1.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageList1, "ImageList1")
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnScatta, Me.btnElimina})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnScatta
        '
        resources.ApplyResources(Me.btnScatta, "btnScatta")
        Me.btnScatta.Name = "btnScatta"
        '
        'btnElimina
        '
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnElimina.Name = "btnElimina"
        '
        'PanelTesto
        '
        resources.ApplyResources(Me.PanelTesto, "PanelTesto")
        Me.PanelTesto.Controls.Add(Me.txtDidascalia)
        Me.PanelTesto.Name = "PanelTesto"
        '
        'txtDidascalia
        '
        resources.ApplyResources(Me.txtDidascalia, "txtDidascalia")
        Me.txtDidascalia.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDidascalia.Border.Class = "TextBoxBorder"
        Me.txtDidascalia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.txtDidascalia.ButtonCustom.DisplayPosition = CInt(resources.GetObject("txtDidascalia.ButtonCustom.DisplayPosition"))
        Me.txtDidascalia.ButtonCustom.Image = CType(resources.GetObject("txtDidascalia.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtDidascalia.ButtonCustom.Text = resources.GetString("txtDidascalia.ButtonCustom.Text")
        Me.txtDidascalia.ButtonCustom.Tooltip = resources.GetString("txtDidascalia.ButtonCustom.Tooltip")
        '
        '
        '
        Me.txtDidascalia.ButtonCustom2.DisplayPosition = CInt(resources.GetObject("txtDidascalia.ButtonCustom2.DisplayPosition"))
        Me.txtDidascalia.ButtonCustom2.Image = CType(resources.GetObject("txtDidascalia.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtDidascalia.ButtonCustom2.Text = resources.GetString("txtDidascalia.ButtonCustom2.Text")
        Me.txtDidascalia.ButtonCustom2.Tooltip = resources.GetString("txtDidascalia.ButtonCustom2.Tooltip")
        Me.txtDidascalia.DisabledBackColor = System.Drawing.Color.White
        Me.txtDidascalia.ForeColor = System.Drawing.Color.Black
        Me.txtDidascalia.Name = "txtDidascalia"
        Me.txtDidascalia.PreventEnterBeep = True
        '
        'frmDiagnosi_3D
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDiagnosi_3D"
        Me.ShowInTaskbar = False
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelTesto.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListViewEx1 As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PanelTesto As System.Windows.Forms.Panel
    Friend WithEvents txtDidascalia As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnScatta As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
End Class
End Namespace
