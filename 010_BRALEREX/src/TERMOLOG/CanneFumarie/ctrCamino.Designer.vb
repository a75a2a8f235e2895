Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCamino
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCamino))
        Me.ExpandablePanelCamino = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelGeometria = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCamino_diametro = New System.Windows.Forms.TextBox()
        Me.cmbFormaCamino = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCamino_angolo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtCamino_perc_centrale = New System.Windows.Forms.NumericUpDown()
        Me.txtCamino_perc_zonaR = New System.Windows.Forms.NumericUpDown()
        Me.txtCamino_perc_ZNC = New System.Windows.Forms.NumericUpDown()
        Me.txtCamino_perc_Esterno = New System.Windows.Forms.NumericUpDown()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelProprietàFisiche = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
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
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCamino_Z = New System.Windows.Forms.TextBox()
        Me.txtCamino_Rt = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanelCamino.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ExpandablePanelGeometria.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.txtCamino_perc_centrale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCamino_perc_zonaR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCamino_perc_ZNC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCamino_perc_Esterno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelProprietàFisiche.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExpandablePanelCamino
        '
        resources.ApplyResources(Me.ExpandablePanelCamino, "ExpandablePanelCamino")
        '
        '
        '
        Me.ExpandablePanelCamino.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.ExpandablePanelCamino.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCamino.Style.GradientAngle = 90
        Me.ExpandablePanelCamino.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCamino.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCamino.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCamino.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelCamino.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuText
        Me.ExpandablePanelCamino.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'ExpandablePanelGeometria
        '
        resources.ApplyResources(Me.ExpandablePanelGeometria, "ExpandablePanelGeometria")
        '
        '
        '
        Me.ExpandablePanelGeometria.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ExpandablePanelGeometria.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanelGeometria.Controls.Add(Me.Panel1)
        Me.ExpandablePanelGeometria.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelGeometria.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeometria.Name = "ExpandablePanelGeometria"
        '
        '
        '
        Me.ExpandablePanelGeometria.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeometria.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeometria.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeometria.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeometria.Style.GradientAngle = 90
        Me.ExpandablePanelGeometria.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeometria.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeometria.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeometria.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelGeometria.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuText
        Me.ExpandablePanelGeometria.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCamino_diametro, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbFormaCamino, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCamino_angolo, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label28, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label31, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label33, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCamino_perc_centrale, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCamino_perc_zonaR, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCamino_perc_ZNC, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCamino_perc_Esterno, 2, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtCamino_diametro
        '
        resources.ApplyResources(Me.txtCamino_diametro, "txtCamino_diametro")
        Me.txtCamino_diametro.Name = "txtCamino_diametro"
        '
        'cmbFormaCamino
        '
        resources.ApplyResources(Me.cmbFormaCamino, "cmbFormaCamino")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbFormaCamino, 3)
        Me.cmbFormaCamino.DisplayMember = "Text"
        Me.cmbFormaCamino.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormaCamino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormaCamino.ForeColor = System.Drawing.Color.Black
        Me.cmbFormaCamino.FormattingEnabled = True
        Me.cmbFormaCamino.Name = "cmbFormaCamino"
        Me.cmbFormaCamino.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtCamino_angolo
        '
        resources.ApplyResources(Me.txtCamino_angolo, "txtCamino_angolo")
        Me.txtCamino_angolo.Name = "txtCamino_angolo"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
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
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'txtCamino_perc_centrale
        '
        resources.ApplyResources(Me.txtCamino_perc_centrale, "txtCamino_perc_centrale")
        Me.txtCamino_perc_centrale.Name = "txtCamino_perc_centrale"
        '
        'txtCamino_perc_zonaR
        '
        resources.ApplyResources(Me.txtCamino_perc_zonaR, "txtCamino_perc_zonaR")
        Me.txtCamino_perc_zonaR.Name = "txtCamino_perc_zonaR"
        '
        'txtCamino_perc_ZNC
        '
        resources.ApplyResources(Me.txtCamino_perc_ZNC, "txtCamino_perc_ZNC")
        Me.txtCamino_perc_ZNC.Name = "txtCamino_perc_ZNC"
        '
        'txtCamino_perc_Esterno
        '
        resources.ApplyResources(Me.txtCamino_perc_Esterno, "txtCamino_perc_Esterno")
        Me.txtCamino_perc_Esterno.Name = "txtCamino_perc_Esterno"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ExpandablePanelProprietàFisiche
        '
        resources.ApplyResources(Me.ExpandablePanelProprietàFisiche, "ExpandablePanelProprietàFisiche")
        '
        '
        '
        Me.ExpandablePanelProprietàFisiche.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.ExpandablePanelProprietàFisiche.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelProprietàFisiche.Style.GradientAngle = 90
        Me.ExpandablePanelProprietàFisiche.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelProprietàFisiche.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelProprietàFisiche.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelProprietàFisiche.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelProprietàFisiche.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuText
        Me.ExpandablePanelProprietàFisiche.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.Controls.Add(Me.Label16, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_L, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbCamino_Materiale, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_H, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_r, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label15, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_Press, 2, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_S, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label18, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label17, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label34, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label35, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label36, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label38, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label40, 3, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label19, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_Z, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCamino_Rt, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label39, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel2, 4, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.PictureBox1, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel1, 4, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.chkAuto, 2, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label16, 2)
        Me.Label16.Name = "Label16"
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
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbCamino_Materiale, 3)
        Me.cmbCamino_Materiale.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbCamino_Materiale, "cmbCamino_Materiale")
        Me.cmbCamino_Materiale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCamino_Materiale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCamino_Materiale.ForeColor = System.Drawing.Color.Black
        Me.cmbCamino_Materiale.FormattingEnabled = True
        Me.cmbCamino_Materiale.Name = "cmbCamino_Materiale"
        Me.cmbCamino_Materiale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.img_camini7FLAT
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.TableLayoutPanel3.SetRowSpan(Me.PictureBox1, 12)
        Me.PictureBox1.TabStop = False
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
        'chkAuto
        '
        resources.ApplyResources(Me.chkAuto, "chkAuto")
        Me.chkAuto.Name = "chkAuto"
        Me.ToolTip1.SetToolTip(Me.chkAuto, resources.GetString("chkAuto.ToolTip"))
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ctrCamino
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelProprietàFisiche)
        Me.Controls.Add(Me.ExpandablePanelGeometria)
        Me.Controls.Add(Me.ExpandablePanelCamino)
        Me.Name = "ctrCamino"
        Me.ExpandablePanelCamino.ResumeLayout(False)
        Me.ExpandablePanelCamino.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ExpandablePanelGeometria.ResumeLayout(False)
        Me.ExpandablePanelGeometria.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.txtCamino_perc_centrale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCamino_perc_zonaR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCamino_perc_ZNC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCamino_perc_Esterno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelProprietàFisiche.ResumeLayout(False)
        Me.ExpandablePanelProprietàFisiche.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ExpandablePanelCamino As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtModello As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelGeometria As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCamino_diametro As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbFormaCamino As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCamino_angolo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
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
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtCamino_S As System.Windows.Forms.TextBox
    Friend WithEvents txtCamino_Z As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtCamino_perc_centrale As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCamino_perc_zonaR As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCamino_perc_ZNC As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCamino_perc_Esterno As System.Windows.Forms.NumericUpDown
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label

End Class
End Namespace
