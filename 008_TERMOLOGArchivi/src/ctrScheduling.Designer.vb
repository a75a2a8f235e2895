<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrScheduling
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
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrScheduling))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnApri = New System.Windows.Forms.ToolStripButton()
        Me.btnSalva = New System.Windows.Forms.ToolStripButton()
        Me.btnModify = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplicate = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCopia = New System.Windows.Forms.ToolStripButton()
        Me.ddBtn_CopiaParziale = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CopiaTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Copia1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Copia2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Copia3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Copia4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Copia5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Copia6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCheck = New System.Windows.Forms.ToolStripButton()
        Me.buttonCopiaSuZona = New System.Windows.Forms.ToolStripButton()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.CtrSchedulingAnno1 = New TERMOLOG.Archivi.ctrSchedulingAnno()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelDefault = New System.Windows.Forms.Panel()
        Me.cmbUM_InternalGain = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbUM_Ventilation = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtDefault_Moisture = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDefault_InternalGain = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDefault_Ventilation = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtf_C_c = New RensaTra.Controlli.LogicalTextBox()
        Me.txtf_H_c = New RensaTra.Controlli.LogicalTextBox()
        Me.txtf_sol_c = New RensaTra.Controlli.LogicalTextBox()
        Me.txtf_int_c = New RensaTra.Controlli.LogicalTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtk_int = New RensaTra.Controlli.LogicalTextBox()
        Me.txtFiset_max = New RensaTra.Controlli.LogicalTextBox()
        Me.txtFiset_min = New RensaTra.Controlli.LogicalTextBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.PanelOpzioni = New System.Windows.Forms.Panel()
        Me.LinkCopiaSchedule = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelGiorno = New System.Windows.Forms.Panel()
        Me.CtrSchedule1 = New TERMOLOG.Archivi.ctrSchedule()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelDefault.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.PanelOpzioni.SuspendLayout()
        Me.PanelGiorno.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnApri, Me.btnSalva, Me.btnModify, Me.btnDuplicate, Me.btnDelete, Me.ToolStripSeparator1, Me.btnCopia, Me.ddBtn_CopiaParziale, Me.btnCheck, Me.buttonCopiaSuZona})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNew, "btnNew")
        Me.btnNew.Name = "btnNew"
        '
        'btnApri
        '
        Me.btnApri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnApri.Image = My.Resources.Resources.apri_16
        resources.ApplyResources(Me.btnApri, "btnApri")
        Me.btnApri.Name = "btnApri"
        '
        'btnSalva
        '
        Me.btnSalva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSalva.Image = My.Resources.Resources.salva_16
        resources.ApplyResources(Me.btnSalva, "btnSalva")
        Me.btnSalva.Name = "btnSalva"
        '
        'btnModify
        '
        Me.btnModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModify, "btnModify")
        Me.btnModify.Name = "btnModify"
        '
        'btnDuplicate
        '
        Me.btnDuplicate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDuplicate, "btnDuplicate")
        Me.btnDuplicate.Name = "btnDuplicate"
        '
        'btnDelete
        '
        Me.btnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnCopia
        '
        Me.btnCopia.CheckOnClick = True
        Me.btnCopia.Image = My.Resources.Resources.copia_formato_16
        resources.ApplyResources(Me.btnCopia, "btnCopia")
        Me.btnCopia.Name = "btnCopia"
        '
        'ddBtn_CopiaParziale
        '
        Me.ddBtn_CopiaParziale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ddBtn_CopiaParziale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopiaTuttoToolStripMenuItem, Me.Copia1ToolStripMenuItem, Me.Copia2ToolStripMenuItem, Me.Copia3ToolStripMenuItem, Me.Copia4ToolStripMenuItem, Me.Copia5ToolStripMenuItem, Me.Copia6ToolStripMenuItem})
        resources.ApplyResources(Me.ddBtn_CopiaParziale, "ddBtn_CopiaParziale")
        Me.ddBtn_CopiaParziale.Name = "ddBtn_CopiaParziale"
        '
        'CopiaTuttoToolStripMenuItem
        '
        Me.CopiaTuttoToolStripMenuItem.Name = "CopiaTuttoToolStripMenuItem"
        resources.ApplyResources(Me.CopiaTuttoToolStripMenuItem, "CopiaTuttoToolStripMenuItem")
        '
        'Copia1ToolStripMenuItem
        '
        Me.Copia1ToolStripMenuItem.Name = "Copia1ToolStripMenuItem"
        resources.ApplyResources(Me.Copia1ToolStripMenuItem, "Copia1ToolStripMenuItem")
        '
        'Copia2ToolStripMenuItem
        '
        Me.Copia2ToolStripMenuItem.Name = "Copia2ToolStripMenuItem"
        resources.ApplyResources(Me.Copia2ToolStripMenuItem, "Copia2ToolStripMenuItem")
        '
        'Copia3ToolStripMenuItem
        '
        Me.Copia3ToolStripMenuItem.Name = "Copia3ToolStripMenuItem"
        resources.ApplyResources(Me.Copia3ToolStripMenuItem, "Copia3ToolStripMenuItem")
        '
        'Copia4ToolStripMenuItem
        '
        Me.Copia4ToolStripMenuItem.Name = "Copia4ToolStripMenuItem"
        resources.ApplyResources(Me.Copia4ToolStripMenuItem, "Copia4ToolStripMenuItem")
        '
        'Copia5ToolStripMenuItem
        '
        Me.Copia5ToolStripMenuItem.Name = "Copia5ToolStripMenuItem"
        resources.ApplyResources(Me.Copia5ToolStripMenuItem, "Copia5ToolStripMenuItem")
        '
        'Copia6ToolStripMenuItem
        '
        Me.Copia6ToolStripMenuItem.Name = "Copia6ToolStripMenuItem"
        resources.ApplyResources(Me.Copia6ToolStripMenuItem, "Copia6ToolStripMenuItem")
        '
        'btnCheck
        '
        Me.btnCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCheck, "btnCheck")
        Me.btnCheck.Name = "btnCheck"
        '
        'buttonCopiaSuZona
        '
        Me.buttonCopiaSuZona.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonCopiaSuZona.Image = My.Resources.Resources.duplica_16
        resources.ApplyResources(Me.buttonCopiaSuZona, "buttonCopiaSuZona")
        Me.buttonCopiaSuZona.Name = "buttonCopiaSuZona"
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.CtrSchedulingAnno1)
        Me.PanelRight.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.Name = "PanelRight"
        '
        'CtrSchedulingAnno1
        '
        resources.ApplyResources(Me.CtrSchedulingAnno1, "CtrSchedulingAnno1")
        Me.CtrSchedulingAnno1.BackColor = System.Drawing.Color.White
        Me.CtrSchedulingAnno1.DayOfWeek = 0
        Me.CtrSchedulingAnno1.fine = New Date(2010, 12, 31, 0, 0, 0, 0)
        Me.CtrSchedulingAnno1.giornoDaCopiare = 0
        Me.CtrSchedulingAnno1.GUIDDIAGNOSI = ""
        Me.CtrSchedulingAnno1.GUIDLOCALE = Nothing
        Me.CtrSchedulingAnno1.GUIDScheduling = Nothing
        Me.CtrSchedulingAnno1.GUIDZONA = Nothing
        Me.CtrSchedulingAnno1.inizio = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.CtrSchedulingAnno1.Modificato = False
        Me.CtrSchedulingAnno1.Name = "CtrSchedulingAnno1"
        Me.CtrSchedulingAnno1.Scheduling = Nothing
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.EliminaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        resources.ApplyResources(Me.NuovoToolStripMenuItem, "NuovoToolStripMenuItem")
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        resources.ApplyResources(Me.DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'PanelDefault
        '
        resources.ApplyResources(Me.PanelDefault, "PanelDefault")
        Me.PanelDefault.Controls.Add(Me.cmbUM_InternalGain)
        Me.PanelDefault.Controls.Add(Me.cmbUM_Ventilation)
        Me.PanelDefault.Controls.Add(Me.chkAuto)
        Me.PanelDefault.Controls.Add(Me.txtDefault_Moisture)
        Me.PanelDefault.Controls.Add(Me.Label7)
        Me.PanelDefault.Controls.Add(Me.txtDefault_InternalGain)
        Me.PanelDefault.Controls.Add(Me.Label6)
        Me.PanelDefault.Controls.Add(Me.Label5)
        Me.PanelDefault.Controls.Add(Me.txtDefault_Ventilation)
        Me.PanelDefault.Controls.Add(Me.Label4)
        Me.PanelDefault.Name = "PanelDefault"
        '
        'cmbUM_InternalGain
        '
        Me.cmbUM_InternalGain.DisplayMember = "Text"
        Me.cmbUM_InternalGain.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUM_InternalGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUM_InternalGain.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUM_InternalGain, "cmbUM_InternalGain")
        Me.cmbUM_InternalGain.Name = "cmbUM_InternalGain"
        Me.cmbUM_InternalGain.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbUM_Ventilation
        '
        Me.cmbUM_Ventilation.DisplayMember = "Text"
        Me.cmbUM_Ventilation.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUM_Ventilation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUM_Ventilation.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUM_Ventilation, "cmbUM_Ventilation")
        Me.cmbUM_Ventilation.Name = "cmbUM_Ventilation"
        Me.cmbUM_Ventilation.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkAuto
        '
        resources.ApplyResources(Me.chkAuto, "chkAuto")
        '
        '
        '
        Me.chkAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtDefault_Moisture
        '
        Me.txtDefault_Moisture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDefault_Moisture, "txtDefault_Moisture")
        Me.txtDefault_Moisture.Name = "txtDefault_Moisture"
        Me.txtDefault_Moisture.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtDefault_Moisture.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtDefault_Moisture.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtDefault_Moisture.ValoreMaxValidazione = 0.0R
        Me.txtDefault_Moisture.ValoreMinValidazione = 0.0R
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtDefault_InternalGain
        '
        Me.txtDefault_InternalGain.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDefault_InternalGain, "txtDefault_InternalGain")
        Me.txtDefault_InternalGain.Name = "txtDefault_InternalGain"
        Me.txtDefault_InternalGain.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtDefault_InternalGain.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtDefault_InternalGain.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtDefault_InternalGain.ValoreMaxValidazione = 0.0R
        Me.txtDefault_InternalGain.ValoreMinValidazione = 0.0R
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtDefault_Ventilation
        '
        Me.txtDefault_Ventilation.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDefault_Ventilation, "txtDefault_Ventilation")
        Me.txtDefault_Ventilation.Name = "txtDefault_Ventilation"
        Me.txtDefault_Ventilation.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtDefault_Ventilation.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtDefault_Ventilation.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtDefault_Ventilation.ValoreMaxValidazione = 0.0R
        Me.txtDefault_Ventilation.ValoreMinValidazione = 0.0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'PanelDatiGenerali
        '
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.Controls.Add(Me.Label8)
        Me.PanelDatiGenerali.Controls.Add(Me.Label9)
        Me.PanelDatiGenerali.Controls.Add(Me.Label23)
        Me.PanelDatiGenerali.Controls.Add(Me.Label24)
        Me.PanelDatiGenerali.Controls.Add(Me.txtf_C_c)
        Me.PanelDatiGenerali.Controls.Add(Me.txtf_H_c)
        Me.PanelDatiGenerali.Controls.Add(Me.txtf_sol_c)
        Me.PanelDatiGenerali.Controls.Add(Me.txtf_int_c)
        Me.PanelDatiGenerali.Controls.Add(Me.Label30)
        Me.PanelDatiGenerali.Controls.Add(Me.Label25)
        Me.PanelDatiGenerali.Controls.Add(Me.Label26)
        Me.PanelDatiGenerali.Controls.Add(Me.txtk_int)
        Me.PanelDatiGenerali.Controls.Add(Me.txtFiset_max)
        Me.PanelDatiGenerali.Controls.Add(Me.txtFiset_min)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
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
        'txtf_C_c
        '
        Me.txtf_C_c.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtf_C_c, "txtf_C_c")
        Me.txtf_C_c.Name = "txtf_C_c"
        Me.txtf_C_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtf_C_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtf_C_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtf_C_c.ValoreMaxValidazione = 0.0R
        Me.txtf_C_c.ValoreMinValidazione = 0.0R
        '
        'txtf_H_c
        '
        Me.txtf_H_c.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtf_H_c, "txtf_H_c")
        Me.txtf_H_c.Name = "txtf_H_c"
        Me.txtf_H_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtf_H_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtf_H_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtf_H_c.ValoreMaxValidazione = 0.0R
        Me.txtf_H_c.ValoreMinValidazione = 0.0R
        '
        'txtf_sol_c
        '
        Me.txtf_sol_c.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtf_sol_c, "txtf_sol_c")
        Me.txtf_sol_c.Name = "txtf_sol_c"
        Me.txtf_sol_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtf_sol_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtf_sol_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtf_sol_c.ValoreMaxValidazione = 0.0R
        Me.txtf_sol_c.ValoreMinValidazione = 0.0R
        '
        'txtf_int_c
        '
        Me.txtf_int_c.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtf_int_c, "txtf_int_c")
        Me.txtf_int_c.Name = "txtf_int_c"
        Me.txtf_int_c.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtf_int_c.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtf_int_c.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtf_int_c.ValoreMaxValidazione = 0.0R
        Me.txtf_int_c.ValoreMinValidazione = 0.0R
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'txtk_int
        '
        Me.txtk_int.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtk_int, "txtk_int")
        Me.txtk_int.Name = "txtk_int"
        Me.txtk_int.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtk_int.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtk_int.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtk_int.ValoreMaxValidazione = 0.0R
        Me.txtk_int.ValoreMinValidazione = 0.0R
        '
        'txtFiset_max
        '
        Me.txtFiset_max.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtFiset_max, "txtFiset_max")
        Me.txtFiset_max.Name = "txtFiset_max"
        Me.txtFiset_max.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtFiset_max.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtFiset_max.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtFiset_max.ValoreMaxValidazione = 0.0R
        Me.txtFiset_max.ValoreMinValidazione = 0.0R
        '
        'txtFiset_min
        '
        Me.txtFiset_min.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtFiset_min, "txtFiset_min")
        Me.txtFiset_min.Name = "txtFiset_min"
        Me.txtFiset_min.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NonCambiare
        Me.txtFiset_min.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtFiset_min.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtFiset_min.ValoreMaxValidazione = 0.0R
        Me.txtFiset_min.ValoreMinValidazione = 0.0R
        '
        'PanelOpzioni
        '
        resources.ApplyResources(Me.PanelOpzioni, "PanelOpzioni")
        Me.PanelOpzioni.Controls.Add(Me.LinkCopiaSchedule)
        Me.PanelOpzioni.Controls.Add(Me.LinkLabel1)
        Me.PanelOpzioni.Name = "PanelOpzioni"
        '
        'LinkCopiaSchedule
        '
        resources.ApplyResources(Me.LinkCopiaSchedule, "LinkCopiaSchedule")
        Me.LinkCopiaSchedule.BackColor = System.Drawing.Color.Transparent
        Me.LinkCopiaSchedule.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaSchedule.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaSchedule.Name = "LinkCopiaSchedule"
        Me.LinkCopiaSchedule.TabStop = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'PanelGiorno
        '
        Me.PanelGiorno.Controls.Add(Me.CtrSchedule1)
        resources.ApplyResources(Me.PanelGiorno, "PanelGiorno")
        Me.PanelGiorno.Name = "PanelGiorno"
        '
        'CtrSchedule1
        '
        Me.CtrSchedule1.BackColor = System.Drawing.Color.White
        Me.CtrSchedule1.Classificazione = 0
        Me.CtrSchedule1.DayOfWeek = 1
        resources.ApplyResources(Me.CtrSchedule1, "CtrSchedule1")
        Me.CtrSchedule1.Giorno = Nothing
        Me.CtrSchedule1.Modificato = False
        Me.CtrSchedule1.Name = "CtrSchedule1"
        Me.CtrSchedule1.ScheduleThetaC = Nothing
        Me.CtrSchedule1.ScheduleThetaCOld = Nothing
        Me.CtrSchedule1.ScheduleThetaG = Nothing
        Me.CtrSchedule1.ScheduleThetaGOld = Nothing
        Me.CtrSchedule1.ScheduleThetaH = Nothing
        Me.CtrSchedule1.ScheduleThetaHOld = Nothing
        Me.CtrSchedule1.ScheduleThetaM = Nothing
        Me.CtrSchedule1.ScheduleThetaMOld = Nothing
        Me.CtrSchedule1.ScheduleThetaT = Nothing
        Me.CtrSchedule1.ScheduleThetaTOld = Nothing
        Me.CtrSchedule1.ScheduleThetaV = Nothing
        Me.CtrSchedule1.ScheduleThetaVOld = Nothing
        '
        'ctrScheduling
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelDatiGenerali)
        Me.Controls.Add(Me.PanelDefault)
        Me.Controls.Add(Me.PanelOpzioni)
        Me.Controls.Add(Me.PanelGiorno)
        Me.Controls.Add(Me.PanelRight)
        Me.Name = "ctrScheduling"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelRight.ResumeLayout(False)
        Me.PanelRight.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelDefault.ResumeLayout(False)
        Me.PanelDefault.PerformLayout()
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.PanelOpzioni.ResumeLayout(False)
        Me.PanelOpzioni.PerformLayout()
        Me.PanelGiorno.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDuplicate As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents PanelDefault As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDefault_Ventilation As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDefault_InternalGain As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtDefault_Moisture As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents PanelDatiGenerali As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtk_int As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtFiset_max As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtFiset_min As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtf_C_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtf_H_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtf_sol_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtf_int_c As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbUM_Ventilation As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbUM_InternalGain As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CtrSchedulingAnno1 As ctrSchedulingAnno
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents PanelOpzioni As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Private WithEvents LinkCopiaSchedule As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelGiorno As System.Windows.Forms.Panel
    Friend WithEvents CtrSchedule1 As ctrSchedule
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopia As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnApri As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents ddBtn_CopiaParziale As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Copia1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Copia2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Copia3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Copia4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Copia5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopiaTuttoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Copia6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents buttonCopiaSuZona As ToolStripButton
End Class
