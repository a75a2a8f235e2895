<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class P02
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.P02_Prog_ditta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P02_Prog_comune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P02_Prog_cap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P02_Prog_prov = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P02_Prog_via = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblEstremi = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblSigla = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblMatricola = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblAnno = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.txtSigla = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMatricola = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnno = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P02_chk_Acs = New System.Windows.Forms.CheckBox()
        Me.P02_chk_Risc = New System.Windows.Forms.CheckBox()
        Me.P02_selTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P02_kW = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel14 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel18 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelProgettista = New System.Windows.Forms.Panel()
        Me.btnFindProgettista = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalvaProgettista = New DevComponents.DotNetBar.ButtonX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P02_Ins_via = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P02_Ins_prov = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P02_Ins_piva = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel27 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P02_Ins_cap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P02_Ins_comune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P02_Ins_ditta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnSalvaInstallatore = New DevComponents.DotNetBar.ButtonX()
        Me.btnFindUtente = New DevComponents.DotNetBar.ButtonX()
        Me.PanelInstallatore = New System.Windows.Forms.Panel()
        Me.PanelProgettista.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelInstallatore.SuspendLayout()
        Me.SuspendLayout()
        '
        'P02_Prog_ditta
        '
        Me.P02_Prog_ditta.AllowDrop = True
        Me.P02_Prog_ditta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Prog_ditta.Border.Class = "TextBoxBorder"
        Me.P02_Prog_ditta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Prog_ditta.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Prog_ditta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Prog_ditta.ForeColor = System.Drawing.Color.Black
        Me.P02_Prog_ditta.Location = New System.Drawing.Point(24, 70)
        Me.P02_Prog_ditta.Name = "P02_Prog_ditta"
        Me.P02_Prog_ditta.Size = New System.Drawing.Size(634, 25)
        Me.P02_Prog_ditta.TabIndex = 0
        '
        'P02_Prog_comune
        '
        Me.P02_Prog_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Prog_comune.Border.Class = "TextBoxBorder"
        Me.P02_Prog_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Prog_comune.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Prog_comune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Prog_comune.ForeColor = System.Drawing.Color.Black
        Me.P02_Prog_comune.Location = New System.Drawing.Point(24, 187)
        Me.P02_Prog_comune.Name = "P02_Prog_comune"
        Me.P02_Prog_comune.Size = New System.Drawing.Size(322, 25)
        Me.P02_Prog_comune.TabIndex = 4
        '
        'P02_Prog_cap
        '
        Me.P02_Prog_cap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Prog_cap.Border.Class = "TextBoxBorder"
        Me.P02_Prog_cap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Prog_cap.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Prog_cap.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Prog_cap.ForeColor = System.Drawing.Color.Black
        Me.P02_Prog_cap.Location = New System.Drawing.Point(484, 187)
        Me.P02_Prog_cap.Name = "P02_Prog_cap"
        Me.P02_Prog_cap.Size = New System.Drawing.Size(69, 25)
        Me.P02_Prog_cap.TabIndex = 7
        '
        'P02_Prog_prov
        '
        Me.P02_Prog_prov.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Prog_prov.Border.Class = "TextBoxBorder"
        Me.P02_Prog_prov.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Prog_prov.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Prog_prov.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Prog_prov.ForeColor = System.Drawing.Color.Black
        Me.P02_Prog_prov.Location = New System.Drawing.Point(372, 187)
        Me.P02_Prog_prov.Name = "P02_Prog_prov"
        Me.P02_Prog_prov.Size = New System.Drawing.Size(91, 25)
        Me.P02_Prog_prov.TabIndex = 5
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.White
        Me.LogicalLabel2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(21, 171)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel2.TabIndex = 5
        Me.LogicalLabel2.Text = "Comune"
        '
        'P02_Prog_via
        '
        Me.P02_Prog_via.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Prog_via.Border.Class = "TextBoxBorder"
        Me.P02_Prog_via.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Prog_via.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Prog_via.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Prog_via.ForeColor = System.Drawing.Color.Black
        Me.P02_Prog_via.Location = New System.Drawing.Point(24, 130)
        Me.P02_Prog_via.Name = "P02_Prog_via"
        Me.P02_Prog_via.Size = New System.Drawing.Size(322, 25)
        Me.P02_Prog_via.TabIndex = 3
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.White
        Me.LogicalLabel4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(486, 171)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(27, 13)
        Me.LogicalLabel4.TabIndex = 9
        Me.LogicalLabel4.Text = "CAP"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackColor = System.Drawing.Color.White
        Me.LogicalLabel5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(21, 114)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(51, 13)
        Me.LogicalLabel5.TabIndex = 3
        Me.LogicalLabel5.Text = "Indirizzo"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackColor = System.Drawing.Color.White
        Me.LogicalLabel6.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(368, 171)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(53, 13)
        Me.LogicalLabel6.TabIndex = 7
        Me.LogicalLabel6.Text = "Provincia"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackColor = System.Drawing.Color.White
        Me.LogicalLabel7.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(20, 54)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(119, 13)
        Me.LogicalLabel7.TabIndex = 0
        Me.LogicalLabel7.Text = "Nome/ragione sociale"
        '
        'lblEstremi
        '
        Me.lblEstremi.AutoSize = True
        Me.lblEstremi.BackColor = System.Drawing.Color.White
        Me.lblEstremi.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblEstremi.Location = New System.Drawing.Point(20, 218)
        Me.lblEstremi.Name = "lblEstremi"
        Me.lblEstremi.Size = New System.Drawing.Size(151, 13)
        Me.lblEstremi.TabIndex = 15
        Me.lblEstremi.Text = "Estremi impianto modificato"
        Me.lblEstremi.Visible = False
        '
        'lblSigla
        '
        Me.lblSigla.AutoSize = True
        Me.lblSigla.BackColor = System.Drawing.Color.White
        Me.lblSigla.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblSigla.Location = New System.Drawing.Point(230, 236)
        Me.lblSigla.Name = "lblSigla"
        Me.lblSigla.Size = New System.Drawing.Size(32, 13)
        Me.lblSigla.TabIndex = 14
        Me.lblSigla.Text = "Sigla"
        Me.lblSigla.Visible = False
        '
        'lblMatricola
        '
        Me.lblMatricola.AutoSize = True
        Me.lblMatricola.BackColor = System.Drawing.Color.White
        Me.lblMatricola.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblMatricola.Location = New System.Drawing.Point(106, 236)
        Me.lblMatricola.Name = "lblMatricola"
        Me.lblMatricola.Size = New System.Drawing.Size(55, 13)
        Me.lblMatricola.TabIndex = 13
        Me.lblMatricola.Text = "Matricola"
        Me.lblMatricola.Visible = False
        '
        'lblAnno
        '
        Me.lblAnno.AutoSize = True
        Me.lblAnno.BackColor = System.Drawing.Color.White
        Me.lblAnno.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblAnno.Location = New System.Drawing.Point(22, 236)
        Me.lblAnno.Name = "lblAnno"
        Me.lblAnno.Size = New System.Drawing.Size(35, 13)
        Me.lblAnno.TabIndex = 12
        Me.lblAnno.Text = "Anno"
        Me.lblAnno.Visible = False
        '
        'txtSigla
        '
        Me.txtSigla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtSigla.Border.Class = "TextBoxBorder"
        Me.txtSigla.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSigla.DisabledBackColor = System.Drawing.Color.White
        Me.txtSigla.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSigla.ForeColor = System.Drawing.Color.Black
        Me.txtSigla.Location = New System.Drawing.Point(233, 252)
        Me.txtSigla.Name = "txtSigla"
        Me.txtSigla.Size = New System.Drawing.Size(69, 25)
        Me.txtSigla.TabIndex = 6
        Me.txtSigla.Visible = False
        '
        'txtMatricola
        '
        Me.txtMatricola.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtMatricola.Border.Class = "TextBoxBorder"
        Me.txtMatricola.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMatricola.DisabledBackColor = System.Drawing.Color.White
        Me.txtMatricola.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtMatricola.ForeColor = System.Drawing.Color.Black
        Me.txtMatricola.Location = New System.Drawing.Point(109, 252)
        Me.txtMatricola.Name = "txtMatricola"
        Me.txtMatricola.Size = New System.Drawing.Size(105, 25)
        Me.txtMatricola.TabIndex = 5
        Me.txtMatricola.Visible = False
        '
        'txtAnno
        '
        Me.txtAnno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtAnno.Border.Class = "TextBoxBorder"
        Me.txtAnno.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnno.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnno.ForeColor = System.Drawing.Color.Black
        Me.txtAnno.Location = New System.Drawing.Point(23, 252)
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.Size = New System.Drawing.Size(69, 25)
        Me.txtAnno.TabIndex = 4
        Me.txtAnno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnno.Visible = False
        '
        'P02_chk_Acs
        '
        Me.P02_chk_Acs.AutoSize = True
        Me.P02_chk_Acs.BackColor = System.Drawing.Color.White
        Me.P02_chk_Acs.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_chk_Acs.Location = New System.Drawing.Point(203, 185)
        Me.P02_chk_Acs.Name = "P02_chk_Acs"
        Me.P02_chk_Acs.Size = New System.Drawing.Size(237, 23)
        Me.P02_chk_Acs.TabIndex = 3
        Me.P02_chk_Acs.Text = "Produzione acqua calda per servizi"
        Me.P02_chk_Acs.UseVisualStyleBackColor = False
        '
        'P02_chk_Risc
        '
        Me.P02_chk_Risc.AutoSize = True
        Me.P02_chk_Risc.BackColor = System.Drawing.Color.White
        Me.P02_chk_Risc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_chk_Risc.Location = New System.Drawing.Point(24, 185)
        Me.P02_chk_Risc.Name = "P02_chk_Risc"
        Me.P02_chk_Risc.Size = New System.Drawing.Size(173, 23)
        Me.P02_chk_Risc.TabIndex = 2
        Me.P02_chk_Risc.Text = "Riscaldamento ambienti"
        Me.P02_chk_Risc.UseVisualStyleBackColor = False
        '
        'P02_selTipo
        '
        Me.P02_selTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P02_selTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P02_selTipo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_selTipo.ForeColor = System.Drawing.Color.Black
        Me.P02_selTipo.FormattingEnabled = True
        Me.P02_selTipo.ItemHeight = 19
        Me.P02_selTipo.Location = New System.Drawing.Point(23, 68)
        Me.P02_selTipo.Name = "P02_selTipo"
        Me.P02_selTipo.Size = New System.Drawing.Size(323, 25)
        Me.P02_selTipo.TabIndex = 0
        '
        'P02_kW
        '
        Me.P02_kW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_kW.Border.Class = "TextBoxBorder"
        Me.P02_kW.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_kW.DisabledBackColor = System.Drawing.Color.White
        Me.P02_kW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_kW.ForeColor = System.Drawing.Color.Black
        Me.P02_kW.Location = New System.Drawing.Point(24, 126)
        Me.P02_kW.Name = "P02_kW"
        Me.P02_kW.Size = New System.Drawing.Size(132, 25)
        Me.P02_kW.TabIndex = 1
        Me.P02_kW.Text = "0"
        Me.P02_kW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.BackColor = System.Drawing.Color.White
        Me.LogicalLabel14.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel14.Location = New System.Drawing.Point(22, 110)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(125, 13)
        Me.LogicalLabel14.TabIndex = 2
        Me.LogicalLabel14.Text = "Potenza al focolare kW"
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.AutoSize = True
        Me.LogicalLabel18.BackColor = System.Drawing.Color.White
        Me.LogicalLabel18.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel18.Location = New System.Drawing.Point(20, 49)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(79, 13)
        Me.LogicalLabel18.TabIndex = 0
        Me.LogicalLabel18.Text = "Tipo impianto"
        '
        'PanelProgettista
        '
        Me.PanelProgettista.AllowDrop = True
        Me.PanelProgettista.AutoSize = True
        Me.PanelProgettista.Controls.Add(Me.btnFindProgettista)
        Me.PanelProgettista.Controls.Add(Me.btnSalvaProgettista)
        Me.PanelProgettista.Controls.Add(Me.Line2)
        Me.PanelProgettista.Controls.Add(Me.Label2)
        Me.PanelProgettista.Controls.Add(Me.LogicalLabel7)
        Me.PanelProgettista.Controls.Add(Me.LogicalLabel6)
        Me.PanelProgettista.Controls.Add(Me.LogicalLabel5)
        Me.PanelProgettista.Controls.Add(Me.P02_Prog_ditta)
        Me.PanelProgettista.Controls.Add(Me.LogicalLabel4)
        Me.PanelProgettista.Controls.Add(Me.P02_Prog_comune)
        Me.PanelProgettista.Controls.Add(Me.P02_Prog_via)
        Me.PanelProgettista.Controls.Add(Me.LogicalLabel2)
        Me.PanelProgettista.Controls.Add(Me.P02_Prog_cap)
        Me.PanelProgettista.Controls.Add(Me.P02_Prog_prov)
        Me.PanelProgettista.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelProgettista.Location = New System.Drawing.Point(10, 299)
        Me.PanelProgettista.Name = "PanelProgettista"
        Me.PanelProgettista.Padding = New System.Windows.Forms.Padding(0, 0, 0, 30)
        Me.PanelProgettista.Size = New System.Drawing.Size(739, 245)
        Me.PanelProgettista.TabIndex = 1
        '
        'btnFindProgettista
        '
        Me.btnFindProgettista.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFindProgettista.AutoSize = True
        Me.btnFindProgettista.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnFindProgettista.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindProgettista.FocusCuesEnabled = False
        Me.btnFindProgettista.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnFindProgettista.Location = New System.Drawing.Point(761, 62)
        Me.btnFindProgettista.Name = "btnFindProgettista"
        Me.btnFindProgettista.Size = New System.Drawing.Size(33, 35)
        Me.btnFindProgettista.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFindProgettista.TabIndex = 2
        Me.btnFindProgettista.Text = "⌕"
        Me.btnFindProgettista.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnFindProgettista.Tooltip = "Mostra l'archivio dei nomi e delle imprese"
        '
        'btnSalvaProgettista
        '
        Me.btnSalvaProgettista.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaProgettista.AutoSize = True
        Me.btnSalvaProgettista.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSalvaProgettista.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvaProgettista.FocusCuesEnabled = False
        Me.btnSalvaProgettista.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnSalvaProgettista.Location = New System.Drawing.Point(702, 62)
        Me.btnSalvaProgettista.Name = "btnSalvaProgettista"
        Me.btnSalvaProgettista.Size = New System.Drawing.Size(33, 35)
        Me.btnSalvaProgettista.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalvaProgettista.TabIndex = 1
        Me.btnSalvaProgettista.Text = ChrW(&HE105)
        Me.btnSalvaProgettista.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnSalvaProgettista.Tooltip = "Aggiunge il nome corrente all'archivio"
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Line2.Location = New System.Drawing.Point(0, 21)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(739, 14)
        Me.Line2.TabIndex = 15
        Me.Line2.Text = "Line2"
        Me.Line2.Thickness = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 21)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "PROGETTISTA"
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.Line3)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.LogicalLabel8)
        Me.Panel3.Controls.Add(Me.LogicalLabel18)
        Me.Panel3.Controls.Add(Me.lblEstremi)
        Me.Panel3.Controls.Add(Me.LogicalLabel14)
        Me.Panel3.Controls.Add(Me.lblSigla)
        Me.Panel3.Controls.Add(Me.P02_kW)
        Me.Panel3.Controls.Add(Me.lblMatricola)
        Me.Panel3.Controls.Add(Me.P02_selTipo)
        Me.Panel3.Controls.Add(Me.lblAnno)
        Me.Panel3.Controls.Add(Me.P02_chk_Risc)
        Me.Panel3.Controls.Add(Me.txtSigla)
        Me.Panel3.Controls.Add(Me.P02_chk_Acs)
        Me.Panel3.Controls.Add(Me.txtMatricola)
        Me.Panel3.Controls.Add(Me.txtAnno)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(10, 544)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Panel3.Size = New System.Drawing.Size(739, 300)
        Me.Panel3.TabIndex = 17
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Line3.Location = New System.Drawing.Point(0, 21)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(739, 14)
        Me.Line3.TabIndex = 15
        Me.Line3.Text = "Line3"
        Me.Line3.Thickness = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 21)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "INSTALLAZIONE"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.BackColor = System.Drawing.Color.White
        Me.LogicalLabel8.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(20, 164)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(74, 13)
        Me.LogicalLabel8.TabIndex = 0
        Me.LogicalLabel8.Text = "Destinazione"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.BackColor = System.Drawing.Color.White
        Me.LogicalLabel11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(369, 215)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(53, 13)
        Me.LogicalLabel11.TabIndex = 9
        Me.LogicalLabel11.Text = "Provincia"
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackColor = System.Drawing.Color.White
        Me.LogicalLabel10.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(21, 158)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(51, 13)
        Me.LogicalLabel10.TabIndex = 5
        Me.LogicalLabel10.Text = "Indirizzo"
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackColor = System.Drawing.Color.White
        Me.LogicalLabel12.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(21, 49)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(119, 13)
        Me.LogicalLabel12.TabIndex = 0
        Me.LogicalLabel12.Text = "Nome/ragione sociale"
        '
        'P02_Ins_via
        '
        Me.P02_Ins_via.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Ins_via.Border.Class = "TextBoxBorder"
        Me.P02_Ins_via.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Ins_via.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Ins_via.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Ins_via.ForeColor = System.Drawing.Color.Black
        Me.P02_Ins_via.Location = New System.Drawing.Point(24, 174)
        Me.P02_Ins_via.Name = "P02_Ins_via"
        Me.P02_Ins_via.Size = New System.Drawing.Size(322, 25)
        Me.P02_Ins_via.TabIndex = 4
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.White
        Me.LogicalLabel1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(21, 215)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel1.TabIndex = 7
        Me.LogicalLabel1.Text = "Comune"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.White
        Me.LogicalLabel3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(481, 215)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(27, 13)
        Me.LogicalLabel3.TabIndex = 11
        Me.LogicalLabel3.Text = "CAP"
        '
        'P02_Ins_prov
        '
        Me.P02_Ins_prov.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Ins_prov.Border.Class = "TextBoxBorder"
        Me.P02_Ins_prov.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Ins_prov.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Ins_prov.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Ins_prov.ForeColor = System.Drawing.Color.Black
        Me.P02_Ins_prov.Location = New System.Drawing.Point(372, 231)
        Me.P02_Ins_prov.Name = "P02_Ins_prov"
        Me.P02_Ins_prov.Size = New System.Drawing.Size(91, 25)
        Me.P02_Ins_prov.TabIndex = 6
        '
        'P02_Ins_piva
        '
        Me.P02_Ins_piva.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Ins_piva.Border.Class = "TextBoxBorder"
        Me.P02_Ins_piva.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Ins_piva.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Ins_piva.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Ins_piva.ForeColor = System.Drawing.Color.Black
        Me.P02_Ins_piva.Location = New System.Drawing.Point(24, 119)
        Me.P02_Ins_piva.Name = "P02_Ins_piva"
        Me.P02_Ins_piva.Size = New System.Drawing.Size(322, 25)
        Me.P02_Ins_piva.TabIndex = 3
        '
        'LogicalLabel27
        '
        Me.LogicalLabel27.AutoSize = True
        Me.LogicalLabel27.BackColor = System.Drawing.Color.White
        Me.LogicalLabel27.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogicalLabel27.Location = New System.Drawing.Point(21, 103)
        Me.LogicalLabel27.Name = "LogicalLabel27"
        Me.LogicalLabel27.Size = New System.Drawing.Size(49, 13)
        Me.LogicalLabel27.TabIndex = 3
        Me.LogicalLabel27.Text = "P.IVA/CF"
        '
        'P02_Ins_cap
        '
        Me.P02_Ins_cap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Ins_cap.Border.Class = "TextBoxBorder"
        Me.P02_Ins_cap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Ins_cap.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Ins_cap.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Ins_cap.ForeColor = System.Drawing.Color.Black
        Me.P02_Ins_cap.Location = New System.Drawing.Point(484, 231)
        Me.P02_Ins_cap.Name = "P02_Ins_cap"
        Me.P02_Ins_cap.Size = New System.Drawing.Size(69, 25)
        Me.P02_Ins_cap.TabIndex = 5
        '
        'P02_Ins_comune
        '
        Me.P02_Ins_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Ins_comune.Border.Class = "TextBoxBorder"
        Me.P02_Ins_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Ins_comune.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Ins_comune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Ins_comune.ForeColor = System.Drawing.Color.Black
        Me.P02_Ins_comune.Location = New System.Drawing.Point(24, 231)
        Me.P02_Ins_comune.Name = "P02_Ins_comune"
        Me.P02_Ins_comune.Size = New System.Drawing.Size(322, 25)
        Me.P02_Ins_comune.TabIndex = 5
        '
        'P02_Ins_ditta
        '
        Me.P02_Ins_ditta.AllowDrop = True
        Me.P02_Ins_ditta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P02_Ins_ditta.Border.Class = "TextBoxBorder"
        Me.P02_Ins_ditta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P02_Ins_ditta.DisabledBackColor = System.Drawing.Color.White
        Me.P02_Ins_ditta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P02_Ins_ditta.ForeColor = System.Drawing.Color.Black
        Me.P02_Ins_ditta.Location = New System.Drawing.Point(24, 65)
        Me.P02_Ins_ditta.Name = "P02_Ins_ditta"
        Me.P02_Ins_ditta.Size = New System.Drawing.Size(634, 25)
        Me.P02_Ins_ditta.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 21)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "INSTALLATORE"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Line1.Location = New System.Drawing.Point(0, 21)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(739, 14)
        Me.Line1.TabIndex = 13
        Me.Line1.Text = "Line1"
        Me.Line1.Thickness = 3
        '
        'btnSalvaInstallatore
        '
        Me.btnSalvaInstallatore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaInstallatore.AutoSize = True
        Me.btnSalvaInstallatore.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSalvaInstallatore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvaInstallatore.FocusCuesEnabled = False
        Me.btnSalvaInstallatore.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnSalvaInstallatore.Location = New System.Drawing.Point(702, 60)
        Me.btnSalvaInstallatore.Name = "btnSalvaInstallatore"
        Me.btnSalvaInstallatore.Size = New System.Drawing.Size(33, 35)
        Me.btnSalvaInstallatore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalvaInstallatore.TabIndex = 1
        Me.btnSalvaInstallatore.Text = ChrW(&HE105)
        Me.btnSalvaInstallatore.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnSalvaInstallatore.Tooltip = "Aggiunge il nome corrente all'archivio"
        '
        'btnFindUtente
        '
        Me.btnFindUtente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFindUtente.AutoSize = True
        Me.btnFindUtente.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnFindUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindUtente.FocusCuesEnabled = False
        Me.btnFindUtente.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnFindUtente.Location = New System.Drawing.Point(761, 60)
        Me.btnFindUtente.Name = "btnFindUtente"
        Me.btnFindUtente.Size = New System.Drawing.Size(33, 35)
        Me.btnFindUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFindUtente.TabIndex = 2
        Me.btnFindUtente.Text = "⌕"
        Me.btnFindUtente.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnFindUtente.Tooltip = "Mostra l'archivio dei nomi e delle imprese"
        '
        'PanelInstallatore
        '
        Me.PanelInstallatore.AllowDrop = True
        Me.PanelInstallatore.AutoSize = True
        Me.PanelInstallatore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelInstallatore.Controls.Add(Me.btnFindUtente)
        Me.PanelInstallatore.Controls.Add(Me.btnSalvaInstallatore)
        Me.PanelInstallatore.Controls.Add(Me.Line1)
        Me.PanelInstallatore.Controls.Add(Me.Label1)
        Me.PanelInstallatore.Controls.Add(Me.P02_Ins_ditta)
        Me.PanelInstallatore.Controls.Add(Me.P02_Ins_comune)
        Me.PanelInstallatore.Controls.Add(Me.P02_Ins_cap)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel27)
        Me.PanelInstallatore.Controls.Add(Me.P02_Ins_piva)
        Me.PanelInstallatore.Controls.Add(Me.P02_Ins_prov)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel3)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel1)
        Me.PanelInstallatore.Controls.Add(Me.P02_Ins_via)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel12)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel10)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel11)
        Me.PanelInstallatore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInstallatore.Location = New System.Drawing.Point(10, 10)
        Me.PanelInstallatore.Name = "PanelInstallatore"
        Me.PanelInstallatore.Padding = New System.Windows.Forms.Padding(0, 0, 0, 30)
        Me.PanelInstallatore.Size = New System.Drawing.Size(739, 289)
        Me.PanelInstallatore.TabIndex = 0
        '
        'P02
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PanelProgettista)
        Me.Controls.Add(Me.PanelInstallatore)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "P02"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(759, 802)
        Me.PanelProgettista.ResumeLayout(False)
        Me.PanelProgettista.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelInstallatore.ResumeLayout(False)
        Me.PanelInstallatore.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents P02_Prog_cap As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P02_Prog_prov As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P02_Prog_via As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P02_kW As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel14 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel18 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P02_chk_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents P02_chk_Risc As System.Windows.Forms.CheckBox
    Friend WithEvents P02_Prog_ditta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P02_Prog_comune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblEstremi As RensaTra.Controlli.LogicalLabel
    Friend WithEvents lblSigla As RensaTra.Controlli.LogicalLabel
    Friend WithEvents lblMatricola As RensaTra.Controlli.LogicalLabel
    Friend WithEvents lblAnno As RensaTra.Controlli.LogicalLabel
    Friend WithEvents txtSigla As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtMatricola As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAnno As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelProgettista As System.Windows.Forms.Panel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LogicalLabel8 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P02_selTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnSalvaProgettista As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFindProgettista As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P02_Ins_via As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P02_Ins_prov As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P02_Ins_piva As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel27 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P02_Ins_cap As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P02_Ins_comune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P02_Ins_ditta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnSalvaInstallatore As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFindUtente As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelInstallatore As System.Windows.Forms.Panel
End Class
