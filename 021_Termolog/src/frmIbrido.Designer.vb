<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIbrido
    Inherits RensaTra.LogicalForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIbrido))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel_Risc = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIbridoRisc = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblUMTetaCutOffRisc = New System.Windows.Forms.Label()
        Me.lblTetaCutOffRisc = New System.Windows.Forms.Label()
        Me.pnlHead1 = New System.Windows.Forms.Panel()
        Me.lblHead1 = New System.Windows.Forms.Label()
        Me.txtTetaCutOffRisc = New System.Windows.Forms.NumericUpDown()
        Me.RadioPompaCompressioneVaporeRisc = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbPDC1Risc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.RadioPompaAssorbimentoFuocoDirettoRisc = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbPDC2Risc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbRisc_IdronicoRisc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblBackupRisc = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Raff = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlHead2 = New System.Windows.Forms.Panel()
        Me.lblHead2 = New System.Windows.Forms.Label()
        Me.RadioPompaCompressioneVaporeRaff = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbPDC2Raff = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPDC1Raff = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.RadioPompaAssorbimentoFuocoDirettoRaff = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtAnnoInstallazione = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Anno = New System.Windows.Forms.TableLayoutPanel()
        Me.btnArchivio = New DevComponents.DotNetBar.ButtonX()
        Me.chkPreferiti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.BackgroundWorkerGeneratori = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel_Rev = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIbridoRev = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblUMTetaCutOffRev = New System.Windows.Forms.Label()
        Me.lblTetaCutOffRev = New System.Windows.Forms.Label()
        Me.pnlHead0 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTetaCutOffRev = New System.Windows.Forms.NumericUpDown()
        Me.RadioPompaCompressioneVaporeRev = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbPDC1Rev = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.RadioPompaAssorbimentoFuocoDirettoRev = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbPDC2Rev = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbRisc_IdronicoRev = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblBackupRev = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel_Risc.SuspendLayout()
        Me.pnlHead1.SuspendLayout()
        CType(Me.txtTetaCutOffRisc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_Raff.SuspendLayout()
        Me.pnlHead2.SuspendLayout()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_Anno.SuspendLayout()
        Me.TableLayoutPanel_Rev.SuspendLayout()
        Me.pnlHead0.SuspendLayout()
        CType(Me.txtTetaCutOffRev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'TableLayoutPanel_Risc
        '
        resources.ApplyResources(Me.TableLayoutPanel_Risc, "TableLayoutPanel_Risc")
        Me.TableLayoutPanel_Risc.Controls.Add(Me.chkIbridoRisc, 0, 3)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.lblUMTetaCutOffRisc, 2, 5)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.lblTetaCutOffRisc, 0, 5)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.pnlHead1, 0, 0)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.txtTetaCutOffRisc, 1, 5)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.RadioPompaCompressioneVaporeRisc, 0, 1)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.cmbPDC1Risc, 1, 1)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.RadioPompaAssorbimentoFuocoDirettoRisc, 0, 2)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.cmbPDC2Risc, 1, 2)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.cmbRisc_IdronicoRisc, 1, 4)
        Me.TableLayoutPanel_Risc.Controls.Add(Me.lblBackupRisc, 0, 4)
        Me.TableLayoutPanel_Risc.Name = "TableLayoutPanel_Risc"
        '
        'chkIbridoRisc
        '
        resources.ApplyResources(Me.chkIbridoRisc, "chkIbridoRisc")
        '
        '
        '
        Me.chkIbridoRisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIbridoRisc.Name = "chkIbridoRisc"
        Me.chkIbridoRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'lblUMTetaCutOffRisc
        '
        resources.ApplyResources(Me.lblUMTetaCutOffRisc, "lblUMTetaCutOffRisc")
        Me.lblUMTetaCutOffRisc.ForeColor = System.Drawing.Color.Black
        Me.lblUMTetaCutOffRisc.Name = "lblUMTetaCutOffRisc"
        '
        'lblTetaCutOffRisc
        '
        resources.ApplyResources(Me.lblTetaCutOffRisc, "lblTetaCutOffRisc")
        Me.lblTetaCutOffRisc.Name = "lblTetaCutOffRisc"
        '
        'pnlHead1
        '
        Me.TableLayoutPanel_Risc.SetColumnSpan(Me.pnlHead1, 3)
        Me.pnlHead1.Controls.Add(Me.lblHead1)
        resources.ApplyResources(Me.pnlHead1, "pnlHead1")
        Me.pnlHead1.Name = "pnlHead1"
        '
        'lblHead1
        '
        resources.ApplyResources(Me.lblHead1, "lblHead1")
        Me.lblHead1.ForeColor = System.Drawing.Color.Gray
        Me.lblHead1.Name = "lblHead1"
        '
        'txtTetaCutOffRisc
        '
        resources.ApplyResources(Me.txtTetaCutOffRisc, "txtTetaCutOffRisc")
        Me.txtTetaCutOffRisc.DecimalPlaces = 1
        Me.txtTetaCutOffRisc.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtTetaCutOffRisc.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.txtTetaCutOffRisc.Name = "txtTetaCutOffRisc"
        Me.txtTetaCutOffRisc.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'RadioPompaCompressioneVaporeRisc
        '
        resources.ApplyResources(Me.RadioPompaCompressioneVaporeRisc, "RadioPompaCompressioneVaporeRisc")
        '
        '
        '
        Me.RadioPompaCompressioneVaporeRisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaCompressioneVaporeRisc.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaCompressioneVaporeRisc.Name = "RadioPompaCompressioneVaporeRisc"
        Me.RadioPompaCompressioneVaporeRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbPDC1Risc
        '
        resources.ApplyResources(Me.cmbPDC1Risc, "cmbPDC1Risc")
        Me.TableLayoutPanel_Risc.SetColumnSpan(Me.cmbPDC1Risc, 2)
        Me.cmbPDC1Risc.DisplayMember = "Text"
        Me.cmbPDC1Risc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC1Risc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC1Risc.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC1Risc.FormattingEnabled = True
        Me.cmbPDC1Risc.Name = "cmbPDC1Risc"
        Me.cmbPDC1Risc.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'RadioPompaAssorbimentoFuocoDirettoRisc
        '
        resources.ApplyResources(Me.RadioPompaAssorbimentoFuocoDirettoRisc, "RadioPompaAssorbimentoFuocoDirettoRisc")
        '
        '
        '
        Me.RadioPompaAssorbimentoFuocoDirettoRisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaAssorbimentoFuocoDirettoRisc.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaAssorbimentoFuocoDirettoRisc.Name = "RadioPompaAssorbimentoFuocoDirettoRisc"
        Me.RadioPompaAssorbimentoFuocoDirettoRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbPDC2Risc
        '
        resources.ApplyResources(Me.cmbPDC2Risc, "cmbPDC2Risc")
        Me.TableLayoutPanel_Risc.SetColumnSpan(Me.cmbPDC2Risc, 2)
        Me.cmbPDC2Risc.DisplayMember = "Text"
        Me.cmbPDC2Risc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC2Risc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC2Risc.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC2Risc.FormattingEnabled = True
        Me.cmbPDC2Risc.Name = "cmbPDC2Risc"
        Me.cmbPDC2Risc.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbRisc_IdronicoRisc
        '
        resources.ApplyResources(Me.cmbRisc_IdronicoRisc, "cmbRisc_IdronicoRisc")
        Me.TableLayoutPanel_Risc.SetColumnSpan(Me.cmbRisc_IdronicoRisc, 2)
        Me.cmbRisc_IdronicoRisc.DisplayMember = "Text"
        Me.cmbRisc_IdronicoRisc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_IdronicoRisc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_IdronicoRisc.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_IdronicoRisc.FormattingEnabled = True
        Me.cmbRisc_IdronicoRisc.Name = "cmbRisc_IdronicoRisc"
        Me.cmbRisc_IdronicoRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'lblBackupRisc
        '
        resources.ApplyResources(Me.lblBackupRisc, "lblBackupRisc")
        Me.lblBackupRisc.Name = "lblBackupRisc"
        '
        'TableLayoutPanel_Raff
        '
        resources.ApplyResources(Me.TableLayoutPanel_Raff, "TableLayoutPanel_Raff")
        Me.TableLayoutPanel_Raff.Controls.Add(Me.pnlHead2, 0, 0)
        Me.TableLayoutPanel_Raff.Controls.Add(Me.RadioPompaCompressioneVaporeRaff, 0, 1)
        Me.TableLayoutPanel_Raff.Controls.Add(Me.cmbPDC2Raff, 1, 2)
        Me.TableLayoutPanel_Raff.Controls.Add(Me.cmbPDC1Raff, 1, 1)
        Me.TableLayoutPanel_Raff.Controls.Add(Me.RadioPompaAssorbimentoFuocoDirettoRaff, 0, 2)
        Me.TableLayoutPanel_Raff.Name = "TableLayoutPanel_Raff"
        '
        'pnlHead2
        '
        Me.TableLayoutPanel_Raff.SetColumnSpan(Me.pnlHead2, 3)
        Me.pnlHead2.Controls.Add(Me.lblHead2)
        resources.ApplyResources(Me.pnlHead2, "pnlHead2")
        Me.pnlHead2.Name = "pnlHead2"
        '
        'lblHead2
        '
        resources.ApplyResources(Me.lblHead2, "lblHead2")
        Me.lblHead2.ForeColor = System.Drawing.Color.Gray
        Me.lblHead2.Name = "lblHead2"
        '
        'RadioPompaCompressioneVaporeRaff
        '
        resources.ApplyResources(Me.RadioPompaCompressioneVaporeRaff, "RadioPompaCompressioneVaporeRaff")
        '
        '
        '
        Me.RadioPompaCompressioneVaporeRaff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaCompressioneVaporeRaff.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaCompressioneVaporeRaff.Name = "RadioPompaCompressioneVaporeRaff"
        Me.RadioPompaCompressioneVaporeRaff.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbPDC2Raff
        '
        resources.ApplyResources(Me.cmbPDC2Raff, "cmbPDC2Raff")
        Me.TableLayoutPanel_Raff.SetColumnSpan(Me.cmbPDC2Raff, 2)
        Me.cmbPDC2Raff.DisplayMember = "Text"
        Me.cmbPDC2Raff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC2Raff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC2Raff.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC2Raff.FormattingEnabled = True
        Me.cmbPDC2Raff.Name = "cmbPDC2Raff"
        Me.cmbPDC2Raff.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbPDC1Raff
        '
        resources.ApplyResources(Me.cmbPDC1Raff, "cmbPDC1Raff")
        Me.TableLayoutPanel_Raff.SetColumnSpan(Me.cmbPDC1Raff, 2)
        Me.cmbPDC1Raff.DisplayMember = "Text"
        Me.cmbPDC1Raff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC1Raff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC1Raff.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC1Raff.FormattingEnabled = True
        Me.cmbPDC1Raff.Name = "cmbPDC1Raff"
        Me.cmbPDC1Raff.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'RadioPompaAssorbimentoFuocoDirettoRaff
        '
        resources.ApplyResources(Me.RadioPompaAssorbimentoFuocoDirettoRaff, "RadioPompaAssorbimentoFuocoDirettoRaff")
        '
        '
        '
        Me.RadioPompaAssorbimentoFuocoDirettoRaff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaAssorbimentoFuocoDirettoRaff.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaAssorbimentoFuocoDirettoRaff.Name = "RadioPompaAssorbimentoFuocoDirettoRaff"
        Me.RadioPompaAssorbimentoFuocoDirettoRaff.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'txtAnnoInstallazione
        '
        resources.ApplyResources(Me.txtAnnoInstallazione, "txtAnnoInstallazione")
        Me.txtAnnoInstallazione.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtAnnoInstallazione.Minimum = New Decimal(New Integer() {1920, 0, 0, 0})
        Me.txtAnnoInstallazione.Name = "txtAnnoInstallazione"
        Me.txtAnnoInstallazione.Value = New Decimal(New Integer() {2016, 0, 0, 0})
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TableLayoutPanel_Anno
        '
        resources.ApplyResources(Me.TableLayoutPanel_Anno, "TableLayoutPanel_Anno")
        Me.TableLayoutPanel_Anno.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel_Anno.Controls.Add(Me.txtAnnoInstallazione, 1, 0)
        Me.TableLayoutPanel_Anno.Name = "TableLayoutPanel_Anno"
        '
        'btnArchivio
        '
        Me.btnArchivio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivio.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnArchivio.FocusCuesEnabled = False
        Me.btnArchivio.Image = My.Resources.Resources.generatori_16
        resources.ApplyResources(Me.btnArchivio, "btnArchivio")
        Me.btnArchivio.Name = "btnArchivio"
        Me.btnArchivio.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkPreferiti
        '
        '
        '
        '
        Me.chkPreferiti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreferiti.CheckBoxImageChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.chkPreferiti.CheckBoxImageUnChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.chkPreferiti.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkPreferiti, "chkPreferiti")
        Me.chkPreferiti.Name = "chkPreferiti"
        Me.chkPreferiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'BackgroundWorkerGeneratori
        '
        '
        'TableLayoutPanel_Rev
        '
        resources.ApplyResources(Me.TableLayoutPanel_Rev, "TableLayoutPanel_Rev")
        Me.TableLayoutPanel_Rev.Controls.Add(Me.chkIbridoRev, 0, 3)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.lblUMTetaCutOffRev, 2, 5)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.lblTetaCutOffRev, 0, 5)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.pnlHead0, 0, 0)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.txtTetaCutOffRev, 1, 5)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.RadioPompaCompressioneVaporeRev, 0, 1)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.cmbPDC1Rev, 1, 1)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.RadioPompaAssorbimentoFuocoDirettoRev, 0, 2)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.cmbPDC2Rev, 1, 2)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.cmbRisc_IdronicoRev, 1, 4)
        Me.TableLayoutPanel_Rev.Controls.Add(Me.lblBackupRev, 0, 4)
        Me.TableLayoutPanel_Rev.Name = "TableLayoutPanel_Rev"
        '
        'chkIbridoRev
        '
        resources.ApplyResources(Me.chkIbridoRev, "chkIbridoRev")
        '
        '
        '
        Me.chkIbridoRev.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIbridoRev.Name = "chkIbridoRev"
        Me.chkIbridoRev.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'lblUMTetaCutOffRev
        '
        resources.ApplyResources(Me.lblUMTetaCutOffRev, "lblUMTetaCutOffRev")
        Me.lblUMTetaCutOffRev.ForeColor = System.Drawing.Color.Black
        Me.lblUMTetaCutOffRev.Name = "lblUMTetaCutOffRev"
        '
        'lblTetaCutOffRev
        '
        resources.ApplyResources(Me.lblTetaCutOffRev, "lblTetaCutOffRev")
        Me.lblTetaCutOffRev.Name = "lblTetaCutOffRev"
        '
        'pnlHead0
        '
        Me.TableLayoutPanel_Rev.SetColumnSpan(Me.pnlHead0, 3)
        Me.pnlHead0.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.pnlHead0, "pnlHead0")
        Me.pnlHead0.Name = "pnlHead0"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Name = "Label3"
        '
        'txtTetaCutOffRev
        '
        resources.ApplyResources(Me.txtTetaCutOffRev, "txtTetaCutOffRev")
        Me.txtTetaCutOffRev.DecimalPlaces = 1
        Me.txtTetaCutOffRev.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtTetaCutOffRev.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.txtTetaCutOffRev.Name = "txtTetaCutOffRev"
        Me.txtTetaCutOffRev.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'RadioPompaCompressioneVaporeRev
        '
        resources.ApplyResources(Me.RadioPompaCompressioneVaporeRev, "RadioPompaCompressioneVaporeRev")
        '
        '
        '
        Me.RadioPompaCompressioneVaporeRev.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaCompressioneVaporeRev.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaCompressioneVaporeRev.Checked = True
        Me.RadioPompaCompressioneVaporeRev.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioPompaCompressioneVaporeRev.CheckValue = "Y"
        Me.RadioPompaCompressioneVaporeRev.Name = "RadioPompaCompressioneVaporeRev"
        Me.RadioPompaCompressioneVaporeRev.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbPDC1Rev
        '
        resources.ApplyResources(Me.cmbPDC1Rev, "cmbPDC1Rev")
        Me.TableLayoutPanel_Rev.SetColumnSpan(Me.cmbPDC1Rev, 2)
        Me.cmbPDC1Rev.DisplayMember = "Text"
        Me.cmbPDC1Rev.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC1Rev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC1Rev.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC1Rev.FormattingEnabled = True
        Me.cmbPDC1Rev.Name = "cmbPDC1Rev"
        Me.cmbPDC1Rev.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'RadioPompaAssorbimentoFuocoDirettoRev
        '
        resources.ApplyResources(Me.RadioPompaAssorbimentoFuocoDirettoRev, "RadioPompaAssorbimentoFuocoDirettoRev")
        '
        '
        '
        Me.RadioPompaAssorbimentoFuocoDirettoRev.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaAssorbimentoFuocoDirettoRev.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaAssorbimentoFuocoDirettoRev.Name = "RadioPompaAssorbimentoFuocoDirettoRev"
        Me.RadioPompaAssorbimentoFuocoDirettoRev.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbPDC2Rev
        '
        resources.ApplyResources(Me.cmbPDC2Rev, "cmbPDC2Rev")
        Me.TableLayoutPanel_Rev.SetColumnSpan(Me.cmbPDC2Rev, 2)
        Me.cmbPDC2Rev.DisplayMember = "Text"
        Me.cmbPDC2Rev.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC2Rev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC2Rev.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC2Rev.FormattingEnabled = True
        Me.cmbPDC2Rev.Name = "cmbPDC2Rev"
        Me.cmbPDC2Rev.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'cmbRisc_IdronicoRev
        '
        resources.ApplyResources(Me.cmbRisc_IdronicoRev, "cmbRisc_IdronicoRev")
        Me.TableLayoutPanel_Rev.SetColumnSpan(Me.cmbRisc_IdronicoRev, 2)
        Me.cmbRisc_IdronicoRev.DisplayMember = "Text"
        Me.cmbRisc_IdronicoRev.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_IdronicoRev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_IdronicoRev.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_IdronicoRev.FormattingEnabled = True
        Me.cmbRisc_IdronicoRev.Name = "cmbRisc_IdronicoRev"
        Me.cmbRisc_IdronicoRev.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'lblBackupRev
        '
        resources.ApplyResources(Me.lblBackupRev, "lblBackupRev")
        Me.lblBackupRev.Name = "lblBackupRev"
        '
        'frmIbrido
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel_Rev)
        Me.Controls.Add(Me.chkPreferiti)
        Me.Controls.Add(Me.btnArchivio)
        Me.Controls.Add(Me.TableLayoutPanel_Risc)
        Me.Controls.Add(Me.TableLayoutPanel_Anno)
        Me.Controls.Add(Me.TableLayoutPanel_Raff)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIbrido"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel_Risc.ResumeLayout(False)
        Me.TableLayoutPanel_Risc.PerformLayout()
        Me.pnlHead1.ResumeLayout(False)
        Me.pnlHead1.PerformLayout()
        CType(Me.txtTetaCutOffRisc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_Raff.ResumeLayout(False)
        Me.TableLayoutPanel_Raff.PerformLayout()
        Me.pnlHead2.ResumeLayout(False)
        Me.pnlHead2.PerformLayout()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_Anno.ResumeLayout(False)
        Me.TableLayoutPanel_Anno.PerformLayout()
        Me.TableLayoutPanel_Rev.ResumeLayout(False)
        Me.TableLayoutPanel_Rev.PerformLayout()
        Me.pnlHead0.ResumeLayout(False)
        Me.pnlHead0.PerformLayout()
        CType(Me.txtTetaCutOffRev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel_Risc As System.Windows.Forms.TableLayoutPanel
    Private WithEvents cmbRisc_IdronicoRisc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbPDC2Risc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbPDC1Risc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblHead1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel_Raff As System.Windows.Forms.TableLayoutPanel
    Private WithEvents cmbPDC2Raff As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblHead2 As System.Windows.Forms.Label
    Private WithEvents cmbPDC1Raff As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtAnnoInstallazione As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel_Anno As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioPompaCompressioneVaporeRisc As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioPompaAssorbimentoFuocoDirettoRisc As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioPompaCompressioneVaporeRaff As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioPompaAssorbimentoFuocoDirettoRaff As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtTetaCutOffRisc As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlHead1 As System.Windows.Forms.Panel
    Friend WithEvents pnlHead2 As System.Windows.Forms.Panel
    Friend WithEvents lblTetaCutOffRisc As System.Windows.Forms.Label
    Friend WithEvents lblUMTetaCutOffRisc As System.Windows.Forms.Label
    Friend WithEvents lblBackupRisc As System.Windows.Forms.Label
    Friend WithEvents chkIbridoRisc As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnArchivio As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkPreferiti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents BackgroundWorkerGeneratori As System.ComponentModel.BackgroundWorker
    Friend WithEvents TableLayoutPanel_Rev As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkIbridoRev As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblUMTetaCutOffRev As System.Windows.Forms.Label
    Friend WithEvents lblTetaCutOffRev As System.Windows.Forms.Label
    Friend WithEvents pnlHead0 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTetaCutOffRev As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioPompaCompressioneVaporeRev As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents cmbPDC1Rev As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents RadioPompaAssorbimentoFuocoDirettoRev As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents cmbPDC2Rev As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbRisc_IdronicoRev As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblBackupRev As System.Windows.Forms.Label

End Class
