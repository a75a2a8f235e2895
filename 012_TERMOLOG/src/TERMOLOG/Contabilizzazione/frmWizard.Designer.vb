Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbNEdifici = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbNPiani = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbNAppa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkRad = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDet = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkVal = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbNAmbi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNomiLocali = New System.Windows.Forms.TextBox()
        Me.txtCondominio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.chkWizard = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbMetodoCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.WizardPageSemplice_1 = New DevComponents.DotNetBar.WizardPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LookupAmministratore = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.CtrImage1 = New TERMOLOG.Contabilizzazione.ctrImage()
        Me.WizardPageSemplice_2 = New DevComponents.DotNetBar.WizardPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.WizardPageSemplice_3 = New DevComponents.DotNetBar.WizardPage()
        Me.TableLayoutPanelRadiatori = New System.Windows.Forms.TableLayoutPanel()
        Me.lookupDetentore = New TERMOLOG.Impianti.Lookup.LookupValvoleDetentori()
        Me.lookupValvola = New TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica()
        Me.lookupRadiatore = New TERMOLOG.Impianti.Lookup.LookupRadiatori()
        Me.WizardPageImporta_1 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrImportaExcel_11 = New TERMOLOG.Contabilizzazione.ctrImportaExcel_1()
        Me.WizardPageImporta_2 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrImportaExcel_21 = New TERMOLOG.Contabilizzazione.ctrImportaExcel_2()
        Me.WizardPageImportaEpix_1 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrImportaEpix_11 = New TERMOLOG.Contabilizzazione.ctrImportaEpix_1()
        Me.WizardPageImportaEpix_2 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrImportaEpiX_21 = New TERMOLOG.Contabilizzazione.ctrImportaEpiX_2()
        Me.WizardPageAggiornaEpix_1 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrAggiornaEpix_1 = New TERMOLOG.Contabilizzazione.ctrAggiornaContabilizzazione()
        Me.WizardPageAggiornaEpix_2 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrAggiornaEpix_2 = New TERMOLOG.Contabilizzazione.ctrImportaEpix_1()
        Me.WizardPageAggiornaEpix_3 = New DevComponents.DotNetBar.WizardPage()
        Me.CtrAggiornaEpiX_3 = New TERMOLOG.Contabilizzazione.ctrImportaEpiX_2()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPageSemplice_1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.WizardPageSemplice_2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.WizardPageSemplice_3.SuspendLayout()
        Me.TableLayoutPanelRadiatori.SuspendLayout()
        Me.WizardPageImporta_1.SuspendLayout()
        Me.WizardPageImporta_2.SuspendLayout()
        Me.WizardPageImportaEpix_1.SuspendLayout()
        Me.WizardPageImportaEpix_2.SuspendLayout()
        Me.WizardPageAggiornaEpix_1.SuspendLayout()
        Me.WizardPageAggiornaEpix_2.SuspendLayout()
        Me.WizardPageAggiornaEpix_3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbNEdifici
        '
        resources.ApplyResources(Me.cmbNEdifici, "cmbNEdifici")
        Me.cmbNEdifici.DisplayMember = "Text"
        Me.cmbNEdifici.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNEdifici.ForeColor = System.Drawing.Color.Black
        Me.cmbNEdifici.FormattingEnabled = True
        Me.cmbNEdifici.Name = "cmbNEdifici"
        Me.cmbNEdifici.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbNPiani
        '
        resources.ApplyResources(Me.cmbNPiani, "cmbNPiani")
        Me.cmbNPiani.DisplayMember = "Text"
        Me.cmbNPiani.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNPiani.ForeColor = System.Drawing.Color.Black
        Me.cmbNPiani.FormattingEnabled = True
        Me.cmbNPiani.Name = "cmbNPiani"
        Me.cmbNPiani.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbNAppa
        '
        resources.ApplyResources(Me.cmbNAppa, "cmbNAppa")
        Me.cmbNAppa.DisplayMember = "Text"
        Me.cmbNAppa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNAppa.ForeColor = System.Drawing.Color.Black
        Me.cmbNAppa.FormattingEnabled = True
        Me.cmbNAppa.Name = "cmbNAppa"
        Me.cmbNAppa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'chkRad
        '
        resources.ApplyResources(Me.chkRad, "chkRad")
        '
        '
        '
        Me.chkRad.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRad.Checked = True
        Me.chkRad.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRad.CheckValue = "Y"
        Me.chkRad.Name = "chkRad"
        Me.chkRad.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkDet
        '
        resources.ApplyResources(Me.chkDet, "chkDet")
        '
        '
        '
        Me.chkDet.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDet.Checked = True
        Me.chkDet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDet.CheckValue = "Y"
        Me.chkDet.Name = "chkDet"
        Me.chkDet.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkVal
        '
        resources.ApplyResources(Me.chkVal, "chkVal")
        '
        '
        '
        Me.chkVal.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVal.Checked = True
        Me.chkVal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVal.CheckValue = "Y"
        Me.chkVal.Name = "chkVal"
        Me.chkVal.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbNAmbi
        '
        resources.ApplyResources(Me.cmbNAmbi, "cmbNAmbi")
        Me.cmbNAmbi.DisplayMember = "Text"
        Me.cmbNAmbi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNAmbi.ForeColor = System.Drawing.Color.Black
        Me.cmbNAmbi.FormattingEnabled = True
        Me.cmbNAmbi.Name = "cmbNAmbi"
        Me.cmbNAmbi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtNomiLocali
        '
        resources.ApplyResources(Me.txtNomiLocali, "txtNomiLocali")
        Me.txtNomiLocali.Name = "txtNomiLocali"
        '
        'txtCondominio
        '
        Me.txtCondominio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCondominio.Border.Class = "TextBoxBorder"
        Me.txtCondominio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCondominio.ButtonCustom.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61453) & ""
        Me.txtCondominio.ButtonCustom.SymbolColor = System.Drawing.Color.Silver
        Me.txtCondominio.ButtonCustom.Visible = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCondominio, 3)
        Me.txtCondominio.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCondominio, "txtCondominio")
        Me.txtCondominio.ForeColor = System.Drawing.Color.Black
        Me.txtCondominio.Name = "txtCondominio"
        Me.txtCondominio.PreventEnterBeep = True
        Me.txtCondominio.WatermarkFont = New System.Drawing.Font("Segoe UI", 8.25!)
        '
        'txtProv
        '
        Me.txtProv.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProv.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProv.Border.Class = "TextBoxBorder"
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProv.ButtonCustom.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61453) & ""
        Me.txtProv.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtProv, "txtProv")
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtCAP
        '
        Me.txtCAP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCAP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCAP.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.ButtonCustom.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61453) & ""
        Me.txtCAP.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtCitta
        '
        Me.txtCitta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCitta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCitta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCitta.Border.Class = "TextBoxBorder"
        Me.txtCitta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta.ButtonCustom.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61453) & ""
        Me.txtCitta.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCitta, "txtCitta")
        Me.txtCitta.ForeColor = System.Drawing.Color.Black
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.ButtonCustom.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61453) & ""
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtIndirizzo, 3)
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'RadioButton6
        '
        resources.ApplyResources(Me.RadioButton6, "RadioButton6")
        Me.RadioButton6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton6.FlatAppearance.CheckedBackColor = System.Drawing.Color.Gainsboro
        Me.RadioButton6.Name = "RadioButton6"
        Me.ToolTip1.SetToolTip(Me.RadioButton6, resources.GetString("RadioButton6.ToolTip"))
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        resources.ApplyResources(Me.RadioButton5, "RadioButton5")
        Me.RadioButton5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton5.FlatAppearance.CheckedBackColor = System.Drawing.Color.Gainsboro
        Me.RadioButton5.Name = "RadioButton5"
        Me.ToolTip1.SetToolTip(Me.RadioButton5, resources.GetString("RadioButton5.ToolTip"))
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        resources.ApplyResources(Me.RadioButton3, "RadioButton3")
        Me.RadioButton3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Gainsboro
        Me.RadioButton3.Name = "RadioButton3"
        Me.ToolTip1.SetToolTip(Me.RadioButton3, resources.GetString("RadioButton3.ToolTip"))
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Checked = True
        Me.RadioButton2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Gainsboro
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButton2, resources.GetString("RadioButton2.ToolTip"))
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Gainsboro
        Me.RadioButton1.Image = My.Resources.Resources.ripartizione_24
        Me.RadioButton1.Name = "RadioButton1"
        Me.ToolTip1.SetToolTip(Me.RadioButton1, resources.GetString("RadioButton1.ToolTip"))
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'chkWizard
        '
        resources.ApplyResources(Me.chkWizard, "chkWizard")
        Me.chkWizard.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkWizard.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.chkWizard.BackgroundStyle.BackColor2 = System.Drawing.Color.Transparent
        Me.chkWizard.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWizard.Name = "chkWizard"
        Me.chkWizard.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbMetodoCalcolo
        '
        Me.cmbMetodoCalcolo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbMetodoCalcolo, "cmbMetodoCalcolo")
        Me.cmbMetodoCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoCalcolo.FormattingEnabled = True
        Me.cmbMetodoCalcolo.Name = "cmbMetodoCalcolo"
        Me.cmbMetodoCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.RaisedInner
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.RaisedInner
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPageSemplice_1, Me.WizardPageSemplice_2, Me.WizardPageSemplice_3, Me.WizardPageImporta_1, Me.WizardPageImporta_2, Me.WizardPageImportaEpix_1, Me.WizardPageImportaEpix_2, Me.WizardPageAggiornaEpix_1, Me.WizardPageAggiornaEpix_2, Me.WizardPageAggiornaEpix_3})
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.BackColor = System.Drawing.Color.White
        Me.WizardPage1.Controls.Add(Me.RadioButton6)
        Me.WizardPage1.Controls.Add(Me.RadioButton5)
        Me.WizardPage1.Controls.Add(Me.RadioButton4)
        Me.WizardPage1.Controls.Add(Me.chkWizard)
        Me.WizardPage1.Controls.Add(Me.Label8)
        Me.WizardPage1.Controls.Add(Me.Label9)
        Me.WizardPage1.Controls.Add(Me.Label10)
        Me.WizardPage1.Controls.Add(Me.RadioButton3)
        Me.WizardPage1.Controls.Add(Me.RadioButton2)
        Me.WizardPage1.Controls.Add(Me.RadioButton1)
        Me.WizardPage1.InteriorPage = False
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Style.BackColor = System.Drawing.Color.White
        Me.WizardPage1.Style.BackgroundImage = My.Resources.Resources.F_wizard
        Me.WizardPage1.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TiledIfSmaller
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RadioButton4
        '
        resources.ApplyResources(Me.RadioButton4, "RadioButton4")
        Me.RadioButton4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Gainsboro
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'WizardPageSemplice_1
        '
        resources.ApplyResources(Me.WizardPageSemplice_1, "WizardPageSemplice_1")
        '
        '
        '
        Me.WizardPageSemplice_1.AntiAlias = False
        Me.WizardPageSemplice_1.BackColor = System.Drawing.Color.White
        Me.WizardPageSemplice_1.Controls.Add(Me.TableLayoutPanel2)
        Me.WizardPageSemplice_1.Controls.Add(Me.CtrImage1)
        Me.WizardPageSemplice_1.Name = "WizardPageSemplice_1"
        Me.WizardPageSemplice_1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSemplice_1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSemplice_1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCondominio, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtIndirizzo, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCitta, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtProv, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCAP, 2, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.LookupAmministratore)
        Me.Panel1.Name = "Panel1"
        '
        'LookupAmministratore
        '
        Me.LookupAmministratore.AbilitaAggiunta = False
        Me.LookupAmministratore.AbilitaModifica = False
        Me.LookupAmministratore.AbilitaRicerca = False
        resources.ApplyResources(Me.LookupAmministratore, "LookupAmministratore")
        Me.LookupAmministratore.BackColor = System.Drawing.Color.White
        Me.LookupAmministratore.CampoID = "IDAnagrafica"
        Me.LookupAmministratore.CampoRicerca = "Anagrafica"
        Me.LookupAmministratore.ID = -1
        Me.LookupAmministratore.Name = "LookupAmministratore"
        Me.LookupAmministratore.TextRicerca = Nothing
        '
        'CtrImage1
        '
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.ImmagineBase64 = Nothing
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = Nothing
        '
        'WizardPageSemplice_2
        '
        resources.ApplyResources(Me.WizardPageSemplice_2, "WizardPageSemplice_2")
        '
        '
        '
        Me.WizardPageSemplice_2.AntiAlias = False
        Me.WizardPageSemplice_2.BackColor = System.Drawing.Color.White
        Me.WizardPageSemplice_2.Controls.Add(Me.TableLayoutPanel3)
        Me.WizardPageSemplice_2.Name = "WizardPageSemplice_2"
        Me.WizardPageSemplice_2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSemplice_2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSemplice_2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbNEdifici, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbNPiani, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbNAmbi, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbNAppa, 1, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'WizardPageSemplice_3
        '
        resources.ApplyResources(Me.WizardPageSemplice_3, "WizardPageSemplice_3")
        '
        '
        '
        Me.WizardPageSemplice_3.AntiAlias = False
        Me.WizardPageSemplice_3.BackColor = System.Drawing.Color.White
        Me.WizardPageSemplice_3.Controls.Add(Me.TableLayoutPanelRadiatori)
        Me.WizardPageSemplice_3.Controls.Add(Me.txtNomiLocali)
        Me.WizardPageSemplice_3.Controls.Add(Me.chkRad)
        Me.WizardPageSemplice_3.Name = "WizardPageSemplice_3"
        Me.WizardPageSemplice_3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSemplice_3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSemplice_3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'TableLayoutPanelRadiatori
        '
        resources.ApplyResources(Me.TableLayoutPanelRadiatori, "TableLayoutPanelRadiatori")
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.lookupDetentore, 1, 3)
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.lookupValvola, 1, 2)
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.lookupRadiatore, 1, 1)
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.chkDet, 0, 2)
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.cmbMetodoCalcolo, 1, 0)
        Me.TableLayoutPanelRadiatori.Controls.Add(Me.chkVal, 0, 3)
        Me.TableLayoutPanelRadiatori.Name = "TableLayoutPanelRadiatori"
        '
        'lookupDetentore
        '
        Me.lookupDetentore.AbilitaAggiunta = False
        Me.lookupDetentore.AbilitaModifica = False
        Me.lookupDetentore.AbilitaRicerca = False
        resources.ApplyResources(Me.lookupDetentore, "lookupDetentore")
        Me.lookupDetentore.BackColor = System.Drawing.Color.White
        Me.lookupDetentore.CampoID = "IdValvola"
        Me.lookupDetentore.CampoRicerca = "Descrizione"
        Me.lookupDetentore.ID = -1
        Me.lookupDetentore.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.DropDown
        Me.lookupDetentore.Name = "lookupDetentore"
        Me.lookupDetentore.TextRicerca = Nothing
        '
        'lookupValvola
        '
        Me.lookupValvola.AbilitaAggiunta = False
        Me.lookupValvola.AbilitaModifica = False
        Me.lookupValvola.AbilitaRicerca = False
        resources.ApplyResources(Me.lookupValvola, "lookupValvola")
        Me.lookupValvola.BackColor = System.Drawing.Color.White
        Me.lookupValvola.CampoID = "IdValvola"
        Me.lookupValvola.CampoRicerca = "Descrizione"
        Me.lookupValvola.ID = -1
        Me.lookupValvola.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.DropDown
        Me.lookupValvola.Name = "lookupValvola"
        Me.lookupValvola.TextRicerca = Nothing
        '
        'lookupRadiatore
        '
        Me.lookupRadiatore.AbilitaAggiunta = False
        Me.lookupRadiatore.AbilitaModifica = False
        Me.lookupRadiatore.AbilitaRicerca = False
        resources.ApplyResources(Me.lookupRadiatore, "lookupRadiatore")
        Me.lookupRadiatore.BackColor = System.Drawing.Color.White
        Me.lookupRadiatore.CampoID = "IdRadiatore"
        Me.lookupRadiatore.CampoRicerca = "Descrizione"
        Me.lookupRadiatore.ID = -1
        Me.lookupRadiatore.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.DropDown
        Me.lookupRadiatore.Name = "lookupRadiatore"
        Me.lookupRadiatore.TextRicerca = Nothing
        '
        'WizardPageImporta_1
        '
        resources.ApplyResources(Me.WizardPageImporta_1, "WizardPageImporta_1")
        '
        '
        '
        Me.WizardPageImporta_1.AntiAlias = False
        Me.WizardPageImporta_1.Controls.Add(Me.CtrImportaExcel_11)
        Me.WizardPageImporta_1.Name = "WizardPageImporta_1"
        Me.WizardPageImporta_1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImporta_1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImporta_1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImportaExcel_11
        '
        Me.CtrImportaExcel_11.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrImportaExcel_11, "CtrImportaExcel_11")
        Me.CtrImportaExcel_11.Modificato = False
        Me.CtrImportaExcel_11.Name = "CtrImportaExcel_11"
        Me.CtrImportaExcel_11.NomeFile = Nothing
        '
        'WizardPageImporta_2
        '
        resources.ApplyResources(Me.WizardPageImporta_2, "WizardPageImporta_2")
        '
        '
        '
        Me.WizardPageImporta_2.AntiAlias = False
        Me.WizardPageImporta_2.Controls.Add(Me.CtrImportaExcel_21)
        Me.WizardPageImporta_2.Name = "WizardPageImporta_2"
        Me.WizardPageImporta_2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImporta_2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImporta_2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImportaExcel_21
        '
        Me.CtrImportaExcel_21.BackColor = System.Drawing.Color.White
        Me.CtrImportaExcel_21.chkEliminaUI = Nothing
        resources.ApplyResources(Me.CtrImportaExcel_21, "CtrImportaExcel_21")
        Me.CtrImportaExcel_21.gridCondominio = Nothing
        Me.CtrImportaExcel_21.Modificato = False
        Me.CtrImportaExcel_21.Name = "CtrImportaExcel_21"
        '
        'WizardPageImportaEpix_1
        '
        resources.ApplyResources(Me.WizardPageImportaEpix_1, "WizardPageImportaEpix_1")
        '
        '
        '
        Me.WizardPageImportaEpix_1.AntiAlias = False
        Me.WizardPageImportaEpix_1.Controls.Add(Me.CtrImportaEpix_11)
        Me.WizardPageImportaEpix_1.Name = "WizardPageImportaEpix_1"
        Me.WizardPageImportaEpix_1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImportaEpix_1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImportaEpix_1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImportaEpix_11
        '
        Me.CtrImportaEpix_11.Aggiornamento = False
        Me.CtrImportaEpix_11.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrImportaEpix_11, "CtrImportaEpix_11")
        Me.CtrImportaEpix_11.Name = "CtrImportaEpix_11"
        Me.CtrImportaEpix_11.NomeFile = ""
        '
        'WizardPageImportaEpix_2
        '
        resources.ApplyResources(Me.WizardPageImportaEpix_2, "WizardPageImportaEpix_2")
        '
        '
        '
        Me.WizardPageImportaEpix_2.AntiAlias = False
        Me.WizardPageImportaEpix_2.Controls.Add(Me.CtrImportaEpiX_21)
        Me.WizardPageImportaEpix_2.Name = "WizardPageImportaEpix_2"
        Me.WizardPageImportaEpix_2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImportaEpix_2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImportaEpix_2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImportaEpiX_21
        '
        Me.CtrImportaEpiX_21.Aggiornamento = False
        Me.CtrImportaEpiX_21.BackColor = System.Drawing.Color.White
        Me.CtrImportaEpiX_21.chkAggiornaComb = Nothing
        Me.CtrImportaEpiX_21.chkAggiornaFabb = Nothing
        Me.CtrImportaEpiX_21.chkAggiornaGen = Nothing
        Me.CtrImportaEpiX_21.chkAggiornaMillesimi = Nothing
        Me.CtrImportaEpiX_21.chkCentrali = Nothing
        Me.CtrImportaEpiX_21.chkEliminaUI = Nothing
        Me.CtrImportaEpiX_21.chkZNR = Nothing
        Me.CtrImportaEpiX_21.cmbDiagnosi = Nothing
        Me.CtrImportaEpiX_21.cmbEdificio = Nothing
        Me.CtrImportaEpiX_21.cmbTipoDiContab = Nothing
        resources.ApplyResources(Me.CtrImportaEpiX_21, "CtrImportaEpiX_21")
        Me.CtrImportaEpiX_21.frmPrincipale = Nothing
        Me.CtrImportaEpiX_21.Name = "CtrImportaEpiX_21"
        Me.CtrImportaEpiX_21.nomeContabilità = ""
        Me.CtrImportaEpiX_21.txtNomeFilePreventivo = Nothing
        '
        'WizardPageAggiornaEpix_1
        '
        resources.ApplyResources(Me.WizardPageAggiornaEpix_1, "WizardPageAggiornaEpix_1")
        '
        '
        '
        Me.WizardPageAggiornaEpix_1.AntiAlias = False
        Me.WizardPageAggiornaEpix_1.Controls.Add(Me.CtrAggiornaEpix_1)
        Me.WizardPageAggiornaEpix_1.Name = "WizardPageAggiornaEpix_1"
        Me.WizardPageAggiornaEpix_1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAggiornaEpix_1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAggiornaEpix_1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrAggiornaEpix_1
        '
        Me.CtrAggiornaEpix_1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrAggiornaEpix_1, "CtrAggiornaEpix_1")
        Me.CtrAggiornaEpix_1.Modificato = False
        Me.CtrAggiornaEpix_1.Name = "CtrAggiornaEpix_1"
        Me.CtrAggiornaEpix_1.NomeFile = ""
        '
        'WizardPageAggiornaEpix_2
        '
        resources.ApplyResources(Me.WizardPageAggiornaEpix_2, "WizardPageAggiornaEpix_2")
        '
        '
        '
        Me.WizardPageAggiornaEpix_2.AntiAlias = False
        Me.WizardPageAggiornaEpix_2.Controls.Add(Me.CtrAggiornaEpix_2)
        Me.WizardPageAggiornaEpix_2.Name = "WizardPageAggiornaEpix_2"
        Me.WizardPageAggiornaEpix_2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAggiornaEpix_2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAggiornaEpix_2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrAggiornaEpix_2
        '
        Me.CtrAggiornaEpix_2.Aggiornamento = False
        Me.CtrAggiornaEpix_2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrAggiornaEpix_2, "CtrAggiornaEpix_2")
        Me.CtrAggiornaEpix_2.Name = "CtrAggiornaEpix_2"
        Me.CtrAggiornaEpix_2.NomeFile = ""
        '
        'WizardPageAggiornaEpix_3
        '
        resources.ApplyResources(Me.WizardPageAggiornaEpix_3, "WizardPageAggiornaEpix_3")
        '
        '
        '
        Me.WizardPageAggiornaEpix_3.AntiAlias = False
        Me.WizardPageAggiornaEpix_3.Controls.Add(Me.CtrAggiornaEpiX_3)
        Me.WizardPageAggiornaEpix_3.Name = "WizardPageAggiornaEpix_3"
        Me.WizardPageAggiornaEpix_3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAggiornaEpix_3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAggiornaEpix_3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrAggiornaEpiX_3
        '
        Me.CtrAggiornaEpiX_3.Aggiornamento = False
        Me.CtrAggiornaEpiX_3.BackColor = System.Drawing.Color.White
        Me.CtrAggiornaEpiX_3.chkAggiornaComb = Nothing
        Me.CtrAggiornaEpiX_3.chkAggiornaFabb = Nothing
        Me.CtrAggiornaEpiX_3.chkAggiornaGen = Nothing
        Me.CtrAggiornaEpiX_3.chkAggiornaMillesimi = Nothing
        Me.CtrAggiornaEpiX_3.chkCentrali = Nothing
        Me.CtrAggiornaEpiX_3.chkEliminaUI = Nothing
        Me.CtrAggiornaEpiX_3.chkZNR = Nothing
        Me.CtrAggiornaEpiX_3.cmbDiagnosi = Nothing
        Me.CtrAggiornaEpiX_3.cmbEdificio = Nothing
        Me.CtrAggiornaEpiX_3.cmbTipoDiContab = Nothing
        resources.ApplyResources(Me.CtrAggiornaEpiX_3, "CtrAggiornaEpiX_3")
        Me.CtrAggiornaEpiX_3.frmPrincipale = Nothing
        Me.CtrAggiornaEpiX_3.Name = "CtrAggiornaEpiX_3"
        Me.CtrAggiornaEpiX_3.nomeContabilità = ""
        Me.CtrAggiornaEpiX_3.txtNomeFilePreventivo = Nothing
        '
        'frmWizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.WizardPageSemplice_1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.WizardPageSemplice_2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.WizardPageSemplice_3.ResumeLayout(False)
        Me.WizardPageSemplice_3.PerformLayout()
        Me.TableLayoutPanelRadiatori.ResumeLayout(False)
        Me.TableLayoutPanelRadiatori.PerformLayout()
        Me.WizardPageImporta_1.ResumeLayout(False)
        Me.WizardPageImporta_2.ResumeLayout(False)
        Me.WizardPageImportaEpix_1.ResumeLayout(False)
        Me.WizardPageImportaEpix_2.ResumeLayout(False)
        Me.WizardPageAggiornaEpix_1.ResumeLayout(False)
        Me.WizardPageAggiornaEpix_2.ResumeLayout(False)
        Me.WizardPageAggiornaEpix_3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbNEdifici As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbNPiani As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbNAppa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkRad As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lookupRadiatore As TERMOLOG.Impianti.Lookup.LookupRadiatori
    Friend WithEvents chkDet As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lookupValvola As TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica
    Friend WithEvents chkVal As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lookupDetentore As TERMOLOG.Impianti.Lookup.LookupValvoleDetentori
    Friend WithEvents cmbNAmbi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNomiLocali As System.Windows.Forms.TextBox
    Friend WithEvents txtCondominio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkWizard As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CtrImage1 As TERMOLOG.Contabilizzazione.ctrImage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbMetodoCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LookupAmministratore As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageSemplice_1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageSemplice_2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents WizardPageSemplice_3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents TableLayoutPanelRadiatori As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents WizardPageImporta_1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CtrImportaExcel_11 As TERMOLOG.Contabilizzazione.ctrImportaExcel_1
    Friend WithEvents WizardPageImporta_2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrImportaExcel_21 As TERMOLOG.Contabilizzazione.ctrImportaExcel_2
    Friend WithEvents WizardPageImportaEpix_1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrImportaEpix_11 As TERMOLOG.Contabilizzazione.ctrImportaEpix_1
    Friend WithEvents WizardPageImportaEpix_2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrImportaEpiX_21 As TERMOLOG.Contabilizzazione.ctrImportaEpiX_2
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents WizardPageAggiornaEpix_1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrAggiornaEpix_2 As TERMOLOG.Contabilizzazione.ctrImportaEpix_1
    Friend WithEvents WizardPageAggiornaEpix_2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrAggiornaEpiX_3 As TERMOLOG.Contabilizzazione.ctrImportaEpiX_2
    Friend WithEvents WizardPageAggiornaEpix_3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrAggiornaEpix_1 As TERMOLOG.Contabilizzazione.ctrAggiornaContabilizzazione
End Class
End Namespace
