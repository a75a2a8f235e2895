<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P01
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
        Me.P01_selTipoRic = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P01_chk_Allegato_Rel_Tec_stampa = New System.Windows.Forms.CheckBox()
        Me.P01_chk_Allegato_si_stampa = New System.Windows.Forms.CheckBox()
        Me.P01_chk_Allegato_RR_circ_stampa = New System.Windows.Forms.CheckBox()
        Me.P01_chk_Allegato_RR_gen_stampa = New System.Windows.Forms.CheckBox()
        Me.P01_chkAllegato_RR_stampa = New System.Windows.Forms.CheckBox()
        Me.P01_chkAllegato_RD_stampa = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrImmagine1 = New TERMOLOG.Archivi.ctrImmagine()
        Me.CtrTitolo1 = New TERMOLOG.INAIL.ctrTitolo()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Nome_Pratica = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Dip_INAIL_indirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Dip_INAIL_comune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelUtente = New System.Windows.Forms.Panel()
        Me.btnFindUtente = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalvaUtente = New DevComponents.DotNetBar.ButtonX()
        Me.CtrTitolo2 = New TERMOLOG.INAIL.ctrTitolo()
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Utente_nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel9 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Utente_cognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Utente_comune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Utente_cap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel26 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Utente_prov = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Utente_piva = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Utente_via = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelRichiedente = New System.Windows.Forms.Panel()
        Me.btnFindRichiedente = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalvaRichiedente = New DevComponents.DotNetBar.ButtonX()
        Me.CtrTitolo3 = New TERMOLOG.INAIL.ctrTitolo()
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Ric_nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAltraQualità = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Ric_cognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel12 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Ric_pec = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel28 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel27 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Ric_piva = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Ric_comune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Ric_ditta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel19 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Ric_fax = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel18 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel17 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Ric_tel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Ric_prov = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel16 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel15 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Ric_via = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Ric_cap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CtrTitolo4 = New TERMOLOG.INAIL.ctrTitolo()
        Me.PanelInstallatore = New System.Windows.Forms.Panel()
        Me.P01_Firma_data = New System.Windows.Forms.DateTimePicker()
        Me.CtrTitolo5 = New TERMOLOG.INAIL.ctrTitolo()
        Me.LogicalLabel22 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Imp_via = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel20 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel25 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Imp_comune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Firma_loc = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel24 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel23 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Imp_prov = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.P01_Imp_cap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel21 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel1.SuspendLayout()
        Me.PanelUtente.SuspendLayout()
        Me.PanelRichiedente.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelInstallatore.SuspendLayout()
        Me.SuspendLayout()
        '
        'P01_selTipoRic
        '
        Me.P01_selTipoRic.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P01_selTipoRic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P01_selTipoRic.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_selTipoRic.ForeColor = System.Drawing.Color.Black
        Me.P01_selTipoRic.FormattingEnabled = True
        Me.P01_selTipoRic.ItemHeight = 19
        Me.P01_selTipoRic.Location = New System.Drawing.Point(31, 400)
        Me.P01_selTipoRic.Name = "P01_selTipoRic"
        Me.P01_selTipoRic.Size = New System.Drawing.Size(200, 25)
        Me.P01_selTipoRic.TabIndex = 12
        '
        'P01_chk_Allegato_Rel_Tec_stampa
        '
        Me.P01_chk_Allegato_Rel_Tec_stampa.AutoSize = True
        Me.P01_chk_Allegato_Rel_Tec_stampa.BackColor = System.Drawing.Color.White
        Me.P01_chk_Allegato_Rel_Tec_stampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_chk_Allegato_Rel_Tec_stampa.Location = New System.Drawing.Point(228, 113)
        Me.P01_chk_Allegato_Rel_Tec_stampa.Name = "P01_chk_Allegato_Rel_Tec_stampa"
        Me.P01_chk_Allegato_Rel_Tec_stampa.Size = New System.Drawing.Size(349, 23)
        Me.P01_chk_Allegato_Rel_Tec_stampa.TabIndex = 5
        Me.P01_chk_Allegato_Rel_Tec_stampa.Text = "Dati complementari della Relazione tecnica Cap.R.5.A"
        Me.P01_chk_Allegato_Rel_Tec_stampa.UseVisualStyleBackColor = False
        '
        'P01_chk_Allegato_si_stampa
        '
        Me.P01_chk_Allegato_si_stampa.AutoSize = True
        Me.P01_chk_Allegato_si_stampa.BackColor = System.Drawing.Color.White
        Me.P01_chk_Allegato_si_stampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_chk_Allegato_si_stampa.Location = New System.Drawing.Point(228, 84)
        Me.P01_chk_Allegato_si_stampa.Name = "P01_chk_Allegato_si_stampa"
        Me.P01_chk_Allegato_si_stampa.Size = New System.Drawing.Size(203, 23)
        Me.P01_chk_Allegato_si_stampa.TabIndex = 4
        Me.P01_chk_Allegato_si_stampa.Text = "Schema idraulico di progetto"
        Me.P01_chk_Allegato_si_stampa.UseVisualStyleBackColor = False
        '
        'P01_chk_Allegato_RR_circ_stampa
        '
        Me.P01_chk_Allegato_RR_circ_stampa.AutoSize = True
        Me.P01_chk_Allegato_RR_circ_stampa.BackColor = System.Drawing.Color.White
        Me.P01_chk_Allegato_RR_circ_stampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_chk_Allegato_RR_circ_stampa.Location = New System.Drawing.Point(228, 55)
        Me.P01_chk_Allegato_RR_circ_stampa.Name = "P01_chk_Allegato_RR_circ_stampa"
        Me.P01_chk_Allegato_RR_circ_stampa.Size = New System.Drawing.Size(127, 23)
        Me.P01_chk_Allegato_RR_circ_stampa.TabIndex = 3
        Me.P01_chk_Allegato_RR_circ_stampa.Text = "Mod. RR/Circuiti"
        Me.P01_chk_Allegato_RR_circ_stampa.UseVisualStyleBackColor = False
        '
        'P01_chk_Allegato_RR_gen_stampa
        '
        Me.P01_chk_Allegato_RR_gen_stampa.AutoSize = True
        Me.P01_chk_Allegato_RR_gen_stampa.BackColor = System.Drawing.Color.White
        Me.P01_chk_Allegato_RR_gen_stampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_chk_Allegato_RR_gen_stampa.Location = New System.Drawing.Point(25, 113)
        Me.P01_chk_Allegato_RR_gen_stampa.Name = "P01_chk_Allegato_RR_gen_stampa"
        Me.P01_chk_Allegato_RR_gen_stampa.Size = New System.Drawing.Size(150, 23)
        Me.P01_chk_Allegato_RR_gen_stampa.TabIndex = 2
        Me.P01_chk_Allegato_RR_gen_stampa.Text = "Mod. RR/Generatori"
        Me.P01_chk_Allegato_RR_gen_stampa.UseVisualStyleBackColor = False
        '
        'P01_chkAllegato_RR_stampa
        '
        Me.P01_chkAllegato_RR_stampa.AutoSize = True
        Me.P01_chkAllegato_RR_stampa.BackColor = System.Drawing.Color.White
        Me.P01_chkAllegato_RR_stampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_chkAllegato_RR_stampa.Location = New System.Drawing.Point(25, 84)
        Me.P01_chkAllegato_RR_stampa.Name = "P01_chkAllegato_RR_stampa"
        Me.P01_chkAllegato_RR_stampa.Size = New System.Drawing.Size(80, 23)
        Me.P01_chkAllegato_RR_stampa.TabIndex = 1
        Me.P01_chkAllegato_RR_stampa.Text = "Mod. RR"
        Me.P01_chkAllegato_RR_stampa.UseVisualStyleBackColor = False
        '
        'P01_chkAllegato_RD_stampa
        '
        Me.P01_chkAllegato_RD_stampa.AutoSize = True
        Me.P01_chkAllegato_RD_stampa.BackColor = System.Drawing.Color.White
        Me.P01_chkAllegato_RD_stampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_chkAllegato_RD_stampa.Location = New System.Drawing.Point(25, 55)
        Me.P01_chkAllegato_RD_stampa.Name = "P01_chkAllegato_RD_stampa"
        Me.P01_chkAllegato_RD_stampa.Size = New System.Drawing.Size(82, 23)
        Me.P01_chkAllegato_RD_stampa.TabIndex = 0
        Me.P01_chkAllegato_RD_stampa.Text = "Mod. RD"
        Me.P01_chkAllegato_RD_stampa.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.CtrImmagine1)
        Me.Panel1.Controls.Add(Me.CtrTitolo1)
        Me.Panel1.Controls.Add(Me.LogicalLabel1)
        Me.Panel1.Controls.Add(Me.P01_Nome_Pratica)
        Me.Panel1.Controls.Add(Me.P01_Dip_INAIL_indirizzo)
        Me.Panel1.Controls.Add(Me.LogicalLabel3)
        Me.Panel1.Controls.Add(Me.P01_Dip_INAIL_comune)
        Me.Panel1.Controls.Add(Me.LogicalLabel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel1.Size = New System.Drawing.Size(816, 237)
        Me.Panel1.TabIndex = 0
        '
        'CtrImmagine1
        '
        Me.CtrImmagine1.CartellaImmagine = Nothing
        Me.CtrImmagine1.Location = New System.Drawing.Point(547, 61)
        Me.CtrImmagine1.Modificato = False
        Me.CtrImmagine1.Name = "CtrImmagine1"
        Me.CtrImmagine1.NoBorder = False
        Me.CtrImmagine1.NomeImmagine = Nothing
        Me.CtrImmagine1.Size = New System.Drawing.Size(185, 158)
        Me.CtrImmagine1.TabIndex = 3
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(816, 36)
        Me.CtrTitolo1.TabIndex = 0
        Me.CtrTitolo1.Titolo = "UOT"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.White
        Me.LogicalLabel1.Location = New System.Drawing.Point(27, 45)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(75, 13)
        Me.LogicalLabel1.TabIndex = 0
        Me.LogicalLabel1.Text = "Nome pratica"
        '
        'P01_Nome_Pratica
        '
        Me.P01_Nome_Pratica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Nome_Pratica.Border.Class = "TextBoxBorder"
        Me.P01_Nome_Pratica.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Nome_Pratica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Nome_Pratica.Location = New System.Drawing.Point(30, 61)
        Me.P01_Nome_Pratica.Name = "P01_Nome_Pratica"
        Me.P01_Nome_Pratica.Size = New System.Drawing.Size(491, 25)
        Me.P01_Nome_Pratica.TabIndex = 0
        '
        'P01_Dip_INAIL_indirizzo
        '
        Me.P01_Dip_INAIL_indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Dip_INAIL_indirizzo.Border.Class = "TextBoxBorder"
        Me.P01_Dip_INAIL_indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Dip_INAIL_indirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Dip_INAIL_indirizzo.Location = New System.Drawing.Point(30, 163)
        Me.P01_Dip_INAIL_indirizzo.Name = "P01_Dip_INAIL_indirizzo"
        Me.P01_Dip_INAIL_indirizzo.Size = New System.Drawing.Size(491, 25)
        Me.P01_Dip_INAIL_indirizzo.TabIndex = 2
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.White
        Me.LogicalLabel3.Location = New System.Drawing.Point(27, 147)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(51, 13)
        Me.LogicalLabel3.TabIndex = 4
        Me.LogicalLabel3.Text = "Indirizzo"
        '
        'P01_Dip_INAIL_comune
        '
        Me.P01_Dip_INAIL_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Dip_INAIL_comune.Border.Class = "TextBoxBorder"
        Me.P01_Dip_INAIL_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Dip_INAIL_comune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Dip_INAIL_comune.Location = New System.Drawing.Point(30, 112)
        Me.P01_Dip_INAIL_comune.Name = "P01_Dip_INAIL_comune"
        Me.P01_Dip_INAIL_comune.Size = New System.Drawing.Size(491, 25)
        Me.P01_Dip_INAIL_comune.TabIndex = 1
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.White
        Me.LogicalLabel2.Location = New System.Drawing.Point(27, 96)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel2.TabIndex = 2
        Me.LogicalLabel2.Text = "Comune"
        '
        'PanelUtente
        '
        Me.PanelUtente.AllowDrop = True
        Me.PanelUtente.AutoSize = True
        Me.PanelUtente.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelUtente.Controls.Add(Me.btnFindUtente)
        Me.PanelUtente.Controls.Add(Me.btnSalvaUtente)
        Me.PanelUtente.Controls.Add(Me.CtrTitolo2)
        Me.PanelUtente.Controls.Add(Me.LogicalLabel4)
        Me.PanelUtente.Controls.Add(Me.P01_Utente_nome)
        Me.PanelUtente.Controls.Add(Me.LogicalLabel9)
        Me.PanelUtente.Controls.Add(Me.P01_Utente_cognome)
        Me.PanelUtente.Controls.Add(Me.P01_Utente_comune)
        Me.PanelUtente.Controls.Add(Me.P01_Utente_cap)
        Me.PanelUtente.Controls.Add(Me.LogicalLabel26)
        Me.PanelUtente.Controls.Add(Me.LogicalLabel6)
        Me.PanelUtente.Controls.Add(Me.P01_Utente_prov)
        Me.PanelUtente.Controls.Add(Me.P01_Utente_piva)
        Me.PanelUtente.Controls.Add(Me.LogicalLabel7)
        Me.PanelUtente.Controls.Add(Me.LogicalLabel5)
        Me.PanelUtente.Controls.Add(Me.P01_Utente_via)
        Me.PanelUtente.Controls.Add(Me.LogicalLabel8)
        Me.PanelUtente.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelUtente.Location = New System.Drawing.Point(10, 247)
        Me.PanelUtente.Name = "PanelUtente"
        Me.PanelUtente.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.PanelUtente.Size = New System.Drawing.Size(816, 267)
        Me.PanelUtente.TabIndex = 1
        '
        'btnFindUtente
        '
        Me.btnFindUtente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFindUtente.AutoSize = True
        Me.btnFindUtente.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnFindUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindUtente.FocusCuesEnabled = False
        Me.btnFindUtente.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnFindUtente.Location = New System.Drawing.Point(586, 54)
        Me.btnFindUtente.Name = "btnFindUtente"
        Me.btnFindUtente.Size = New System.Drawing.Size(33, 35)
        Me.btnFindUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnFindUtente.TabIndex = 3
        Me.btnFindUtente.Text = "⌕"
        Me.btnFindUtente.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnFindUtente.Tooltip = "Mostra l'archivio dei nomi e delle imprese"
        '
        'btnSalvaUtente
        '
        Me.btnSalvaUtente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaUtente.AutoSize = True
        Me.btnSalvaUtente.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSalvaUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvaUtente.FocusCuesEnabled = False
        Me.btnSalvaUtente.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnSalvaUtente.Location = New System.Drawing.Point(547, 54)
        Me.btnSalvaUtente.Name = "btnSalvaUtente"
        Me.btnSalvaUtente.Size = New System.Drawing.Size(33, 35)
        Me.btnSalvaUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnSalvaUtente.TabIndex = 2
        Me.btnSalvaUtente.Text = ChrW(&HE105)
        Me.btnSalvaUtente.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnSalvaUtente.Tooltip = "Aggiunge il nome corrente all'archivio"
        '
        'CtrTitolo2
        '
        Me.CtrTitolo2.BackColor = System.Drawing.Color.White
        Me.CtrTitolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo2.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo2.Name = "CtrTitolo2"
        Me.CtrTitolo2.Size = New System.Drawing.Size(816, 36)
        Me.CtrTitolo2.TabIndex = 1
        Me.CtrTitolo2.Titolo = "UTENTE"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.White
        Me.LogicalLabel4.Location = New System.Drawing.Point(27, 46)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(37, 13)
        Me.LogicalLabel4.TabIndex = 0
        Me.LogicalLabel4.Text = "Nome"
        '
        'P01_Utente_nome
        '
        Me.P01_Utente_nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Utente_nome.Border.Class = "TextBoxBorder"
        Me.P01_Utente_nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Utente_nome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Utente_nome.Location = New System.Drawing.Point(30, 62)
        Me.P01_Utente_nome.Name = "P01_Utente_nome"
        Me.P01_Utente_nome.Size = New System.Drawing.Size(200, 25)
        Me.P01_Utente_nome.TabIndex = 0
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.BackColor = System.Drawing.Color.White
        Me.LogicalLabel9.Location = New System.Drawing.Point(259, 46)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(57, 13)
        Me.LogicalLabel9.TabIndex = 2
        Me.LogicalLabel9.Text = "Cognome"
        '
        'P01_Utente_cognome
        '
        Me.P01_Utente_cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Utente_cognome.Border.Class = "TextBoxBorder"
        Me.P01_Utente_cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Utente_cognome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Utente_cognome.Location = New System.Drawing.Point(262, 62)
        Me.P01_Utente_cognome.Name = "P01_Utente_cognome"
        Me.P01_Utente_cognome.Size = New System.Drawing.Size(259, 25)
        Me.P01_Utente_cognome.TabIndex = 1
        '
        'P01_Utente_comune
        '
        Me.P01_Utente_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Utente_comune.Border.Class = "TextBoxBorder"
        Me.P01_Utente_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Utente_comune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Utente_comune.Location = New System.Drawing.Point(31, 224)
        Me.P01_Utente_comune.Name = "P01_Utente_comune"
        Me.P01_Utente_comune.Size = New System.Drawing.Size(200, 25)
        Me.P01_Utente_comune.TabIndex = 6
        '
        'P01_Utente_cap
        '
        Me.P01_Utente_cap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Utente_cap.Border.Class = "TextBoxBorder"
        Me.P01_Utente_cap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Utente_cap.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Utente_cap.Location = New System.Drawing.Point(380, 224)
        Me.P01_Utente_cap.Name = "P01_Utente_cap"
        Me.P01_Utente_cap.Size = New System.Drawing.Size(69, 25)
        Me.P01_Utente_cap.TabIndex = 8
        '
        'LogicalLabel26
        '
        Me.LogicalLabel26.AutoSize = True
        Me.LogicalLabel26.BackColor = System.Drawing.Color.White
        Me.LogicalLabel26.Location = New System.Drawing.Point(27, 100)
        Me.LogicalLabel26.Name = "LogicalLabel26"
        Me.LogicalLabel26.Size = New System.Drawing.Size(49, 13)
        Me.LogicalLabel26.TabIndex = 5
        Me.LogicalLabel26.Text = "P.IVA/CF"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackColor = System.Drawing.Color.White
        Me.LogicalLabel6.Location = New System.Drawing.Point(377, 208)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(27, 13)
        Me.LogicalLabel6.TabIndex = 13
        Me.LogicalLabel6.Text = "CAP"
        '
        'P01_Utente_prov
        '
        Me.P01_Utente_prov.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Utente_prov.Border.Class = "TextBoxBorder"
        Me.P01_Utente_prov.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Utente_prov.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Utente_prov.Location = New System.Drawing.Point(262, 224)
        Me.P01_Utente_prov.Name = "P01_Utente_prov"
        Me.P01_Utente_prov.Size = New System.Drawing.Size(91, 25)
        Me.P01_Utente_prov.TabIndex = 7
        '
        'P01_Utente_piva
        '
        Me.P01_Utente_piva.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Utente_piva.Border.Class = "TextBoxBorder"
        Me.P01_Utente_piva.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Utente_piva.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Utente_piva.Location = New System.Drawing.Point(30, 116)
        Me.P01_Utente_piva.Name = "P01_Utente_piva"
        Me.P01_Utente_piva.Size = New System.Drawing.Size(200, 25)
        Me.P01_Utente_piva.TabIndex = 4
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackColor = System.Drawing.Color.White
        Me.LogicalLabel7.Location = New System.Drawing.Point(27, 154)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(51, 13)
        Me.LogicalLabel7.TabIndex = 7
        Me.LogicalLabel7.Text = "Indirizzo"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackColor = System.Drawing.Color.White
        Me.LogicalLabel5.Location = New System.Drawing.Point(259, 208)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(53, 13)
        Me.LogicalLabel5.TabIndex = 11
        Me.LogicalLabel5.Text = "Provincia"
        '
        'P01_Utente_via
        '
        Me.P01_Utente_via.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Utente_via.Border.Class = "TextBoxBorder"
        Me.P01_Utente_via.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Utente_via.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Utente_via.Location = New System.Drawing.Point(30, 170)
        Me.P01_Utente_via.Name = "P01_Utente_via"
        Me.P01_Utente_via.Size = New System.Drawing.Size(491, 25)
        Me.P01_Utente_via.TabIndex = 5
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.BackColor = System.Drawing.Color.White
        Me.LogicalLabel8.Location = New System.Drawing.Point(28, 208)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel8.TabIndex = 9
        Me.LogicalLabel8.Text = "Comune"
        '
        'PanelRichiedente
        '
        Me.PanelRichiedente.AllowDrop = True
        Me.PanelRichiedente.AutoSize = True
        Me.PanelRichiedente.Controls.Add(Me.btnFindRichiedente)
        Me.PanelRichiedente.Controls.Add(Me.btnSalvaRichiedente)
        Me.PanelRichiedente.Controls.Add(Me.CtrTitolo3)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel10)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_nome)
        Me.PanelRichiedente.Controls.Add(Me.txtAltraQualità)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_cognome)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel12)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_pec)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel28)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel27)
        Me.PanelRichiedente.Controls.Add(Me.P01_selTipoRic)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_piva)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_comune)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel11)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_ditta)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel19)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel13)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_fax)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel18)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel14)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel17)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_tel)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_prov)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel16)
        Me.PanelRichiedente.Controls.Add(Me.LogicalLabel15)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_via)
        Me.PanelRichiedente.Controls.Add(Me.P01_Ric_cap)
        Me.PanelRichiedente.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRichiedente.Location = New System.Drawing.Point(10, 514)
        Me.PanelRichiedente.Name = "PanelRichiedente"
        Me.PanelRichiedente.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.PanelRichiedente.Size = New System.Drawing.Size(816, 498)
        Me.PanelRichiedente.TabIndex = 2
        '
        'btnFindRichiedente
        '
        Me.btnFindRichiedente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFindRichiedente.AutoSize = True
        Me.btnFindRichiedente.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnFindRichiedente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindRichiedente.FocusCuesEnabled = False
        Me.btnFindRichiedente.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnFindRichiedente.Location = New System.Drawing.Point(586, 62)
        Me.btnFindRichiedente.Name = "btnFindRichiedente"
        Me.btnFindRichiedente.Size = New System.Drawing.Size(33, 35)
        Me.btnFindRichiedente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnFindRichiedente.TabIndex = 3
        Me.btnFindRichiedente.Text = "⌕"
        Me.btnFindRichiedente.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnFindRichiedente.Tooltip = "Mostra l'archivio dei nomi e delle imprese"
        '
        'btnSalvaRichiedente
        '
        Me.btnSalvaRichiedente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaRichiedente.AutoSize = True
        Me.btnSalvaRichiedente.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSalvaRichiedente.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSalvaRichiedente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvaRichiedente.FocusCuesEnabled = False
        Me.btnSalvaRichiedente.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnSalvaRichiedente.Location = New System.Drawing.Point(547, 62)
        Me.btnSalvaRichiedente.Name = "btnSalvaRichiedente"
        Me.btnSalvaRichiedente.Size = New System.Drawing.Size(33, 35)
        Me.btnSalvaRichiedente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnSalvaRichiedente.TabIndex = 2
        Me.btnSalvaRichiedente.Text = ChrW(&HE105)
        Me.btnSalvaRichiedente.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnSalvaRichiedente.Tooltip = "Aggiunge il nome corrente all'archivio"
        '
        'CtrTitolo3
        '
        Me.CtrTitolo3.BackColor = System.Drawing.Color.White
        Me.CtrTitolo3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo3.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo3.Name = "CtrTitolo3"
        Me.CtrTitolo3.Size = New System.Drawing.Size(816, 36)
        Me.CtrTitolo3.TabIndex = 0
        Me.CtrTitolo3.Titolo = "RICHIEDENTE"
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackColor = System.Drawing.Color.White
        Me.LogicalLabel10.Location = New System.Drawing.Point(31, 55)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(37, 13)
        Me.LogicalLabel10.TabIndex = 0
        Me.LogicalLabel10.Text = "Nome"
        '
        'P01_Ric_nome
        '
        Me.P01_Ric_nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_nome.Border.Class = "TextBoxBorder"
        Me.P01_Ric_nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_nome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_nome.Location = New System.Drawing.Point(31, 70)
        Me.P01_Ric_nome.Name = "P01_Ric_nome"
        Me.P01_Ric_nome.Size = New System.Drawing.Size(200, 25)
        Me.P01_Ric_nome.TabIndex = 0
        '
        'txtAltraQualità
        '
        Me.txtAltraQualità.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtAltraQualità.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAltraQualità.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAltraQualità.Location = New System.Drawing.Point(262, 400)
        Me.txtAltraQualità.Name = "txtAltraQualità"
        Me.txtAltraQualità.Size = New System.Drawing.Size(260, 25)
        Me.txtAltraQualità.TabIndex = 11
        Me.txtAltraQualità.Visible = False
        '
        'P01_Ric_cognome
        '
        Me.P01_Ric_cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_cognome.Border.Class = "TextBoxBorder"
        Me.P01_Ric_cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_cognome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_cognome.Location = New System.Drawing.Point(262, 70)
        Me.P01_Ric_cognome.Name = "P01_Ric_cognome"
        Me.P01_Ric_cognome.Size = New System.Drawing.Size(259, 25)
        Me.P01_Ric_cognome.TabIndex = 1
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackColor = System.Drawing.Color.White
        Me.LogicalLabel12.Location = New System.Drawing.Point(259, 54)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(57, 13)
        Me.LogicalLabel12.TabIndex = 2
        Me.LogicalLabel12.Text = "Cognome"
        '
        'P01_Ric_pec
        '
        Me.P01_Ric_pec.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_pec.Border.Class = "TextBoxBorder"
        Me.P01_Ric_pec.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_pec.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_pec.Location = New System.Drawing.Point(31, 455)
        Me.P01_Ric_pec.Name = "P01_Ric_pec"
        Me.P01_Ric_pec.Size = New System.Drawing.Size(490, 25)
        Me.P01_Ric_pec.TabIndex = 13
        '
        'LogicalLabel28
        '
        Me.LogicalLabel28.AutoSize = True
        Me.LogicalLabel28.BackColor = System.Drawing.Color.White
        Me.LogicalLabel28.Location = New System.Drawing.Point(31, 439)
        Me.LogicalLabel28.Name = "LogicalLabel28"
        Me.LogicalLabel28.Size = New System.Drawing.Size(26, 13)
        Me.LogicalLabel28.TabIndex = 23
        Me.LogicalLabel28.Text = "PEC"
        '
        'LogicalLabel27
        '
        Me.LogicalLabel27.AutoSize = True
        Me.LogicalLabel27.BackColor = System.Drawing.Color.White
        Me.LogicalLabel27.Location = New System.Drawing.Point(31, 109)
        Me.LogicalLabel27.Name = "LogicalLabel27"
        Me.LogicalLabel27.Size = New System.Drawing.Size(49, 13)
        Me.LogicalLabel27.TabIndex = 5
        Me.LogicalLabel27.Text = "P.IVA/CF"
        '
        'P01_Ric_piva
        '
        Me.P01_Ric_piva.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_piva.Border.Class = "TextBoxBorder"
        Me.P01_Ric_piva.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_piva.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_piva.Location = New System.Drawing.Point(31, 125)
        Me.P01_Ric_piva.Name = "P01_Ric_piva"
        Me.P01_Ric_piva.Size = New System.Drawing.Size(200, 25)
        Me.P01_Ric_piva.TabIndex = 4
        '
        'P01_Ric_comune
        '
        Me.P01_Ric_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_comune.Border.Class = "TextBoxBorder"
        Me.P01_Ric_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_comune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_comune.Location = New System.Drawing.Point(31, 235)
        Me.P01_Ric_comune.Name = "P01_Ric_comune"
        Me.P01_Ric_comune.Size = New System.Drawing.Size(200, 25)
        Me.P01_Ric_comune.TabIndex = 6
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.BackColor = System.Drawing.Color.White
        Me.LogicalLabel11.Location = New System.Drawing.Point(31, 164)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(32, 13)
        Me.LogicalLabel11.TabIndex = 7
        Me.LogicalLabel11.Text = "Ditta"
        '
        'P01_Ric_ditta
        '
        Me.P01_Ric_ditta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_ditta.Border.Class = "TextBoxBorder"
        Me.P01_Ric_ditta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_ditta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_ditta.Location = New System.Drawing.Point(31, 180)
        Me.P01_Ric_ditta.Name = "P01_Ric_ditta"
        Me.P01_Ric_ditta.Size = New System.Drawing.Size(200, 25)
        Me.P01_Ric_ditta.TabIndex = 5
        '
        'LogicalLabel19
        '
        Me.LogicalLabel19.AutoSize = True
        Me.LogicalLabel19.BackColor = System.Drawing.Color.White
        Me.LogicalLabel19.Location = New System.Drawing.Point(31, 384)
        Me.LogicalLabel19.Name = "LogicalLabel19"
        Me.LogicalLabel19.Size = New System.Drawing.Size(106, 13)
        Me.LogicalLabel19.TabIndex = 21
        Me.LogicalLabel19.Text = "Nella sua qualità di"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.BackColor = System.Drawing.Color.White
        Me.LogicalLabel13.Location = New System.Drawing.Point(30, 219)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel13.TabIndex = 9
        Me.LogicalLabel13.Text = "Comune"
        '
        'P01_Ric_fax
        '
        Me.P01_Ric_fax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_fax.Border.Class = "TextBoxBorder"
        Me.P01_Ric_fax.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_fax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_fax.Location = New System.Drawing.Point(262, 345)
        Me.P01_Ric_fax.Name = "P01_Ric_fax"
        Me.P01_Ric_fax.Size = New System.Drawing.Size(259, 25)
        Me.P01_Ric_fax.TabIndex = 11
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.AutoSize = True
        Me.LogicalLabel18.BackColor = System.Drawing.Color.White
        Me.LogicalLabel18.Location = New System.Drawing.Point(259, 329)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel18.TabIndex = 19
        Me.LogicalLabel18.Text = "Fax"
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.BackColor = System.Drawing.Color.White
        Me.LogicalLabel14.Location = New System.Drawing.Point(259, 219)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(53, 13)
        Me.LogicalLabel14.TabIndex = 11
        Me.LogicalLabel14.Text = "Provincia"
        '
        'LogicalLabel17
        '
        Me.LogicalLabel17.AutoSize = True
        Me.LogicalLabel17.BackColor = System.Drawing.Color.White
        Me.LogicalLabel17.Location = New System.Drawing.Point(31, 329)
        Me.LogicalLabel17.Name = "LogicalLabel17"
        Me.LogicalLabel17.Size = New System.Drawing.Size(52, 13)
        Me.LogicalLabel17.TabIndex = 17
        Me.LogicalLabel17.Text = "Telefono"
        '
        'P01_Ric_tel
        '
        Me.P01_Ric_tel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_tel.Border.Class = "TextBoxBorder"
        Me.P01_Ric_tel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_tel.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_tel.Location = New System.Drawing.Point(31, 345)
        Me.P01_Ric_tel.Name = "P01_Ric_tel"
        Me.P01_Ric_tel.Size = New System.Drawing.Size(200, 25)
        Me.P01_Ric_tel.TabIndex = 10
        '
        'P01_Ric_prov
        '
        Me.P01_Ric_prov.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_prov.Border.Class = "TextBoxBorder"
        Me.P01_Ric_prov.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_prov.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_prov.Location = New System.Drawing.Point(262, 235)
        Me.P01_Ric_prov.Name = "P01_Ric_prov"
        Me.P01_Ric_prov.Size = New System.Drawing.Size(91, 25)
        Me.P01_Ric_prov.TabIndex = 7
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.AutoSize = True
        Me.LogicalLabel16.BackColor = System.Drawing.Color.White
        Me.LogicalLabel16.Location = New System.Drawing.Point(28, 274)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Size = New System.Drawing.Size(51, 13)
        Me.LogicalLabel16.TabIndex = 15
        Me.LogicalLabel16.Text = "Indirizzo"
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        Me.LogicalLabel15.BackColor = System.Drawing.Color.White
        Me.LogicalLabel15.Location = New System.Drawing.Point(380, 219)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(27, 13)
        Me.LogicalLabel15.TabIndex = 13
        Me.LogicalLabel15.Text = "CAP"
        '
        'P01_Ric_via
        '
        Me.P01_Ric_via.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_via.Border.Class = "TextBoxBorder"
        Me.P01_Ric_via.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_via.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_via.Location = New System.Drawing.Point(31, 290)
        Me.P01_Ric_via.Name = "P01_Ric_via"
        Me.P01_Ric_via.Size = New System.Drawing.Size(491, 25)
        Me.P01_Ric_via.TabIndex = 9
        '
        'P01_Ric_cap
        '
        Me.P01_Ric_cap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Ric_cap.Border.Class = "TextBoxBorder"
        Me.P01_Ric_cap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Ric_cap.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Ric_cap.Location = New System.Drawing.Point(380, 235)
        Me.P01_Ric_cap.Name = "P01_Ric_cap"
        Me.P01_Ric_cap.Size = New System.Drawing.Size(69, 25)
        Me.P01_Ric_cap.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.CtrTitolo4)
        Me.Panel4.Controls.Add(Me.P01_chkAllegato_RD_stampa)
        Me.Panel4.Controls.Add(Me.P01_chkAllegato_RR_stampa)
        Me.Panel4.Controls.Add(Me.P01_chk_Allegato_Rel_Tec_stampa)
        Me.Panel4.Controls.Add(Me.P01_chk_Allegato_RR_gen_stampa)
        Me.Panel4.Controls.Add(Me.P01_chk_Allegato_si_stampa)
        Me.Panel4.Controls.Add(Me.P01_chk_Allegato_RR_circ_stampa)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(10, 1242)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(816, 139)
        Me.Panel4.TabIndex = 4
        '
        'CtrTitolo4
        '
        Me.CtrTitolo4.BackColor = System.Drawing.Color.White
        Me.CtrTitolo4.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo4.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo4.Name = "CtrTitolo4"
        Me.CtrTitolo4.Size = New System.Drawing.Size(816, 36)
        Me.CtrTitolo4.TabIndex = 0
        Me.CtrTitolo4.Titolo = "ALLEGATI (triplice copia)"
        '
        'PanelInstallatore
        '
        Me.PanelInstallatore.AllowDrop = True
        Me.PanelInstallatore.AutoSize = True
        Me.PanelInstallatore.Controls.Add(Me.P01_Firma_data)
        Me.PanelInstallatore.Controls.Add(Me.CtrTitolo5)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel22)
        Me.PanelInstallatore.Controls.Add(Me.P01_Imp_via)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel20)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel25)
        Me.PanelInstallatore.Controls.Add(Me.P01_Imp_comune)
        Me.PanelInstallatore.Controls.Add(Me.P01_Firma_loc)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel24)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel23)
        Me.PanelInstallatore.Controls.Add(Me.P01_Imp_prov)
        Me.PanelInstallatore.Controls.Add(Me.P01_Imp_cap)
        Me.PanelInstallatore.Controls.Add(Me.LogicalLabel21)
        Me.PanelInstallatore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInstallatore.Location = New System.Drawing.Point(10, 1012)
        Me.PanelInstallatore.Name = "PanelInstallatore"
        Me.PanelInstallatore.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.PanelInstallatore.Size = New System.Drawing.Size(816, 230)
        Me.PanelInstallatore.TabIndex = 3
        '
        'P01_Firma_data
        '
        Me.P01_Firma_data.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Firma_data.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.P01_Firma_data.Location = New System.Drawing.Point(262, 187)
        Me.P01_Firma_data.Name = "P01_Firma_data"
        Me.P01_Firma_data.Size = New System.Drawing.Size(115, 25)
        Me.P01_Firma_data.TabIndex = 5
        '
        'CtrTitolo5
        '
        Me.CtrTitolo5.BackColor = System.Drawing.Color.White
        Me.CtrTitolo5.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo5.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo5.Name = "CtrTitolo5"
        Me.CtrTitolo5.Size = New System.Drawing.Size(816, 36)
        Me.CtrTitolo5.TabIndex = 0
        Me.CtrTitolo5.Titolo = "IMPIANTO"
        '
        'LogicalLabel22
        '
        Me.LogicalLabel22.AutoSize = True
        Me.LogicalLabel22.BackColor = System.Drawing.Color.White
        Me.LogicalLabel22.Location = New System.Drawing.Point(22, 58)
        Me.LogicalLabel22.Name = "LogicalLabel22"
        Me.LogicalLabel22.Size = New System.Drawing.Size(51, 13)
        Me.LogicalLabel22.TabIndex = 0
        Me.LogicalLabel22.Text = "Indirizzo"
        '
        'P01_Imp_via
        '
        Me.P01_Imp_via.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Imp_via.Border.Class = "TextBoxBorder"
        Me.P01_Imp_via.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Imp_via.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Imp_via.Location = New System.Drawing.Point(25, 74)
        Me.P01_Imp_via.Name = "P01_Imp_via"
        Me.P01_Imp_via.Size = New System.Drawing.Size(497, 25)
        Me.P01_Imp_via.TabIndex = 0
        '
        'LogicalLabel20
        '
        Me.LogicalLabel20.AutoSize = True
        Me.LogicalLabel20.BackColor = System.Drawing.Color.White
        Me.LogicalLabel20.Location = New System.Drawing.Point(22, 111)
        Me.LogicalLabel20.Name = "LogicalLabel20"
        Me.LogicalLabel20.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel20.TabIndex = 2
        Me.LogicalLabel20.Text = "Comune"
        '
        'LogicalLabel25
        '
        Me.LogicalLabel25.AutoSize = True
        Me.LogicalLabel25.BackColor = System.Drawing.Color.White
        Me.LogicalLabel25.Location = New System.Drawing.Point(259, 168)
        Me.LogicalLabel25.Name = "LogicalLabel25"
        Me.LogicalLabel25.Size = New System.Drawing.Size(31, 13)
        Me.LogicalLabel25.TabIndex = 10
        Me.LogicalLabel25.Text = "Data"
        '
        'P01_Imp_comune
        '
        Me.P01_Imp_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Imp_comune.Border.Class = "TextBoxBorder"
        Me.P01_Imp_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Imp_comune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Imp_comune.Location = New System.Drawing.Point(25, 129)
        Me.P01_Imp_comune.Name = "P01_Imp_comune"
        Me.P01_Imp_comune.Size = New System.Drawing.Size(200, 25)
        Me.P01_Imp_comune.TabIndex = 1
        '
        'P01_Firma_loc
        '
        Me.P01_Firma_loc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Firma_loc.Border.Class = "TextBoxBorder"
        Me.P01_Firma_loc.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Firma_loc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Firma_loc.Location = New System.Drawing.Point(25, 184)
        Me.P01_Firma_loc.Name = "P01_Firma_loc"
        Me.P01_Firma_loc.Size = New System.Drawing.Size(200, 25)
        Me.P01_Firma_loc.TabIndex = 4
        '
        'LogicalLabel24
        '
        Me.LogicalLabel24.AutoSize = True
        Me.LogicalLabel24.BackColor = System.Drawing.Color.White
        Me.LogicalLabel24.Location = New System.Drawing.Point(22, 169)
        Me.LogicalLabel24.Name = "LogicalLabel24"
        Me.LogicalLabel24.Size = New System.Drawing.Size(46, 13)
        Me.LogicalLabel24.TabIndex = 8
        Me.LogicalLabel24.Text = "Località"
        '
        'LogicalLabel23
        '
        Me.LogicalLabel23.AutoSize = True
        Me.LogicalLabel23.BackColor = System.Drawing.Color.White
        Me.LogicalLabel23.Location = New System.Drawing.Point(259, 113)
        Me.LogicalLabel23.Name = "LogicalLabel23"
        Me.LogicalLabel23.Size = New System.Drawing.Size(53, 13)
        Me.LogicalLabel23.TabIndex = 4
        Me.LogicalLabel23.Text = "Provincia"
        '
        'P01_Imp_prov
        '
        Me.P01_Imp_prov.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Imp_prov.Border.Class = "TextBoxBorder"
        Me.P01_Imp_prov.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Imp_prov.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Imp_prov.Location = New System.Drawing.Point(262, 129)
        Me.P01_Imp_prov.Name = "P01_Imp_prov"
        Me.P01_Imp_prov.Size = New System.Drawing.Size(91, 25)
        Me.P01_Imp_prov.TabIndex = 2
        '
        'P01_Imp_cap
        '
        Me.P01_Imp_cap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P01_Imp_cap.Border.Class = "TextBoxBorder"
        Me.P01_Imp_cap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Imp_cap.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Imp_cap.Location = New System.Drawing.Point(401, 129)
        Me.P01_Imp_cap.Name = "P01_Imp_cap"
        Me.P01_Imp_cap.Size = New System.Drawing.Size(69, 25)
        Me.P01_Imp_cap.TabIndex = 3
        '
        'LogicalLabel21
        '
        Me.LogicalLabel21.AutoSize = True
        Me.LogicalLabel21.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel21.Location = New System.Drawing.Point(398, 113)
        Me.LogicalLabel21.Name = "LogicalLabel21"
        Me.LogicalLabel21.Size = New System.Drawing.Size(27, 13)
        Me.LogicalLabel21.TabIndex = 6
        Me.LogicalLabel21.Text = "CAP"
        '
        'P01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.PanelInstallatore)
        Me.Controls.Add(Me.PanelRichiedente)
        Me.Controls.Add(Me.PanelUtente)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "P01"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(836, 1391)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelUtente.ResumeLayout(False)
        Me.PanelUtente.PerformLayout()
        Me.PanelRichiedente.ResumeLayout(False)
        Me.PanelRichiedente.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.PanelInstallatore.ResumeLayout(False)
        Me.PanelInstallatore.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Dip_INAIL_indirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Nome_Pratica As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Utente_cap As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Utente_prov As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel8 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Utente_via As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel9 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel18 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel17 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel16 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel15 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Ric_fax As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_tel As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_via As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_cap As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_prov As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel19 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel25 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel24 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Firma_loc As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Imp_cap As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Imp_prov As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel20 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Imp_via As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel21 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel22 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel23 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_chk_Allegato_Rel_Tec_stampa As System.Windows.Forms.CheckBox
    Friend WithEvents P01_chk_Allegato_si_stampa As System.Windows.Forms.CheckBox
    Friend WithEvents P01_chk_Allegato_RR_circ_stampa As System.Windows.Forms.CheckBox
    Friend WithEvents P01_chk_Allegato_RR_gen_stampa As System.Windows.Forms.CheckBox
    Friend WithEvents P01_chkAllegato_RR_stampa As System.Windows.Forms.CheckBox
    Friend WithEvents P01_chkAllegato_RD_stampa As System.Windows.Forms.CheckBox
    Friend WithEvents LogicalLabel26 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Utente_piva As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel28 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel27 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Ric_pec As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_piva As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Dip_INAIL_comune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Utente_comune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Utente_cognome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Utente_nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_comune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_ditta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_cognome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Ric_nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents P01_Imp_comune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAltraQualità As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo1 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents PanelUtente As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo2 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents PanelRichiedente As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo3 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo4 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents PanelInstallatore As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo5 As TERMOLOG.INAIL.ctrTitolo
    Friend WithEvents P01_Firma_data As System.Windows.Forms.DateTimePicker
    Friend WithEvents P01_selTipoRic As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnSalvaUtente As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalvaRichiedente As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrImmagine1 As TERMOLOG.Archivi.ctrImmagine
    Friend WithEvents btnFindUtente As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFindRichiedente As DevComponents.DotNetBar.ButtonX
End Class
