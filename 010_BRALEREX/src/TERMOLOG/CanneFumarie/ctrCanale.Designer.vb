Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCanale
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
    'Può essere modificata in Progettazione Windows Form
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCanale))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.ExpandablePanelCamino = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelProprietàFisiche = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtCanale_Perc_Esterno = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtCanale_Perc_ZonaNR = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCanale_Perc_ZonaR = New System.Windows.Forms.NumericUpDown()
        Me.txtCanale_Perc_Centrale = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCamino_L = New System.Windows.Forms.TextBox()
        Me.cmbCamino_Materiale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCamino_H = New System.Windows.Forms.TextBox()
        Me.txtCamino_r = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCamino_Press = New System.Windows.Forms.TextBox()
        Me.txtCamino_S = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmbForma = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCamino_diametro = New System.Windows.Forms.TextBox()
        Me.txtCamino_angolo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCamino_Z = New System.Windows.Forms.TextBox()
        Me.txtCamino_Rt = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelCamino.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ExpandablePanelProprietàFisiche.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.txtCanale_Perc_Esterno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCanale_Perc_ZonaNR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCanale_Perc_ZonaR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCanale_Perc_Centrale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.img_caminiFLAT
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.TableLayoutPanel3.SetRowSpan(Me.PictureBox1, 19)
        Me.PictureBox1.TabStop = False
        '
        'chkAuto
        '
        resources.ApplyResources(Me.chkAuto, "chkAuto")
        Me.chkAuto.Name = "chkAuto"
        Me.ToolTip1.SetToolTip(Me.chkAuto, resources.GetString("chkAuto.ToolTip"))
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'ExpandablePanelCamino
        '
        resources.ApplyResources(Me.ExpandablePanelCamino, "ExpandablePanelCamino")
        Me.ExpandablePanelCamino.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCamino.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanelCamino.Controls.Add(Me.Panel3)
        Me.ExpandablePanelCamino.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCamino.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCamino.Name = "ExpandablePanelCamino"
        '
        '
        '
        Me.ExpandablePanelCamino.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCamino.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCamino.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCamino.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCamino.Style.GradientAngle = 90
        Me.ExpandablePanelCamino.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCamino.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCamino.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCamino.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCamino.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCamino.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 2, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtModello
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtModello, 2)
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        '
        'txtMarca
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtMarca, 2)
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'ExpandablePanelProprietàFisiche
        '
        resources.ApplyResources(Me.ExpandablePanelProprietàFisiche, "ExpandablePanelProprietàFisiche")
        Me.ExpandablePanelProprietàFisiche.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelProprietàFisiche.Controls.Add(Me.TableLayoutPanel3)
        Me.ExpandablePanelProprietàFisiche.Controls.Add(Me.Panel2)
        Me.ExpandablePanelProprietàFisiche.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelProprietàFisiche.HideControlsWhenCollapsed = True
        Me.ExpandablePanelProprietàFisiche.Name = "ExpandablePanelProprietàFisiche"
        '
        '
        '
        Me.ExpandablePanelProprietàFisiche.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelProprietàFisiche.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelProprietàFisiche.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelProprietàFisiche.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelProprietàFisiche.Style.GradientAngle = 90
        Me.ExpandablePanelProprietàFisiche.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelProprietàFisiche.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelProprietàFisiche.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelProprietàFisiche.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelProprietàFisiche.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelProprietàFisiche.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.Controls.Add(Me.Label24, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label23, 3, 16)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCanale_Perc_Esterno, 2, 16)
        Me.TableLayoutPanel3.Controls.Add(Me.Label22, 0, 16)
        Me.TableLayoutPanel3.Controls.Add(Me.Label21, 3, 15)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCanale_Perc_ZonaNR, 2, 15)
        Me.TableLayoutPanel3.Controls.Add(Me.Label20, 3, 14)
        Me.TableLayoutPanel3.Controls.Add(Me.Label16, 0, 15)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCanale_Perc_ZonaR, 2, 14)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCanale_Perc_Centrale, 2, 13)
        Me.TableLayoutPanel3.Controls.Add(Me.Label30, 3, 13)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 14)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_L, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbCamino_Materiale, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_H, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_r, 2, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label15, 0, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_Press, 2, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_S, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label18, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label17, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label34, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label35, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label36, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label38, 3, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label40, 3, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbForma, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_diametro, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_angolo, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label19, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_Z, 2, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_Rt, 2, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel1, 4, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label39, 3, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel2, 4, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.PictureBox1, 5, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 13)
        Me.TableLayoutPanel3.Controls.Add(Me.chkAuto, 2, 6)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label24, 2)
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'txtCanale_Perc_Esterno
        '
        resources.ApplyResources(Me.txtCanale_Perc_Esterno, "txtCanale_Perc_Esterno")
        Me.txtCanale_Perc_Esterno.Name = "txtCanale_Perc_Esterno"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'txtCanale_Perc_ZonaNR
        '
        resources.ApplyResources(Me.txtCanale_Perc_ZonaNR, "txtCanale_Perc_ZonaNR")
        Me.txtCanale_Perc_ZonaNR.Name = "txtCanale_Perc_ZonaNR"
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
        'txtCanale_Perc_ZonaR
        '
        resources.ApplyResources(Me.txtCanale_Perc_ZonaR, "txtCanale_Perc_ZonaR")
        Me.txtCanale_Perc_ZonaR.Name = "txtCanale_Perc_ZonaR"
        '
        'txtCanale_Perc_Centrale
        '
        resources.ApplyResources(Me.txtCanale_Perc_Centrale, "txtCanale_Perc_Centrale")
        Me.txtCanale_Perc_Centrale.Name = "txtCanale_Perc_Centrale"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtCamino_L
        '
        resources.ApplyResources(Me.txtCamino_L, "txtCamino_L")
        Me.txtCamino_L.Name = "txtCamino_L"
        '
        'cmbCamino_Materiale
        '
        resources.ApplyResources(Me.cmbCamino_Materiale, "cmbCamino_Materiale")
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbCamino_Materiale, 4)
        Me.cmbCamino_Materiale.DisplayMember = "Text"
        Me.cmbCamino_Materiale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCamino_Materiale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCamino_Materiale.ForeColor = System.Drawing.Color.Black
        Me.cmbCamino_Materiale.FormattingEnabled = True
        Me.cmbCamino_Materiale.Name = "cmbCamino_Materiale"
        Me.cmbCamino_Materiale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtCamino_H
        '
        resources.ApplyResources(Me.txtCamino_H, "txtCamino_H")
        Me.txtCamino_H.Name = "txtCamino_H"
        '
        'txtCamino_r
        '
        resources.ApplyResources(Me.txtCamino_r, "txtCamino_r")
        Me.txtCamino_r.Name = "txtCamino_r"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtCamino_Press
        '
        resources.ApplyResources(Me.txtCamino_Press, "txtCamino_Press")
        Me.txtCamino_Press.Name = "txtCamino_Press"
        '
        'txtCamino_S
        '
        resources.ApplyResources(Me.txtCamino_S, "txtCamino_S")
        Me.txtCamino_S.Name = "txtCamino_S"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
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
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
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
        'cmbForma
        '
        resources.ApplyResources(Me.cmbForma, "cmbForma")
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbForma, 4)
        Me.cmbForma.DisplayMember = "Text"
        Me.cmbForma.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbForma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForma.ForeColor = System.Drawing.Color.Black
        Me.cmbForma.FormattingEnabled = True
        Me.cmbForma.Name = "cmbForma"
        Me.cmbForma.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtCamino_diametro
        '
        resources.ApplyResources(Me.txtCamino_diametro, "txtCamino_diametro")
        Me.txtCamino_diametro.Name = "txtCamino_diametro"
        '
        'txtCamino_angolo
        '
        resources.ApplyResources(Me.txtCamino_angolo, "txtCamino_angolo")
        Me.txtCamino_angolo.Name = "txtCamino_angolo"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtCamino_Z
        '
        resources.ApplyResources(Me.txtCamino_Z, "txtCamino_Z")
        Me.txtCamino_Z.Name = "txtCamino_Z"
        '
        'txtCamino_Rt
        '
        resources.ApplyResources(Me.txtCamino_Rt, "txtCamino_Rt")
        Me.txtCamino_Rt.Name = "txtCamino_Rt"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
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
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ctrCanale
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelProprietàFisiche)
        Me.Controls.Add(Me.ExpandablePanelCamino)
        Me.Name = "ctrCanale"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelCamino.ResumeLayout(False)
        Me.ExpandablePanelCamino.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ExpandablePanelProprietàFisiche.ResumeLayout(False)
        Me.ExpandablePanelProprietàFisiche.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.txtCanale_Perc_Esterno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCanale_Perc_ZonaNR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCanale_Perc_ZonaR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCanale_Perc_Centrale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents ExpandablePanelCamino As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelProprietàFisiche As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCamino_L As System.Windows.Forms.TextBox
    Friend WithEvents cmbCamino_Materiale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCamino_H As System.Windows.Forms.TextBox
    Friend WithEvents txtCamino_r As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCamino_Rt As System.Windows.Forms.TextBox
    Friend WithEvents txtCamino_Press As System.Windows.Forms.TextBox
    Friend WithEvents txtCamino_S As System.Windows.Forms.TextBox
    Friend WithEvents txtCamino_Z As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbForma As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtModello As System.Windows.Forms.TextBox
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCamino_diametro As System.Windows.Forms.TextBox
    Friend WithEvents txtCamino_angolo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCanale_Perc_ZonaR As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCanale_Perc_Centrale As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCanale_Perc_ZonaNR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtCanale_Perc_Esterno As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label

End Class
End Namespace
