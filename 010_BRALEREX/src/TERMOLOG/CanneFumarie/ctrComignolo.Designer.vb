Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrComignolo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrComignolo))
        Me.ExpandablePanelComignolo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtComignolo_Press = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtComignolo_r = New System.Windows.Forms.TextBox()
        Me.txtComignolo_s = New System.Windows.Forms.TextBox()
        Me.txtComignolo_h = New System.Windows.Forms.TextBox()
        Me.txtComignolo_L = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbComignolo_materiale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkComignolo = New System.Windows.Forms.CheckBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtComignolo_Z = New System.Windows.Forms.TextBox()
        Me.txtComignolo_Rt = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanelComignolo.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandablePanelComignolo
        '
        resources.ApplyResources(Me.ExpandablePanelComignolo, "ExpandablePanelComignolo")
        Me.ExpandablePanelComignolo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelComignolo.Controls.Add(Me.TableLayoutPanel4)
        Me.ExpandablePanelComignolo.Controls.Add(Me.Panel4)
        Me.ExpandablePanelComignolo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelComignolo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelComignolo.Name = "ExpandablePanelComignolo"
        Me.ExpandablePanelComignolo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComignolo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComignolo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelComignolo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelComignolo.Style.GradientAngle = 90
        Me.ExpandablePanelComignolo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComignolo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComignolo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelComignolo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelComignolo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelComignolo.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel4.Controls.Add(Me.Label37, 3, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.txtComignolo_Press, 2, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.Label23, 0, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.txtComignolo_r, 2, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.txtComignolo_s, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.txtComignolo_h, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.txtComignolo_L, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label24, 0, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.Label26, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label21, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label20, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbComignolo_materiale, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label27, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.chkComignolo, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label42, 3, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.Label43, 3, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label44, 3, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label45, 3, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label25, 0, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.Label22, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.txtComignolo_Z, 2, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.txtComignolo_Rt, 2, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.LinkLabel1, 4, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Label41, 3, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.LinkLabel2, 4, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.chkAuto, 2, 5)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'txtComignolo_Press
        '
        resources.ApplyResources(Me.txtComignolo_Press, "txtComignolo_Press")
        Me.txtComignolo_Press.Name = "txtComignolo_Press"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'txtComignolo_r
        '
        resources.ApplyResources(Me.txtComignolo_r, "txtComignolo_r")
        Me.txtComignolo_r.Name = "txtComignolo_r"
        '
        'txtComignolo_s
        '
        resources.ApplyResources(Me.txtComignolo_s, "txtComignolo_s")
        Me.txtComignolo_s.Name = "txtComignolo_s"
        '
        'txtComignolo_h
        '
        resources.ApplyResources(Me.txtComignolo_h, "txtComignolo_h")
        Me.txtComignolo_h.Name = "txtComignolo_h"
        '
        'txtComignolo_L
        '
        resources.ApplyResources(Me.txtComignolo_L, "txtComignolo_L")
        Me.txtComignolo_L.Name = "txtComignolo_L"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'cmbComignolo_materiale
        '
        resources.ApplyResources(Me.cmbComignolo_materiale, "cmbComignolo_materiale")
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbComignolo_materiale, 3)
        Me.cmbComignolo_materiale.DisplayMember = "Text"
        Me.cmbComignolo_materiale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComignolo_materiale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComignolo_materiale.ForeColor = System.Drawing.Color.Black
        Me.cmbComignolo_materiale.FormattingEnabled = True
        Me.cmbComignolo_materiale.Name = "cmbComignolo_materiale"
        Me.cmbComignolo_materiale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'chkComignolo
        '
        resources.ApplyResources(Me.chkComignolo, "chkComignolo")
        Me.chkComignolo.Name = "chkComignolo"
        Me.chkComignolo.UseVisualStyleBackColor = True
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtComignolo_Z
        '
        resources.ApplyResources(Me.txtComignolo_Z, "txtComignolo_Z")
        Me.txtComignolo_Z.Name = "txtComignolo_Z"
        '
        'txtComignolo_Rt
        '
        resources.ApplyResources(Me.txtComignolo_Rt, "txtComignolo_Rt")
        Me.txtComignolo_Rt.Name = "txtComignolo_Rt"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Name = "Label1"
        '
        'chkAuto
        '
        resources.ApplyResources(Me.chkAuto, "chkAuto")
        Me.chkAuto.Name = "chkAuto"
        Me.ToolTip1.SetToolTip(Me.chkAuto, resources.GetString("chkAuto.ToolTip"))
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'ctrComignolo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelComignolo)
        Me.Name = "ctrComignolo"
        Me.ExpandablePanelComignolo.ResumeLayout(False)
        Me.ExpandablePanelComignolo.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExpandablePanelComignolo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label37 As Label
    Friend WithEvents txtComignolo_Press As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txtComignolo_Rt As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtComignolo_r As TextBox
    Friend WithEvents txtComignolo_Z As TextBox
    Friend WithEvents txtComignolo_s As TextBox
    Friend WithEvents txtComignolo_h As TextBox
    Friend WithEvents txtComignolo_L As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents cmbComignolo_materiale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label27 As Label
    Friend WithEvents chkComignolo As CheckBox
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents chkAuto As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents Label1 As Label
End Class
End Namespace
