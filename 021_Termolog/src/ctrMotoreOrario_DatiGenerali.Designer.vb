<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_DatiGenerali
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMotoreOrario_DatiGenerali))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbNorma = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.cmbTemp = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtf_int_c = New RensaTra.Controlli.LogicalTextBox()
        Me.txtf_C_c = New RensaTra.Controlli.LogicalTextBox()
        Me.txtf_H_c = New RensaTra.Controlli.LogicalTextBox()
        Me.txtf_sol_c = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel_Temperatura = New System.Windows.Forms.Panel()
        Me.PanelModello = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelFrazioni = New System.Windows.Forms.Panel()
        Me.txtH_tb = New System.Windows.Forms.Label()
        Me.txtPhi_H = New System.Windows.Forms.Label()
        Me.txtPhi_C = New System.Windows.Forms.Label()
        Me.txtA_use = New System.Windows.Forms.Label()
        Me.PanelTerreno = New System.Windows.Forms.Panel()
        Me.txtD_w_e = New System.Windows.Forms.TextBox()
        Me.txtf_f = New System.Windows.Forms.TextBox()
        Me.txtP = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtR_f = New System.Windows.Forms.TextBox()
        Me.txtlambdag = New System.Windows.Forms.TextBox()
        Me.txtA_f_tot = New System.Windows.Forms.TextBox()
        Me.txttheta_e_amp = New System.Windows.Forms.TextBox()
        Me.txttheta_e_an = New System.Windows.Forms.TextBox()
        Me.txttheta_int_amp = New System.Windows.Forms.TextBox()
        Me.txttheta_int_an = New System.Windows.Forms.TextBox()
        Me.txttau = New System.Windows.Forms.TextBox()
        Me.txtbeta = New System.Windows.Forms.TextBox()
        Me.txtalpha = New System.Windows.Forms.TextBox()
        Me.txtR_s_i = New System.Windows.Forms.TextBox()
        Me.txtR_s_e = New System.Windows.Forms.TextBox()
        Me.txtdelta = New System.Windows.Forms.TextBox()
        Me.txtpsi_wf = New System.Windows.Forms.TextBox()
        Me.txtrhoc = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PanelDettagli = New System.Windows.Forms.Panel()
        Me.Panel3.SuspendLayout()
        Me.Panel_Temperatura.SuspendLayout()
        Me.PanelModello.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelFrazioni.SuspendLayout()
        Me.PanelTerreno.SuspendLayout()
        Me.PanelDettagli.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbNorma
        '
        resources.ApplyResources(Me.cmbNorma, "cmbNorma")
        Me.cmbNorma.DisplayMember = "Text"
        Me.cmbNorma.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNorma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNorma.ForeColor = System.Drawing.Color.Black
        Me.cmbNorma.FormattingEnabled = True
        Me.cmbNorma.Items.AddRange(New Object() {Me.ComboItem2, Me.ComboItem1})
        Me.cmbNorma.Name = "cmbNorma"
        Me.cmbNorma.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbNorma, resources.GetString("cmbNorma.ToolTip"))
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'cmbTemp
        '
        resources.ApplyResources(Me.cmbTemp, "cmbTemp")
        Me.cmbTemp.DisplayMember = "Text"
        Me.cmbTemp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTemp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTemp.DropDownWidth = 550
        Me.cmbTemp.ForeColor = System.Drawing.Color.Black
        Me.cmbTemp.FormattingEnabled = True
        Me.cmbTemp.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4})
        Me.cmbTemp.Name = "cmbTemp"
        Me.cmbTemp.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbTemp, resources.GetString("cmbTemp.ToolTip"))
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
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
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'txtf_int_c
        '
        Me.txtf_int_c.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtf_int_c, "txtf_int_c")
        Me.txtf_int_c.Name = "txtf_int_c"
        Me.txtf_int_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtf_int_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtf_int_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtf_int_c.ValoreMaxValidazione = 0R
        Me.txtf_int_c.ValoreMinValidazione = 0R
        '
        'txtf_C_c
        '
        Me.txtf_C_c.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtf_C_c, "txtf_C_c")
        Me.txtf_C_c.Name = "txtf_C_c"
        Me.txtf_C_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtf_C_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtf_C_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtf_C_c.ValoreMaxValidazione = 0R
        Me.txtf_C_c.ValoreMinValidazione = 0R
        '
        'txtf_H_c
        '
        Me.txtf_H_c.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtf_H_c, "txtf_H_c")
        Me.txtf_H_c.Name = "txtf_H_c"
        Me.txtf_H_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtf_H_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtf_H_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtf_H_c.ValoreMaxValidazione = 0R
        Me.txtf_H_c.ValoreMinValidazione = 0R
        '
        'txtf_sol_c
        '
        Me.txtf_sol_c.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtf_sol_c, "txtf_sol_c")
        Me.txtf_sol_c.Name = "txtf_sol_c"
        Me.txtf_sol_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtf_sol_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtf_sol_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtf_sol_c.ValoreMaxValidazione = 0R
        Me.txtf_sol_c.ValoreMinValidazione = 0R
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.Panel_Temperatura)
        Me.Panel3.Controls.Add(Me.PanelModello)
        Me.Panel3.Name = "Panel3"
        '
        'Panel_Temperatura
        '
        resources.ApplyResources(Me.Panel_Temperatura, "Panel_Temperatura")
        Me.Panel_Temperatura.BackColor = System.Drawing.Color.White
        Me.Panel_Temperatura.Controls.Add(Me.cmbTemp)
        Me.Panel_Temperatura.Name = "Panel_Temperatura"
        '
        'PanelModello
        '
        resources.ApplyResources(Me.PanelModello, "PanelModello")
        Me.PanelModello.BackColor = System.Drawing.Color.White
        Me.PanelModello.Controls.Add(Me.cmbNorma)
        Me.PanelModello.Name = "PanelModello"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PanelFrazioni)
        Me.Panel1.Controls.Add(Me.txtH_tb)
        Me.Panel1.Controls.Add(Me.txtPhi_H)
        Me.Panel1.Controls.Add(Me.txtPhi_C)
        Me.Panel1.Controls.Add(Me.txtA_use)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Name = "Panel1"
        '
        'PanelFrazioni
        '
        Me.PanelFrazioni.Controls.Add(Me.Label1)
        Me.PanelFrazioni.Controls.Add(Me.Label24)
        Me.PanelFrazioni.Controls.Add(Me.Label2)
        Me.PanelFrazioni.Controls.Add(Me.txtf_int_c)
        Me.PanelFrazioni.Controls.Add(Me.Label23)
        Me.PanelFrazioni.Controls.Add(Me.txtf_sol_c)
        Me.PanelFrazioni.Controls.Add(Me.txtf_H_c)
        Me.PanelFrazioni.Controls.Add(Me.txtf_C_c)
        resources.ApplyResources(Me.PanelFrazioni, "PanelFrazioni")
        Me.PanelFrazioni.Name = "PanelFrazioni"
        '
        'txtH_tb
        '
        resources.ApplyResources(Me.txtH_tb, "txtH_tb")
        Me.txtH_tb.Name = "txtH_tb"
        '
        'txtPhi_H
        '
        resources.ApplyResources(Me.txtPhi_H, "txtPhi_H")
        Me.txtPhi_H.Name = "txtPhi_H"
        '
        'txtPhi_C
        '
        resources.ApplyResources(Me.txtPhi_C, "txtPhi_C")
        Me.txtPhi_C.Name = "txtPhi_C"
        '
        'txtA_use
        '
        resources.ApplyResources(Me.txtA_use, "txtA_use")
        Me.txtA_use.Name = "txtA_use"
        '
        'PanelTerreno
        '
        Me.PanelTerreno.BackColor = System.Drawing.Color.White
        Me.PanelTerreno.Controls.Add(Me.txtD_w_e)
        Me.PanelTerreno.Controls.Add(Me.txtf_f)
        Me.PanelTerreno.Controls.Add(Me.txtP)
        Me.PanelTerreno.Controls.Add(Me.Label60)
        Me.PanelTerreno.Controls.Add(Me.Label55)
        Me.PanelTerreno.Controls.Add(Me.txtR_f)
        Me.PanelTerreno.Controls.Add(Me.txtlambdag)
        Me.PanelTerreno.Controls.Add(Me.txtA_f_tot)
        Me.PanelTerreno.Controls.Add(Me.txttheta_e_amp)
        Me.PanelTerreno.Controls.Add(Me.txttheta_e_an)
        Me.PanelTerreno.Controls.Add(Me.txttheta_int_amp)
        Me.PanelTerreno.Controls.Add(Me.txttheta_int_an)
        Me.PanelTerreno.Controls.Add(Me.txttau)
        Me.PanelTerreno.Controls.Add(Me.txtbeta)
        Me.PanelTerreno.Controls.Add(Me.txtalpha)
        Me.PanelTerreno.Controls.Add(Me.txtR_s_i)
        Me.PanelTerreno.Controls.Add(Me.txtR_s_e)
        Me.PanelTerreno.Controls.Add(Me.txtdelta)
        Me.PanelTerreno.Controls.Add(Me.txtpsi_wf)
        Me.PanelTerreno.Controls.Add(Me.txtrhoc)
        Me.PanelTerreno.Controls.Add(Me.Label36)
        Me.PanelTerreno.Controls.Add(Me.Label37)
        Me.PanelTerreno.Controls.Add(Me.Label38)
        Me.PanelTerreno.Controls.Add(Me.Label59)
        Me.PanelTerreno.Controls.Add(Me.Label58)
        Me.PanelTerreno.Controls.Add(Me.Label57)
        Me.PanelTerreno.Controls.Add(Me.Label39)
        Me.PanelTerreno.Controls.Add(Me.Label40)
        Me.PanelTerreno.Controls.Add(Me.Label41)
        Me.PanelTerreno.Controls.Add(Me.Label42)
        Me.PanelTerreno.Controls.Add(Me.Label44)
        Me.PanelTerreno.Controls.Add(Me.Label45)
        Me.PanelTerreno.Controls.Add(Me.Label46)
        Me.PanelTerreno.Controls.Add(Me.Label47)
        Me.PanelTerreno.Controls.Add(Me.Label53)
        Me.PanelTerreno.Controls.Add(Me.Label54)
        Me.PanelTerreno.Controls.Add(Me.Label56)
        Me.PanelTerreno.Controls.Add(Me.Label9)
        Me.PanelTerreno.Controls.Add(Me.Label10)
        Me.PanelTerreno.Controls.Add(Me.Label22)
        Me.PanelTerreno.Controls.Add(Me.Label28)
        Me.PanelTerreno.Controls.Add(Me.Label29)
        Me.PanelTerreno.Controls.Add(Me.Label33)
        Me.PanelTerreno.Controls.Add(Me.Label34)
        Me.PanelTerreno.Controls.Add(Me.Label35)
        Me.PanelTerreno.Controls.Add(Me.Label43)
        Me.PanelTerreno.Controls.Add(Me.Label48)
        Me.PanelTerreno.Controls.Add(Me.Label49)
        Me.PanelTerreno.Controls.Add(Me.Label50)
        Me.PanelTerreno.Controls.Add(Me.Label51)
        Me.PanelTerreno.Controls.Add(Me.Label52)
        Me.PanelTerreno.Controls.Add(Me.Label19)
        resources.ApplyResources(Me.PanelTerreno, "PanelTerreno")
        Me.PanelTerreno.Name = "PanelTerreno"
        '
        'txtD_w_e
        '
        resources.ApplyResources(Me.txtD_w_e, "txtD_w_e")
        Me.txtD_w_e.Name = "txtD_w_e"
        '
        'txtf_f
        '
        resources.ApplyResources(Me.txtf_f, "txtf_f")
        Me.txtf_f.Name = "txtf_f"
        '
        'txtP
        '
        resources.ApplyResources(Me.txtP, "txtP")
        Me.txtP.Name = "txtP"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'txtR_f
        '
        resources.ApplyResources(Me.txtR_f, "txtR_f")
        Me.txtR_f.Name = "txtR_f"
        '
        'txtlambdag
        '
        resources.ApplyResources(Me.txtlambdag, "txtlambdag")
        Me.txtlambdag.Name = "txtlambdag"
        '
        'txtA_f_tot
        '
        resources.ApplyResources(Me.txtA_f_tot, "txtA_f_tot")
        Me.txtA_f_tot.Name = "txtA_f_tot"
        '
        'txttheta_e_amp
        '
        resources.ApplyResources(Me.txttheta_e_amp, "txttheta_e_amp")
        Me.txttheta_e_amp.Name = "txttheta_e_amp"
        '
        'txttheta_e_an
        '
        resources.ApplyResources(Me.txttheta_e_an, "txttheta_e_an")
        Me.txttheta_e_an.Name = "txttheta_e_an"
        '
        'txttheta_int_amp
        '
        resources.ApplyResources(Me.txttheta_int_amp, "txttheta_int_amp")
        Me.txttheta_int_amp.Name = "txttheta_int_amp"
        '
        'txttheta_int_an
        '
        resources.ApplyResources(Me.txttheta_int_an, "txttheta_int_an")
        Me.txttheta_int_an.Name = "txttheta_int_an"
        '
        'txttau
        '
        resources.ApplyResources(Me.txttau, "txttau")
        Me.txttau.Name = "txttau"
        '
        'txtbeta
        '
        resources.ApplyResources(Me.txtbeta, "txtbeta")
        Me.txtbeta.Name = "txtbeta"
        '
        'txtalpha
        '
        resources.ApplyResources(Me.txtalpha, "txtalpha")
        Me.txtalpha.Name = "txtalpha"
        '
        'txtR_s_i
        '
        resources.ApplyResources(Me.txtR_s_i, "txtR_s_i")
        Me.txtR_s_i.Name = "txtR_s_i"
        '
        'txtR_s_e
        '
        resources.ApplyResources(Me.txtR_s_e, "txtR_s_e")
        Me.txtR_s_e.Name = "txtR_s_e"
        '
        'txtdelta
        '
        resources.ApplyResources(Me.txtdelta, "txtdelta")
        Me.txtdelta.Name = "txtdelta"
        '
        'txtpsi_wf
        '
        resources.ApplyResources(Me.txtpsi_wf, "txtpsi_wf")
        Me.txtpsi_wf.Name = "txtpsi_wf"
        '
        'txtrhoc
        '
        resources.ApplyResources(Me.txtrhoc, "txtrhoc")
        Me.txtrhoc.Name = "txtrhoc"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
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
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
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
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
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
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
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
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'PanelDettagli
        '
        resources.ApplyResources(Me.PanelDettagli, "PanelDettagli")
        Me.PanelDettagli.Controls.Add(Me.Panel1)
        Me.PanelDettagli.Controls.Add(Me.Panel3)
        Me.PanelDettagli.Name = "PanelDettagli"
        '
        'ctrMotoreOrario_DatiGenerali
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTerreno)
        Me.Controls.Add(Me.PanelDettagli)
        Me.Name = "ctrMotoreOrario_DatiGenerali"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel_Temperatura.ResumeLayout(False)
        Me.PanelModello.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelFrazioni.ResumeLayout(False)
        Me.PanelFrazioni.PerformLayout()
        Me.PanelTerreno.ResumeLayout(False)
        Me.PanelTerreno.PerformLayout()
        Me.PanelDettagli.ResumeLayout(False)
        Me.PanelDettagli.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtf_int_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtf_C_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtf_H_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtf_sol_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelTerreno As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtR_f As System.Windows.Forms.TextBox
    Friend WithEvents txtlambdag As System.Windows.Forms.TextBox
    Friend WithEvents txtA_f_tot As System.Windows.Forms.TextBox
    Friend WithEvents txttheta_e_amp As System.Windows.Forms.TextBox
    Friend WithEvents txttheta_e_an As System.Windows.Forms.TextBox
    Friend WithEvents txttheta_int_amp As System.Windows.Forms.TextBox
    Friend WithEvents txttheta_int_an As System.Windows.Forms.TextBox
    Friend WithEvents txttau As System.Windows.Forms.TextBox
    Friend WithEvents txtbeta As System.Windows.Forms.TextBox
    Friend WithEvents txtalpha As System.Windows.Forms.TextBox
    Friend WithEvents txtR_s_i As System.Windows.Forms.TextBox
    Friend WithEvents txtR_s_e As System.Windows.Forms.TextBox
    Friend WithEvents txtdelta As System.Windows.Forms.TextBox
    Friend WithEvents txtpsi_wf As System.Windows.Forms.TextBox
    Friend WithEvents txtrhoc As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtD_w_e As System.Windows.Forms.TextBox
    Friend WithEvents txtf_f As System.Windows.Forms.TextBox
    Friend WithEvents txtP As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtH_tb As System.Windows.Forms.Label
    Friend WithEvents txtPhi_H As System.Windows.Forms.Label
    Friend WithEvents txtPhi_C As System.Windows.Forms.Label
    Friend WithEvents txtA_use As System.Windows.Forms.Label
    Friend WithEvents PanelFrazioni As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel_Temperatura As System.Windows.Forms.Panel
    Friend WithEvents PanelModello As System.Windows.Forms.Panel
    Friend WithEvents PanelDettagli As System.Windows.Forms.Panel
    Friend WithEvents cmbTemp As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbNorma As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem

End Class
