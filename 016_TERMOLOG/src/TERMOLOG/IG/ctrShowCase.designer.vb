Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrShowCase
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrShowCase))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PanelClose = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PanelColors = New System.Windows.Forms.Panel()
        Me.linkShowCase_TuttiLayerNonVisibili = New System.Windows.Forms.LinkLabel()
        Me.linkShowCase_TuttiLayerVisibili = New System.Windows.Forms.LinkLabel()
        Me.linkShowCase_SnapNessunLivello = New System.Windows.Forms.LinkLabel()
        Me.linkShowCase_SnapTuttiLivelli = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelClose.SuspendLayout()
        Me.PanelColors.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.ToolTip"))
        '
        'PanelClose
        '
        resources.ApplyResources(Me.PanelClose, "PanelClose")
        Me.PanelClose.Controls.Add(Me.Button2)
        Me.PanelClose.Name = "PanelClose"
        Me.ToolTip1.SetToolTip(Me.PanelClose, resources.GetString("PanelClose.ToolTip"))
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.Image = My.Resources.Resources.occhio_chiuso
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PanelColors
        '
        resources.ApplyResources(Me.PanelColors, "PanelColors")
        Me.PanelColors.Controls.Add(Me.linkShowCase_TuttiLayerNonVisibili)
        Me.PanelColors.Controls.Add(Me.linkShowCase_TuttiLayerVisibili)
        Me.PanelColors.Controls.Add(Me.linkShowCase_SnapNessunLivello)
        Me.PanelColors.Controls.Add(Me.linkShowCase_SnapTuttiLivelli)
        Me.PanelColors.Controls.Add(Me.Button1)
        Me.PanelColors.Controls.Add(Me.PictureBox1)
        Me.PanelColors.Controls.Add(Me.PictureBox8)
        Me.PanelColors.Controls.Add(Me.PictureBox2)
        Me.PanelColors.Controls.Add(Me.PictureBox7)
        Me.PanelColors.Controls.Add(Me.PictureBox3)
        Me.PanelColors.Controls.Add(Me.PictureBox6)
        Me.PanelColors.Controls.Add(Me.PictureBox4)
        Me.PanelColors.Controls.Add(Me.PictureBox5)
        Me.PanelColors.Name = "PanelColors"
        Me.ToolTip1.SetToolTip(Me.PanelColors, resources.GetString("PanelColors.ToolTip"))
        '
        'linkShowCase_TuttiLayerNonVisibili
        '
        resources.ApplyResources(Me.linkShowCase_TuttiLayerNonVisibili, "linkShowCase_TuttiLayerNonVisibili")
        Me.linkShowCase_TuttiLayerNonVisibili.LinkColor = System.Drawing.Color.Black
        Me.linkShowCase_TuttiLayerNonVisibili.Name = "linkShowCase_TuttiLayerNonVisibili"
        Me.linkShowCase_TuttiLayerNonVisibili.TabStop = True
        Me.ToolTip1.SetToolTip(Me.linkShowCase_TuttiLayerNonVisibili, resources.GetString("linkShowCase_TuttiLayerNonVisibili.ToolTip"))
        '
        'linkShowCase_TuttiLayerVisibili
        '
        resources.ApplyResources(Me.linkShowCase_TuttiLayerVisibili, "linkShowCase_TuttiLayerVisibili")
        Me.linkShowCase_TuttiLayerVisibili.LinkColor = System.Drawing.Color.Black
        Me.linkShowCase_TuttiLayerVisibili.Name = "linkShowCase_TuttiLayerVisibili"
        Me.linkShowCase_TuttiLayerVisibili.TabStop = True
        Me.ToolTip1.SetToolTip(Me.linkShowCase_TuttiLayerVisibili, resources.GetString("linkShowCase_TuttiLayerVisibili.ToolTip"))
        '
        'linkShowCase_SnapNessunLivello
        '
        resources.ApplyResources(Me.linkShowCase_SnapNessunLivello, "linkShowCase_SnapNessunLivello")
        Me.linkShowCase_SnapNessunLivello.LinkColor = System.Drawing.Color.Black
        Me.linkShowCase_SnapNessunLivello.Name = "linkShowCase_SnapNessunLivello"
        Me.linkShowCase_SnapNessunLivello.TabStop = True
        Me.ToolTip1.SetToolTip(Me.linkShowCase_SnapNessunLivello, resources.GetString("linkShowCase_SnapNessunLivello.ToolTip"))
        '
        'linkShowCase_SnapTuttiLivelli
        '
        resources.ApplyResources(Me.linkShowCase_SnapTuttiLivelli, "linkShowCase_SnapTuttiLivelli")
        Me.linkShowCase_SnapTuttiLivelli.LinkColor = System.Drawing.Color.Black
        Me.linkShowCase_SnapTuttiLivelli.Name = "linkShowCase_SnapTuttiLivelli"
        Me.linkShowCase_SnapTuttiLivelli.TabStop = True
        Me.ToolTip1.SetToolTip(Me.linkShowCase_SnapTuttiLivelli, resources.GetString("linkShowCase_SnapTuttiLivelli.ToolTip"))
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Image = My.Resources.Resources.occhio_chiuso
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.DimGray
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'PictureBox8
        '
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.BackColor = System.Drawing.Color.SteelBlue
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox8, resources.GetString("PictureBox8.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.Color.Gray
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'PictureBox7
        '
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox7, resources.GetString("PictureBox7.ToolTip"))
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.BackColor = System.Drawing.Color.DarkGray
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, resources.GetString("PictureBox3.ToolTip"))
        '
        'PictureBox6
        '
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox6, resources.GetString("PictureBox6.ToolTip"))
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.BackColor = System.Drawing.Color.Silver
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, resources.GetString("PictureBox4.ToolTip"))
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, resources.GetString("PictureBox5.ToolTip"))
        '
        'ctrShowCase
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.PanelClose)
        Me.Controls.Add(Me.PanelColors)
        Me.Name = "ctrShowCase"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelClose.ResumeLayout(False)
        Me.PanelColors.ResumeLayout(False)
        Me.PanelColors.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Public WithEvents PanelClose As Panel
    Public WithEvents Button2 As Button
    Public WithEvents PanelColors As Panel
    Public WithEvents linkShowCase_TuttiLayerNonVisibili As LinkLabel
    Public WithEvents linkShowCase_TuttiLayerVisibili As LinkLabel
    Public WithEvents linkShowCase_SnapNessunLivello As LinkLabel
    Public WithEvents linkShowCase_SnapTuttiLivelli As LinkLabel
    Public WithEvents Button1 As Button
    Public WithEvents PictureBox1 As PictureBox
    Public WithEvents PictureBox8 As PictureBox
    Public WithEvents PictureBox2 As PictureBox
    Public WithEvents PictureBox7 As PictureBox
    Public WithEvents PictureBox3 As PictureBox
    Public WithEvents PictureBox6 As PictureBox
    Public WithEvents PictureBox4 As PictureBox
    Public WithEvents PictureBox5 As PictureBox
    Friend WithEvents ToolTip1 As ToolTip
End Class
End Namespace
