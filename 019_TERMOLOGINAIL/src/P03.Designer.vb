<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P03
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
        Me.P03_chk_DL_T = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_R = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_P = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_N = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_L = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_H = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_F = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_D = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_B = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_Z = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_S = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_Q = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_O = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_M = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_I = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_G = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_E = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_C = New System.Windows.Forms.CheckBox()
        Me.P03_chk_DL_A = New System.Windows.Forms.CheckBox()
        Me.P03_Modello01 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P03_Costruttore01 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel15 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P03_selTipoFluido01 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P03_selTipoGen01 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P03_PotUtile01 = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P03_PotFoc01 = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P03_PresFab01 = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P03_NumeroFab01 = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P03_chk_Acs = New System.Windows.Forms.CheckBox()
        Me.P03_chk_Risc = New System.Windows.Forms.CheckBox()
        Me.P03_selVaso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P03_selTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P03_dat_inst = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.expCaratteristicheImp = New System.Windows.Forms.Panel()
        Me.PanelGeneratore = New System.Windows.Forms.Panel()
        Me.btnFindUtente = New DevComponents.DotNetBar.ButtonX()
        Me.expDestinazioneLocaliRisc = New System.Windows.Forms.Panel()
        Me.CtrTitolo3 = New TERMOLOG.INAIL.ctrTitolo()
        Me.CtrTitolo2 = New TERMOLOG.INAIL.ctrTitolo()
        Me.CtrTitolo1 = New TERMOLOG.INAIL.ctrTitolo()
        Me.expCaratteristicheImp.SuspendLayout()
        Me.PanelGeneratore.SuspendLayout()
        Me.expDestinazioneLocaliRisc.SuspendLayout()
        Me.SuspendLayout()
        '
        'P03_chk_DL_T
        '
        Me.P03_chk_DL_T.AutoSize = True
        Me.P03_chk_DL_T.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_T.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_T.Location = New System.Drawing.Point(252, 325)
        Me.P03_chk_DL_T.Name = "P03_chk_DL_T"
        Me.P03_chk_DL_T.Size = New System.Drawing.Size(139, 23)
        Me.P03_chk_DL_T.TabIndex = 17
        Me.P03_chk_DL_T.Text = "T- Ufficio pubblico"
        Me.P03_chk_DL_T.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_R
        '
        Me.P03_chk_DL_R.AutoSize = True
        Me.P03_chk_DL_R.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_R.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_R.Location = New System.Drawing.Point(252, 290)
        Me.P03_chk_DL_R.Name = "P03_chk_DL_R"
        Me.P03_chk_DL_R.Size = New System.Drawing.Size(122, 23)
        Me.P03_chk_DL_R.TabIndex = 15
        Me.P03_chk_DL_R.Text = "R- Stabilimento"
        Me.P03_chk_DL_R.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_P
        '
        Me.P03_chk_DL_P.AutoSize = True
        Me.P03_chk_DL_P.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_P.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_P.Location = New System.Drawing.Point(252, 255)
        Me.P03_chk_DL_P.Name = "P03_chk_DL_P"
        Me.P03_chk_DL_P.Size = New System.Drawing.Size(108, 23)
        Me.P03_chk_DL_P.TabIndex = 13
        Me.P03_chk_DL_P.Text = "P- Ristorante"
        Me.P03_chk_DL_P.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_N
        '
        Me.P03_chk_DL_N.AutoSize = True
        Me.P03_chk_DL_N.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_N.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_N.Location = New System.Drawing.Point(252, 220)
        Me.P03_chk_DL_N.Name = "P03_chk_DL_N"
        Me.P03_chk_DL_N.Size = New System.Drawing.Size(105, 23)
        Me.P03_chk_DL_N.TabIndex = 11
        Me.P03_chk_DL_N.Text = "N- Ospedale"
        Me.P03_chk_DL_N.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_L
        '
        Me.P03_chk_DL_L.AutoSize = True
        Me.P03_chk_DL_L.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_L.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_L.Location = New System.Drawing.Point(252, 185)
        Me.P03_chk_DL_L.Name = "P03_chk_DL_L"
        Me.P03_chk_DL_L.Size = New System.Drawing.Size(138, 23)
        Me.P03_chk_DL_L.TabIndex = 9
        Me.P03_chk_DL_L.Text = "L- Mostra, Museo"
        Me.P03_chk_DL_L.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_H
        '
        Me.P03_chk_DL_H.AutoSize = True
        Me.P03_chk_DL_H.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_H.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_H.Location = New System.Drawing.Point(252, 150)
        Me.P03_chk_DL_H.Name = "P03_chk_DL_H"
        Me.P03_chk_DL_H.Size = New System.Drawing.Size(157, 23)
        Me.P03_chk_DL_H.TabIndex = 7
        Me.P03_chk_DL_H.Text = "H- Impianto sportivo"
        Me.P03_chk_DL_H.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_F
        '
        Me.P03_chk_DL_F.AutoSize = True
        Me.P03_chk_DL_F.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_F.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_F.Location = New System.Drawing.Point(252, 115)
        Me.P03_chk_DL_F.Name = "P03_chk_DL_F"
        Me.P03_chk_DL_F.Size = New System.Drawing.Size(98, 23)
        Me.P03_chk_DL_F.TabIndex = 5
        Me.P03_chk_DL_F.Text = "F- Caserma"
        Me.P03_chk_DL_F.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_D
        '
        Me.P03_chk_DL_D.AutoSize = True
        Me.P03_chk_DL_D.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_D.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_D.Location = New System.Drawing.Point(252, 80)
        Me.P03_chk_DL_D.Name = "P03_chk_DL_D"
        Me.P03_chk_DL_D.Size = New System.Drawing.Size(122, 23)
        Me.P03_chk_DL_D.TabIndex = 3
        Me.P03_chk_DL_D.Text = "D- Casa di cura"
        Me.P03_chk_DL_D.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_B
        '
        Me.P03_chk_DL_B.AutoSize = True
        Me.P03_chk_DL_B.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_B.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_B.Location = New System.Drawing.Point(252, 45)
        Me.P03_chk_DL_B.Name = "P03_chk_DL_B"
        Me.P03_chk_DL_B.Size = New System.Drawing.Size(182, 23)
        Me.P03_chk_DL_B.TabIndex = 1
        Me.P03_chk_DL_B.Text = "B- Abitazioni per vacanza"
        Me.P03_chk_DL_B.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_Z
        '
        Me.P03_chk_DL_Z.AutoSize = True
        Me.P03_chk_DL_Z.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_Z.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_Z.Location = New System.Drawing.Point(27, 360)
        Me.P03_chk_DL_Z.Name = "P03_chk_DL_Z"
        Me.P03_chk_DL_Z.Size = New System.Drawing.Size(157, 23)
        Me.P03_chk_DL_Z.TabIndex = 18
        Me.P03_chk_DL_Z.Text = "Z- Altre non elencate"
        Me.P03_chk_DL_Z.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_S
        '
        Me.P03_chk_DL_S.AutoSize = True
        Me.P03_chk_DL_S.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_S.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_S.Location = New System.Drawing.Point(27, 325)
        Me.P03_chk_DL_S.Name = "P03_chk_DL_S"
        Me.P03_chk_DL_S.Size = New System.Drawing.Size(176, 23)
        Me.P03_chk_DL_S.TabIndex = 16
        Me.P03_chk_DL_S.Text = "S- Studio, Ufficio privato"
        Me.P03_chk_DL_S.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_Q
        '
        Me.P03_chk_DL_Q.AutoSize = True
        Me.P03_chk_DL_Q.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_Q.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_Q.Location = New System.Drawing.Point(27, 290)
        Me.P03_chk_DL_Q.Name = "P03_chk_DL_Q"
        Me.P03_chk_DL_Q.Size = New System.Drawing.Size(88, 23)
        Me.P03_chk_DL_Q.TabIndex = 14
        Me.P03_chk_DL_Q.Text = "Q- Scuola"
        Me.P03_chk_DL_Q.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_O
        '
        Me.P03_chk_DL_O.AutoSize = True
        Me.P03_chk_DL_O.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_O.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_O.Location = New System.Drawing.Point(27, 255)
        Me.P03_chk_DL_O.Name = "P03_chk_DL_O"
        Me.P03_chk_DL_O.Size = New System.Drawing.Size(168, 23)
        Me.P03_chk_DL_O.TabIndex = 12
        Me.P03_chk_DL_O.Text = "O- Pubblico spettacolo"
        Me.P03_chk_DL_O.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_M
        '
        Me.P03_chk_DL_M.AutoSize = True
        Me.P03_chk_DL_M.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_M.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_M.Location = New System.Drawing.Point(27, 220)
        Me.P03_chk_DL_M.Name = "P03_chk_DL_M"
        Me.P03_chk_DL_M.Size = New System.Drawing.Size(174, 23)
        Me.P03_chk_DL_M.TabIndex = 10
        Me.P03_chk_DL_M.Text = "M- Negozio, Magazzino"
        Me.P03_chk_DL_M.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_I
        '
        Me.P03_chk_DL_I.AutoSize = True
        Me.P03_chk_DL_I.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_I.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_I.Location = New System.Drawing.Point(27, 185)
        Me.P03_chk_DL_I.Name = "P03_chk_DL_I"
        Me.P03_chk_DL_I.Size = New System.Drawing.Size(130, 23)
        Me.P03_chk_DL_I.TabIndex = 8
        Me.P03_chk_DL_I.Text = "I- Luogo di culto"
        Me.P03_chk_DL_I.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_G
        '
        Me.P03_chk_DL_G.AutoSize = True
        Me.P03_chk_DL_G.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_G.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_G.Location = New System.Drawing.Point(27, 150)
        Me.P03_chk_DL_G.Name = "P03_chk_DL_G"
        Me.P03_chk_DL_G.Size = New System.Drawing.Size(97, 23)
        Me.P03_chk_DL_G.TabIndex = 6
        Me.P03_chk_DL_G.Text = "G- Collegio"
        Me.P03_chk_DL_G.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_E
        '
        Me.P03_chk_DL_E.AutoSize = True
        Me.P03_chk_DL_E.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_E.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_E.Location = New System.Drawing.Point(27, 115)
        Me.P03_chk_DL_E.Name = "P03_chk_DL_E"
        Me.P03_chk_DL_E.Size = New System.Drawing.Size(131, 23)
        Me.P03_chk_DL_E.TabIndex = 4
        Me.P03_chk_DL_E.Text = "E- Casa di riposo"
        Me.P03_chk_DL_E.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_C
        '
        Me.P03_chk_DL_C.AutoSize = True
        Me.P03_chk_DL_C.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_C.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_C.Location = New System.Drawing.Point(27, 80)
        Me.P03_chk_DL_C.Name = "P03_chk_DL_C"
        Me.P03_chk_DL_C.Size = New System.Drawing.Size(95, 23)
        Me.P03_chk_DL_C.TabIndex = 2
        Me.P03_chk_DL_C.Text = "C- Albergo"
        Me.P03_chk_DL_C.UseVisualStyleBackColor = False
        '
        'P03_chk_DL_A
        '
        Me.P03_chk_DL_A.AutoSize = True
        Me.P03_chk_DL_A.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_A.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_A.Location = New System.Drawing.Point(27, 45)
        Me.P03_chk_DL_A.Name = "P03_chk_DL_A"
        Me.P03_chk_DL_A.Size = New System.Drawing.Size(181, 23)
        Me.P03_chk_DL_A.TabIndex = 0
        Me.P03_chk_DL_A.Text = "A- Abitazioni permanenti"
        Me.P03_chk_DL_A.UseVisualStyleBackColor = False
        '
        'P03_Modello01
        '
        Me.P03_Modello01.AllowDrop = True
        Me.P03_Modello01.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P03_Modello01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_Modello01.ForeColor = System.Drawing.Color.Black
        Me.P03_Modello01.FormattingEnabled = True
        Me.P03_Modello01.ItemHeight = 19
        Me.P03_Modello01.Location = New System.Drawing.Point(29, 180)
        Me.P03_Modello01.Name = "P03_Modello01"
        Me.P03_Modello01.Size = New System.Drawing.Size(380, 25)
        Me.P03_Modello01.TabIndex = 3
        '
        'P03_Costruttore01
        '
        Me.P03_Costruttore01.AllowDrop = True
        Me.P03_Costruttore01.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P03_Costruttore01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_Costruttore01.ForeColor = System.Drawing.Color.Black
        Me.P03_Costruttore01.FormattingEnabled = True
        Me.P03_Costruttore01.ItemHeight = 19
        Me.P03_Costruttore01.Location = New System.Drawing.Point(29, 123)
        Me.P03_Costruttore01.Name = "P03_Costruttore01"
        Me.P03_Costruttore01.Size = New System.Drawing.Size(380, 25)
        Me.P03_Costruttore01.TabIndex = 1
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        Me.LogicalLabel15.BackColor = System.Drawing.Color.White
        Me.LogicalLabel15.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel15.Location = New System.Drawing.Point(124, 468)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(29, 19)
        Me.LogicalLabel15.TabIndex = 19
        Me.LogicalLabel15.Text = "kW"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.BackColor = System.Drawing.Color.White
        Me.LogicalLabel13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(125, 411)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(29, 19)
        Me.LogicalLabel13.TabIndex = 16
        Me.LogicalLabel13.Text = "kW"
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.BackColor = System.Drawing.Color.White
        Me.LogicalLabel9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(125, 297)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(29, 19)
        Me.LogicalLabel9.TabIndex = 11
        Me.LogicalLabel9.Text = "bar"
        '
        'P03_selTipoFluido01
        '
        Me.P03_selTipoFluido01.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P03_selTipoFluido01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P03_selTipoFluido01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_selTipoFluido01.ForeColor = System.Drawing.Color.Black
        Me.P03_selTipoFluido01.FormattingEnabled = True
        Me.P03_selTipoFluido01.ItemHeight = 19
        Me.P03_selTipoFluido01.Location = New System.Drawing.Point(28, 351)
        Me.P03_selTipoFluido01.Name = "P03_selTipoFluido01"
        Me.P03_selTipoFluido01.Size = New System.Drawing.Size(380, 25)
        Me.P03_selTipoFluido01.TabIndex = 6
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.BackColor = System.Drawing.Color.White
        Me.LogicalLabel8.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(26, 335)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(111, 13)
        Me.LogicalLabel8.TabIndex = 12
        Me.LogicalLabel8.Text = "Codice combustibile"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.White
        Me.LogicalLabel3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(26, 164)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel3.TabIndex = 5
        Me.LogicalLabel3.Text = "Modello"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.White
        Me.LogicalLabel1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(26, 107)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(66, 13)
        Me.LogicalLabel1.TabIndex = 3
        Me.LogicalLabel1.Text = "Costruttore"
        '
        'P03_selTipoGen01
        '
        Me.P03_selTipoGen01.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P03_selTipoGen01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P03_selTipoGen01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_selTipoGen01.ForeColor = System.Drawing.Color.Black
        Me.P03_selTipoGen01.FormattingEnabled = True
        Me.P03_selTipoGen01.ItemHeight = 19
        Me.P03_selTipoGen01.Location = New System.Drawing.Point(28, 66)
        Me.P03_selTipoGen01.Name = "P03_selTipoGen01"
        Me.P03_selTipoGen01.Size = New System.Drawing.Size(380, 25)
        Me.P03_selTipoGen01.TabIndex = 0
        '
        'P03_PotUtile01
        '
        Me.P03_PotUtile01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P03_PotUtile01.Border.Class = "TextBoxBorder"
        Me.P03_PotUtile01.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P03_PotUtile01.DisabledBackColor = System.Drawing.Color.White
        Me.P03_PotUtile01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_PotUtile01.ForeColor = System.Drawing.Color.Black
        Me.P03_PotUtile01.Location = New System.Drawing.Point(27, 465)
        Me.P03_PotUtile01.Name = "P03_PotUtile01"
        Me.P03_PotUtile01.Size = New System.Drawing.Size(91, 25)
        Me.P03_PotUtile01.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.P03_PotUtile01.TabIndex = 8
        Me.P03_PotUtile01.Text = "0"
        Me.P03_PotUtile01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P03_PotUtile01.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P03_PotUtile01.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale1
        Me.P03_PotUtile01.ValoreMaxValidazione = 0R
        Me.P03_PotUtile01.ValoreMinValidazione = 0R
        '
        'P03_PotFoc01
        '
        Me.P03_PotFoc01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P03_PotFoc01.Border.Class = "TextBoxBorder"
        Me.P03_PotFoc01.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P03_PotFoc01.DisabledBackColor = System.Drawing.Color.White
        Me.P03_PotFoc01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_PotFoc01.ForeColor = System.Drawing.Color.Black
        Me.P03_PotFoc01.Location = New System.Drawing.Point(28, 408)
        Me.P03_PotFoc01.Name = "P03_PotFoc01"
        Me.P03_PotFoc01.Size = New System.Drawing.Size(91, 25)
        Me.P03_PotFoc01.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.P03_PotFoc01.TabIndex = 7
        Me.P03_PotFoc01.Text = "0"
        Me.P03_PotFoc01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P03_PotFoc01.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P03_PotFoc01.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale1
        Me.P03_PotFoc01.ValoreMaxValidazione = 0R
        Me.P03_PotFoc01.ValoreMinValidazione = 0R
        '
        'P03_PresFab01
        '
        Me.P03_PresFab01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P03_PresFab01.Border.Class = "TextBoxBorder"
        Me.P03_PresFab01.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P03_PresFab01.DisabledBackColor = System.Drawing.Color.White
        Me.P03_PresFab01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_PresFab01.ForeColor = System.Drawing.Color.Black
        Me.P03_PresFab01.Location = New System.Drawing.Point(28, 294)
        Me.P03_PresFab01.Name = "P03_PresFab01"
        Me.P03_PresFab01.Size = New System.Drawing.Size(91, 25)
        Me.P03_PresFab01.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.P03_PresFab01.TabIndex = 5
        Me.P03_PresFab01.Text = "0"
        Me.P03_PresFab01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P03_PresFab01.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P03_PresFab01.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale1
        Me.P03_PresFab01.ValoreMaxValidazione = 0R
        Me.P03_PresFab01.ValoreMinValidazione = 0R
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.White
        Me.LogicalLabel2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(25, 278)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(86, 13)
        Me.LogicalLabel2.TabIndex = 9
        Me.LogicalLabel2.Text = "Pressione targa"
        '
        'P03_NumeroFab01
        '
        Me.P03_NumeroFab01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P03_NumeroFab01.Border.Class = "TextBoxBorder"
        Me.P03_NumeroFab01.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P03_NumeroFab01.DisabledBackColor = System.Drawing.Color.White
        Me.P03_NumeroFab01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_NumeroFab01.ForeColor = System.Drawing.Color.Black
        Me.P03_NumeroFab01.Location = New System.Drawing.Point(28, 237)
        Me.P03_NumeroFab01.Name = "P03_NumeroFab01"
        Me.P03_NumeroFab01.Size = New System.Drawing.Size(380, 25)
        Me.P03_NumeroFab01.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.P03_NumeroFab01.TabIndex = 4
        Me.P03_NumeroFab01.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P03_NumeroFab01.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Nessuno
        Me.P03_NumeroFab01.ValoreMaxValidazione = 0R
        Me.P03_NumeroFab01.ValoreMinValidazione = 0R
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.White
        Me.LogicalLabel4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(26, 449)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(74, 13)
        Me.LogicalLabel4.TabIndex = 17
        Me.LogicalLabel4.Text = "Potenza utile"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackColor = System.Drawing.Color.White
        Me.LogicalLabel5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(26, 221)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(66, 13)
        Me.LogicalLabel5.TabIndex = 7
        Me.LogicalLabel5.Text = "N° Fabbrica"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackColor = System.Drawing.Color.White
        Me.LogicalLabel6.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(26, 392)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(93, 13)
        Me.LogicalLabel6.TabIndex = 14
        Me.LogicalLabel6.Text = "Potenza focolare"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackColor = System.Drawing.Color.White
        Me.LogicalLabel7.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(26, 50)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(66, 13)
        Me.LogicalLabel7.TabIndex = 0
        Me.LogicalLabel7.Text = "Codice tipo"
        '
        'P03_chk_Acs
        '
        Me.P03_chk_Acs.AutoSize = True
        Me.P03_chk_Acs.BackColor = System.Drawing.Color.White
        Me.P03_chk_Acs.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_Acs.Location = New System.Drawing.Point(218, 210)
        Me.P03_chk_Acs.Name = "P03_chk_Acs"
        Me.P03_chk_Acs.Size = New System.Drawing.Size(237, 23)
        Me.P03_chk_Acs.TabIndex = 4
        Me.P03_chk_Acs.Text = "Produzione acqua calda per servizi"
        Me.P03_chk_Acs.UseVisualStyleBackColor = False
        '
        'P03_chk_Risc
        '
        Me.P03_chk_Risc.AutoSize = True
        Me.P03_chk_Risc.BackColor = System.Drawing.Color.White
        Me.P03_chk_Risc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_Risc.Location = New System.Drawing.Point(26, 210)
        Me.P03_chk_Risc.Name = "P03_chk_Risc"
        Me.P03_chk_Risc.Size = New System.Drawing.Size(173, 23)
        Me.P03_chk_Risc.TabIndex = 3
        Me.P03_chk_Risc.Text = "Riscaldamento ambienti"
        Me.P03_chk_Risc.UseVisualStyleBackColor = False
        '
        'P03_selVaso
        '
        Me.P03_selVaso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P03_selVaso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P03_selVaso.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_selVaso.ForeColor = System.Drawing.Color.Black
        Me.P03_selVaso.FormattingEnabled = True
        Me.P03_selVaso.ItemHeight = 19
        Me.P03_selVaso.Location = New System.Drawing.Point(28, 166)
        Me.P03_selVaso.Name = "P03_selVaso"
        Me.P03_selVaso.Size = New System.Drawing.Size(381, 25)
        Me.P03_selVaso.TabIndex = 2
        '
        'P03_selTipo
        '
        Me.P03_selTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P03_selTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P03_selTipo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_selTipo.ForeColor = System.Drawing.Color.Black
        Me.P03_selTipo.FormattingEnabled = True
        Me.P03_selTipo.ItemHeight = 19
        Me.P03_selTipo.Location = New System.Drawing.Point(28, 56)
        Me.P03_selTipo.Name = "P03_selTipo"
        Me.P03_selTipo.Size = New System.Drawing.Size(381, 25)
        Me.P03_selTipo.TabIndex = 0
        '
        'P03_dat_inst
        '
        Me.P03_dat_inst.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P03_dat_inst.Border.Class = "TextBoxBorder"
        Me.P03_dat_inst.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P03_dat_inst.DisabledBackColor = System.Drawing.Color.White
        Me.P03_dat_inst.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_dat_inst.ForeColor = System.Drawing.Color.Black
        Me.P03_dat_inst.Location = New System.Drawing.Point(28, 111)
        Me.P03_dat_inst.Name = "P03_dat_inst"
        Me.P03_dat_inst.Size = New System.Drawing.Size(76, 25)
        Me.P03_dat_inst.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.P03_dat_inst.TabIndex = 1
        Me.P03_dat_inst.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P03_dat_inst.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Nessuno
        Me.P03_dat_inst.ValoreMaxValidazione = 0R
        Me.P03_dat_inst.ValoreMinValidazione = 0R
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackColor = System.Drawing.Color.White
        Me.LogicalLabel10.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(25, 151)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(106, 13)
        Me.LogicalLabel10.TabIndex = 4
        Me.LogicalLabel10.Text = "Vaso di espansione"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.BackColor = System.Drawing.Color.White
        Me.LogicalLabel11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(25, 95)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(103, 13)
        Me.LogicalLabel11.TabIndex = 2
        Me.LogicalLabel11.Text = "Anno installazione"
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackColor = System.Drawing.Color.White
        Me.LogicalLabel12.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(25, 40)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(92, 13)
        Me.LogicalLabel12.TabIndex = 0
        Me.LogicalLabel12.Text = "Tipo di impianto"
        '
        'expCaratteristicheImp
        '
        Me.expCaratteristicheImp.AutoSize = True
        Me.expCaratteristicheImp.Controls.Add(Me.CtrTitolo1)
        Me.expCaratteristicheImp.Controls.Add(Me.LogicalLabel12)
        Me.expCaratteristicheImp.Controls.Add(Me.LogicalLabel11)
        Me.expCaratteristicheImp.Controls.Add(Me.P03_chk_Acs)
        Me.expCaratteristicheImp.Controls.Add(Me.LogicalLabel10)
        Me.expCaratteristicheImp.Controls.Add(Me.P03_chk_Risc)
        Me.expCaratteristicheImp.Controls.Add(Me.P03_dat_inst)
        Me.expCaratteristicheImp.Controls.Add(Me.P03_selVaso)
        Me.expCaratteristicheImp.Controls.Add(Me.P03_selTipo)
        Me.expCaratteristicheImp.Dock = System.Windows.Forms.DockStyle.Top
        Me.expCaratteristicheImp.Location = New System.Drawing.Point(10, 10)
        Me.expCaratteristicheImp.Name = "expCaratteristicheImp"
        Me.expCaratteristicheImp.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.expCaratteristicheImp.Size = New System.Drawing.Size(782, 251)
        Me.expCaratteristicheImp.TabIndex = 0
        '
        'PanelGeneratore
        '
        Me.PanelGeneratore.AllowDrop = True
        Me.PanelGeneratore.AutoSize = True
        Me.PanelGeneratore.Controls.Add(Me.btnFindUtente)
        Me.PanelGeneratore.Controls.Add(Me.CtrTitolo2)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel7)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel6)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel5)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel4)
        Me.PanelGeneratore.Controls.Add(Me.P03_Modello01)
        Me.PanelGeneratore.Controls.Add(Me.P03_NumeroFab01)
        Me.PanelGeneratore.Controls.Add(Me.P03_Costruttore01)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel2)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel15)
        Me.PanelGeneratore.Controls.Add(Me.P03_PresFab01)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel13)
        Me.PanelGeneratore.Controls.Add(Me.P03_PotFoc01)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel9)
        Me.PanelGeneratore.Controls.Add(Me.P03_PotUtile01)
        Me.PanelGeneratore.Controls.Add(Me.P03_selTipoFluido01)
        Me.PanelGeneratore.Controls.Add(Me.P03_selTipoGen01)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel8)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel1)
        Me.PanelGeneratore.Controls.Add(Me.LogicalLabel3)
        Me.PanelGeneratore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGeneratore.Location = New System.Drawing.Point(10, 261)
        Me.PanelGeneratore.Name = "PanelGeneratore"
        Me.PanelGeneratore.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.PanelGeneratore.Size = New System.Drawing.Size(782, 508)
        Me.PanelGeneratore.TabIndex = 1
        '
        'btnFindUtente
        '
        Me.btnFindUtente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFindUtente.AutoSize = True
        Me.btnFindUtente.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFindUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindUtente.FocusCuesEnabled = False
        Me.btnFindUtente.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnFindUtente.Location = New System.Drawing.Point(415, 118)
        Me.btnFindUtente.Name = "btnFindUtente"
        Me.btnFindUtente.Size = New System.Drawing.Size(33, 35)
        Me.btnFindUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFindUtente.TabIndex = 2
        Me.btnFindUtente.Text = "⌕"
        Me.btnFindUtente.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnFindUtente.Tooltip = "Mostra l'archivio dei nomi e delle imprese"
        '
        'expDestinazioneLocaliRisc
        '
        Me.expDestinazioneLocaliRisc.AutoSize = True
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.CtrTitolo3)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_A)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_C)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_T)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_E)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_R)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_G)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_P)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_I)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_N)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_M)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_L)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_O)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_H)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_Q)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_F)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_S)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_D)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_Z)
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.P03_chk_DL_B)
        Me.expDestinazioneLocaliRisc.Dock = System.Windows.Forms.DockStyle.Top
        Me.expDestinazioneLocaliRisc.Location = New System.Drawing.Point(10, 769)
        Me.expDestinazioneLocaliRisc.Name = "expDestinazioneLocaliRisc"
        Me.expDestinazioneLocaliRisc.Size = New System.Drawing.Size(782, 386)
        Me.expDestinazioneLocaliRisc.TabIndex = 2
        '
        'CtrTitolo3
        '
        Me.CtrTitolo3.BackColor = System.Drawing.Color.White
        Me.CtrTitolo3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo3.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo3.Name = "CtrTitolo3"
        Me.CtrTitolo3.Size = New System.Drawing.Size(782, 28)
        Me.CtrTitolo3.TabIndex = 0
        Me.CtrTitolo3.Titolo = "DESTINAZIONE LOCALI RISCALDATI"
        '
        'CtrTitolo2
        '
        Me.CtrTitolo2.BackColor = System.Drawing.Color.White
        Me.CtrTitolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo2.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo2.Name = "CtrTitolo2"
        Me.CtrTitolo2.Size = New System.Drawing.Size(782, 28)
        Me.CtrTitolo2.TabIndex = 0
        Me.CtrTitolo2.Titolo = "CARATTERISTICHE DEI GENERATORI FACENTI PARTE DELL'IMPIANTO"
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(782, 28)
        Me.CtrTitolo1.TabIndex = 0
        Me.CtrTitolo1.Titolo = "CARATTERISTICHE GENERALI DELL'IMPIANTO"
        '
        'P03
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.expDestinazioneLocaliRisc)
        Me.Controls.Add(Me.PanelGeneratore)
        Me.Controls.Add(Me.expCaratteristicheImp)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "P03"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(802, 714)
        Me.expCaratteristicheImp.ResumeLayout(False)
        Me.expCaratteristicheImp.PerformLayout()
        Me.PanelGeneratore.ResumeLayout(False)
        Me.PanelGeneratore.PerformLayout()
        Me.expDestinazioneLocaliRisc.ResumeLayout(False)
        Me.expDestinazioneLocaliRisc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents P03_chk_DL_T As CheckBox
    Friend WithEvents P03_chk_DL_R As CheckBox
    Friend WithEvents P03_chk_DL_P As CheckBox
    Friend WithEvents P03_chk_DL_N As CheckBox
    Friend WithEvents P03_chk_DL_L As CheckBox
    Friend WithEvents P03_chk_DL_H As CheckBox
    Friend WithEvents P03_chk_DL_F As CheckBox
    Friend WithEvents P03_chk_DL_D As CheckBox
    Friend WithEvents P03_chk_DL_B As CheckBox
    Friend WithEvents P03_chk_DL_Z As CheckBox
    Friend WithEvents P03_chk_DL_S As CheckBox
    Friend WithEvents P03_chk_DL_Q As CheckBox
    Friend WithEvents P03_chk_DL_O As CheckBox
    Friend WithEvents P03_chk_DL_M As CheckBox
    Friend WithEvents P03_chk_DL_I As CheckBox
    Friend WithEvents P03_chk_DL_G As CheckBox
    Friend WithEvents P03_chk_DL_E As CheckBox
    Friend WithEvents P03_chk_DL_C As CheckBox
    Friend WithEvents P03_chk_DL_A As CheckBox
    Friend WithEvents LogicalLabel15 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P03_PotUtile01 As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P03_PotFoc01 As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P03_PresFab01 As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P03_NumeroFab01 As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P03_chk_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_Risc As System.Windows.Forms.CheckBox
    Friend WithEvents P03_dat_inst As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel10 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents expCaratteristicheImp As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo1 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents PanelGeneratore As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo2 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents expDestinazioneLocaliRisc As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo3 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents P03_selTipoFluido01 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P03_selTipoGen01 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P03_selVaso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P03_selTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P03_Modello01 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P03_Costruttore01 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnFindUtente As DevComponents.DotNetBar.ButtonX
End Class
