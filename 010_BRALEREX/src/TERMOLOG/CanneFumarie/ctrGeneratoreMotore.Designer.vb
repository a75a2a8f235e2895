Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGeneratoreMotore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGeneratoreMotore))
        Me.txtFumi_Pmax = New System.Windows.Forms.TextBox()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFumi_CO2_max = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.btnArchivio = New System.Windows.Forms.Button()
        Me.txtFumi_Tf_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_diam = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtFumi_TempAria = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ExpandablePanelGeneratore = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ExpandablePanelFumi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtFumi_Portata_max = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtPw0_max = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ExpandablePanelGeneratore.SuspendLayout()
        Me.ExpandablePanelFumi.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFumi_Pmax
        '
        resources.ApplyResources(Me.txtFumi_Pmax, "txtFumi_Pmax")
        Me.txtFumi_Pmax.Name = "txtFumi_Pmax"
        '
        'txtH
        '
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        '
        'cmbCombustibile
        '
        resources.ApplyResources(Me.cmbCombustibile, "cmbCombustibile")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbCombustibile, 3)
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtFumi_CO2_max
        '
        resources.ApplyResources(Me.txtFumi_CO2_max, "txtFumi_CO2_max")
        Me.txtFumi_CO2_max.Name = "txtFumi_CO2_max"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtNome, 3)
        Me.txtNome.Name = "txtNome"
        '
        'btnArchivio
        '
        resources.ApplyResources(Me.btnArchivio, "btnArchivio")
        Me.btnArchivio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivio.Name = "btnArchivio"
        Me.ToolTip1.SetToolTip(Me.btnArchivio, resources.GetString("btnArchivio.ToolTip"))
        Me.btnArchivio.UseVisualStyleBackColor = True
        '
        'txtFumi_Tf_max
        '
        resources.ApplyResources(Me.txtFumi_Tf_max, "txtFumi_Tf_max")
        Me.txtFumi_Tf_max.Name = "txtFumi_Tf_max"
        '
        'txtFumi_diam
        '
        resources.ApplyResources(Me.txtFumi_diam, "txtFumi_diam")
        Me.txtFumi_diam.Name = "txtFumi_diam"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'txtL
        '
        resources.ApplyResources(Me.txtL, "txtL")
        Me.txtL.Name = "txtL"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtH, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoGeneratore, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbCombustibile, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label59, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNome, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnArchivio, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtL, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label28, 3, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtMarca
        '
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtMarca, 3)
        Me.txtMarca.Name = "txtMarca"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtModello, 3)
        Me.txtModello.Name = "txtModello"
        '
        'cmbTipoGeneratore
        '
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoGeneratore, 3)
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'txtFumi_TempAria
        '
        resources.ApplyResources(Me.txtFumi_TempAria, "txtFumi_TempAria")
        Me.txtFumi_TempAria.Name = "txtFumi_TempAria"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'ExpandablePanelGeneratore
        '
        resources.ApplyResources(Me.ExpandablePanelGeneratore, "ExpandablePanelGeneratore")
        Me.ExpandablePanelGeneratore.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelGeneratore.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanelGeneratore.Controls.Add(Me.Panel3)
        Me.ExpandablePanelGeneratore.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelGeneratore.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeneratore.Name = "ExpandablePanelGeneratore"
        Me.ExpandablePanelGeneratore.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeneratore.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeneratore.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeneratore.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelGeneratore.Style.GradientAngle = 90
        Me.ExpandablePanelGeneratore.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeneratore.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeneratore.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeneratore.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelGeneratore.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeneratore.TitleStyle.GradientAngle = 90
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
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
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'ExpandablePanelFumi
        '
        resources.ApplyResources(Me.ExpandablePanelFumi, "ExpandablePanelFumi")
        Me.ExpandablePanelFumi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelFumi.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanelFumi.Controls.Add(Me.Panel1)
        Me.ExpandablePanelFumi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFumi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelFumi.Name = "ExpandablePanelFumi"
        Me.ExpandablePanelFumi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFumi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFumi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFumi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFumi.Style.GradientAngle = 90
        Me.ExpandablePanelFumi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFumi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFumi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFumi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFumi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFumi.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Pmax, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_CO2_max, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Tf_max, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label20, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 3, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_TempAria, 2, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label34, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_diam, 2, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 3, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label26, 1, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Portata_max, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label36, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPw0_max, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label38, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label40, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label27, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 3, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'txtFumi_Portata_max
        '
        resources.ApplyResources(Me.txtFumi_Portata_max, "txtFumi_Portata_max")
        Me.txtFumi_Portata_max.Name = "txtFumi_Portata_max"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'txtPw0_max
        '
        resources.ApplyResources(Me.txtPw0_max, "txtPw0_max")
        Me.txtPw0_max.Name = "txtPw0_max"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ctrGeneratoreMotore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelFumi)
        Me.Controls.Add(Me.ExpandablePanelGeneratore)
        Me.Name = "ctrGeneratoreMotore"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ExpandablePanelGeneratore.ResumeLayout(False)
        Me.ExpandablePanelGeneratore.PerformLayout()
        Me.ExpandablePanelFumi.ResumeLayout(False)
        Me.ExpandablePanelFumi.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtFumi_Pmax As TextBox
    Friend WithEvents txtH As TextBox
    Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtMarca As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtModello As TextBox
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents btnArchivio As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label8 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents txtL As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtFumi_CO2_max As TextBox
    Friend WithEvents txtFumi_Tf_max As TextBox
    Friend WithEvents txtFumi_diam As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents txtFumi_TempAria As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents ExpandablePanelGeneratore As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents ExpandablePanelFumi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label26 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents txtFumi_Portata_max As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents txtPw0_max As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel1 As Panel
End Class
End Namespace
