Imports TERMOLOG.ArchiviUI.General
Imports Microsoft.VisualBasic.CompilerServices


Namespace TERMOLOG.Impianti
    Partial Class frmDefaultGrafico
        Inherits RensaTra.LogicalForm

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefaultGrafico))
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.OK_Button = New System.Windows.Forms.Button()
            Me.Cancel_Button = New System.Windows.Forms.Button()
            Me.PanelGrafica = New System.Windows.Forms.Panel()
            Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
            Me.PanelGraficaBottom = New System.Windows.Forms.Panel()
            Me.cmbInfo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
            Me.Button6 = New System.Windows.Forms.Button()
            Me.Label4 = New System.Windows.Forms.Label()
            Me.CheckBox10 = New System.Windows.Forms.CheckBox()
            Me.Label12 = New System.Windows.Forms.Label()
            Me.cmbSpessoreLinea = New System.Windows.Forms.ComboBox()
            Me.Button2 = New System.Windows.Forms.Button()
            Me.CheckBox2 = New System.Windows.Forms.CheckBox()
            Me.CheckBox1 = New System.Windows.Forms.CheckBox()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.txtNote = New System.Windows.Forms.TextBox()
            Me.Label9 = New System.Windows.Forms.Label()
            Me.txtSpostaCommentoY = New System.Windows.Forms.TextBox()
            Me.txtSpostaCommentoX = New System.Windows.Forms.TextBox()
            Me.Label8 = New System.Windows.Forms.Label()
            Me.PanelGraficaMiddle = New System.Windows.Forms.Panel()
            Me.cmbRotazione = New System.Windows.Forms.ComboBox()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.Button5 = New System.Windows.Forms.Button()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.cmbSpessore = New System.Windows.Forms.ComboBox()
            Me.chkBloccato = New System.Windows.Forms.CheckBox()
            Me.Label7 = New System.Windows.Forms.Label()
            Me.PanelGrafica_Top = New System.Windows.Forms.Panel()
            Me.cmbOggetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
            Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
            Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
            Me.FontDialog1 = New System.Windows.Forms.FontDialog()
            Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
            Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
            Me.Label18 = New System.Windows.Forms.Label()
            Me.cmbVelocita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
            Me.ComboItem1 = New DevComponents.Editors.ComboItem()
            Me.ComboItem2 = New DevComponents.Editors.ComboItem()
            Me.Label20 = New System.Windows.Forms.Label()
            Me.Label16 = New System.Windows.Forms.Label()
            Me.txtCircuitoPrinc = New System.Windows.Forms.TextBox()
            Me.txtAnelli = New System.Windows.Forms.TextBox()
            Me.Label25 = New System.Windows.Forms.Label()
            Me.Label17 = New System.Windows.Forms.Label()
            Me.Label27 = New System.Windows.Forms.Label()
            Me.txtTEsterna = New System.Windows.Forms.TextBox()
            Me.txtMin = New System.Windows.Forms.TextBox()
            Me.txtMax = New System.Windows.Forms.TextBox()
            Me.Label37 = New System.Windows.Forms.Label()
            Me.Label38 = New System.Windows.Forms.Label()
            Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
            Me.chkVelocita = New System.Windows.Forms.CheckBox()
            Me.chkVaso = New System.Windows.Forms.CheckBox()
            Me.Label22 = New System.Windows.Forms.Label()
            Me.Label19 = New System.Windows.Forms.Label()
            Me.Label23 = New System.Windows.Forms.Label()
            Me.chk442 = New System.Windows.Forms.CheckBox()
            Me.txtPressioneSicurezza = New System.Windows.Forms.TextBox()
            Me.Label21 = New System.Windows.Forms.Label()
            Me.Label36 = New System.Windows.Forms.Label()
            Me.Label24 = New System.Windows.Forms.Label()
            Me.Label26 = New System.Windows.Forms.Label()
            Me.txtHIdrostatica = New System.Windows.Forms.TextBox()
            Me.Label28 = New System.Windows.Forms.Label()
            Me.Label29 = New System.Windows.Forms.Label()
            Me.Label30 = New System.Windows.Forms.Label()
            Me.Label31 = New System.Windows.Forms.Label()
            Me.Label39 = New System.Windows.Forms.Label()
            Me.Label41 = New System.Windows.Forms.Label()
            Me.Label40 = New System.Windows.Forms.Label()
            Me.Label32 = New System.Windows.Forms.Label()
            Me.txtSaltoTermico = New System.Windows.Forms.TextBox()
            Me.Label33 = New System.Windows.Forms.Label()
            Me.Label34 = New System.Windows.Forms.Label()
            Me.txtTempMandata = New System.Windows.Forms.TextBox()
            Me.Label35 = New System.Windows.Forms.Label()
            Me.txtDistanzaVasoValvola = New System.Windows.Forms.TextBox()
            Me.txtCapacitaAggiuntive = New System.Windows.Forms.TextBox()
            Me.txtMaggiorazioneBattente = New System.Windows.Forms.TextBox()
            Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
            Me.PanelProgress = New System.Windows.Forms.Panel()
            Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
            Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
            Me.Button3 = New System.Windows.Forms.Button()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.Label5 = New System.Windows.Forms.Label()
            Me.Label11 = New System.Windows.Forms.Label()
            Me.Label13 = New System.Windows.Forms.Label()
            Me.Label14 = New System.Windows.Forms.Label()
            Me.Button4 = New System.Windows.Forms.Button()
            Me.Button7 = New System.Windows.Forms.Button()
            Me.Button8 = New System.Windows.Forms.Button()
            Me.Button9 = New System.Windows.Forms.Button()
            Me.Button10 = New System.Windows.Forms.Button()
            Me.Button11 = New System.Windows.Forms.Button()
            Me.Label10 = New System.Windows.Forms.Label()
            Me.Label6 = New System.Windows.Forms.Label()
            Me.txtGen = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtT1 = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtT2 = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtColl = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtRad = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtVent = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtPann = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtFabbmc = New System.Windows.Forms.NumericUpDown()
            Me.Label15 = New System.Windows.Forms.Label()
            Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
            Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
            Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
            Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
            Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
            Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
            Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
            Me.Label42 = New System.Windows.Forms.Label()
            Me.txtRaggiocattura = New System.Windows.Forms.NumericUpDown()
            Me.Label43 = New System.Windows.Forms.Label()
            Me.txtTensione = New System.Windows.Forms.NumericUpDown()
            Me.Label44 = New System.Windows.Forms.Label()
            Me.Label45 = New System.Windows.Forms.Label()
            Me.txtVal = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.txtDet = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.Button12 = New System.Windows.Forms.Button()
            Me.Button13 = New System.Windows.Forms.Button()
            Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
            Me.LinkLabel12 = New System.Windows.Forms.LinkLabel()
            Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.TableLayoutPanel1.SuspendLayout()
            Me.PanelGrafica.SuspendLayout()
            Me.PanelGraficaBottom.SuspendLayout()
            Me.PanelGraficaMiddle.SuspendLayout()
            Me.PanelGrafica_Top.SuspendLayout()
            CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabControlAdv1.SuspendLayout()
            Me.TabPageAdv3.SuspendLayout()
            Me.TabPageAdv1.SuspendLayout()
            Me.PanelProgress.SuspendLayout()
            Me.TableLayoutPanel2.SuspendLayout()
            CType(Me.txtFabbmc, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtRaggiocattura, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtTensione, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPageAdv2.SuspendLayout()
            Me.SuspendLayout()
            '
            'TableLayoutPanel1
            '
            resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
            Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
            Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
            '
            'OK_Button
            '
            resources.ApplyResources(Me.OK_Button, "OK_Button")
            Me.OK_Button.Name = "OK_Button"
            '
            'Cancel_Button
            '
            resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
            Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Cancel_Button.Name = "Cancel_Button"
            '
            'PanelGrafica
            '
            Me.PanelGrafica.Controls.Add(Me.LinkLabel10)
            Me.PanelGrafica.Controls.Add(Me.PanelGraficaBottom)
            Me.PanelGrafica.Controls.Add(Me.PanelGraficaMiddle)
            Me.PanelGrafica.Controls.Add(Me.PanelGrafica_Top)
            resources.ApplyResources(Me.PanelGrafica, "PanelGrafica")
            Me.PanelGrafica.Name = "PanelGrafica"
            '
            'LinkLabel10
            '
            resources.ApplyResources(Me.LinkLabel10, "LinkLabel10")
            Me.LinkLabel10.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel10.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel10.Name = "LinkLabel10"
            Me.LinkLabel10.TabStop = True
            '
            'PanelGraficaBottom
            '
            resources.ApplyResources(Me.PanelGraficaBottom, "PanelGraficaBottom")
            Me.PanelGraficaBottom.Controls.Add(Me.cmbInfo)
            Me.PanelGraficaBottom.Controls.Add(Me.Button6)
            Me.PanelGraficaBottom.Controls.Add(Me.Label4)
            Me.PanelGraficaBottom.Controls.Add(Me.CheckBox10)
            Me.PanelGraficaBottom.Controls.Add(Me.Label12)
            Me.PanelGraficaBottom.Controls.Add(Me.cmbSpessoreLinea)
            Me.PanelGraficaBottom.Controls.Add(Me.Button2)
            Me.PanelGraficaBottom.Controls.Add(Me.CheckBox2)
            Me.PanelGraficaBottom.Controls.Add(Me.CheckBox1)
            Me.PanelGraficaBottom.Controls.Add(Me.Button1)
            Me.PanelGraficaBottom.Controls.Add(Me.txtNote)
            Me.PanelGraficaBottom.Controls.Add(Me.Label9)
            Me.PanelGraficaBottom.Controls.Add(Me.txtSpostaCommentoY)
            Me.PanelGraficaBottom.Controls.Add(Me.txtSpostaCommentoX)
            Me.PanelGraficaBottom.Controls.Add(Me.Label8)
            Me.PanelGraficaBottom.Name = "PanelGraficaBottom"
            '
            'cmbInfo
            '
            Me.cmbInfo.DisplayMember = "Text"
            Me.cmbInfo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
            Me.cmbInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbInfo.ForeColor = System.Drawing.Color.Black
            Me.cmbInfo.FormattingEnabled = True
            resources.ApplyResources(Me.cmbInfo, "cmbInfo")
            Me.cmbInfo.Name = "cmbInfo"
            Me.cmbInfo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            '
            'Button6
            '
            resources.ApplyResources(Me.Button6, "Button6")
            Me.Button6.Name = "Button6"
            Me.Button6.UseVisualStyleBackColor = True
            '
            'Label4
            '
            resources.ApplyResources(Me.Label4, "Label4")
            Me.Label4.Name = "Label4"
            '
            'CheckBox10
            '
            resources.ApplyResources(Me.CheckBox10, "CheckBox10")
            Me.CheckBox10.Name = "CheckBox10"
            Me.CheckBox10.UseVisualStyleBackColor = True
            '
            'Label12
            '
            resources.ApplyResources(Me.Label12, "Label12")
            Me.Label12.Name = "Label12"
            '
            'cmbSpessoreLinea
            '
            resources.ApplyResources(Me.cmbSpessoreLinea, "cmbSpessoreLinea")
            Me.cmbSpessoreLinea.FormattingEnabled = True
            Me.cmbSpessoreLinea.Items.AddRange(New Object() {resources.GetString("cmbSpessoreLinea.Items"), resources.GetString("cmbSpessoreLinea.Items1"), resources.GetString("cmbSpessoreLinea.Items2"), resources.GetString("cmbSpessoreLinea.Items3"), resources.GetString("cmbSpessoreLinea.Items4"), resources.GetString("cmbSpessoreLinea.Items5"), resources.GetString("cmbSpessoreLinea.Items6"), resources.GetString("cmbSpessoreLinea.Items7"), resources.GetString("cmbSpessoreLinea.Items8"), resources.GetString("cmbSpessoreLinea.Items9")})
            Me.cmbSpessoreLinea.Name = "cmbSpessoreLinea"
            '
            'Button2
            '
            resources.ApplyResources(Me.Button2, "Button2")
            Me.Button2.Name = "Button2"
            Me.Button2.UseVisualStyleBackColor = True
            '
            'CheckBox2
            '
            resources.ApplyResources(Me.CheckBox2, "CheckBox2")
            Me.CheckBox2.Checked = True
            Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
            Me.CheckBox2.Name = "CheckBox2"
            Me.CheckBox2.UseVisualStyleBackColor = True
            '
            'CheckBox1
            '
            resources.ApplyResources(Me.CheckBox1, "CheckBox1")
            Me.CheckBox1.Checked = True
            Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
            Me.CheckBox1.Name = "CheckBox1"
            Me.CheckBox1.UseVisualStyleBackColor = True
            '
            'Button1
            '
            resources.ApplyResources(Me.Button1, "Button1")
            Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button1.Name = "Button1"
            Me.Button1.UseVisualStyleBackColor = True
            '
            'txtNote
            '
            resources.ApplyResources(Me.txtNote, "txtNote")
            Me.txtNote.Name = "txtNote"
            '
            'Label9
            '
            resources.ApplyResources(Me.Label9, "Label9")
            Me.Label9.Name = "Label9"
            '
            'txtSpostaCommentoY
            '
            resources.ApplyResources(Me.txtSpostaCommentoY, "txtSpostaCommentoY")
            Me.txtSpostaCommentoY.Name = "txtSpostaCommentoY"
            '
            'txtSpostaCommentoX
            '
            resources.ApplyResources(Me.txtSpostaCommentoX, "txtSpostaCommentoX")
            Me.txtSpostaCommentoX.Name = "txtSpostaCommentoX"
            '
            'Label8
            '
            resources.ApplyResources(Me.Label8, "Label8")
            Me.Label8.Name = "Label8"
            '
            'PanelGraficaMiddle
            '
            resources.ApplyResources(Me.PanelGraficaMiddle, "PanelGraficaMiddle")
            Me.PanelGraficaMiddle.Controls.Add(Me.cmbRotazione)
            Me.PanelGraficaMiddle.Controls.Add(Me.Label3)
            Me.PanelGraficaMiddle.Controls.Add(Me.Button5)
            Me.PanelGraficaMiddle.Controls.Add(Me.Label2)
            Me.PanelGraficaMiddle.Controls.Add(Me.cmbSpessore)
            Me.PanelGraficaMiddle.Controls.Add(Me.chkBloccato)
            Me.PanelGraficaMiddle.Controls.Add(Me.Label7)
            Me.PanelGraficaMiddle.Name = "PanelGraficaMiddle"
            '
            'cmbRotazione
            '
            Me.cmbRotazione.FormattingEnabled = True
            Me.cmbRotazione.Items.AddRange(New Object() {resources.GetString("cmbRotazione.Items"), resources.GetString("cmbRotazione.Items1"), resources.GetString("cmbRotazione.Items2"), resources.GetString("cmbRotazione.Items3"), resources.GetString("cmbRotazione.Items4"), resources.GetString("cmbRotazione.Items5"), resources.GetString("cmbRotazione.Items6"), resources.GetString("cmbRotazione.Items7"), resources.GetString("cmbRotazione.Items8")})
            resources.ApplyResources(Me.cmbRotazione, "cmbRotazione")
            Me.cmbRotazione.Name = "cmbRotazione"
            '
            'Label3
            '
            resources.ApplyResources(Me.Label3, "Label3")
            Me.Label3.Name = "Label3"
            '
            'Button5
            '
            resources.ApplyResources(Me.Button5, "Button5")
            Me.Button5.Name = "Button5"
            Me.Button5.UseVisualStyleBackColor = True
            '
            'Label2
            '
            resources.ApplyResources(Me.Label2, "Label2")
            Me.Label2.Name = "Label2"
            '
            'cmbSpessore
            '
            Me.cmbSpessore.FormattingEnabled = True
            Me.cmbSpessore.Items.AddRange(New Object() {resources.GetString("cmbSpessore.Items"), resources.GetString("cmbSpessore.Items1"), resources.GetString("cmbSpessore.Items2"), resources.GetString("cmbSpessore.Items3"), resources.GetString("cmbSpessore.Items4"), resources.GetString("cmbSpessore.Items5"), resources.GetString("cmbSpessore.Items6"), resources.GetString("cmbSpessore.Items7"), resources.GetString("cmbSpessore.Items8"), resources.GetString("cmbSpessore.Items9")})
            resources.ApplyResources(Me.cmbSpessore, "cmbSpessore")
            Me.cmbSpessore.Name = "cmbSpessore"
            '
            'chkBloccato
            '
            resources.ApplyResources(Me.chkBloccato, "chkBloccato")
            Me.chkBloccato.Name = "chkBloccato"
            Me.chkBloccato.UseVisualStyleBackColor = True
            '
            'Label7
            '
            resources.ApplyResources(Me.Label7, "Label7")
            Me.Label7.Name = "Label7"
            '
            'PanelGrafica_Top
            '
            resources.ApplyResources(Me.PanelGrafica_Top, "PanelGrafica_Top")
            Me.PanelGrafica_Top.Controls.Add(Me.cmbOggetto)
            Me.PanelGrafica_Top.Controls.Add(Me.LinkLabel1)
            Me.PanelGrafica_Top.Name = "PanelGrafica_Top"
            '
            'cmbOggetto
            '
            Me.cmbOggetto.DisplayMember = "Text"
            Me.cmbOggetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
            Me.cmbOggetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbOggetto.ForeColor = System.Drawing.Color.Black
            Me.cmbOggetto.FormattingEnabled = True
            resources.ApplyResources(Me.cmbOggetto, "cmbOggetto")
            Me.cmbOggetto.Name = "cmbOggetto"
            Me.cmbOggetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            '
            'LinkLabel1
            '
            resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
            Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel1.Name = "LinkLabel1"
            Me.LinkLabel1.TabStop = True
            '
            'TabControlAdv1
            '
            resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
            Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
            Me.TabControlAdv1.BackColor = System.Drawing.Color.White
            Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(762, 477)
            Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.TabControlAdv1.BorderVisible = True
            Me.TabControlAdv1.BorderWidth = 1
            Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
            Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
            Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
            Me.TabControlAdv1.CloseTabOnMiddleClick = False
            Me.TabControlAdv1.Controls.Add(Me.TabPageAdv3)
            Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
            Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
            Me.TabControlAdv1.FixedSingleBorderColor = System.Drawing.Color.Silver
            Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
            Me.TabControlAdv1.Name = "TabControlAdv1"
            Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
            Me.TabControlAdv1.ShowSeparator = False
            Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
            Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
            Me.TabControlAdv1.ThemeName = "TabRendererDockingWhidbey"
            '
            'TabPageAdv3
            '
            Me.TabPageAdv3.Controls.Add(Me.Label18)
            Me.TabPageAdv3.Controls.Add(Me.cmbVelocita)
            Me.TabPageAdv3.Controls.Add(Me.Label20)
            Me.TabPageAdv3.Controls.Add(Me.Label16)
            Me.TabPageAdv3.Controls.Add(Me.txtCircuitoPrinc)
            Me.TabPageAdv3.Controls.Add(Me.txtAnelli)
            Me.TabPageAdv3.Controls.Add(Me.Label25)
            Me.TabPageAdv3.Controls.Add(Me.Label17)
            Me.TabPageAdv3.Controls.Add(Me.Label27)
            Me.TabPageAdv3.Controls.Add(Me.txtTEsterna)
            Me.TabPageAdv3.Controls.Add(Me.txtMin)
            Me.TabPageAdv3.Controls.Add(Me.txtMax)
            Me.TabPageAdv3.Controls.Add(Me.Label37)
            Me.TabPageAdv3.Controls.Add(Me.Label38)
            Me.TabPageAdv3.Controls.Add(Me.LinkLabel2)
            Me.TabPageAdv3.Controls.Add(Me.chkVelocita)
            Me.TabPageAdv3.Controls.Add(Me.chkVaso)
            Me.TabPageAdv3.Controls.Add(Me.Label22)
            Me.TabPageAdv3.Controls.Add(Me.Label19)
            Me.TabPageAdv3.Controls.Add(Me.Label23)
            Me.TabPageAdv3.Controls.Add(Me.chk442)
            Me.TabPageAdv3.Controls.Add(Me.txtPressioneSicurezza)
            Me.TabPageAdv3.Controls.Add(Me.Label21)
            Me.TabPageAdv3.Controls.Add(Me.Label36)
            Me.TabPageAdv3.Controls.Add(Me.Label24)
            Me.TabPageAdv3.Controls.Add(Me.Label26)
            Me.TabPageAdv3.Controls.Add(Me.txtHIdrostatica)
            Me.TabPageAdv3.Controls.Add(Me.Label28)
            Me.TabPageAdv3.Controls.Add(Me.Label29)
            Me.TabPageAdv3.Controls.Add(Me.Label30)
            Me.TabPageAdv3.Controls.Add(Me.Label31)
            Me.TabPageAdv3.Controls.Add(Me.Label39)
            Me.TabPageAdv3.Controls.Add(Me.Label41)
            Me.TabPageAdv3.Controls.Add(Me.Label40)
            Me.TabPageAdv3.Controls.Add(Me.Label32)
            Me.TabPageAdv3.Controls.Add(Me.txtSaltoTermico)
            Me.TabPageAdv3.Controls.Add(Me.Label33)
            Me.TabPageAdv3.Controls.Add(Me.Label34)
            Me.TabPageAdv3.Controls.Add(Me.txtTempMandata)
            Me.TabPageAdv3.Controls.Add(Me.Label35)
            Me.TabPageAdv3.Controls.Add(Me.txtDistanzaVasoValvola)
            Me.TabPageAdv3.Controls.Add(Me.txtCapacitaAggiuntive)
            Me.TabPageAdv3.Controls.Add(Me.txtMaggiorazioneBattente)
            Me.TabPageAdv3.Image = Nothing
            Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
            resources.ApplyResources(Me.TabPageAdv3, "TabPageAdv3")
            Me.TabPageAdv3.Name = "TabPageAdv3"
            Me.TabPageAdv3.ShowCloseButton = True
            Me.TabPageAdv3.ThemesEnabled = False
            '
            'Label18
            '
            resources.ApplyResources(Me.Label18, "Label18")
            Me.Label18.Name = "Label18"
            '
            'cmbVelocita
            '
            Me.cmbVelocita.DisplayMember = "Text"
            Me.cmbVelocita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
            Me.cmbVelocita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbVelocita.ForeColor = System.Drawing.Color.Black
            Me.cmbVelocita.FormattingEnabled = True
            resources.ApplyResources(Me.cmbVelocita, "cmbVelocita")
            Me.cmbVelocita.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
            Me.cmbVelocita.Name = "cmbVelocita"
            Me.cmbVelocita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            '
            'ComboItem1
            '
            resources.ApplyResources(Me.ComboItem1, "ComboItem1")
            '
            'ComboItem2
            '
            resources.ApplyResources(Me.ComboItem2, "ComboItem2")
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
            'txtCircuitoPrinc
            '
            resources.ApplyResources(Me.txtCircuitoPrinc, "txtCircuitoPrinc")
            Me.txtCircuitoPrinc.Name = "txtCircuitoPrinc"
            '
            'txtAnelli
            '
            resources.ApplyResources(Me.txtAnelli, "txtAnelli")
            Me.txtAnelli.Name = "txtAnelli"
            '
            'Label25
            '
            resources.ApplyResources(Me.Label25, "Label25")
            Me.Label25.Name = "Label25"
            '
            'Label17
            '
            resources.ApplyResources(Me.Label17, "Label17")
            Me.Label17.Name = "Label17"
            '
            'Label27
            '
            resources.ApplyResources(Me.Label27, "Label27")
            Me.Label27.Name = "Label27"
            '
            'txtTEsterna
            '
            resources.ApplyResources(Me.txtTEsterna, "txtTEsterna")
            Me.txtTEsterna.Name = "txtTEsterna"
            '
            'txtMin
            '
            resources.ApplyResources(Me.txtMin, "txtMin")
            Me.txtMin.Name = "txtMin"
            '
            'txtMax
            '
            resources.ApplyResources(Me.txtMax, "txtMax")
            Me.txtMax.Name = "txtMax"
            '
            'Label37
            '
            resources.ApplyResources(Me.Label37, "Label37")
            Me.Label37.Name = "Label37"
            '
            'Label38
            '
            resources.ApplyResources(Me.Label38, "Label38")
            Me.Label38.Name = "Label38"
            '
            'LinkLabel2
            '
            resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
            Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel2.Name = "LinkLabel2"
            Me.LinkLabel2.TabStop = True
            '
            'chkVelocita
            '
            resources.ApplyResources(Me.chkVelocita, "chkVelocita")
            Me.chkVelocita.Checked = True
            Me.chkVelocita.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkVelocita.Name = "chkVelocita"
            Me.chkVelocita.UseVisualStyleBackColor = True
            '
            'chkVaso
            '
            resources.ApplyResources(Me.chkVaso, "chkVaso")
            Me.chkVaso.Checked = True
            Me.chkVaso.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkVaso.Name = "chkVaso"
            Me.chkVaso.UseVisualStyleBackColor = True
            '
            'Label22
            '
            resources.ApplyResources(Me.Label22, "Label22")
            Me.Label22.Name = "Label22"
            '
            'Label19
            '
            resources.ApplyResources(Me.Label19, "Label19")
            Me.Label19.Name = "Label19"
            '
            'Label23
            '
            resources.ApplyResources(Me.Label23, "Label23")
            Me.Label23.Name = "Label23"
            '
            'chk442
            '
            resources.ApplyResources(Me.chk442, "chk442")
            Me.chk442.Checked = True
            Me.chk442.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chk442.Name = "chk442"
            Me.chk442.UseVisualStyleBackColor = True
            '
            'txtPressioneSicurezza
            '
            resources.ApplyResources(Me.txtPressioneSicurezza, "txtPressioneSicurezza")
            Me.txtPressioneSicurezza.Name = "txtPressioneSicurezza"
            '
            'Label21
            '
            resources.ApplyResources(Me.Label21, "Label21")
            Me.Label21.Name = "Label21"
            '
            'Label36
            '
            resources.ApplyResources(Me.Label36, "Label36")
            Me.Label36.Name = "Label36"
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
            'txtHIdrostatica
            '
            resources.ApplyResources(Me.txtHIdrostatica, "txtHIdrostatica")
            Me.txtHIdrostatica.Name = "txtHIdrostatica"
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
            'Label39
            '
            resources.ApplyResources(Me.Label39, "Label39")
            Me.Label39.Name = "Label39"
            '
            'Label41
            '
            resources.ApplyResources(Me.Label41, "Label41")
            Me.Label41.Name = "Label41"
            '
            'Label40
            '
            resources.ApplyResources(Me.Label40, "Label40")
            Me.Label40.Name = "Label40"
            '
            'Label32
            '
            resources.ApplyResources(Me.Label32, "Label32")
            Me.Label32.Name = "Label32"
            '
            'txtSaltoTermico
            '
            resources.ApplyResources(Me.txtSaltoTermico, "txtSaltoTermico")
            Me.txtSaltoTermico.Name = "txtSaltoTermico"
            '
            'Label33
            '
            resources.ApplyResources(Me.Label33, "Label33")
            Me.Label33.Name = "Label33"
            '
            'Label34
            '
            resources.ApplyResources(Me.Label34, "Label34")
            Me.Label34.Name = "Label34"
            '
            'txtTempMandata
            '
            resources.ApplyResources(Me.txtTempMandata, "txtTempMandata")
            Me.txtTempMandata.Name = "txtTempMandata"
            '
            'Label35
            '
            resources.ApplyResources(Me.Label35, "Label35")
            Me.Label35.Name = "Label35"
            '
            'txtDistanzaVasoValvola
            '
            resources.ApplyResources(Me.txtDistanzaVasoValvola, "txtDistanzaVasoValvola")
            Me.txtDistanzaVasoValvola.Name = "txtDistanzaVasoValvola"
            '
            'txtCapacitaAggiuntive
            '
            resources.ApplyResources(Me.txtCapacitaAggiuntive, "txtCapacitaAggiuntive")
            Me.txtCapacitaAggiuntive.Name = "txtCapacitaAggiuntive"
            '
            'txtMaggiorazioneBattente
            '
            resources.ApplyResources(Me.txtMaggiorazioneBattente, "txtMaggiorazioneBattente")
            Me.txtMaggiorazioneBattente.Name = "txtMaggiorazioneBattente"
            '
            'TabPageAdv1
            '
            Me.TabPageAdv1.Controls.Add(Me.PanelProgress)
            Me.TabPageAdv1.Controls.Add(Me.TableLayoutPanel2)
            Me.TabPageAdv1.Image = Nothing
            Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
            resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
            Me.TabPageAdv1.Name = "TabPageAdv1"
            Me.TabPageAdv1.ShowCloseButton = True
            Me.TabPageAdv1.ThemesEnabled = False
            '
            'PanelProgress
            '
            Me.PanelProgress.Controls.Add(Me.ProgressBar1)
            resources.ApplyResources(Me.PanelProgress, "PanelProgress")
            Me.PanelProgress.Name = "PanelProgress"
            '
            'ProgressBar1
            '
            resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
            Me.ProgressBar1.Name = "ProgressBar1"
            '
            'TableLayoutPanel2
            '
            resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
            Me.TableLayoutPanel2.Controls.Add(Me.Button3, 2, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 4)
            Me.TableLayoutPanel2.Controls.Add(Me.Label13, 0, 5)
            Me.TableLayoutPanel2.Controls.Add(Me.Label14, 0, 6)
            Me.TableLayoutPanel2.Controls.Add(Me.Button4, 2, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.Button7, 2, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.Button8, 2, 3)
            Me.TableLayoutPanel2.Controls.Add(Me.Button9, 2, 4)
            Me.TableLayoutPanel2.Controls.Add(Me.Button10, 2, 5)
            Me.TableLayoutPanel2.Controls.Add(Me.Button11, 2, 6)
            Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 3)
            Me.TableLayoutPanel2.Controls.Add(Me.txtGen, 1, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.txtT1, 1, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.txtT2, 1, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.txtColl, 1, 3)
            Me.TableLayoutPanel2.Controls.Add(Me.txtRad, 1, 4)
            Me.TableLayoutPanel2.Controls.Add(Me.txtVent, 1, 5)
            Me.TableLayoutPanel2.Controls.Add(Me.txtPann, 1, 6)
            Me.TableLayoutPanel2.Controls.Add(Me.txtFabbmc, 1, 9)
            Me.TableLayoutPanel2.Controls.Add(Me.Label15, 0, 9)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel3, 3, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel4, 3, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel5, 3, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel6, 3, 3)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel7, 3, 4)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel8, 3, 5)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel9, 3, 6)
            Me.TableLayoutPanel2.Controls.Add(Me.Label42, 0, 10)
            Me.TableLayoutPanel2.Controls.Add(Me.txtRaggiocattura, 1, 10)
            Me.TableLayoutPanel2.Controls.Add(Me.Label43, 0, 11)
            Me.TableLayoutPanel2.Controls.Add(Me.txtTensione, 1, 11)
            Me.TableLayoutPanel2.Controls.Add(Me.Label44, 0, 7)
            Me.TableLayoutPanel2.Controls.Add(Me.Label45, 0, 8)
            Me.TableLayoutPanel2.Controls.Add(Me.txtVal, 1, 7)
            Me.TableLayoutPanel2.Controls.Add(Me.txtDet, 1, 8)
            Me.TableLayoutPanel2.Controls.Add(Me.Button12, 2, 7)
            Me.TableLayoutPanel2.Controls.Add(Me.Button13, 2, 8)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel11, 3, 7)
            Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel12, 3, 8)
            Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
            '
            'Button3
            '
            resources.ApplyResources(Me.Button3, "Button3")
            Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button3.Name = "Button3"
            Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
            Me.Button3.UseVisualStyleBackColor = True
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
            'Label11
            '
            resources.ApplyResources(Me.Label11, "Label11")
            Me.Label11.Name = "Label11"
            '
            'Label13
            '
            resources.ApplyResources(Me.Label13, "Label13")
            Me.Label13.Name = "Label13"
            '
            'Label14
            '
            resources.ApplyResources(Me.Label14, "Label14")
            Me.Label14.Name = "Label14"
            '
            'Button4
            '
            resources.ApplyResources(Me.Button4, "Button4")
            Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button4.Name = "Button4"
            Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
            Me.Button4.UseVisualStyleBackColor = True
            '
            'Button7
            '
            resources.ApplyResources(Me.Button7, "Button7")
            Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button7.Name = "Button7"
            Me.ToolTip1.SetToolTip(Me.Button7, resources.GetString("Button7.ToolTip"))
            Me.Button7.UseVisualStyleBackColor = True
            '
            'Button8
            '
            resources.ApplyResources(Me.Button8, "Button8")
            Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button8.Name = "Button8"
            Me.ToolTip1.SetToolTip(Me.Button8, resources.GetString("Button8.ToolTip"))
            Me.Button8.UseVisualStyleBackColor = True
            '
            'Button9
            '
            resources.ApplyResources(Me.Button9, "Button9")
            Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button9.Name = "Button9"
            Me.ToolTip1.SetToolTip(Me.Button9, resources.GetString("Button9.ToolTip"))
            Me.Button9.UseVisualStyleBackColor = True
            '
            'Button10
            '
            resources.ApplyResources(Me.Button10, "Button10")
            Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button10.Name = "Button10"
            Me.ToolTip1.SetToolTip(Me.Button10, resources.GetString("Button10.ToolTip"))
            Me.Button10.UseVisualStyleBackColor = True
            '
            'Button11
            '
            resources.ApplyResources(Me.Button11, "Button11")
            Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button11.Name = "Button11"
            Me.ToolTip1.SetToolTip(Me.Button11, resources.GetString("Button11.ToolTip"))
            Me.Button11.UseVisualStyleBackColor = True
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
            'txtGen
            '
            Me.txtGen.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtGen.Border.Class = "TextBoxBorder"
            Me.txtGen.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtGen.DisabledBackColor = System.Drawing.Color.White
            Me.txtGen.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtGen, "txtGen")
            Me.txtGen.Name = "txtGen"
            Me.txtGen.PreventEnterBeep = True
            Me.txtGen.ReadOnly = True
            '
            'txtT1
            '
            Me.txtT1.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtT1.Border.Class = "TextBoxBorder"
            Me.txtT1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtT1.DisabledBackColor = System.Drawing.Color.White
            Me.txtT1.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtT1, "txtT1")
            Me.txtT1.Name = "txtT1"
            Me.txtT1.PreventEnterBeep = True
            Me.txtT1.ReadOnly = True
            '
            'txtT2
            '
            Me.txtT2.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtT2.Border.Class = "TextBoxBorder"
            Me.txtT2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtT2.DisabledBackColor = System.Drawing.Color.White
            Me.txtT2.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtT2, "txtT2")
            Me.txtT2.Name = "txtT2"
            Me.txtT2.PreventEnterBeep = True
            Me.txtT2.ReadOnly = True
            '
            'txtColl
            '
            Me.txtColl.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtColl.Border.Class = "TextBoxBorder"
            Me.txtColl.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtColl.DisabledBackColor = System.Drawing.Color.White
            Me.txtColl.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtColl, "txtColl")
            Me.txtColl.Name = "txtColl"
            Me.txtColl.PreventEnterBeep = True
            Me.txtColl.ReadOnly = True
            '
            'txtRad
            '
            Me.txtRad.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtRad.Border.Class = "TextBoxBorder"
            Me.txtRad.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtRad.DisabledBackColor = System.Drawing.Color.White
            Me.txtRad.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtRad, "txtRad")
            Me.txtRad.Name = "txtRad"
            Me.txtRad.PreventEnterBeep = True
            Me.txtRad.ReadOnly = True
            '
            'txtVent
            '
            Me.txtVent.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtVent.Border.Class = "TextBoxBorder"
            Me.txtVent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtVent.DisabledBackColor = System.Drawing.Color.White
            Me.txtVent.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtVent, "txtVent")
            Me.txtVent.Name = "txtVent"
            Me.txtVent.PreventEnterBeep = True
            Me.txtVent.ReadOnly = True
            '
            'txtPann
            '
            Me.txtPann.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtPann.Border.Class = "TextBoxBorder"
            Me.txtPann.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtPann.DisabledBackColor = System.Drawing.Color.White
            Me.txtPann.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtPann, "txtPann")
            Me.txtPann.Name = "txtPann"
            Me.txtPann.PreventEnterBeep = True
            Me.txtPann.ReadOnly = True
            '
            'txtFabbmc
            '
            resources.ApplyResources(Me.txtFabbmc, "txtFabbmc")
            Me.txtFabbmc.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
            Me.txtFabbmc.Name = "txtFabbmc"
            '
            'Label15
            '
            resources.ApplyResources(Me.Label15, "Label15")
            Me.Label15.Name = "Label15"
            '
            'LinkLabel3
            '
            resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
            Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel3.Name = "LinkLabel3"
            Me.LinkLabel3.TabStop = True
            '
            'LinkLabel4
            '
            resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
            Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel4.Name = "LinkLabel4"
            Me.LinkLabel4.TabStop = True
            '
            'LinkLabel5
            '
            resources.ApplyResources(Me.LinkLabel5, "LinkLabel5")
            Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel5.Name = "LinkLabel5"
            Me.LinkLabel5.TabStop = True
            '
            'LinkLabel6
            '
            resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
            Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel6.Name = "LinkLabel6"
            Me.LinkLabel6.TabStop = True
            '
            'LinkLabel7
            '
            resources.ApplyResources(Me.LinkLabel7, "LinkLabel7")
            Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel7.Name = "LinkLabel7"
            Me.LinkLabel7.TabStop = True
            '
            'LinkLabel8
            '
            resources.ApplyResources(Me.LinkLabel8, "LinkLabel8")
            Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel8.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel8.Name = "LinkLabel8"
            Me.LinkLabel8.TabStop = True
            '
            'LinkLabel9
            '
            resources.ApplyResources(Me.LinkLabel9, "LinkLabel9")
            Me.LinkLabel9.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel9.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel9.Name = "LinkLabel9"
            Me.LinkLabel9.TabStop = True
            '
            'Label42
            '
            resources.ApplyResources(Me.Label42, "Label42")
            Me.Label42.Name = "Label42"
            '
            'txtRaggiocattura
            '
            resources.ApplyResources(Me.txtRaggiocattura, "txtRaggiocattura")
            Me.txtRaggiocattura.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
            Me.txtRaggiocattura.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.txtRaggiocattura.Name = "txtRaggiocattura"
            Me.txtRaggiocattura.Value = New Decimal(New Integer() {1, 0, 0, 0})
            '
            'Label43
            '
            resources.ApplyResources(Me.Label43, "Label43")
            Me.Label43.Name = "Label43"
            '
            'txtTensione
            '
            resources.ApplyResources(Me.txtTensione, "txtTensione")
            Me.txtTensione.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
            Me.txtTensione.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.txtTensione.Name = "txtTensione"
            Me.txtTensione.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
            'txtVal
            '
            Me.txtVal.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtVal.Border.Class = "TextBoxBorder"
            Me.txtVal.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtVal.DisabledBackColor = System.Drawing.Color.White
            Me.txtVal.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtVal, "txtVal")
            Me.txtVal.Name = "txtVal"
            Me.txtVal.PreventEnterBeep = True
            Me.txtVal.ReadOnly = True
            '
            'txtDet
            '
            Me.txtDet.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtDet.Border.Class = "TextBoxBorder"
            Me.txtDet.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtDet.DisabledBackColor = System.Drawing.Color.White
            Me.txtDet.ForeColor = System.Drawing.Color.Black
            resources.ApplyResources(Me.txtDet, "txtDet")
            Me.txtDet.Name = "txtDet"
            Me.txtDet.PreventEnterBeep = True
            Me.txtDet.ReadOnly = True
            '
            'Button12
            '
            resources.ApplyResources(Me.Button12, "Button12")
            Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button12.Name = "Button12"
            Me.ToolTip1.SetToolTip(Me.Button12, resources.GetString("Button12.ToolTip"))
            Me.Button12.UseVisualStyleBackColor = True
            '
            'Button13
            '
            resources.ApplyResources(Me.Button13, "Button13")
            Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
            Me.Button13.Name = "Button13"
            Me.ToolTip1.SetToolTip(Me.Button13, resources.GetString("Button13.ToolTip"))
            Me.Button13.UseVisualStyleBackColor = True
            '
            'LinkLabel11
            '
            resources.ApplyResources(Me.LinkLabel11, "LinkLabel11")
            Me.LinkLabel11.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel11.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel11.Name = "LinkLabel11"
            Me.LinkLabel11.TabStop = True
            '
            'LinkLabel12
            '
            resources.ApplyResources(Me.LinkLabel12, "LinkLabel12")
            Me.LinkLabel12.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.LinkLabel12.LinkColor = System.Drawing.Color.Black
            Me.LinkLabel12.Name = "LinkLabel12"
            Me.LinkLabel12.TabStop = True
            '
            'TabPageAdv2
            '
            Me.TabPageAdv2.Controls.Add(Me.PanelGrafica)
            Me.TabPageAdv2.Image = Nothing
            Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
            resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
            Me.TabPageAdv2.Name = "TabPageAdv2"
            Me.TabPageAdv2.ShowCloseButton = True
            Me.TabPageAdv2.ThemesEnabled = False
            '
            'frmDefaultGrafico
            '
            Me.AcceptButton = Me.OK_Button
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.Color.White
            Me.CancelButton = Me.Cancel_Button
            Me.Controls.Add(Me.TabControlAdv1)
            Me.Controls.Add(Me.TableLayoutPanel1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.KeyPreview = True
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmDefaultGrafico"
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.PanelGrafica.ResumeLayout(False)
            Me.PanelGrafica.PerformLayout()
            Me.PanelGraficaBottom.ResumeLayout(False)
            Me.PanelGraficaBottom.PerformLayout()
            Me.PanelGraficaMiddle.ResumeLayout(False)
            Me.PanelGraficaMiddle.PerformLayout()
            Me.PanelGrafica_Top.ResumeLayout(False)
            Me.PanelGrafica_Top.PerformLayout()
            CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabControlAdv1.ResumeLayout(False)
            Me.TabPageAdv3.ResumeLayout(False)
            Me.TabPageAdv3.PerformLayout()
            Me.TabPageAdv1.ResumeLayout(False)
            Me.PanelProgress.ResumeLayout(False)
            Me.TableLayoutPanel2.ResumeLayout(False)
            Me.TableLayoutPanel2.PerformLayout()
            CType(Me.txtFabbmc, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtRaggiocattura, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtTensione, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPageAdv2.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
