Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediate l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_FinestraNew))
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel8)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel9)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel10)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel11)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel12)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel13)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel14)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel15)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(20, 25)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(466, 31)
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 5)
        Me.LinkLabel1.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "90x120"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(59, 5)
        Me.LinkLabel2.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "110x150"
        Me.LinkLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(115, 5)
        Me.LinkLabel3.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel3.TabIndex = 2
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "120x130"
        Me.LinkLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(171, 5)
        Me.LinkLabel4.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel4.TabIndex = 3
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "120x140"
        Me.LinkLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Location = New System.Drawing.Point(227, 5)
        Me.LinkLabel5.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel5.TabIndex = 4
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "120x150"
        Me.LinkLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Location = New System.Drawing.Point(283, 5)
        Me.LinkLabel6.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel6.TabIndex = 5
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "120x220"
        Me.LinkLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel7.Location = New System.Drawing.Point(339, 5)
        Me.LinkLabel7.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel7.TabIndex = 6
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "140x228"
        Me.LinkLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel8.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel8.Location = New System.Drawing.Point(395, 5)
        Me.LinkLabel8.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel8.TabIndex = 7
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "60x120"
        Me.LinkLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel9.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel9.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel9.Location = New System.Drawing.Point(3, 18)
        Me.LinkLabel9.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel9.TabIndex = 8
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = "70x120"
        Me.LinkLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel10.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel10.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel10.Location = New System.Drawing.Point(59, 18)
        Me.LinkLabel10.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel10.TabIndex = 9
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Text = "70x140"
        Me.LinkLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel11.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel11.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel11.Location = New System.Drawing.Point(115, 18)
        Me.LinkLabel11.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel11.TabIndex = 10
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Text = "70x220"
        Me.LinkLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel12
        '
        Me.LinkLabel12.AutoSize = True
        Me.LinkLabel12.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel12.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel12.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel12.Location = New System.Drawing.Point(171, 18)
        Me.LinkLabel12.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel12.TabIndex = 11
        Me.LinkLabel12.TabStop = True
        Me.LinkLabel12.Text = "90x220"
        Me.LinkLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel13
        '
        Me.LinkLabel13.AutoSize = True
        Me.LinkLabel13.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel13.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel13.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel13.Location = New System.Drawing.Point(227, 18)
        Me.LinkLabel13.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel13.Name = "LinkLabel13"
        Me.LinkLabel13.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel13.TabIndex = 12
        Me.LinkLabel13.TabStop = True
        Me.LinkLabel13.Text = "110x120"
        Me.LinkLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel14
        '
        Me.LinkLabel14.AutoSize = True
        Me.LinkLabel14.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel14.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel14.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel14.Location = New System.Drawing.Point(283, 18)
        Me.LinkLabel14.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel14.Name = "LinkLabel14"
        Me.LinkLabel14.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel14.TabIndex = 13
        Me.LinkLabel14.TabStop = True
        Me.LinkLabel14.Text = "120x220"
        Me.LinkLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel15
        '
        Me.LinkLabel15.AutoSize = True
        Me.LinkLabel15.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LinkLabel15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel15.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel15.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel15.Location = New System.Drawing.Point(339, 18)
        Me.LinkLabel15.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LinkLabel15.Name = "LinkLabel15"
        Me.LinkLabel15.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel15.TabIndex = 14
        Me.LinkLabel15.TabStop = True
        Me.LinkLabel15.Text = "140x220"
        Me.LinkLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label118.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label118.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label118.Location = New System.Drawing.Point(20, 0)
        Me.Label118.Name = "Label118"
        Me.Label118.Padding = New System.Windows.Forms.Padding(3)
        Me.Label118.Size = New System.Drawing.Size(125, 25)
        Me.Label118.TabIndex = 1
        Me.Label118.Text = "Dimensioni rapide"
        '
        'pnlOpzioni
        '
        Me.pnlOpzioni.Controls.Add(Me.PctHelpTipoSerramento)
        Me.pnlOpzioni.Controls.Add(Me.Label32)
        Me.pnlOpzioni.Controls.Add(Me.chkIndicatiDallUtente_ValoriFinali)
        Me.pnlOpzioni.Controls.Add(Me.chkIndicatiDallUtente_VetroTelaio)
        Me.pnlOpzioni.Controls.Add(Me.txtNote)
        Me.pnlOpzioni.Controls.Add(Me.txtPercorso)
        Me.pnlOpzioni.Controls.Add(Me.cmbTipo)
        Me.pnlOpzioni.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOpzioni.Location = New System.Drawing.Point(1, 1)
        Me.pnlOpzioni.Name = "pnlOpzioni"
        Me.pnlOpzioni.Size = New System.Drawing.Size(486, 40)
        Me.pnlOpzioni.TabIndex = 0
        '
        'PctHelpTipoSerramento
        '
        Me.PctHelpTipoSerramento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctHelpTipoSerramento.Image = CType(resources.GetObject("PctHelpTipoSerramento.Image"), System.Drawing.Image)
        Me.PctHelpTipoSerramento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PctHelpTipoSerramento.Location = New System.Drawing.Point(449, 13)
        Me.PctHelpTipoSerramento.Name = "PctHelpTipoSerramento"
        Me.PctHelpTipoSerramento.Size = New System.Drawing.Size(16, 16)
        Me.PctHelpTipoSerramento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PctHelpTipoSerramento.TabIndex = 719
        Me.PctHelpTipoSerramento.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(14, 11)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(35, 19)
        Me.Label32.TabIndex = 714
        Me.Label32.Text = "Tipo"
        '
        'chkIndicatiDallUtente_ValoriFinali
        '
        Me.chkIndicatiDallUtente_ValoriFinali.AutoSize = True
        '
        '
        '
        Me.chkIndicatiDallUtente_ValoriFinali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIndicatiDallUtente_ValoriFinali.FocusCuesEnabled = False
        Me.chkIndicatiDallUtente_ValoriFinali.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkIndicatiDallUtente_ValoriFinali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndicatiDallUtente_ValoriFinali.Location = New System.Drawing.Point(51, 44)
        Me.chkIndicatiDallUtente_ValoriFinali.Name = "chkIndicatiDallUtente_ValoriFinali"
        Me.chkIndicatiDallUtente_ValoriFinali.Size = New System.Drawing.Size(233, 20)
        Me.chkIndicatiDallUtente_ValoriFinali.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkIndicatiDallUtente_ValoriFinali.TabIndex = 716
        Me.chkIndicatiDallUtente_ValoriFinali.Text = "Valori personalizzati del serramento"
        Me.ToolTip1.SetToolTip(Me.chkIndicatiDallUtente_ValoriFinali, "Attiva/disattiva la possibilità di impostare direttamente la trasmittanza del ser" &
        "ramento")
        Me.chkIndicatiDallUtente_ValoriFinali.Visible = False
        '
        'chkIndicatiDallUtente_VetroTelaio
        '
        Me.chkIndicatiDallUtente_VetroTelaio.AutoSize = True
        '
        '
        '
        Me.chkIndicatiDallUtente_VetroTelaio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIndicatiDallUtente_VetroTelaio.FocusCuesEnabled = False
        Me.chkIndicatiDallUtente_VetroTelaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkIndicatiDallUtente_VetroTelaio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndicatiDallUtente_VetroTelaio.Location = New System.Drawing.Point(51, 70)
        Me.chkIndicatiDallUtente_VetroTelaio.Name = "chkIndicatiDallUtente_VetroTelaio"
        Me.chkIndicatiDallUtente_VetroTelaio.Size = New System.Drawing.Size(397, 20)
        Me.chkIndicatiDallUtente_VetroTelaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkIndicatiDallUtente_VetroTelaio.TabIndex = 717
        Me.chkIndicatiDallUtente_VetroTelaio.Text = "Valori personalizzati di vetro, telaio e ponte termico vetro-telaio"
        Me.ToolTip1.SetToolTip(Me.chkIndicatiDallUtente_VetroTelaio, "Attiva/disattiva la possibilità di impostare direttamente la trasmittanza del vet" &
        "ro, del telaio e del ponte termico fra  vetro e telaio")
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNote.DisabledBackColor = System.Drawing.Color.White
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        Me.txtNote.Location = New System.Drawing.Point(51, 94)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        Me.txtNote.Size = New System.Drawing.Size(389, 44)
        Me.txtNote.TabIndex = 9
        Me.txtNote.Visible = False
        Me.txtNote.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNote.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtNote.WatermarkText = "Note facoltative"
        '
        'txtPercorso
        '
        Me.txtPercorso.DisplayMember = "Text"
        Me.txtPercorso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtPercorso.DropDownWidth = 250
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtPercorso, DevComponents.DotNetBar.eAmbientSettings.Default)
        Me.txtPercorso.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPercorso.ForeColor = System.Drawing.Color.Black
        Me.txtPercorso.FormattingEnabled = True
        Me.txtPercorso.ItemHeight = 19
        Me.txtPercorso.Location = New System.Drawing.Point(51, 144)
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.Size = New System.Drawing.Size(389, 25)
        Me.txtPercorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.txtPercorso.TabIndex = 8
        Me.txtPercorso.Visible = False
        Me.txtPercorso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtPercorso.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtPercorso.WatermarkText = "Percorso facoltativo"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbTipo, DevComponents.DotNetBar.eAmbientSettings.Default)
        Me.cmbTipo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 19
        Me.cmbTipo.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem10})
        Me.cmbTipo.Location = New System.Drawing.Point(51, 8)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(392, 25)
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbTipo.TabIndex = 715
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo di serramento: singolo o doppio")
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "Serramento singolo"
        '
        'ComboItem10
        '
        Me.ComboItem10.Text = "Serramento doppio"
        '
        'pnlVerifiche
        '
        Me.pnlVerifiche.Controls.Add(Me.PanelTrasmittanza)
        Me.pnlVerifiche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVerifiche.Location = New System.Drawing.Point(0, 83)
        Me.pnlVerifiche.Name = "pnlVerifiche"
        Me.pnlVerifiche.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlVerifiche.Size = New System.Drawing.Size(1045, 592)
        Me.pnlVerifiche.TabIndex = 719
        '
        'PanelTrasmittanza
        '
        Me.PanelTrasmittanza.AutoSize = True
        Me.PanelTrasmittanza.BackColor = System.Drawing.Color.White
        Me.PanelTrasmittanza.Controls.Add(Me.PanelVerifiche)
        Me.PanelTrasmittanza.Controls.Add(Me.LabelX4)
        Me.PanelTrasmittanza.Controls.Add(Me.chkVerificaGgl)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbClassePerm)
        Me.PanelTrasmittanza.Controls.Add(Me.Label66)
        Me.PanelTrasmittanza.Controls.Add(Me.tipIntervento)
        Me.PanelTrasmittanza.Controls.Add(Me.tipVerificheAuto)
        Me.PanelTrasmittanza.Controls.Add(Me.txtboxUprima)
        Me.PanelTrasmittanza.Controls.Add(Me.LabelUprimaW)
        Me.PanelTrasmittanza.Controls.Add(Me.LabelUprima)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbComune)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbLimiti)
        Me.PanelTrasmittanza.Controls.Add(Me.chkTrasmittanzaSerramento)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbAnno)
        Me.PanelTrasmittanza.Controls.Add(Me.Label9)
        Me.PanelTrasmittanza.Controls.Add(Me.Label10)
        Me.PanelTrasmittanza.Controls.Add(Me.Label35)
        Me.PanelTrasmittanza.Controls.Add(Me.chkIntervento)
        Me.PanelTrasmittanza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTrasmittanza.Location = New System.Drawing.Point(10, 10)
        Me.PanelTrasmittanza.Name = "PanelTrasmittanza"
        Me.PanelTrasmittanza.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.PanelTrasmittanza.Size = New System.Drawing.Size(1025, 572)
        Me.PanelTrasmittanza.TabIndex = 0
        '
        'PanelVerifiche
        '
        Me.PanelVerifiche.BackColor = System.Drawing.Color.White
        Me.PanelVerifiche.Controls.Add(Me.PanelPrimoSecondo)
        Me.PanelVerifiche.Location = New System.Drawing.Point(609, 46)
        Me.PanelVerifiche.Name = "PanelVerifiche"
        Me.PanelVerifiche.Size = New System.Drawing.Size(396, 63)
        Me.PanelVerifiche.TabIndex = 22
        '
        'PanelPrimoSecondo
        '
        Me.PanelPrimoSecondo.BackColor = System.Drawing.Color.White
        Me.PanelPrimoSecondo.Controls.Add(Me.Label51)
        Me.PanelPrimoSecondo.Controls.Add(Me.Label46)
        Me.PanelPrimoSecondo.Controls.Add(Me._Label1_51)
        Me.PanelPrimoSecondo.Controls.Add(Me._lblDoppio_0)
        Me.PanelPrimoSecondo.Controls.Add(Me.txtUw_Secondo)
        Me.PanelPrimoSecondo.Controls.Add(Me.txtUw_Primo)
        Me.PanelPrimoSecondo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelPrimoSecondo.Location = New System.Drawing.Point(9, 6)
        Me.PanelPrimoSecondo.Name = "PanelPrimoSecondo"
        Me.PanelPrimoSecondo.Size = New System.Drawing.Size(384, 51)
        Me.PanelPrimoSecondo.TabIndex = 95
        Me.PanelPrimoSecondo.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.White
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(166, 23)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(44, 13)
        Me.Label51.TabIndex = 101
        Me.Label51.Text = "W/m² K"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(63, 23)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(44, 13)
        Me.Label46.TabIndex = 98
        Me.Label46.Text = "W/m² K"
        '
        '_Label1_51
        '
        Me._Label1_51.AutoSize = True
        Me._Label1_51.BackColor = System.Drawing.Color.White
        Me._Label1_51.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_51.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._Label1_51.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_51.Location = New System.Drawing.Point(11, 4)
        Me._Label1_51.Name = "_Label1_51"
        Me._Label1_51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_51.Size = New System.Drawing.Size(98, 13)
        Me._Label1_51.TabIndex = 96
        Me._Label1_51.Text = "Uw 1° serramento"
        Me._Label1_51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblDoppio_0
        '
        Me._lblDoppio_0.AutoSize = True
        Me._lblDoppio_0.BackColor = System.Drawing.Color.White
        Me._lblDoppio_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDoppio_0.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._lblDoppio_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDoppio_0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._lblDoppio_0.Location = New System.Drawing.Point(115, 5)
        Me._lblDoppio_0.Name = "_lblDoppio_0"
        Me._lblDoppio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDoppio_0.Size = New System.Drawing.Size(98, 13)
        Me._lblDoppio_0.TabIndex = 99
        Me._lblDoppio_0.Text = "Uw 2° serramento"
        Me._lblDoppio_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUw_Secondo
        '
        Me.txtUw_Secondo.AcceptsReturn = True
        Me.txtUw_Secondo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtUw_Secondo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUw_Secondo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtUw_Secondo.ForeColor = System.Drawing.Color.Black
        Me.txtUw_Secondo.Location = New System.Drawing.Point(116, 19)
        Me.txtUw_Secondo.MaxLength = 0
        Me.txtUw_Secondo.Name = "txtUw_Secondo"
        Me.txtUw_Secondo.ReadOnly = True
        Me.txtUw_Secondo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUw_Secondo.Size = New System.Drawing.Size(45, 22)
        Me.txtUw_Secondo.TabIndex = 100
        Me.txtUw_Secondo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUw_Primo
        '
        Me.txtUw_Primo.AcceptsReturn = True
        Me.txtUw_Primo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtUw_Primo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUw_Primo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtUw_Primo.ForeColor = System.Drawing.Color.Black
        Me.txtUw_Primo.Location = New System.Drawing.Point(12, 20)
        Me.txtUw_Primo.MaxLength = 0
        Me.txtUw_Primo.Name = "txtUw_Primo"
        Me.txtUw_Primo.ReadOnly = True
        Me.txtUw_Primo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUw_Primo.Size = New System.Drawing.Size(45, 22)
        Me.txtUw_Primo.TabIndex = 97
        Me.txtUw_Primo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX4.Location = New System.Drawing.Point(10, 11)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(472, 23)
        Me.LabelX4.TabIndex = 725
        Me.LabelX4.Text = "Verifiche di legge"
        '
        'chkVerificaGgl
        '
        Me.chkVerificaGgl.AutoSize = True
        '
        '
        '
        Me.chkVerificaGgl.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVerificaGgl.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkVerificaGgl.Location = New System.Drawing.Point(25, 102)
        Me.chkVerificaGgl.Name = "chkVerificaGgl"
        Me.chkVerificaGgl.Size = New System.Drawing.Size(273, 20)
        Me.chkVerificaGgl.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkVerificaGgl.TabIndex = 724
        Me.chkVerificaGgl.Text = "La schermatura è nuova o è stata sostituita"
        Me.chkVerificaGgl.Visible = False
        '
        'cmbClassePerm
        '
        Me.cmbClassePerm.DisplayMember = "Text"
        Me.cmbClassePerm.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassePerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassePerm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbClassePerm.ForeColor = System.Drawing.Color.Black
        Me.cmbClassePerm.FormattingEnabled = True
        Me.cmbClassePerm.ItemHeight = 19
        Me.cmbClassePerm.Location = New System.Drawing.Point(156, 130)
        Me.cmbClassePerm.Name = "cmbClassePerm"
        Me.cmbClassePerm.Size = New System.Drawing.Size(196, 25)
        Me.cmbClassePerm.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbClassePerm.TabIndex = 2
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.White
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label66.Location = New System.Drawing.Point(21, 133)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(125, 19)
        Me.Label66.TabIndex = 1
        Me.Label66.Text = "Permeabilità all'aria"
        '
        'tipIntervento
        '
        Me.tipIntervento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipIntervento.Image = CType(resources.GetObject("tipIntervento.Image"), System.Drawing.Image)
        Me.tipIntervento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipIntervento.Location = New System.Drawing.Point(271, 48)
        Me.tipIntervento.Name = "tipIntervento"
        Me.tipIntervento.Size = New System.Drawing.Size(16, 16)
        Me.tipIntervento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipIntervento.TabIndex = 723
        Me.tipIntervento.TabStop = False
        '
        'tipVerificheAuto
        '
        Me.tipVerificheAuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipVerificheAuto.Image = CType(resources.GetObject("tipVerificheAuto.Image"), System.Drawing.Image)
        Me.tipVerificheAuto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipVerificheAuto.Location = New System.Drawing.Point(271, 76)
        Me.tipVerificheAuto.Name = "tipVerificheAuto"
        Me.tipVerificheAuto.Size = New System.Drawing.Size(16, 16)
        Me.tipVerificheAuto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipVerificheAuto.TabIndex = 722
        Me.tipVerificheAuto.TabStop = False
        '
        'txtboxUprima
        '
        Me.txtboxUprima.BackColor = System.Drawing.SystemColors.Window
        Me.txtboxUprima.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtboxUprima.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtboxUprima.ForeColor = System.Drawing.Color.Black
        Me.txtboxUprima.Location = New System.Drawing.Point(501, 71)
        Me.txtboxUprima.MaxLength = 0
        Me.txtboxUprima.Name = "txtboxUprima"
        Me.txtboxUprima.Size = New System.Drawing.Size(42, 25)
        Me.txtboxUprima.TabIndex = 5
        Me.txtboxUprima.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelUprimaW
        '
        Me.LabelUprimaW.AutoSize = True
        Me.LabelUprimaW.BackColor = System.Drawing.Color.White
        Me.LabelUprimaW.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprimaW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelUprimaW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprimaW.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelUprimaW.Location = New System.Drawing.Point(549, 74)
        Me.LabelUprimaW.Name = "LabelUprimaW"
        Me.LabelUprimaW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUprimaW.Size = New System.Drawing.Size(56, 19)
        Me.LabelUprimaW.TabIndex = 6
        Me.LabelUprimaW.Text = "W/m² K"
        '
        'LabelUprima
        '
        Me.LabelUprima.BackColor = System.Drawing.Color.White
        Me.LabelUprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprima.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelUprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprima.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelUprima.Location = New System.Drawing.Point(346, 74)
        Me.LabelUprima.Name = "LabelUprima"
        Me.LabelUprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUprima.Size = New System.Drawing.Size(149, 19)
        Me.LabelUprima.TabIndex = 4
        Me.LabelUprima.Text = "U prima dell'intervento"
        '
        'cmbComune
        '
        Me.cmbComune.DisplayMember = "Text"
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        Me.cmbComune.ItemHeight = 19
        Me.cmbComune.Location = New System.Drawing.Point(88, 166)
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Size = New System.Drawing.Size(264, 25)
        Me.cmbComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbComune.TabIndex = 6
        '
        'cmbLimiti
        '
        Me.cmbLimiti.DisplayMember = "Text"
        Me.cmbLimiti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLimiti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimiti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbLimiti.ForeColor = System.Drawing.Color.Black
        Me.cmbLimiti.FormattingEnabled = True
        Me.cmbLimiti.ItemHeight = 19
        Me.cmbLimiti.Location = New System.Drawing.Point(88, 201)
        Me.cmbLimiti.Name = "cmbLimiti"
        Me.cmbLimiti.Size = New System.Drawing.Size(407, 25)
        Me.cmbLimiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbLimiti.TabIndex = 12
        '
        'chkTrasmittanzaSerramento
        '
        Me.chkTrasmittanzaSerramento.AutoSize = True
        '
        '
        '
        Me.chkTrasmittanzaSerramento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmittanzaSerramento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkTrasmittanzaSerramento.Location = New System.Drawing.Point(25, 74)
        Me.chkTrasmittanzaSerramento.Name = "chkTrasmittanzaSerramento"
        Me.chkTrasmittanzaSerramento.Size = New System.Drawing.Size(214, 20)
        Me.chkTrasmittanzaSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkTrasmittanzaSerramento.TabIndex = 3
        Me.chkTrasmittanzaSerramento.Text = "Strutture da sottoporre a verifica"
        '
        'cmbAnno
        '
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.ItemHeight = 19
        Me.cmbAnno.Location = New System.Drawing.Point(411, 166)
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Size = New System.Drawing.Size(84, 25)
        Me.cmbAnno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbAnno.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(21, 204)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 19)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Limiti"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(21, 169)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 19)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Comune"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(363, 169)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(42, 19)
        Me.Label35.TabIndex = 9
        Me.Label35.Text = "Anno"
        '
        'chkIntervento
        '
        Me.chkIntervento.AutoSize = True
        '
        '
        '
        Me.chkIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIntervento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkIntervento.Location = New System.Drawing.Point(25, 46)
        Me.chkIntervento.Name = "chkIntervento"
        Me.chkIntervento.Size = New System.Drawing.Size(234, 20)
        Me.chkIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkIntervento.TabIndex = 0
        Me.chkIntervento.Text = "La struttura è oggetto di verifica H'T"
        '
        'pnlVetroScherm
        '
        Me.pnlVetroScherm.Controls.Add(Me.PanelDrawVetroTelaio)
        Me.pnlVetroScherm.Controls.Add(Me.pnlSeparatoreVetroScherm)
        Me.pnlVetroScherm.Controls.Add(Me.PanelDatiVetroTelaio)
        Me.pnlVetroScherm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVetroScherm.Location = New System.Drawing.Point(0, 83)
        Me.pnlVetroScherm.Name = "pnlVetroScherm"
        Me.pnlVetroScherm.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlVetroScherm.Size = New System.Drawing.Size(1045, 592)
        Me.pnlVetroScherm.TabIndex = 720
        '
        'pnlSeparatoreVetroScherm
        '
        Me.pnlSeparatoreVetroScherm.BackColor = System.Drawing.Color.Transparent
        Me.pnlSeparatoreVetroScherm.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeparatoreVetroScherm.Location = New System.Drawing.Point(515, 10)
        Me.pnlSeparatoreVetroScherm.Name = "pnlSeparatoreVetroScherm"
        Me.pnlSeparatoreVetroScherm.Size = New System.Drawing.Size(10, 572)
        Me.pnlSeparatoreVetroScherm.TabIndex = 722
        '
        'pnlProfiloUso
        '
        Me.pnlProfiloUso.AutoScroll = True
        Me.pnlProfiloUso.Controls.Add(Me.ExpandablePanelSchedule_Uso)
        Me.pnlProfiloUso.Controls.Add(Me.pnlLinkApertura)
        Me.pnlProfiloUso.Controls.Add(Me.ExpandablePanelCoeff)
        Me.pnlProfiloUso.Controls.Add(Me.pnlLinkCoefficenti)
        Me.pnlProfiloUso.Controls.Add(Me.ExpandablePanelSchedule_Schermature)
        Me.pnlProfiloUso.Controls.Add(Me.pnlCalcoloDinamico)
        Me.pnlProfiloUso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProfiloUso.Location = New System.Drawing.Point(0, 83)
        Me.pnlProfiloUso.Name = "pnlProfiloUso"
        Me.pnlProfiloUso.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlProfiloUso.Size = New System.Drawing.Size(1045, 592)
        Me.pnlProfiloUso.TabIndex = 718
        '
        'pnlLinkApertura
        '
        Me.pnlLinkApertura.Controls.Add(Me.llApertura)
        Me.pnlLinkApertura.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLinkApertura.Location = New System.Drawing.Point(10, 299)
        Me.pnlLinkApertura.Name = "pnlLinkApertura"
        Me.pnlLinkApertura.Size = New System.Drawing.Size(1025, 27)
        Me.pnlLinkApertura.TabIndex = 111
        '
        'llApertura
        '
        Me.llApertura.AutoSize = True
        Me.llApertura.LinkColor = System.Drawing.Color.Black
        Me.llApertura.Location = New System.Drawing.Point(20, 7)
        Me.llApertura.Name = "llApertura"
        Me.llApertura.Size = New System.Drawing.Size(210, 13)
        Me.llApertura.TabIndex = 1
        Me.llApertura.TabStop = True
        Me.llApertura.Text = "Apertura e tipo di trattamento del vetro"
        '
        'pnlLinkCoefficenti
        '
        Me.pnlLinkCoefficenti.Controls.Add(Me.llCoefficienti)
        Me.pnlLinkCoefficenti.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLinkCoefficenti.Location = New System.Drawing.Point(10, 212)
        Me.pnlLinkCoefficenti.Name = "pnlLinkCoefficenti"
        Me.pnlLinkCoefficenti.Size = New System.Drawing.Size(1025, 27)
        Me.pnlLinkCoefficenti.TabIndex = 110
        '
        'llCoefficienti
        '
        Me.llCoefficienti.AutoSize = True
        Me.llCoefficienti.LinkColor = System.Drawing.Color.Black
        Me.llCoefficienti.Location = New System.Drawing.Point(20, 7)
        Me.llCoefficienti.Name = "llCoefficienti"
        Me.llCoefficienti.Size = New System.Drawing.Size(171, 13)
        Me.llCoefficienti.TabIndex = 0
        Me.llCoefficienti.TabStop = True
        Me.llCoefficienti.Text = "Coefficienti radiativi e convettivi"
        '
        'ExpandablePanelSchedule_Schermature
        '
        Me.ExpandablePanelSchedule_Schermature.AutoSize = True
        Me.ExpandablePanelSchedule_Schermature.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSchedule_Schermature.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelSchedule_Schermature.Controls.Add(Me.PanelSchedule_Schermature)
        Me.ExpandablePanelSchedule_Schermature.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSchedule_Schermature.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelSchedule_Schermature.HideControlsWhenCollapsed = True
        Me.ExpandablePanelSchedule_Schermature.Location = New System.Drawing.Point(10, 47)
        Me.ExpandablePanelSchedule_Schermature.Name = "ExpandablePanelSchedule_Schermature"
        Me.ExpandablePanelSchedule_Schermature.Size = New System.Drawing.Size(1025, 165)
        Me.ExpandablePanelSchedule_Schermature.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Schermature.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Schermature.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSchedule_Schermature.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSchedule_Schermature.Style.GradientAngle = 90
        Me.ExpandablePanelSchedule_Schermature.TabIndex = 10
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelSchedule_Schermature.TitleText = "Schermature e chiusure oscuranti"
        '
        'PanelSchedule_Schermature
        '
        Me.PanelSchedule_Schermature.AutoSize = True
        Me.PanelSchedule_Schermature.Controls.Add(Me.PanelSchedule_Top)
        Me.PanelSchedule_Schermature.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedule_Schermature.Location = New System.Drawing.Point(0, 26)
        Me.PanelSchedule_Schermature.Name = "PanelSchedule_Schermature"
        Me.PanelSchedule_Schermature.Size = New System.Drawing.Size(1025, 139)
        Me.PanelSchedule_Schermature.TabIndex = 2
        '
        'PanelSchedule_Top
        '
        Me.PanelSchedule_Top.BackColor = System.Drawing.Color.White
        Me.PanelSchedule_Top.Controls.Add(Me.lstSchedule)
        Me.PanelSchedule_Top.Controls.Add(Me.ToolStrip2)
        Me.PanelSchedule_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedule_Top.Location = New System.Drawing.Point(0, 0)
        Me.PanelSchedule_Top.Name = "PanelSchedule_Top"
        Me.PanelSchedule_Top.Padding = New System.Windows.Forms.Padding(20, 10, 20, 10)
        Me.PanelSchedule_Top.Size = New System.Drawing.Size(1025, 139)
        Me.PanelSchedule_Top.TabIndex = 4
        '
        'lstSchedule
        '
        Me.lstSchedule.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSchedule.FullRowSelect = True
        Me.lstSchedule.HideSelection = False
        Me.lstSchedule.Location = New System.Drawing.Point(20, 35)
        Me.lstSchedule.Name = "lstSchedule"
        Me.lstSchedule.Size = New System.Drawing.Size(985, 94)
        Me.lstSchedule.TabIndex = 2
        Me.lstSchedule.UseCompatibleStateImageBehavior = False
        Me.lstSchedule.View = System.Windows.Forms.View.Details
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnScheduleNew, Me.btnScheduleModifica, Me.btnScheduleDuplica, Me.btnScheduleElimina, Me.btnImportaDa})
        Me.ToolStrip2.Location = New System.Drawing.Point(20, 10)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(985, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnScheduleNew
        '
        Me.btnScheduleNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScheduleNew.Image = CType(resources.GetObject("btnScheduleNew.Image"), System.Drawing.Image)
        Me.btnScheduleNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScheduleNew.Name = "btnScheduleNew"
        Me.btnScheduleNew.Size = New System.Drawing.Size(23, 22)
        Me.btnScheduleNew.Text = "Nuovo"
        Me.btnScheduleNew.ToolTipText = "Nuovo"
        '
        'btnScheduleModifica
        '
        Me.btnScheduleModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScheduleModifica.Image = CType(resources.GetObject("btnScheduleModifica.Image"), System.Drawing.Image)
        Me.btnScheduleModifica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScheduleModifica.Name = "btnScheduleModifica"
        Me.btnScheduleModifica.Size = New System.Drawing.Size(23, 22)
        Me.btnScheduleModifica.Text = "Modifica"
        '
        'pnlCalcoloDinamico
        '
        Me.pnlCalcoloDinamico.Controls.Add(Me.LabelX5)
        Me.pnlCalcoloDinamico.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCalcoloDinamico.Location = New System.Drawing.Point(10, 10)
        Me.pnlCalcoloDinamico.Name = "pnlCalcoloDinamico"
        Me.pnlCalcoloDinamico.Size = New System.Drawing.Size(1025, 37)
        Me.pnlCalcoloDinamico.TabIndex = 19
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold)
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Location = New System.Drawing.Point(10, 11)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(472, 23)
        Me.LabelX5.TabIndex = 18
        Me.LabelX5.Text = "Calcolo dinamico orario"
        '
        'pnlCassoPonti
        '
        Me.pnlCassoPonti.Controls.Add(Me.PanelDrawDispersioni)
        Me.pnlCassoPonti.Controls.Add(Me.pnlSeparatoreCassoPonti)
        Me.pnlCassoPonti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCassoPonti.Location = New System.Drawing.Point(0, 83)
        Me.pnlCassoPonti.Name = "pnlCassoPonti"
        Me.pnlCassoPonti.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlCassoPonti.Size = New System.Drawing.Size(1045, 592)
        Me.pnlCassoPonti.TabIndex = 103
        '
        'PanelDrawDispersioni
        '
        Me.PanelDrawDispersioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDrawDispersioni.Location = New System.Drawing.Point(20, 10)
        Me.PanelDrawDispersioni.Name = "PanelDrawDispersioni"
        Me.PanelDrawDispersioni.Size = New System.Drawing.Size(1015, 572)
        Me.PanelDrawDispersioni.TabIndex = 740
        '
        'pnlSeparatoreCassoPonti
        '
        Me.pnlSeparatoreCassoPonti.AutoScroll = True
        Me.pnlSeparatoreCassoPonti.BackColor = System.Drawing.Color.Transparent
        Me.pnlSeparatoreCassoPonti.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeparatoreCassoPonti.Location = New System.Drawing.Point(10, 10)
        Me.pnlSeparatoreCassoPonti.Name = "pnlSeparatoreCassoPonti"
        Me.pnlSeparatoreCassoPonti.Size = New System.Drawing.Size(10, 572)
        Me.pnlSeparatoreCassoPonti.TabIndex = 741
        '
        'PanelImmagine
        '
        Me.PanelImmagine.Controls.Add(Me.pctImmagine)
        Me.PanelImmagine.Controls.Add(Me.ToolStrip1)
        Me.PanelImmagine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelImmagine.Location = New System.Drawing.Point(0, 83)
        Me.PanelImmagine.Name = "PanelImmagine"
        Me.PanelImmagine.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelImmagine.Size = New System.Drawing.Size(1045, 592)
        Me.PanelImmagine.TabIndex = 0
        Me.PanelImmagine.Visible = False
        '
        'pctImmagine
        '
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctImmagine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctImmagine.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pctImmagine.Location = New System.Drawing.Point(1, 26)
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.Size = New System.Drawing.Size(1043, 565)
        Me.pctImmagine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctImmagine.TabIndex = 175
        Me.pctImmagine.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuova_copertina, Me.btnModifica_Copertina, Me.btnEliminaCopertina})
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1043, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNuova_copertina
        '
        Me.btnNuova_copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuova_copertina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuova_copertina.Name = "btnNuova_copertina"
        Me.btnNuova_copertina.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        Me.btnNuova_copertina.Size = New System.Drawing.Size(23, 22)
        Me.btnNuova_copertina.Text = "ToolStripButton1"
        Me.btnNuova_copertina.ToolTipText = "Seleziona una immagine"
        '
        'btnModifica_Copertina
        '
        Me.btnModifica_Copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnModifica_Copertina.Image = CType(resources.GetObject("btnModifica_Copertina.Image"), System.Drawing.Image)
        Me.btnModifica_Copertina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModifica_Copertina.Name = "btnModifica_Copertina"
        Me.btnModifica_Copertina.Size = New System.Drawing.Size(23, 22)
        Me.btnModifica_Copertina.Text = "ToolStripButton1"
        Me.btnModifica_Copertina.ToolTipText = "Modifica l'imagine associata"
        '
        'btnEliminaCopertina
        '
        Me.btnEliminaCopertina.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    End Sub

End Class
