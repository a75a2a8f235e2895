Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiAmbiente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDatiAmbiente))
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTL1 = New System.Windows.Forms.NumericUpDown()
        Me.txtTL2 = New System.Windows.Forms.NumericUpDown()
        Me.cmbTipoCondotti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFunzionamentoCamino = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtPVento = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbAdduzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAdduzione_L = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAdduzione_D = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAdduzione_r = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAdduzione_z = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAdduzione_p = New System.Windows.Forms.NumericUpDown()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ExpandablePanelAdduzione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelCondotti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelLocalità = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.txtTL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTL2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPVento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.txtAdduzione_p, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelAdduzione.SuspendLayout()
        Me.ExpandablePanelCondotti.SuspendLayout()
        Me.ExpandablePanelLocalità.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtH
        '
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        Me.ToolTip1.SetToolTip(Me.txtH, resources.GetString("txtH.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtTL1
        '
        Me.txtTL1.DecimalPlaces = 1
        resources.ApplyResources(Me.txtTL1, "txtTL1")
        Me.txtTL1.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.txtTL1.Name = "txtTL1"
        Me.ToolTip1.SetToolTip(Me.txtTL1, resources.GetString("txtTL1.ToolTip"))
        '
        'txtTL2
        '
        Me.txtTL2.DecimalPlaces = 1
        resources.ApplyResources(Me.txtTL2, "txtTL2")
        Me.txtTL2.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.txtTL2.Name = "txtTL2"
        Me.ToolTip1.SetToolTip(Me.txtTL2, resources.GetString("txtTL2.ToolTip"))
        '
        'cmbTipoCondotti
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbTipoCondotti, 2)
        Me.cmbTipoCondotti.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoCondotti, "cmbTipoCondotti")
        Me.cmbTipoCondotti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCondotti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCondotti.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCondotti.FormattingEnabled = True
        Me.cmbTipoCondotti.Name = "cmbTipoCondotti"
        Me.cmbTipoCondotti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFunzionamentoCamino
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbFunzionamentoCamino, 2)
        Me.cmbFunzionamentoCamino.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbFunzionamentoCamino, "cmbFunzionamentoCamino")
        Me.cmbFunzionamentoCamino.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamentoCamino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzionamentoCamino.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamentoCamino.FormattingEnabled = True
        Me.cmbFunzionamentoCamino.Name = "cmbFunzionamentoCamino"
        Me.cmbFunzionamentoCamino.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtPVento
        '
        resources.ApplyResources(Me.txtPVento, "txtPVento")
        Me.txtPVento.Increment = New Decimal(New Integer() {25, 0, 0, 0})
        Me.txtPVento.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.txtPVento.Name = "txtPVento"
        Me.ToolTip1.SetToolTip(Me.txtPVento, resources.GetString("txtPVento.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbAdduzione
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbAdduzione, 2)
        Me.cmbAdduzione.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbAdduzione, "cmbAdduzione")
        Me.cmbAdduzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAdduzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAdduzione.ForeColor = System.Drawing.Color.Black
        Me.cmbAdduzione.FormattingEnabled = True
        Me.cmbAdduzione.Name = "cmbAdduzione"
        Me.cmbAdduzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtAdduzione_L
        '
        resources.ApplyResources(Me.txtAdduzione_L, "txtAdduzione_L")
        Me.txtAdduzione_L.Name = "txtAdduzione_L"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtAdduzione_D
        '
        resources.ApplyResources(Me.txtAdduzione_D, "txtAdduzione_D")
        Me.txtAdduzione_D.Name = "txtAdduzione_D"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtAdduzione_r
        '
        resources.ApplyResources(Me.txtAdduzione_r, "txtAdduzione_r")
        Me.txtAdduzione_r.Name = "txtAdduzione_r"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtAdduzione_z
        '
        resources.ApplyResources(Me.txtAdduzione_z, "txtAdduzione_z")
        Me.txtAdduzione_z.Name = "txtAdduzione_z"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtH, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTL1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTL2, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Label20, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoCondotti, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbFunzionamentoCamino, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPVento, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAdduzione_z, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAdduzione_r, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAdduzione_D, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAdduzione_L, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbAdduzione, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label29, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label31, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label32, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label30, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label34, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label35, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label18, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAdduzione_p, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel1, 3, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtAdduzione_p
        '
        resources.ApplyResources(Me.txtAdduzione_p, "txtAdduzione_p")
        Me.txtAdduzione_p.Name = "txtAdduzione_p"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'ExpandablePanelAdduzione
        '
        resources.ApplyResources(Me.ExpandablePanelAdduzione, "ExpandablePanelAdduzione")
        Me.ExpandablePanelAdduzione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAdduzione.Controls.Add(Me.TableLayoutPanel3)
        Me.ExpandablePanelAdduzione.Controls.Add(Me.Panel1)
        Me.ExpandablePanelAdduzione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAdduzione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAdduzione.Name = "ExpandablePanelAdduzione"
        Me.ExpandablePanelAdduzione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAdduzione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAdduzione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAdduzione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAdduzione.Style.GradientAngle = 90
        Me.ExpandablePanelAdduzione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAdduzione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAdduzione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAdduzione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAdduzione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAdduzione.TitleStyle.GradientAngle = 90
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ExpandablePanelCondotti
        '
        resources.ApplyResources(Me.ExpandablePanelCondotti, "ExpandablePanelCondotti")
        Me.ExpandablePanelCondotti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCondotti.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanelCondotti.Controls.Add(Me.Panel2)
        Me.ExpandablePanelCondotti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCondotti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCondotti.Name = "ExpandablePanelCondotti"
        Me.ExpandablePanelCondotti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCondotti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCondotti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCondotti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCondotti.Style.GradientAngle = 90
        Me.ExpandablePanelCondotti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCondotti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCondotti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCondotti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCondotti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCondotti.TitleStyle.GradientAngle = 90
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ExpandablePanelLocalità
        '
        resources.ApplyResources(Me.ExpandablePanelLocalità, "ExpandablePanelLocalità")
        Me.ExpandablePanelLocalità.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelLocalità.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanelLocalità.Controls.Add(Me.Panel3)
        Me.ExpandablePanelLocalità.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelLocalità.HideControlsWhenCollapsed = True
        Me.ExpandablePanelLocalità.Name = "ExpandablePanelLocalità"
        Me.ExpandablePanelLocalità.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelLocalità.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelLocalità.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelLocalità.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelLocalità.Style.GradientAngle = 90
        Me.ExpandablePanelLocalità.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelLocalità.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelLocalità.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelLocalità.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelLocalità.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelLocalità.TitleStyle.GradientAngle = 90
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'ctrDatiAmbiente
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelAdduzione)
        Me.Controls.Add(Me.ExpandablePanelCondotti)
        Me.Controls.Add(Me.ExpandablePanelLocalità)
        Me.Name = "ctrDatiAmbiente"
        CType(Me.txtTL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTL2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPVento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.txtAdduzione_p, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelAdduzione.ResumeLayout(False)
        Me.ExpandablePanelAdduzione.PerformLayout()
        Me.ExpandablePanelCondotti.ResumeLayout(False)
        Me.ExpandablePanelLocalità.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtH As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTL1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTL2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbTipoCondotti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFunzionamentoCamino As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtPVento As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbAdduzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAdduzione_L As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAdduzione_D As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAdduzione_r As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAdduzione_z As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelAdduzione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelCondotti As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelLocalità As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtAdduzione_p As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
End Namespace
