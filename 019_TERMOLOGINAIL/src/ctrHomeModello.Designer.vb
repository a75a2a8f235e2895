Imports TERMOLOG.INAIL
Namespace Global.TERMOLOG.INAIL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrHomeModello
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
        Me.LabelMessaggio = New System.Windows.Forms.Label()
        Me.P03_chk_Acs = New System.Windows.Forms.CheckBox()
        Me.P03_chk_Risc = New System.Windows.Forms.CheckBox()
        Me.P03_selVaso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P03_selTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P03_dat_inst = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.expCaratteristicheImp = New System.Windows.Forms.Panel()
        Me.CtrTitolo1 = New TERMOLOG.INAIL.ctrTitolo()
        Me.expDestinazioneLocaliRisc = New System.Windows.Forms.Panel()
        Me.CtrTitolo2 = New TERMOLOG.INAIL.ctrTitolo()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.expCaratteristicheImp.SuspendLayout()
        Me.expDestinazioneLocaliRisc.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelMessaggio
        '
        Me.LabelMessaggio.AutoSize = True
        Me.LabelMessaggio.BackColor = System.Drawing.Color.White
        Me.LabelMessaggio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMessaggio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelMessaggio.Location = New System.Drawing.Point(3, 0)
        Me.LabelMessaggio.Name = "LabelMessaggio"
        Me.LabelMessaggio.Size = New System.Drawing.Size(658, 20)
        Me.LabelMessaggio.TabIndex = 0
        Me.LabelMessaggio.Text = "Aggiungi un elemento"
        Me.LabelMessaggio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'P03_chk_Acs
        '
        Me.P03_chk_Acs.AutoSize = True
        Me.P03_chk_Acs.BackColor = System.Drawing.Color.White
        Me.P03_chk_Acs.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_Acs.Location = New System.Drawing.Point(27, 197)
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
        Me.P03_chk_Risc.Location = New System.Drawing.Point(27, 166)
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
        Me.P03_selVaso.Location = New System.Drawing.Point(27, 121)
        Me.P03_selVaso.Name = "P03_selVaso"
        Me.P03_selVaso.Size = New System.Drawing.Size(200, 25)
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
        Me.P03_selTipo.Location = New System.Drawing.Point(27, 65)
        Me.P03_selTipo.Name = "P03_selTipo"
        Me.P03_selTipo.Size = New System.Drawing.Size(200, 25)
        Me.P03_selTipo.TabIndex = 0
        '
        'P03_dat_inst
        '
        Me.P03_dat_inst.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P03_dat_inst.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_dat_inst.Location = New System.Drawing.Point(247, 65)
        Me.P03_dat_inst.Name = "P03_dat_inst"
        Me.P03_dat_inst.Size = New System.Drawing.Size(161, 25)
        Me.P03_dat_inst.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NessunoStile
        Me.P03_dat_inst.TabIndex = 1
        Me.P03_dat_inst.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.P03_dat_inst.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.P03_dat_inst.ValoreMaxValidazione = 0R
        Me.P03_dat_inst.ValoreMinValidazione = 0R
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel10.Location = New System.Drawing.Point(24, 105)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(106, 13)
        Me.LogicalLabel10.TabIndex = 4
        Me.LogicalLabel10.Text = "Vaso di espansione"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel11.Location = New System.Drawing.Point(244, 49)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(103, 13)
        Me.LogicalLabel11.TabIndex = 2
        Me.LogicalLabel11.Text = "Anno installazione"
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel12.Location = New System.Drawing.Point(24, 49)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(92, 13)
        Me.LogicalLabel12.TabIndex = 0
        Me.LogicalLabel12.Text = "Tipo di impianto"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.BackColor = System.Drawing.Color.White
        Me.ButtonX1.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Location = New System.Drawing.Point(3, 23)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(127, 47)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.TabIndex = 8
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.LabelMessaggio, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(664, 87)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'P03_chk_DL_T
        '
        Me.P03_chk_DL_T.AutoSize = True
        Me.P03_chk_DL_T.BackColor = System.Drawing.Color.White
        Me.P03_chk_DL_T.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P03_chk_DL_T.Location = New System.Drawing.Point(247, 337)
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
        Me.P03_chk_DL_R.Location = New System.Drawing.Point(247, 301)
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
        Me.P03_chk_DL_P.Location = New System.Drawing.Point(247, 265)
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
        Me.P03_chk_DL_N.Location = New System.Drawing.Point(247, 229)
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
        Me.P03_chk_DL_L.Location = New System.Drawing.Point(247, 193)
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
        Me.P03_chk_DL_H.Location = New System.Drawing.Point(247, 157)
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
        Me.P03_chk_DL_F.Location = New System.Drawing.Point(247, 121)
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
        Me.P03_chk_DL_D.Location = New System.Drawing.Point(247, 85)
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
        Me.P03_chk_DL_B.Location = New System.Drawing.Point(247, 49)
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
        Me.P03_chk_DL_Z.Location = New System.Drawing.Point(27, 373)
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
        Me.P03_chk_DL_S.Location = New System.Drawing.Point(27, 337)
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
        Me.P03_chk_DL_Q.Location = New System.Drawing.Point(27, 301)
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
        Me.P03_chk_DL_O.Location = New System.Drawing.Point(27, 265)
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
        Me.P03_chk_DL_M.Location = New System.Drawing.Point(27, 229)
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
        Me.P03_chk_DL_I.Location = New System.Drawing.Point(27, 193)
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
        Me.P03_chk_DL_G.Location = New System.Drawing.Point(27, 157)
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
        Me.P03_chk_DL_E.Location = New System.Drawing.Point(27, 121)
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
        Me.P03_chk_DL_C.Location = New System.Drawing.Point(27, 85)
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
        Me.P03_chk_DL_A.Location = New System.Drawing.Point(27, 49)
        Me.P03_chk_DL_A.Name = "P03_chk_DL_A"
        Me.P03_chk_DL_A.Size = New System.Drawing.Size(181, 23)
        Me.P03_chk_DL_A.TabIndex = 0
        Me.P03_chk_DL_A.Text = "A- Abitazioni permanenti"
        Me.P03_chk_DL_A.UseVisualStyleBackColor = False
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
        Me.expCaratteristicheImp.Location = New System.Drawing.Point(10, 97)
        Me.expCaratteristicheImp.Name = "expCaratteristicheImp"
        Me.expCaratteristicheImp.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.expCaratteristicheImp.Size = New System.Drawing.Size(664, 238)
        Me.expCaratteristicheImp.TabIndex = 0
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(664, 43)
        Me.CtrTitolo1.TabIndex = 0
        Me.CtrTitolo1.Titolo = "CARATTERISTICHE GENERALI DELL'IMPIANTO"
        '
        'expDestinazioneLocaliRisc
        '
        Me.expDestinazioneLocaliRisc.AutoSize = True
        Me.expDestinazioneLocaliRisc.Controls.Add(Me.CtrTitolo2)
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
        Me.expDestinazioneLocaliRisc.Location = New System.Drawing.Point(10, 335)
        Me.expDestinazioneLocaliRisc.Name = "expDestinazioneLocaliRisc"
        Me.expDestinazioneLocaliRisc.Size = New System.Drawing.Size(664, 399)
        Me.expDestinazioneLocaliRisc.TabIndex = 1
        '
        'CtrTitolo2
        '
        Me.CtrTitolo2.BackColor = System.Drawing.Color.White
        Me.CtrTitolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo2.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo2.Name = "CtrTitolo2"
        Me.CtrTitolo2.Size = New System.Drawing.Size(664, 43)
        Me.CtrTitolo2.TabIndex = 0
        Me.CtrTitolo2.Titolo = "DESTINAZIONE LOCALI RISCALDATI"
        '
        'ctrHomeModello
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.expDestinazioneLocaliRisc)
        Me.Controls.Add(Me.expCaratteristicheImp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrHomeModello"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(684, 796)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.expCaratteristicheImp.ResumeLayout(False)
        Me.expCaratteristicheImp.PerformLayout()
        Me.expDestinazioneLocaliRisc.ResumeLayout(False)
        Me.expDestinazioneLocaliRisc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelMessaggio As Label
    Friend WithEvents P03_chk_Acs As CheckBox
    Friend WithEvents P03_chk_Risc As CheckBox
    Friend WithEvents P03_selVaso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P03_selTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P03_dat_inst As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel10 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents P03_chk_DL_T As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_R As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_P As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_N As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_L As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_H As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_F As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_D As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_B As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_Z As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_S As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_Q As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_O As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_M As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_I As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_G As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_E As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_C As System.Windows.Forms.CheckBox
    Friend WithEvents P03_chk_DL_A As System.Windows.Forms.CheckBox
    Friend WithEvents expCaratteristicheImp As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo1 As ctrTitolo
    Friend WithEvents expDestinazioneLocaliRisc As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo2 As ctrTitolo
End Class
End Namespace
