<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRelazione_Wizard_ZNC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRelazione_Wizard_ZNC))
        Me.chkPav_Terreno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPav_Cantina = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPav_Garage = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPav_Esterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbPorta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbDirezionePorta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtPorta_L = New System.Windows.Forms.TextBox()
        Me.txtPorta_H = New System.Windows.Forms.TextBox()
        Me.cmbParetePorta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtPareti_Vano1_L = New System.Windows.Forms.TextBox()
        Me.chkSof_SottoTetto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSof_Esterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSoff_SottoTetto = New System.Windows.Forms.TextBox()
        Me.txtSoff_Esterno = New System.Windows.Forms.TextBox()
        Me.chkPareti_Vano1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPareti_Vano2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtPareti_Vano2_L = New System.Windows.Forms.TextBox()
        Me.txtSoff_SottoTetto_P = New System.Windows.Forms.TextBox()
        Me.txtSoff_Esterno_P = New System.Windows.Forms.TextBox()
        Me.txtPareti_Vano1_H = New System.Windows.Forms.TextBox()
        Me.txtPareti_Vano2_H = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkSof_interno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSoff_interno = New System.Windows.Forms.TextBox()
        Me.txtSoff_interno_P = New System.Windows.Forms.TextBox()
        Me.chkPareti_EC = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtPareti_EC_L = New System.Windows.Forms.TextBox()
        Me.txtPareti_EC_H = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtPav_Terreno = New System.Windows.Forms.TextBox()
        Me.txtPav_Cantina = New System.Windows.Forms.TextBox()
        Me.txtPav_Garage = New System.Windows.Forms.TextBox()
        Me.txtPav_Esterno = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPav_Terreno_P = New System.Windows.Forms.TextBox()
        Me.txtPav_Cantina_P = New System.Windows.Forms.TextBox()
        Me.txtPav_Garage_P = New System.Windows.Forms.TextBox()
        Me.txtPav_Esterno_P = New System.Windows.Forms.TextBox()
        Me.chkPav_interno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtPav_interno = New System.Windows.Forms.TextBox()
        Me.txtPav_interno_P = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkPav_Terreno
        '
        Me.chkPav_Terreno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPav_Terreno.AutoSize = True
        '
        '
        '
        Me.chkPav_Terreno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPav_Terreno.Location = New System.Drawing.Point(60, 77)
        Me.chkPav_Terreno.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPav_Terreno.Name = "chkPav_Terreno"
        Me.chkPav_Terreno.Size = New System.Drawing.Size(68, 20)
        Me.chkPav_Terreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPav_Terreno.TabIndex = 0
        Me.chkPav_Terreno.Text = "Terreno"
        Me.ToolTip1.SetToolTip(Me.chkPav_Terreno, "Pavimento che disperde verso il terreno")
        '
        'chkPav_Cantina
        '
        Me.chkPav_Cantina.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPav_Cantina.AutoSize = True
        '
        '
        '
        Me.chkPav_Cantina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPav_Cantina.Location = New System.Drawing.Point(60, 110)
        Me.chkPav_Cantina.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPav_Cantina.Name = "chkPav_Cantina"
        Me.chkPav_Cantina.Size = New System.Drawing.Size(67, 20)
        Me.chkPav_Cantina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPav_Cantina.TabIndex = 3
        Me.chkPav_Cantina.Text = "Cantina"
        Me.ToolTip1.SetToolTip(Me.chkPav_Cantina, "Pavimento che disperde verso la cantina")
        '
        'chkPav_Garage
        '
        Me.chkPav_Garage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPav_Garage.AutoSize = True
        '
        '
        '
        Me.chkPav_Garage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPav_Garage.Location = New System.Drawing.Point(60, 143)
        Me.chkPav_Garage.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPav_Garage.Name = "chkPav_Garage"
        Me.chkPav_Garage.Size = New System.Drawing.Size(65, 20)
        Me.chkPav_Garage.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPav_Garage.TabIndex = 6
        Me.chkPav_Garage.Text = "Garage"
        Me.ToolTip1.SetToolTip(Me.chkPav_Garage, "Pavimento che disperde verso il garage")
        '
        'chkPav_Esterno
        '
        Me.chkPav_Esterno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPav_Esterno.AutoSize = True
        '
        '
        '
        Me.chkPav_Esterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPav_Esterno.Location = New System.Drawing.Point(60, 176)
        Me.chkPav_Esterno.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPav_Esterno.Name = "chkPav_Esterno"
        Me.chkPav_Esterno.Size = New System.Drawing.Size(66, 20)
        Me.chkPav_Esterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPav_Esterno.TabIndex = 9
        Me.chkPav_Esterno.Text = "Esterno"
        Me.ToolTip1.SetToolTip(Me.chkPav_Esterno, "Pavimento che disperde verso l'esterno")
        '
        'cmbPorta
        '
        Me.cmbPorta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbPorta.DisplayMember = "Text"
        Me.cmbPorta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPorta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPorta.ForeColor = System.Drawing.Color.Black
        Me.cmbPorta.FormattingEnabled = True
        Me.cmbPorta.ItemHeight = 19
        Me.cmbPorta.Location = New System.Drawing.Point(201, 76)
        Me.cmbPorta.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbPorta.Name = "cmbPorta"
        Me.cmbPorta.Size = New System.Drawing.Size(159, 25)
        Me.cmbPorta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPorta.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbPorta, "Verso di dispersione della porta di ingresso")
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(60, 79)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(113, 19)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Verso e direzione"
        '
        'cmbDirezionePorta
        '
        Me.cmbDirezionePorta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbDirezionePorta, 2)
        Me.cmbDirezionePorta.DisplayMember = "Text"
        Me.cmbDirezionePorta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDirezionePorta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirezionePorta.ForeColor = System.Drawing.Color.Black
        Me.cmbDirezionePorta.FormattingEnabled = True
        Me.cmbDirezionePorta.ItemHeight = 19
        Me.cmbDirezionePorta.Location = New System.Drawing.Point(368, 76)
        Me.cmbDirezionePorta.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDirezionePorta.Name = "cmbDirezionePorta"
        Me.cmbDirezionePorta.Size = New System.Drawing.Size(68, 25)
        Me.cmbDirezionePorta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDirezionePorta.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbDirezionePorta, "Direzione geografica della porta di ingresso")
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(60, 145)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(94, 19)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "Larghezza [m]"
        '
        'txtPorta_L
        '
        Me.txtPorta_L.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPorta_L.Location = New System.Drawing.Point(201, 142)
        Me.txtPorta_L.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPorta_L.Name = "txtPorta_L"
        Me.txtPorta_L.Size = New System.Drawing.Size(85, 25)
        Me.txtPorta_L.TabIndex = 8
        Me.txtPorta_L.Text = "0"
        Me.txtPorta_L.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorta_L, "Lunghezza della porta di ingresso in m")
        '
        'txtPorta_H
        '
        Me.txtPorta_H.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel6.SetColumnSpan(Me.txtPorta_H, 2)
        Me.txtPorta_H.Location = New System.Drawing.Point(201, 175)
        Me.txtPorta_H.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPorta_H.Name = "txtPorta_H"
        Me.txtPorta_H.Size = New System.Drawing.Size(85, 25)
        Me.txtPorta_H.TabIndex = 10
        Me.txtPorta_H.Text = "0"
        Me.txtPorta_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorta_H, "Altezza della porta di ingresso in m")
        '
        'cmbParetePorta
        '
        Me.cmbParetePorta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbParetePorta, 3)
        Me.cmbParetePorta.DisplayMember = "Text"
        Me.cmbParetePorta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParetePorta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParetePorta.ForeColor = System.Drawing.Color.Black
        Me.cmbParetePorta.FormattingEnabled = True
        Me.cmbParetePorta.ItemHeight = 19
        Me.cmbParetePorta.Location = New System.Drawing.Point(201, 109)
        Me.cmbParetePorta.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbParetePorta.Name = "cmbParetePorta"
        Me.cmbParetePorta.Size = New System.Drawing.Size(235, 25)
        Me.cmbParetePorta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbParetePorta.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbParetePorta, "Direzione geografica della porta di ingresso")
        '
        'txtPareti_Vano1_L
        '
        Me.txtPareti_Vano1_L.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPareti_Vano1_L.Enabled = False
        Me.txtPareti_Vano1_L.Location = New System.Drawing.Point(219, 75)
        Me.txtPareti_Vano1_L.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPareti_Vano1_L.Name = "txtPareti_Vano1_L"
        Me.txtPareti_Vano1_L.Size = New System.Drawing.Size(85, 25)
        Me.txtPareti_Vano1_L.TabIndex = 5
        Me.txtPareti_Vano1_L.Text = "0"
        Me.txtPareti_Vano1_L.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPareti_Vano1_L, "Lunghezza delle pareti che disperdono verso il vano scale")
        '
        'chkSof_SottoTetto
        '
        Me.chkSof_SottoTetto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSof_SottoTetto.AutoSize = True
        '
        '
        '
        Me.chkSof_SottoTetto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSof_SottoTetto.Location = New System.Drawing.Point(60, 77)
        Me.chkSof_SottoTetto.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSof_SottoTetto.Name = "chkSof_SottoTetto"
        Me.chkSof_SottoTetto.Size = New System.Drawing.Size(83, 20)
        Me.chkSof_SottoTetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSof_SottoTetto.TabIndex = 4
        Me.chkSof_SottoTetto.Text = "Sottotetto"
        Me.ToolTip1.SetToolTip(Me.chkSof_SottoTetto, "Soffitto che disperde verso il sottotetto")
        '
        'chkSof_Esterno
        '
        Me.chkSof_Esterno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSof_Esterno.AutoSize = True
        '
        '
        '
        Me.chkSof_Esterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSof_Esterno.Location = New System.Drawing.Point(60, 110)
        Me.chkSof_Esterno.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSof_Esterno.Name = "chkSof_Esterno"
        Me.chkSof_Esterno.Size = New System.Drawing.Size(66, 20)
        Me.chkSof_Esterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSof_Esterno.TabIndex = 7
        Me.chkSof_Esterno.Text = "Esterno"
        Me.ToolTip1.SetToolTip(Me.chkSof_Esterno, "Soffitto che disperde verso l'esterno")
        '
        'txtSoff_SottoTetto
        '
        Me.txtSoff_SottoTetto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSoff_SottoTetto.Enabled = False
        Me.txtSoff_SottoTetto.Location = New System.Drawing.Point(219, 75)
        Me.txtSoff_SottoTetto.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoff_SottoTetto.Name = "txtSoff_SottoTetto"
        Me.txtSoff_SottoTetto.Size = New System.Drawing.Size(85, 25)
        Me.txtSoff_SottoTetto.TabIndex = 5
        Me.txtSoff_SottoTetto.Text = "0"
        Me.txtSoff_SottoTetto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSoff_SottoTetto, "Area del soffitto che disperde verso il sottotetto")
        '
        'txtSoff_Esterno
        '
        Me.txtSoff_Esterno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSoff_Esterno.Enabled = False
        Me.txtSoff_Esterno.Location = New System.Drawing.Point(219, 108)
        Me.txtSoff_Esterno.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoff_Esterno.Name = "txtSoff_Esterno"
        Me.txtSoff_Esterno.Size = New System.Drawing.Size(85, 25)
        Me.txtSoff_Esterno.TabIndex = 8
        Me.txtSoff_Esterno.Text = "0"
        Me.txtSoff_Esterno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSoff_Esterno, "Area del soffitto che disperde verso l'esterno")
        '
        'chkPareti_Vano1
        '
        Me.chkPareti_Vano1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPareti_Vano1.AutoSize = True
        '
        '
        '
        Me.chkPareti_Vano1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPareti_Vano1.Location = New System.Drawing.Point(60, 77)
        Me.chkPareti_Vano1.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPareti_Vano1.Name = "chkPareti_Vano1"
        Me.chkPareti_Vano1.Size = New System.Drawing.Size(85, 20)
        Me.chkPareti_Vano1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPareti_Vano1.TabIndex = 4
        Me.chkPareti_Vano1.Text = "Vano scale"
        Me.ToolTip1.SetToolTip(Me.chkPareti_Vano1, "Parete che disperde verso il vano scale")
        '
        'chkPareti_Vano2
        '
        Me.chkPareti_Vano2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPareti_Vano2.AutoSize = True
        '
        '
        '
        Me.chkPareti_Vano2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPareti_Vano2.Location = New System.Drawing.Point(60, 110)
        Me.chkPareti_Vano2.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPareti_Vano2.Name = "chkPareti_Vano2"
        Me.chkPareti_Vano2.Size = New System.Drawing.Size(51, 20)
        Me.chkPareti_Vano2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPareti_Vano2.TabIndex = 7
        Me.chkPareti_Vano2.Text = "Altro"
        Me.ToolTip1.SetToolTip(Me.chkPareti_Vano2, "Parete che disperde verso un altro vano non riscaldato")
        '
        'txtPareti_Vano2_L
        '
        Me.txtPareti_Vano2_L.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPareti_Vano2_L.Enabled = False
        Me.txtPareti_Vano2_L.Location = New System.Drawing.Point(219, 108)
        Me.txtPareti_Vano2_L.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPareti_Vano2_L.Name = "txtPareti_Vano2_L"
        Me.txtPareti_Vano2_L.Size = New System.Drawing.Size(85, 25)
        Me.txtPareti_Vano2_L.TabIndex = 8
        Me.txtPareti_Vano2_L.Text = "0"
        Me.txtPareti_Vano2_L.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPareti_Vano2_L, "Lunghezza delle pareti che disperdono verso un altro vano non riscaldato")
        '
        'txtSoff_SottoTetto_P
        '
        Me.txtSoff_SottoTetto_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSoff_SottoTetto_P.Enabled = False
        Me.txtSoff_SottoTetto_P.Location = New System.Drawing.Point(332, 75)
        Me.txtSoff_SottoTetto_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoff_SottoTetto_P.Name = "txtSoff_SottoTetto_P"
        Me.txtSoff_SottoTetto_P.Size = New System.Drawing.Size(85, 25)
        Me.txtSoff_SottoTetto_P.TabIndex = 6
        Me.txtSoff_SottoTetto_P.Text = "0"
        Me.txtSoff_SottoTetto_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSoff_SottoTetto_P, "Perimetro del soffitto che disperde verso il sottotetto")
        '
        'txtSoff_Esterno_P
        '
        Me.txtSoff_Esterno_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSoff_Esterno_P.Enabled = False
        Me.txtSoff_Esterno_P.Location = New System.Drawing.Point(332, 108)
        Me.txtSoff_Esterno_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoff_Esterno_P.Name = "txtSoff_Esterno_P"
        Me.txtSoff_Esterno_P.Size = New System.Drawing.Size(85, 25)
        Me.txtSoff_Esterno_P.TabIndex = 9
        Me.txtSoff_Esterno_P.Text = "0"
        Me.txtSoff_Esterno_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSoff_Esterno_P, "Perimetro del soffitto che disperde verso l'esterno")
        '
        'txtPareti_Vano1_H
        '
        Me.txtPareti_Vano1_H.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPareti_Vano1_H.Enabled = False
        Me.txtPareti_Vano1_H.Location = New System.Drawing.Point(332, 75)
        Me.txtPareti_Vano1_H.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPareti_Vano1_H.Name = "txtPareti_Vano1_H"
        Me.txtPareti_Vano1_H.Size = New System.Drawing.Size(85, 25)
        Me.txtPareti_Vano1_H.TabIndex = 6
        Me.txtPareti_Vano1_H.Text = "0"
        Me.txtPareti_Vano1_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPareti_Vano1_H, "Altezza delle pareti che disperdono verso il vano scale")
        '
        'txtPareti_Vano2_H
        '
        Me.txtPareti_Vano2_H.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPareti_Vano2_H.Enabled = False
        Me.txtPareti_Vano2_H.Location = New System.Drawing.Point(332, 108)
        Me.txtPareti_Vano2_H.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPareti_Vano2_H.Name = "txtPareti_Vano2_H"
        Me.txtPareti_Vano2_H.Size = New System.Drawing.Size(85, 25)
        Me.txtPareti_Vano2_H.TabIndex = 9
        Me.txtPareti_Vano2_H.Text = "0"
        Me.txtPareti_Vano2_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPareti_Vano2_H, "Lunghezza delle pareti che disperdono verso un altro vano")
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(241, 52)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(40, 19)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "L [m]"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(353, 52)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 19)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "H [m]"
        '
        'chkSof_interno
        '
        Me.chkSof_interno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSof_interno.AutoSize = True
        '
        '
        '
        Me.chkSof_interno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSof_interno.Location = New System.Drawing.Point(60, 143)
        Me.chkSof_interno.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSof_interno.Name = "chkSof_interno"
        Me.chkSof_interno.Size = New System.Drawing.Size(131, 20)
        Me.chkSof_interno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSof_interno.TabIndex = 10
        Me.chkSof_interno.Text = "Edificio confinante"
        Me.ToolTip1.SetToolTip(Me.chkSof_interno, "Soffitto che disperde verso un edificio confinante")
        '
        'txtSoff_interno
        '
        Me.txtSoff_interno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSoff_interno.Enabled = False
        Me.txtSoff_interno.Location = New System.Drawing.Point(219, 141)
        Me.txtSoff_interno.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoff_interno.Name = "txtSoff_interno"
        Me.txtSoff_interno.Size = New System.Drawing.Size(85, 25)
        Me.txtSoff_interno.TabIndex = 11
        Me.txtSoff_interno.Text = "0"
        Me.txtSoff_interno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSoff_interno, "Area del soffitto che disperde verso l'interno")
        '
        'txtSoff_interno_P
        '
        Me.txtSoff_interno_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSoff_interno_P.Enabled = False
        Me.txtSoff_interno_P.Location = New System.Drawing.Point(332, 141)
        Me.txtSoff_interno_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoff_interno_P.Name = "txtSoff_interno_P"
        Me.txtSoff_interno_P.Size = New System.Drawing.Size(85, 25)
        Me.txtSoff_interno_P.TabIndex = 12
        Me.txtSoff_interno_P.Text = "0"
        Me.txtSoff_interno_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSoff_interno_P, "Perimetro del soffitto che disperde verso l'interno")
        '
        'chkPareti_EC
        '
        Me.chkPareti_EC.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPareti_EC.AutoSize = True
        '
        '
        '
        Me.chkPareti_EC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPareti_EC.Location = New System.Drawing.Point(60, 143)
        Me.chkPareti_EC.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPareti_EC.Name = "chkPareti_EC"
        Me.chkPareti_EC.Size = New System.Drawing.Size(131, 20)
        Me.chkPareti_EC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPareti_EC.TabIndex = 10
        Me.chkPareti_EC.Text = "Edificio confinante"
        Me.ToolTip1.SetToolTip(Me.chkPareti_EC, "Parete che disperde verso un edificio confinante")
        '
        'txtPareti_EC_L
        '
        Me.txtPareti_EC_L.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPareti_EC_L.Enabled = False
        Me.txtPareti_EC_L.Location = New System.Drawing.Point(219, 141)
        Me.txtPareti_EC_L.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPareti_EC_L.Name = "txtPareti_EC_L"
        Me.txtPareti_EC_L.Size = New System.Drawing.Size(85, 25)
        Me.txtPareti_EC_L.TabIndex = 11
        Me.txtPareti_EC_L.Text = "0"
        Me.txtPareti_EC_L.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPareti_EC_L, "Lunghezza delle pareti che disperdono verso un edificio riscaldato da altro impian" & _
        "to")
        '
        'txtPareti_EC_H
        '
        Me.txtPareti_EC_H.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPareti_EC_H.Enabled = False
        Me.txtPareti_EC_H.Location = New System.Drawing.Point(332, 141)
        Me.txtPareti_EC_H.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPareti_EC_H.Name = "txtPareti_EC_H"
        Me.txtPareti_EC_H.Size = New System.Drawing.Size(85, 25)
        Me.txtPareti_EC_H.TabIndex = 12
        Me.txtPareti_EC_H.Text = "0"
        Me.txtPareti_EC_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPareti_EC_H, "Lunghezza delle pareti che disperdono verso un edificio riscaldato da altro impian" & _
        "to")
        '
        'Label38
        '
        Me.Label38.Image = CType(resources.GetObject("Label38.Image"), System.Drawing.Image)
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(19, 15)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(33, 37)
        Me.Label38.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.Image = Global.Termolog.My.Resources.Resources.soffitto1
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(19, 15)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(33, 37)
        Me.Label36.TabIndex = 0
        '
        'Label35
        '
        Me.Label35.Image = Global.Termolog.My.Resources.Resources.non_riscaldato
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(19, 15)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(33, 37)
        Me.Label35.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label2, 3)
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(60, 25)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Soffitto disperdente verso:"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel5.SetColumnSpan(Me.Label15, 5)
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(60, 25)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(332, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Pareti verso ambiente non riscaldato o edificio confinante"
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label24.Location = New System.Drawing.Point(60, 25)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(102, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Porta di ingresso"
        '
        'Label37
        '
        Me.Label37.Image = Global.Termolog.My.Resources.Resources.pavimento1
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(19, 15)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 37)
        Me.Label37.TabIndex = 67
        '
        'txtPav_Terreno
        '
        Me.txtPav_Terreno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Terreno.Enabled = False
        Me.txtPav_Terreno.Location = New System.Drawing.Point(219, 75)
        Me.txtPav_Terreno.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Terreno.Name = "txtPav_Terreno"
        Me.txtPav_Terreno.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Terreno.TabIndex = 1
        Me.txtPav_Terreno.Text = "0"
        Me.txtPav_Terreno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Terreno, "Area del pavimento che disperde verso il terreno")
        '
        'txtPav_Cantina
        '
        Me.txtPav_Cantina.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Cantina.Enabled = False
        Me.txtPav_Cantina.Location = New System.Drawing.Point(219, 108)
        Me.txtPav_Cantina.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Cantina.Name = "txtPav_Cantina"
        Me.txtPav_Cantina.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Cantina.TabIndex = 4
        Me.txtPav_Cantina.Text = "0"
        Me.txtPav_Cantina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Cantina, "Area del pavimento che disperde verso la cantina")
        '
        'txtPav_Garage
        '
        Me.txtPav_Garage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Garage.Enabled = False
        Me.txtPav_Garage.Location = New System.Drawing.Point(219, 141)
        Me.txtPav_Garage.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Garage.Name = "txtPav_Garage"
        Me.txtPav_Garage.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Garage.TabIndex = 7
        Me.txtPav_Garage.Text = "0"
        Me.txtPav_Garage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Garage, "Area del pavimento che disperde verso il garage")
        '
        'txtPav_Esterno
        '
        Me.txtPav_Esterno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Esterno.Enabled = False
        Me.txtPav_Esterno.Location = New System.Drawing.Point(219, 174)
        Me.txtPav_Esterno.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Esterno.Name = "txtPav_Esterno"
        Me.txtPav_Esterno.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Esterno.TabIndex = 10
        Me.txtPav_Esterno.Text = "0"
        Me.txtPav_Esterno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Esterno, "Area del pavimento che disperde verso l'esterno")
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(228, 52)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Area [m²]"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(332, 52)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 19)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Perimetro [m]"
        '
        'txtPav_Terreno_P
        '
        Me.txtPav_Terreno_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Terreno_P.Enabled = False
        Me.txtPav_Terreno_P.Location = New System.Drawing.Point(332, 75)
        Me.txtPav_Terreno_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Terreno_P.Name = "txtPav_Terreno_P"
        Me.txtPav_Terreno_P.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Terreno_P.TabIndex = 2
        Me.txtPav_Terreno_P.Text = "0"
        Me.txtPav_Terreno_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Terreno_P, "Perimetro del pavimento che disperde verso il terreno")
        '
        'txtPav_Cantina_P
        '
        Me.txtPav_Cantina_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Cantina_P.Enabled = False
        Me.txtPav_Cantina_P.Location = New System.Drawing.Point(332, 108)
        Me.txtPav_Cantina_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Cantina_P.Name = "txtPav_Cantina_P"
        Me.txtPav_Cantina_P.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Cantina_P.TabIndex = 5
        Me.txtPav_Cantina_P.Text = "0"
        Me.txtPav_Cantina_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Cantina_P, "Perimetro del pavimento che disperde verso la cantina")
        '
        'txtPav_Garage_P
        '
        Me.txtPav_Garage_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Garage_P.Enabled = False
        Me.txtPav_Garage_P.Location = New System.Drawing.Point(332, 141)
        Me.txtPav_Garage_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Garage_P.Name = "txtPav_Garage_P"
        Me.txtPav_Garage_P.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Garage_P.TabIndex = 8
        Me.txtPav_Garage_P.Text = "0"
        Me.txtPav_Garage_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Garage_P, "Perimetro del pavimento che disperde verso il garage")
        '
        'txtPav_Esterno_P
        '
        Me.txtPav_Esterno_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_Esterno_P.Enabled = False
        Me.txtPav_Esterno_P.Location = New System.Drawing.Point(332, 174)
        Me.txtPav_Esterno_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_Esterno_P.Name = "txtPav_Esterno_P"
        Me.txtPav_Esterno_P.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_Esterno_P.TabIndex = 11
        Me.txtPav_Esterno_P.Text = "0"
        Me.txtPav_Esterno_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_Esterno_P, "Perimetro del pavimento che disperde verso l'esterno")
        '
        'chkPav_interno
        '
        Me.chkPav_interno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPav_interno.AutoSize = True
        '
        '
        '
        Me.chkPav_interno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPav_interno.Location = New System.Drawing.Point(60, 209)
        Me.chkPav_interno.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPav_interno.Name = "chkPav_interno"
        Me.chkPav_interno.Size = New System.Drawing.Size(131, 20)
        Me.chkPav_interno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPav_interno.TabIndex = 12
        Me.chkPav_interno.Text = "Edificio confinante"
        Me.ToolTip1.SetToolTip(Me.chkPav_interno, "Pavimento che disperde verso un edificio confinante")
        '
        'txtPav_interno
        '
        Me.txtPav_interno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_interno.Enabled = False
        Me.txtPav_interno.Location = New System.Drawing.Point(219, 207)
        Me.txtPav_interno.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_interno.Name = "txtPav_interno"
        Me.txtPav_interno.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_interno.TabIndex = 13
        Me.txtPav_interno.Text = "0"
        Me.txtPav_interno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_interno, "Area del pavimento che disperde verso l'interno")
        '
        'txtPav_interno_P
        '
        Me.txtPav_interno_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPav_interno_P.Enabled = False
        Me.txtPav_interno_P.Location = New System.Drawing.Point(332, 207)
        Me.txtPav_interno_P.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPav_interno_P.Name = "txtPav_interno_P"
        Me.txtPav_interno_P.Size = New System.Drawing.Size(85, 25)
        Me.txtPav_interno_P.TabIndex = 14
        Me.txtPav_interno_P.Text = "0"
        Me.txtPav_interno_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPav_interno_P, "Perimetro del pavimento che disperde verso l'interno")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel1.Location = New System.Drawing.Point(19, 55)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel1.Size = New System.Drawing.Size(482, 267)
        Me.Panel1.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label37, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPav_interno, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPav_Esterno, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPav_Garage, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPav_Cantina, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPav_Terreno, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Esterno, 4, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Garage, 4, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Cantina, 4, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Terreno, 4, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 6, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_interno, 4, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Terreno_P, 6, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Cantina_P, 6, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Garage_P, 6, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_Esterno_P, 6, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPav_interno_P, 6, 7)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 9
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(480, 265)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(60, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(177, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Pavimento disperdente verso:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel2.Location = New System.Drawing.Point(527, 55)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel2.Size = New System.Drawing.Size(482, 267)
        Me.Panel2.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label41, 6, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.chkSof_Esterno, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.chkSof_SottoTetto, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label40, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label36, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSoff_Esterno, 4, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSoff_SottoTetto, 4, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.chkSof_interno, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSoff_interno, 4, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSoff_SottoTetto_P, 6, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSoff_Esterno_P, 6, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSoff_interno_P, 6, 5)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 9
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(480, 265)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label41.AutoSize = True
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(332, 52)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(92, 19)
        Me.Label41.TabIndex = 3
        Me.Label41.Text = "Perimetro [m]"
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label40.AutoSize = True
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(228, 52)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(66, 19)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = "Area [m²]"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel3.Location = New System.Drawing.Point(19, 348)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel3.Size = New System.Drawing.Size(482, 225)
        Me.Panel3.TabIndex = 3
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 8
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtPareti_Vano1_L, 4, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label35, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label15, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.chkPareti_Vano1, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.chkPareti_Vano2, 2, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.chkPareti_EC, 2, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.txtPareti_Vano2_L, 4, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.Label20, 4, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label21, 6, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.txtPareti_EC_L, 4, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.txtPareti_Vano1_H, 6, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtPareti_Vano2_H, 6, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.txtPareti_EC_H, 6, 5)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 9
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(480, 223)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TableLayoutPanel6)
        Me.Panel4.Location = New System.Drawing.Point(527, 348)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel4.Size = New System.Drawing.Size(482, 225)
        Me.Panel4.TabIndex = 4
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 8
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label38, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label24, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label25, 2, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label26, 2, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.txtPorta_L, 4, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbParetePorta, 4, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbDirezionePorta, 5, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbPorta, 4, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 2, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.Label6, 2, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.txtPorta_H, 4, 6)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 9
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(480, 223)
        Me.TableLayoutPanel6.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(60, 178)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 19)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Altezza [m]"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(60, 112)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 19)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Parete ospitante"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label39, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 1, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 13)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1029, 640)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label39, 6)
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(3, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(1023, 32)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "DISPERSIONI SOFFITTO e PAVIMENTO"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctrRelazione_Wizard_ZNC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrRelazione_Wizard_ZNC"
        Me.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.Size = New System.Drawing.Size(1029, 653)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkPav_Terreno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSof_SottoTetto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkPav_Esterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPav_Garage As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPav_Cantina As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSof_Esterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPav_Terreno As System.Windows.Forms.TextBox
    Friend WithEvents txtPav_Cantina As System.Windows.Forms.TextBox
    Friend WithEvents txtPav_Garage As System.Windows.Forms.TextBox
    Friend WithEvents txtPav_Esterno As System.Windows.Forms.TextBox
    Friend WithEvents txtPareti_Vano1_L As System.Windows.Forms.TextBox
    Friend WithEvents txtSoff_SottoTetto As System.Windows.Forms.TextBox
    Friend WithEvents txtSoff_Esterno As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkPareti_Vano1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPareti_Vano2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtPareti_Vano2_L As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPav_Terreno_P As System.Windows.Forms.TextBox
    Friend WithEvents txtPav_Cantina_P As System.Windows.Forms.TextBox
    Friend WithEvents txtPav_Garage_P As System.Windows.Forms.TextBox
    Friend WithEvents txtPav_Esterno_P As System.Windows.Forms.TextBox
    Friend WithEvents txtSoff_SottoTetto_P As System.Windows.Forms.TextBox
    Friend WithEvents txtSoff_Esterno_P As System.Windows.Forms.TextBox
    Friend WithEvents txtPareti_Vano1_H As System.Windows.Forms.TextBox
    Friend WithEvents txtPareti_Vano2_H As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbPorta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbDirezionePorta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtPorta_L As System.Windows.Forms.TextBox
    Friend WithEvents txtPorta_H As System.Windows.Forms.TextBox
    Friend WithEvents chkPav_interno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtPav_interno As System.Windows.Forms.TextBox
    Friend WithEvents txtPav_interno_P As System.Windows.Forms.TextBox
    Friend WithEvents chkSof_interno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtSoff_interno As System.Windows.Forms.TextBox
    Friend WithEvents txtSoff_interno_P As System.Windows.Forms.TextBox
    Friend WithEvents chkPareti_EC As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtPareti_EC_L As System.Windows.Forms.TextBox
    Friend WithEvents txtPareti_EC_H As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbParetePorta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
