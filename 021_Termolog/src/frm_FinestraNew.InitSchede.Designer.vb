Imports RensaTra

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Imports System.Math
Imports System.Drawing
Imports DevComponents.Editors.IntegerInput
Imports DevComponents
Imports System.ComponentModel
Imports Newtonsoft.Json


Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    <DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_FinestraNew))
        Me.btnEliminaCopertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEliminaCopertina.Image = CType(resources.GetObject("btnEliminaCopertina.Image"), System.Drawing.Image)
        Me.btnEliminaCopertina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminaCopertina.Name = "btnEliminaCopertina"
        Me.btnEliminaCopertina.Size = New System.Drawing.Size(23, 22)
        Me.btnEliminaCopertina.Text = "ToolStripButton2"
        Me.btnEliminaCopertina.ToolTipText = "Elimina l'immagine associata"
        Me.Panel4.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 48)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1045, 35)
        Me.Panel4.TabIndex = 36
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabComputo, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabProfili, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabVerifiche, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabCassoPonti, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabVetroScherm, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabGeometria, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabComputo, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabProfili, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabVerifiche, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabCassoPonti, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabVetroScherm, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabGeometria, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1045, 35)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'panelTabComputo
        '
        Me.panelTabComputo.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabComputo.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTabComputo.Location = New System.Drawing.Point(562, 30)
        Me.panelTabComputo.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabComputo.Name = "panelTabComputo"
        Me.panelTabComputo.Size = New System.Drawing.Size(94, 5)
        Me.panelTabComputo.TabIndex = 11
        Me.panelTabComputo.Visible = False
        '
        'panelTabProfili
        '
        Me.panelTabProfili.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabProfili.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTabProfili.Location = New System.Drawing.Point(468, 30)
        Me.panelTabProfili.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabProfili.Name = "panelTabProfili"
        Me.panelTabProfili.Size = New System.Drawing.Size(94, 5)
        Me.panelTabProfili.TabIndex = 10
        Me.panelTabProfili.Visible = False
        '
        'panelTabVerifiche
        '
        Me.panelTabVerifiche.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabVerifiche.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTabVerifiche.Location = New System.Drawing.Point(374, 30)
        Me.panelTabVerifiche.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabVerifiche.Name = "panelTabVerifiche"
        Me.panelTabVerifiche.Size = New System.Drawing.Size(94, 5)
        Me.panelTabVerifiche.TabIndex = 9
        Me.panelTabVerifiche.Visible = False
        '
        'panelTabCassoPonti
        '
        Me.panelTabCassoPonti.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabCassoPonti.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTabCassoPonti.Location = New System.Drawing.Point(234, 30)
        Me.panelTabCassoPonti.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabCassoPonti.Name = "panelTabCassoPonti"
        Me.panelTabCassoPonti.Size = New System.Drawing.Size(140, 5)
        Me.panelTabCassoPonti.TabIndex = 8
        Me.panelTabCassoPonti.Visible = False
        '
        'panelTabVetroScherm
        '
        Me.panelTabVetroScherm.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabVetroScherm.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTabVetroScherm.Location = New System.Drawing.Point(94, 30)
        Me.panelTabVetroScherm.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabVetroScherm.Name = "panelTabVetroScherm"
        Me.panelTabVetroScherm.Size = New System.Drawing.Size(140, 5)
        Me.panelTabVetroScherm.TabIndex = 7
        Me.panelTabVetroScherm.Visible = False
        '
        'panelTabGeometria
        '
        Me.panelTabGeometria.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabGeometria.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTabGeometria.Location = New System.Drawing.Point(0, 30)
        Me.panelTabGeometria.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabGeometria.Name = "panelTabGeometria"
        Me.panelTabGeometria.Size = New System.Drawing.Size(94, 5)
        Me.panelTabGeometria.TabIndex = 6
        Me.panelTabGeometria.Visible = False
        '
        'btnTabComputo
        '
        Me.btnTabComputo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabComputo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTabComputo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabComputo.FocusCuesEnabled = False
        Me.btnTabComputo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabComputo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabComputo.Location = New System.Drawing.Point(562, 0)
        Me.btnTabComputo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabComputo.Name = "btnTabComputo"
        Me.btnTabComputo.Size = New System.Drawing.Size(94, 30)
        Me.btnTabComputo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabComputo.TabIndex = 5
        Me.btnTabComputo.Text = "Computo"
        '
        'btnTabProfili
        '
        Me.btnTabProfili.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabProfili.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTabProfili.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabProfili.FocusCuesEnabled = False
        Me.btnTabProfili.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabProfili.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabProfili.Location = New System.Drawing.Point(468, 0)
        Me.btnTabProfili.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabProfili.Name = "btnTabProfili"
        Me.btnTabProfili.Size = New System.Drawing.Size(94, 30)
        Me.btnTabProfili.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabProfili.TabIndex = 4
        Me.btnTabProfili.Text = "Profili"
        '
        'btnTabVerifiche
        '
        Me.btnTabVerifiche.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabVerifiche.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTabVerifiche.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabVerifiche.FocusCuesEnabled = False
        Me.btnTabVerifiche.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabVerifiche.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabVerifiche.Location = New System.Drawing.Point(374, 0)
        Me.btnTabVerifiche.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabVerifiche.Name = "btnTabVerifiche"
        Me.btnTabVerifiche.Size = New System.Drawing.Size(94, 30)
        Me.btnTabVerifiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabVerifiche.TabIndex = 3
        Me.btnTabVerifiche.Text = "Verifiche"
        '
        'btnTabCassoPonti
        '
        Me.btnTabCassoPonti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabCassoPonti.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTabCassoPonti.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabCassoPonti.FocusCuesEnabled = False
        Me.btnTabCassoPonti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabCassoPonti.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabCassoPonti.Location = New System.Drawing.Point(234, 0)
        Me.btnTabCassoPonti.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabCassoPonti.Name = "btnTabCassoPonti"
        Me.btnTabCassoPonti.Size = New System.Drawing.Size(140, 30)
        Me.btnTabCassoPonti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabCassoPonti.TabIndex = 2
        Me.btnTabCassoPonti.Text = "Cassonetti e Ponti"
        '
        'btnTabVetroScherm
        '
        Me.btnTabVetroScherm.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabVetroScherm.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTabVetroScherm.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabVetroScherm.FocusCuesEnabled = False
        Me.btnTabVetroScherm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabVetroScherm.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabVetroScherm.Location = New System.Drawing.Point(94, 0)
        Me.btnTabVetroScherm.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabVetroScherm.Name = "btnTabVetroScherm"
        Me.btnTabVetroScherm.Size = New System.Drawing.Size(140, 30)
        Me.btnTabVetroScherm.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabVetroScherm.TabIndex = 1
        Me.btnTabVetroScherm.Text = "Vetro e Schermature"
        '
        'btnTabGeometria
        '
        Me.btnTabGeometria.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabGeometria.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnTabGeometria.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabGeometria.FocusCuesEnabled = False
        Me.btnTabGeometria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabGeometria.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabGeometria.Location = New System.Drawing.Point(0, 0)
        Me.btnTabGeometria.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabGeometria.Name = "btnTabGeometria"
        Me.btnTabGeometria.Size = New System.Drawing.Size(94, 30)
        Me.btnTabGeometria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabGeometria.TabIndex = 0
        Me.btnTabGeometria.Text = "Geometria"
        '
        'pnlToppeira
        '
        Me.pnlToppeira.Controls.Add(Me.txtCodice)
        Me.pnlToppeira.Controls.Add(Me.txtNome)
        Me.pnlToppeira.Controls.Add(Me.Checkprf)
        Me.pnlToppeira.Controls.Add(Me.btnColore)
        Me.pnlToppeira.Controls.Add(Me.cmbDisperdeVerso)
        Me.pnlToppeira.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToppeira.Location = New System.Drawing.Point(0, 0)
        Me.pnlToppeira.Name = "pnlToppeira"
        Me.pnlToppeira.Size = New System.Drawing.Size(1045, 48)
        Me.pnlToppeira.TabIndex = 716
        '
        'txtCodice
        '
        '
        '
        '
        Me.txtCodice.AutoCompleteCustomSource.AddRange(New String() {"SER", "FIN"})
        Me.txtCodice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCodice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCodice.BackColor = System.Drawing.Color.White
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.DisabledBackColor = System.Drawing.Color.White
        Me.txtCodice.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCodice.ForeColor = System.Drawing.Color.Black
        Me.txtCodice.Location = New System.Drawing.Point(359, 9)
        Me.txtCodice.Multiline = True
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.txtCodice.Size = New System.Drawing.Size(100, 25)
        Me.txtCodice.TabIndex = 1
        Me.txtCodice.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCodice.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCodice.WatermarkText = "Codice"
        '
        'txtNome
        '
        '
        '
        '
        Me.txtNome.AutoCompleteCustomSource.AddRange(New String() {"Serramento", "Finestra", "Lucernario", "Abbaino", "Ribalta"})
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(11, 9)
        Me.txtNome.Multiline = True
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(339, 25)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome del serramento"
        '
        'Checkprf
        '
        Me.Checkprf.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Checkprf.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Checkprf.CheckBoxImageChecked = My.Resources.Resources.stellinaSi
        Me.Checkprf.CheckBoxImageUnChecked = My.Resources.Resources.stellinaNo
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.Checkprf, DevComponents.DotNetBar.eAmbientSettings.None)
        Me.Checkprf.FocusCuesEnabled = False
        Me.Checkprf.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Location = New System.Drawing.Point(495, 11)
        Me.Checkprf.Name = "Checkprf"
        Me.Checkprf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Checkprf.Size = New System.Drawing.Size(20, 20)
        Me.Checkprf.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Checkprf.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Checkprf, "Permette di far apparire questa struttura per prima negli elenchi")
        '
        'btnColore
        '
        Me.btnColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnColore.Location = New System.Drawing.Point(468, 9)
        Me.btnColore.Name = "btnColore"
        Me.btnColore.Size = New System.Drawing.Size(21, 25)
        Me.btnColore.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnColore, "Colore della struttura nell'input grafico in modalità 'colori archivio'")
        Me.btnColore.UseVisualStyleBackColor = True
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbDisperdeVerso, CType((DevComponents.DotNetBar.eAmbientSettings.BackColor Or DevComponents.DotNetBar.eAmbientSettings.ChildControls), DevComponents.DotNetBar.eAmbientSettings))
        Me.cmbDisperdeVerso.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.ItemHeight = 19
        Me.cmbDisperdeVerso.Location = New System.Drawing.Point(521, 9)
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Size = New System.Drawing.Size(280, 25)
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDisperdeVerso.TabIndex = 5
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.cmdRegistra, Me.butElimina, Me.butDuplica, Me.btnCondividi, Me.btnCENED2, Me.butStampa, Me.btnDocumenti})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(1045, 40)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar1.TabIndex = 178
        '
        '
        '
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        Me.RibbonBar1.Visible = False
        '
        'btnCondividi
        '
        Me.btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.Color.White
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = My.Resources.Resources.finestra
        Me.Image1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Image1.Location = New System.Drawing.Point(-59, 31)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(32, 32)
        Me.Image1.TabIndex = 181
        Me.Image1.TabStop = False
        '
        '_Label8_1
        '
        Me._Label8_1.BackColor = System.Drawing.Color.White
        Me._Label8_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._Label8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label8_1.Location = New System.Drawing.Point(840, 672)
        Me._Label8_1.Name = "_Label8_1"
        Me._Label8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_1.Size = New System.Drawing.Size(597, 33)
        Me._Label8_1.TabIndex = 180
        Me._Label8_1.Text = "Seleziona quanti serramenti ha la tua finestra. Se hai dei dubbi puoi consultare " &
    "la norma UNI EN ISO 10077. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTENZIONE: Una finestra a serramento dop" &
    "pio NON è una finestra con i doppi vetri."
        Me._Label8_1.UseMnemonic = False
        Me._Label8_1.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(208, 460)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(360, 21)
        Me.Panel1.TabIndex = 183
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label25.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(298, 37)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(44, 13)
        Me.Label25.TabIndex = 182
        Me.Label25.Text = "W/m² K"
        '
        'frm_FinestraNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1045, 764)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.RibbonBar1)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me._Label8_1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label25)
        Me.Name = "frm_FinestraNew"
        Me.Text = "Serramento"
        Me.ExpPanelResistenzaTermica.ResumeLayout(False)
        Me.ExpPanelResistenzaTermica.PerformLayout()
        Me.PanelRs.ResumeLayout(False)
        Me.PanelRs.PerformLayout()
        CType(Me.PctFshut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpPanelOpAvanzate.ResumeLayout(False)
        Me.pnlOpzioniAvanzate.ResumeLayout(False)
        Me.pnlOpzioniAvanzate.PerformLayout()
        Me.Panel_SchermaturaTenda.ResumeLayout(False)
        Me.Panel_SchermaturaTenda.PerformLayout()
        Me.Panel_SchermaturaAltro.ResumeLayout(False)
        Me.Panel_SchermaturaAltro.PerformLayout()
        Me.PanelDichiarati.ResumeLayout(False)
        Me.PanelDichiarati.PerformLayout()
        CType(Me.PctEmissivita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSchermature.ResumeLayout(False)
        Me.pnlSchermature.PerformLayout()
        Me.PanelForme.ResumeLayout(False)
        Me.PanelForme.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.tblBottoni.ResumeLayout(False)
        Me.PanelDatiVetroTelaio.ResumeLayout(False)
        Me.PanelDatiVetroTelaio.PerformLayout()
        Me.pnlLinkOpzioni.ResumeLayout(False)
        Me.pnlLinkOpzioni.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.nudLastreVetro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_hApribile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_Ore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.ExpandablePanelCoeff.ResumeLayout(False)
        Me.ExpandablePanelCoeff.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.ExpandablePanelSchedule_Uso.ResumeLayout(False)
        Me.ExpandablePanelSchedule_Uso.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.pnlComputo.ResumeLayout(False)
        Me.pnlComputo.PerformLayout()
        Me.ExpandablePanelComputoCAM.ResumeLayout(False)
        Me.ExpandablePanelComputoCAM.PerformLayout()
        Me.PanelComputo.ResumeLayout(False)
        Me.PanelComputo.PerformLayout()
        Me.ExpandablePanelComputo.ResumeLayout(False)
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.pnlGeometria.ResumeLayout(False)
        Me.PanelDrawGeometria.ResumeLayout(False)
        Me.PanelDisegnoGeometria.ResumeLayout(False)
        Me.PanelDisegnoGeometria.PerformLayout()
        CType(Me.PictureGeometria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.ExpPanelInfo.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.PanelUCalcolata.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.PanelDatiGeometria.ResumeLayout(False)
        Me.PanelDatiGeometria.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.TableLayoutSopraSotto.ResumeLayout(False)
        Me.TableLayoutSopraSotto.PerformLayout()
        Me.PanelPanes.ResumeLayout(False)
        Me.PanelPanes.PerformLayout()
        Me.PanelPercApribile.ResumeLayout(False)
        Me.PanelPercApribile.PerformLayout()
        CType(Me.tipAreaApribile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_Perc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        CType(Me.txtNumLati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNDivVert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNDivOrizz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDisegnoGeometria_Dimensioni.ResumeLayout(False)
        Me.PanelDisegnoGeometria_Dimensioni.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlOpzioni.ResumeLayout(False)
        Me.pnlOpzioni.PerformLayout()
        CType(Me.PctHelpTipoSerramento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVerifiche.ResumeLayout(False)
        Me.pnlVerifiche.PerformLayout()
        Me.PanelTrasmittanza.ResumeLayout(False)
        Me.PanelTrasmittanza.PerformLayout()
        Me.PanelVerifiche.ResumeLayout(False)
        Me.PanelPrimoSecondo.ResumeLayout(False)
        Me.PanelPrimoSecondo.PerformLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVetroScherm.ResumeLayout(False)
        Me.pnlProfiloUso.ResumeLayout(False)
        Me.pnlProfiloUso.PerformLayout()
        Me.pnlLinkApertura.ResumeLayout(False)
        Me.pnlLinkApertura.PerformLayout()
        Me.pnlLinkCoefficenti.ResumeLayout(False)
        Me.pnlLinkCoefficenti.PerformLayout()
        Me.ExpandablePanelSchedule_Schermature.ResumeLayout(False)
        Me.ExpandablePanelSchedule_Schermature.PerformLayout()
        Me.PanelSchedule_Schermature.ResumeLayout(False)
        Me.PanelSchedule_Top.ResumeLayout(False)
        Me.PanelSchedule_Top.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.pnlCalcoloDinamico.ResumeLayout(False)
        Me.pnlCassoPonti.ResumeLayout(False)
        Me.PanelImmagine.ResumeLayout(False)
        Me.PanelImmagine.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlToppeira.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
