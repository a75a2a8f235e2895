<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Nome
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
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.PanelCC = New System.Windows.Forms.Panel()
        Me.LinkLabelCC = New System.Windows.Forms.LinkLabel()
        Me.PanelTerreno = New System.Windows.Forms.Panel()
        Me.cmbTerreno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Panelnote = New System.Windows.Forms.Panel()
        Me.txtPercorso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelPavimento_btrg = New System.Windows.Forms.Panel()
        Me.cmbAmbienteConfinante_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtBtrg_11300 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.PanelArea = New System.Windows.Forms.Panel()
        Me.txtArea = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtB = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtH = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelVetro = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtAngolo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_NonVetro = New System.Windows.Forms.Panel()
        Me.ButLucchetto = New DevComponents.DotNetBar.ButtonX()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelTipo = New System.Windows.Forms.Panel()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDisposizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkRiuso = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelDatiGeneraliNome = New System.Windows.Forms.Panel()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.CheckPreferita = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.PanelCC.SuspendLayout()
        Me.PanelTerreno.SuspendLayout()
        Me.Panelnote.SuspendLayout()
        Me.PanelPavimento_btrg.SuspendLayout()
        Me.PanelArea.SuspendLayout()
        Me.PanelVetro.SuspendLayout()
        Me.Panel_NonVetro.SuspendLayout()
        Me.PanelTipo.SuspendLayout()
        Me.PanelDatiGeneraliNome.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDatiGenerali
        '
        Me.PanelDatiGenerali.AutoSize = True
        Me.PanelDatiGenerali.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali.Controls.Add(Me.PanelCC)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelTerreno)
        Me.PanelDatiGenerali.Controls.Add(Me.Panelnote)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelPavimento_btrg)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelArea)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelVetro)
        Me.PanelDatiGenerali.Controls.Add(Me.Panel_NonVetro)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelTipo)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelDatiGeneraliNome)
        Me.PanelDatiGenerali.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDatiGenerali.Location = New System.Drawing.Point(0, 0)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        Me.PanelDatiGenerali.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PanelDatiGenerali.Size = New System.Drawing.Size(985, 344)
        Me.PanelDatiGenerali.TabIndex = 95
        '
        'PanelCC
        '
        Me.PanelCC.AutoSize = True
        Me.PanelCC.Controls.Add(Me.LinkLabelCC)
        Me.PanelCC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCC.Location = New System.Drawing.Point(0, 324)
        Me.PanelCC.Name = "PanelCC"
        Me.PanelCC.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelCC.Size = New System.Drawing.Size(985, 20)
        Me.PanelCC.TabIndex = 706
        '
        'LinkLabelCC
        '
        Me.LinkLabelCC.AutoSize = True
        Me.LinkLabelCC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabelCC.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelCC.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCC.Location = New System.Drawing.Point(15, 3)
        Me.LinkLabelCC.Name = "LinkLabelCC"
        Me.LinkLabelCC.Size = New System.Drawing.Size(177, 13)
        Me.LinkLabelCC.TabIndex = 27
        Me.LinkLabelCC.TabStop = True
        Me.LinkLabelCC.Text = "Cambia le condizioni al contorno"
        '
        'PanelTerreno
        '
        Me.PanelTerreno.AutoSize = True
        Me.PanelTerreno.Controls.Add(Me.cmbTerreno)
        Me.PanelTerreno.Controls.Add(Me.Label37)
        Me.PanelTerreno.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTerreno.Location = New System.Drawing.Point(0, 291)
        Me.PanelTerreno.Name = "PanelTerreno"
        Me.PanelTerreno.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelTerreno.Size = New System.Drawing.Size(985, 33)
        Me.PanelTerreno.TabIndex = 0
        '
        'cmbTerreno
        '
        Me.cmbTerreno.DisplayMember = "Text"
        Me.cmbTerreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTerreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerreno.ForeColor = System.Drawing.Color.Black
        Me.cmbTerreno.FormattingEnabled = True
        Me.cmbTerreno.ItemHeight = 16
        Me.cmbTerreno.Location = New System.Drawing.Point(153, 4)
        Me.cmbTerreno.Name = "cmbTerreno"
        Me.cmbTerreno.Size = New System.Drawing.Size(261, 22)
        Me.cmbTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTerreno.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(15, 7)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(97, 13)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "Tipologia terreno"
        '
        'Panelnote
        '
        Me.Panelnote.AutoSize = True
        Me.Panelnote.Controls.Add(Me.txtPercorso)
        Me.Panelnote.Controls.Add(Me.txtNote)
        Me.Panelnote.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panelnote.Location = New System.Drawing.Point(0, 208)
        Me.Panelnote.Margin = New System.Windows.Forms.Padding(0)
        Me.Panelnote.Name = "Panelnote"
        Me.Panelnote.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panelnote.Size = New System.Drawing.Size(985, 83)
        Me.Panelnote.TabIndex = 35
        '
        'txtPercorso
        '
        Me.txtPercorso.DisplayMember = "Text"
        Me.txtPercorso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtPercorso.DropDownWidth = 250
        Me.txtPercorso.ForeColor = System.Drawing.Color.Black
        Me.txtPercorso.FormattingEnabled = True
        Me.txtPercorso.ItemHeight = 16
        Me.txtPercorso.Location = New System.Drawing.Point(20, 3)
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.Size = New System.Drawing.Size(534, 22)
        Me.txtPercorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.txtPercorso.TabIndex = 18
        Me.txtPercorso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtPercorso.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPercorso.WatermarkText = "Digita il percorso della struttura (facoltativo)"
        '
        'txtNote
        '
        Me.txtNote.AcceptsReturn = True
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNote.Location = New System.Drawing.Point(20, 33)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(534, 43)
        Me.txtNote.TabIndex = 19
        Me.txtNote.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNote.WatermarkText = "note facoltative"
        '
        'PanelPavimento_btrg
        '
        Me.PanelPavimento_btrg.AutoSize = True
        Me.PanelPavimento_btrg.Controls.Add(Me.cmbAmbienteConfinante_11300)
        Me.PanelPavimento_btrg.Controls.Add(Me.Label68)
        Me.PanelPavimento_btrg.Controls.Add(Me.Label69)
        Me.PanelPavimento_btrg.Controls.Add(Me.txtBtrg_11300)
        Me.PanelPavimento_btrg.Controls.Add(Me.Label70)
        Me.PanelPavimento_btrg.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPavimento_btrg.Location = New System.Drawing.Point(0, 176)
        Me.PanelPavimento_btrg.Name = "PanelPavimento_btrg"
        Me.PanelPavimento_btrg.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelPavimento_btrg.Size = New System.Drawing.Size(985, 32)
        Me.PanelPavimento_btrg.TabIndex = 36
        '
        'cmbAmbienteConfinante_11300
        '
        Me.cmbAmbienteConfinante_11300.DisplayMember = "Text"
        Me.cmbAmbienteConfinante_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbienteConfinante_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteConfinante_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbienteConfinante_11300.FormattingEnabled = True
        Me.cmbAmbienteConfinante_11300.ItemHeight = 16
        Me.cmbAmbienteConfinante_11300.Location = New System.Drawing.Point(153, 3)
        Me.cmbAmbienteConfinante_11300.Name = "cmbAmbienteConfinante_11300"
        Me.cmbAmbienteConfinante_11300.Size = New System.Drawing.Size(283, 22)
        Me.cmbAmbienteConfinante_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbAmbienteConfinante_11300.TabIndex = 8
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.Label68.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label68.Location = New System.Drawing.Point(463, 11)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(18, 12)
        Me.Label68.TabIndex = 28
        Me.Label68.Text = "tr,g"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label69.Location = New System.Drawing.Point(447, 6)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(14, 13)
        Me.Label69.TabIndex = 26
        Me.Label69.Text = "b"
        '
        'txtBtrg_11300
        '
        '
        '
        '
        Me.txtBtrg_11300.Border.Class = "TextBoxBorder"
        Me.txtBtrg_11300.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBtrg_11300.Location = New System.Drawing.Point(483, 3)
        Me.txtBtrg_11300.Name = "txtBtrg_11300"
        Me.txtBtrg_11300.Size = New System.Drawing.Size(71, 22)
        Me.txtBtrg_11300.TabIndex = 9
        Me.txtBtrg_11300.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label70.Location = New System.Drawing.Point(15, 6)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(115, 13)
        Me.Label70.TabIndex = 24
        Me.Label70.Text = "Ambiente confinante"
        '
        'PanelArea
        '
        Me.PanelArea.AutoSize = True
        Me.PanelArea.Controls.Add(Me.txtArea)
        Me.PanelArea.Controls.Add(Me.Label5)
        Me.PanelArea.Controls.Add(Me.Label17)
        Me.PanelArea.Controls.Add(Me.Label18)
        Me.PanelArea.Controls.Add(Me.txtB)
        Me.PanelArea.Controls.Add(Me.Label19)
        Me.PanelArea.Controls.Add(Me.txtH)
        Me.PanelArea.Controls.Add(Me.Label6)
        Me.PanelArea.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelArea.Location = New System.Drawing.Point(0, 140)
        Me.PanelArea.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelArea.Name = "PanelArea"
        Me.PanelArea.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelArea.Size = New System.Drawing.Size(985, 36)
        Me.PanelArea.TabIndex = 704
        '
        'txtArea
        '
        Me.txtArea.AcceptsReturn = True
        Me.txtArea.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtArea.Border.Class = "TextBoxBorder"
        Me.txtArea.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArea.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArea.Location = New System.Drawing.Point(64, 4)
        Me.txtArea.MaxLength = 0
        Me.txtArea.Name = "txtArea"
        Me.txtArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArea.Size = New System.Drawing.Size(40, 25)
        Me.txtArea.TabIndex = 10
        Me.txtArea.Text = "0"
        Me.txtArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(15, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Area*"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(346, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 13)
        Me.Label17.TabIndex = 86
        Me.Label17.Text = "m"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(397, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(119, 19)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "* Valori opzionali"
        '
        'txtB
        '
        Me.txtB.AcceptsReturn = True
        Me.txtB.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtB.Border.Class = "TextBoxBorder"
        Me.txtB.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtB.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtB.Location = New System.Drawing.Point(254, 4)
        Me.txtB.MaxLength = 0
        Me.txtB.Name = "txtB"
        Me.txtB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtB.Size = New System.Drawing.Size(40, 25)
        Me.txtB.TabIndex = 11
        Me.txtB.Text = "0"
        Me.txtB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(144, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(85, 13)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "Base x Altezza *"
        '
        'txtH
        '
        Me.txtH.AcceptsReturn = True
        Me.txtH.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtH.Border.Class = "TextBoxBorder"
        Me.txtH.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtH.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtH.Location = New System.Drawing.Point(300, 4)
        Me.txtH.MaxLength = 0
        Me.txtH.Name = "txtH"
        Me.txtH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtH.Size = New System.Drawing.Size(40, 25)
        Me.txtH.TabIndex = 12
        Me.txtH.Text = "0"
        Me.txtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(110, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "m²"
        '
        'PanelVetro
        '
        Me.PanelVetro.AutoSize = True
        Me.PanelVetro.Controls.Add(Me.Label40)
        Me.PanelVetro.Controls.Add(Me.txtAngolo)
        Me.PanelVetro.Controls.Add(Me.Label1)
        Me.PanelVetro.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelVetro.Location = New System.Drawing.Point(0, 114)
        Me.PanelVetro.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelVetro.Name = "PanelVetro"
        Me.PanelVetro.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelVetro.Size = New System.Drawing.Size(985, 26)
        Me.PanelVetro.TabIndex = 95
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(15, 3)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(69, 13)
        Me.Label40.TabIndex = 92
        Me.Label40.Text = "Inclinazione"
        '
        'txtAngolo
        '
        '
        '
        '
        Me.txtAngolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAngolo.Enabled = False
        Me.txtAngolo.Location = New System.Drawing.Point(99, 3)
        Me.txtAngolo.Name = "txtAngolo"
        Me.txtAngolo.Size = New System.Drawing.Size(41, 16)
        Me.txtAngolo.TabIndex = 5
        Me.txtAngolo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(159, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(372, 19)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "(inclinazione della vetrata: 0 = verticale, 90 = orizzontale)"
        '
        'Panel_NonVetro
        '
        Me.Panel_NonVetro.AutoSize = True
        Me.Panel_NonVetro.Controls.Add(Me.ButLucchetto)
        Me.Panel_NonVetro.Controls.Add(Me.cmbDisperdeVerso)
        Me.Panel_NonVetro.Controls.Add(Me.cmbColore)
        Me.Panel_NonVetro.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_NonVetro.Location = New System.Drawing.Point(0, 80)
        Me.Panel_NonVetro.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_NonVetro.Name = "Panel_NonVetro"
        Me.Panel_NonVetro.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panel_NonVetro.Size = New System.Drawing.Size(985, 34)
        Me.Panel_NonVetro.TabIndex = 88
        '
        'ButLucchetto
        '
        Me.ButLucchetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButLucchetto.FocusCuesEnabled = False
        Me.ButLucchetto.Image = My.Resources.Resources.lock_16
        Me.ButLucchetto.Location = New System.Drawing.Point(403, 5)
        Me.ButLucchetto.Name = "ButLucchetto"
        Me.ButLucchetto.Size = New System.Drawing.Size(20, 20)
        Me.ButLucchetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButLucchetto.TabIndex = 29
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisableInternalDrawing = True
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisperdeVerso.DropDownWidth = 250
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.ItemHeight = 19
        Me.cmbDisperdeVerso.Location = New System.Drawing.Point(20, 2)
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Size = New System.Drawing.Size(374, 25)
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDisperdeVerso.TabIndex = 6
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        Me.cmbColore.ItemHeight = 16
        Me.cmbColore.Location = New System.Drawing.Point(429, 2)
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Size = New System.Drawing.Size(125, 22)
        Me.cmbColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbColore.TabIndex = 7
        '
        'PanelTipo
        '
        Me.PanelTipo.AutoSize = True
        Me.PanelTipo.Controls.Add(Me.cmbTipo)
        Me.PanelTipo.Controls.Add(Me.cmbDisposizione)
        Me.PanelTipo.Controls.Add(Me.chkRiuso)
        Me.PanelTipo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTipo.Location = New System.Drawing.Point(0, 48)
        Me.PanelTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelTipo.Name = "PanelTipo"
        Me.PanelTipo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelTipo.Size = New System.Drawing.Size(985, 32)
        Me.PanelTipo.TabIndex = 705
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 16
        Me.cmbTipo.Location = New System.Drawing.Point(20, 3)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(229, 22)
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipo.TabIndex = 2
        '
        'cmbDisposizione
        '
        Me.cmbDisposizione.DisplayMember = "Text"
        Me.cmbDisposizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisposizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisposizione.ForeColor = System.Drawing.Color.Black
        Me.cmbDisposizione.FormattingEnabled = True
        Me.cmbDisposizione.ItemHeight = 16
        Me.cmbDisposizione.Location = New System.Drawing.Point(256, 3)
        Me.cmbDisposizione.Name = "cmbDisposizione"
        Me.cmbDisposizione.Size = New System.Drawing.Size(138, 22)
        Me.cmbDisposizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDisposizione.TabIndex = 3
        '
        'chkRiuso
        '
        Me.chkRiuso.AutoSize = True
        Me.chkRiuso.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkRiuso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiuso.Location = New System.Drawing.Point(416, 6)
        Me.chkRiuso.Name = "chkRiuso"
        Me.chkRiuso.Size = New System.Drawing.Size(118, 17)
        Me.chkRiuso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRiuso.TabIndex = 4
        Me.chkRiuso.Text = "Struttura riutilizzata"
        '
        'PanelDatiGeneraliNome
        '
        Me.PanelDatiGeneraliNome.AutoSize = True
        Me.PanelDatiGeneraliNome.Controls.Add(Me.txtCodice)
        Me.PanelDatiGeneraliNome.Controls.Add(Me.txtNome)
        Me.PanelDatiGeneraliNome.Controls.Add(Me.btnColore)
        Me.PanelDatiGeneraliNome.Controls.Add(Me.CheckPreferita)
        Me.PanelDatiGeneraliNome.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDatiGeneraliNome.Location = New System.Drawing.Point(0, 10)
        Me.PanelDatiGeneraliNome.Name = "PanelDatiGeneraliNome"
        Me.PanelDatiGeneraliNome.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelDatiGeneraliNome.Size = New System.Drawing.Size(985, 38)
        Me.PanelDatiGeneraliNome.TabIndex = 95
        '
        'txtCodice
        '
        '
        '
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.Location = New System.Drawing.Point(400, 6)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.Size = New System.Drawing.Size(71, 22)
        Me.txtCodice.TabIndex = 1
        Me.txtCodice.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCodice.WatermarkText = "codice"
        '
        'txtNome
        '
        Me.txtNome.AutoCompleteCustomSource.AddRange(New String() {"Partition", "Wall", "Internal wall", "External wall", "Partition", "Door", "Gate", "Floor", "Ceiling", "Roof", "Glass", "Element"})
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.Location = New System.Drawing.Point(20, 6)
        Me.txtNome.MaxLength = 255
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(374, 22)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.WatermarkText = "nome della struttura"
        '
        'btnColore
        '
        Me.btnColore.BackColor = System.Drawing.Color.White
        Me.btnColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnColore.Location = New System.Drawing.Point(477, 6)
        Me.btnColore.Name = "btnColore"
        Me.btnColore.Size = New System.Drawing.Size(25, 25)
        Me.btnColore.TabIndex = 1
        Me.btnColore.UseVisualStyleBackColor = False
        '
        'CheckPreferita
        '
        Me.CheckPreferita.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CheckPreferita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckPreferita.CheckBoxImageChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.CheckPreferita.CheckBoxImageUnChecked = My.Resources.Resources.NOFavoriteStar_16x16
        Me.CheckPreferita.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckPreferita.Location = New System.Drawing.Point(512, 9)
        Me.CheckPreferita.Name = "CheckPreferita"
        Me.CheckPreferita.Size = New System.Drawing.Size(16, 16)
        Me.CheckPreferita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckPreferita.TabIndex = 93
        '
        'ctrOpaca_Nome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelDatiGenerali)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Nome"
        Me.Size = New System.Drawing.Size(985, 534)
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.PanelCC.ResumeLayout(False)
        Me.PanelCC.PerformLayout()
        Me.PanelTerreno.ResumeLayout(False)
        Me.PanelTerreno.PerformLayout()
        Me.Panelnote.ResumeLayout(False)
        Me.PanelPavimento_btrg.ResumeLayout(False)
        Me.PanelPavimento_btrg.PerformLayout()
        Me.PanelArea.ResumeLayout(False)
        Me.PanelArea.PerformLayout()
        Me.PanelVetro.ResumeLayout(False)
        Me.PanelVetro.PerformLayout()
        Me.Panel_NonVetro.ResumeLayout(False)
        Me.PanelTipo.ResumeLayout(False)
        Me.PanelTipo.PerformLayout()
        Me.PanelDatiGeneraliNome.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelDatiGenerali As System.Windows.Forms.Panel
    Friend WithEvents PanelCC As System.Windows.Forms.Panel
    Friend WithEvents LinkLabelCC As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelTerreno As System.Windows.Forms.Panel
    Friend WithEvents cmbTerreno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Panelnote As System.Windows.Forms.Panel
    Friend WithEvents txtPercorso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelPavimento_btrg As System.Windows.Forms.Panel
    Friend WithEvents cmbAmbienteConfinante_11300 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtBtrg_11300 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents PanelArea As System.Windows.Forms.Panel
    Public WithEvents txtArea As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents txtB As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents txtH As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PanelVetro As System.Windows.Forms.Panel
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtAngolo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel_NonVetro As System.Windows.Forms.Panel
    Friend WithEvents ButLucchetto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbColore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelTipo As System.Windows.Forms.Panel
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDisposizione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkRiuso As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelDatiGeneraliNome As System.Windows.Forms.Panel
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnColore As System.Windows.Forms.Button
    Friend WithEvents CheckPreferita As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
