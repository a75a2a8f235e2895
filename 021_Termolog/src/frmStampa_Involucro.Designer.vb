<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStampa_Involucro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampa_Involucro))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LinkLabelDeseleziona = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelSeleziona = New System.Windows.Forms.LinkLabel()
        Me.Pannello_2013 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.cmbServizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.chkDurata_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.chkContributiTermici_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkSchermatureMobili_SERRE_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSchermatureMobili_ZNR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSchermatureMobili_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkApportiSolariSerramenti_SERRE_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkApportiSolariSerramenti_ZNR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkApportiSolariSerramenti_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkApportiSolariOpache_SERRE_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkApportiSolariOpache_ZNR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkApportiSolariOpache_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCostanteTempo_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCapacitaTermica_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTrasmissione_SERRE_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTrasmissione_ZNR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTrasmissione_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkUmDeum_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkVentilazione_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOmbreggiamenti_SERRE_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOmbreggiamenti_ZNR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkExtraflusso_SERRE_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkOmbreggiamenti_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkExtraflusso_ZNR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkIrradiazione_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDatiClimatici_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkExtraflusso_ZR_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel_OpzioniStampa = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Pannello_2013, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pannello_2013.SuspendLayout()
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
        'LinkLabelDeseleziona
        '
        resources.ApplyResources(Me.LinkLabelDeseleziona, "LinkLabelDeseleziona")
        Me.LinkLabelDeseleziona.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelDeseleziona.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelDeseleziona.Name = "LinkLabelDeseleziona"
        Me.LinkLabelDeseleziona.TabStop = True
        '
        'LinkLabelSeleziona
        '
        resources.ApplyResources(Me.LinkLabelSeleziona, "LinkLabelSeleziona")
        Me.LinkLabelSeleziona.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelSeleziona.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSeleziona.Name = "LinkLabelSeleziona"
        Me.LinkLabelSeleziona.TabStop = True
        '
        'Pannello_2013
        '
        resources.ApplyResources(Me.Pannello_2013, "Pannello_2013")
        Me.Pannello_2013.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.Pannello_2013.Controls.Add(Me.cmbServizio)
        Me.Pannello_2013.Controls.Add(Me.chkDurata_2013)
        Me.Pannello_2013.Controls.Add(Me.Label19)
        Me.Pannello_2013.Controls.Add(Me.chkContributiTermici_2013)
        Me.Pannello_2013.Controls.Add(Me.Label18)
        Me.Pannello_2013.Controls.Add(Me.chkSchermatureMobili_SERRE_2013)
        Me.Pannello_2013.Controls.Add(Me.chkSchermatureMobili_ZNR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkSchermatureMobili_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkApportiSolariSerramenti_SERRE_2013)
        Me.Pannello_2013.Controls.Add(Me.chkApportiSolariSerramenti_ZNR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkApportiSolariSerramenti_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkApportiSolariOpache_SERRE_2013)
        Me.Pannello_2013.Controls.Add(Me.chkApportiSolariOpache_ZNR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkApportiSolariOpache_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkCostanteTempo_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkCapacitaTermica_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkTrasmissione_SERRE_2013)
        Me.Pannello_2013.Controls.Add(Me.chkTrasmissione_ZNR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkTrasmissione_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkUmDeum_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkVentilazione_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkOmbreggiamenti_SERRE_2013)
        Me.Pannello_2013.Controls.Add(Me.chkOmbreggiamenti_ZNR_2013)
        Me.Pannello_2013.Controls.Add(Me.Label13)
        Me.Pannello_2013.Controls.Add(Me.chkExtraflusso_SERRE_2013)
        Me.Pannello_2013.Controls.Add(Me.Label14)
        Me.Pannello_2013.Controls.Add(Me.Label11)
        Me.Pannello_2013.Controls.Add(Me.chkOmbreggiamenti_ZR_2013)
        Me.Pannello_2013.Controls.Add(Me.chkExtraflusso_ZNR_2013)
        Me.Pannello_2013.Controls.Add(Me.Label5)
        Me.Pannello_2013.Controls.Add(Me.Label8)
        Me.Pannello_2013.Controls.Add(Me.chkIrradiazione_2013)
        Me.Pannello_2013.Controls.Add(Me.chkDatiClimatici_2013)
        Me.Pannello_2013.Controls.Add(Me.Label7)
        Me.Pannello_2013.Controls.Add(Me.chkExtraflusso_ZR_2013)
        Me.Pannello_2013.Name = "Pannello_2013"
        '
        'cmbServizio
        '
        Me.cmbServizio.DisplayMember = "Text"
        Me.cmbServizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio.FormattingEnabled = True
        resources.ApplyResources(Me.cmbServizio, "cmbServizio")
        Me.cmbServizio.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbServizio.Name = "cmbServizio"
        Me.cmbServizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'chkDurata_2013
        '
        resources.ApplyResources(Me.chkDurata_2013, "chkDurata_2013")
        Me.chkDurata_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDurata_2013.Name = "chkDurata_2013"
        Me.chkDurata_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'chkContributiTermici_2013
        '
        resources.ApplyResources(Me.chkContributiTermici_2013, "chkContributiTermici_2013")
        Me.chkContributiTermici_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkContributiTermici_2013.Name = "chkContributiTermici_2013"
        Me.chkContributiTermici_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'chkSchermatureMobili_SERRE_2013
        '
        resources.ApplyResources(Me.chkSchermatureMobili_SERRE_2013, "chkSchermatureMobili_SERRE_2013")
        Me.chkSchermatureMobili_SERRE_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSchermatureMobili_SERRE_2013.Name = "chkSchermatureMobili_SERRE_2013"
        Me.chkSchermatureMobili_SERRE_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkSchermatureMobili_ZNR_2013
        '
        resources.ApplyResources(Me.chkSchermatureMobili_ZNR_2013, "chkSchermatureMobili_ZNR_2013")
        Me.chkSchermatureMobili_ZNR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSchermatureMobili_ZNR_2013.Name = "chkSchermatureMobili_ZNR_2013"
        Me.chkSchermatureMobili_ZNR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkSchermatureMobili_ZR_2013
        '
        resources.ApplyResources(Me.chkSchermatureMobili_ZR_2013, "chkSchermatureMobili_ZR_2013")
        Me.chkSchermatureMobili_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSchermatureMobili_ZR_2013.Name = "chkSchermatureMobili_ZR_2013"
        Me.chkSchermatureMobili_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkApportiSolariSerramenti_SERRE_2013
        '
        resources.ApplyResources(Me.chkApportiSolariSerramenti_SERRE_2013, "chkApportiSolariSerramenti_SERRE_2013")
        Me.chkApportiSolariSerramenti_SERRE_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkApportiSolariSerramenti_SERRE_2013.Name = "chkApportiSolariSerramenti_SERRE_2013"
        Me.chkApportiSolariSerramenti_SERRE_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkApportiSolariSerramenti_ZNR_2013
        '
        resources.ApplyResources(Me.chkApportiSolariSerramenti_ZNR_2013, "chkApportiSolariSerramenti_ZNR_2013")
        Me.chkApportiSolariSerramenti_ZNR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkApportiSolariSerramenti_ZNR_2013.Name = "chkApportiSolariSerramenti_ZNR_2013"
        Me.chkApportiSolariSerramenti_ZNR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkApportiSolariSerramenti_ZR_2013
        '
        resources.ApplyResources(Me.chkApportiSolariSerramenti_ZR_2013, "chkApportiSolariSerramenti_ZR_2013")
        Me.chkApportiSolariSerramenti_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkApportiSolariSerramenti_ZR_2013.Name = "chkApportiSolariSerramenti_ZR_2013"
        Me.chkApportiSolariSerramenti_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkApportiSolariOpache_SERRE_2013
        '
        resources.ApplyResources(Me.chkApportiSolariOpache_SERRE_2013, "chkApportiSolariOpache_SERRE_2013")
        Me.chkApportiSolariOpache_SERRE_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkApportiSolariOpache_SERRE_2013.Name = "chkApportiSolariOpache_SERRE_2013"
        Me.chkApportiSolariOpache_SERRE_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkApportiSolariOpache_ZNR_2013
        '
        resources.ApplyResources(Me.chkApportiSolariOpache_ZNR_2013, "chkApportiSolariOpache_ZNR_2013")
        Me.chkApportiSolariOpache_ZNR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkApportiSolariOpache_ZNR_2013.Name = "chkApportiSolariOpache_ZNR_2013"
        Me.chkApportiSolariOpache_ZNR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkApportiSolariOpache_ZR_2013
        '
        resources.ApplyResources(Me.chkApportiSolariOpache_ZR_2013, "chkApportiSolariOpache_ZR_2013")
        Me.chkApportiSolariOpache_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkApportiSolariOpache_ZR_2013.Name = "chkApportiSolariOpache_ZR_2013"
        Me.chkApportiSolariOpache_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkCostanteTempo_ZR_2013
        '
        resources.ApplyResources(Me.chkCostanteTempo_ZR_2013, "chkCostanteTempo_ZR_2013")
        Me.chkCostanteTempo_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCostanteTempo_ZR_2013.ForeColor = System.Drawing.Color.Black
        Me.chkCostanteTempo_ZR_2013.Name = "chkCostanteTempo_ZR_2013"
        Me.chkCostanteTempo_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkCapacitaTermica_ZR_2013
        '
        resources.ApplyResources(Me.chkCapacitaTermica_ZR_2013, "chkCapacitaTermica_ZR_2013")
        Me.chkCapacitaTermica_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCapacitaTermica_ZR_2013.Name = "chkCapacitaTermica_ZR_2013"
        Me.chkCapacitaTermica_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkTrasmissione_SERRE_2013
        '
        resources.ApplyResources(Me.chkTrasmissione_SERRE_2013, "chkTrasmissione_SERRE_2013")
        Me.chkTrasmissione_SERRE_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmissione_SERRE_2013.ForeColor = System.Drawing.Color.Black
        Me.chkTrasmissione_SERRE_2013.Name = "chkTrasmissione_SERRE_2013"
        Me.chkTrasmissione_SERRE_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkTrasmissione_ZNR_2013
        '
        resources.ApplyResources(Me.chkTrasmissione_ZNR_2013, "chkTrasmissione_ZNR_2013")
        Me.chkTrasmissione_ZNR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmissione_ZNR_2013.ForeColor = System.Drawing.Color.Black
        Me.chkTrasmissione_ZNR_2013.Name = "chkTrasmissione_ZNR_2013"
        Me.chkTrasmissione_ZNR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkTrasmissione_ZR_2013
        '
        resources.ApplyResources(Me.chkTrasmissione_ZR_2013, "chkTrasmissione_ZR_2013")
        Me.chkTrasmissione_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmissione_ZR_2013.Name = "chkTrasmissione_ZR_2013"
        Me.chkTrasmissione_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkUmDeum_ZR_2013
        '
        resources.ApplyResources(Me.chkUmDeum_ZR_2013, "chkUmDeum_ZR_2013")
        Me.chkUmDeum_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUmDeum_ZR_2013.Name = "chkUmDeum_ZR_2013"
        Me.chkUmDeum_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkVentilazione_ZR_2013
        '
        resources.ApplyResources(Me.chkVentilazione_ZR_2013, "chkVentilazione_ZR_2013")
        Me.chkVentilazione_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVentilazione_ZR_2013.Name = "chkVentilazione_ZR_2013"
        Me.chkVentilazione_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkOmbreggiamenti_SERRE_2013
        '
        resources.ApplyResources(Me.chkOmbreggiamenti_SERRE_2013, "chkOmbreggiamenti_SERRE_2013")
        Me.chkOmbreggiamenti_SERRE_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOmbreggiamenti_SERRE_2013.Name = "chkOmbreggiamenti_SERRE_2013"
        Me.chkOmbreggiamenti_SERRE_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkOmbreggiamenti_ZNR_2013
        '
        resources.ApplyResources(Me.chkOmbreggiamenti_ZNR_2013, "chkOmbreggiamenti_ZNR_2013")
        Me.chkOmbreggiamenti_ZNR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOmbreggiamenti_ZNR_2013.Name = "chkOmbreggiamenti_ZNR_2013"
        Me.chkOmbreggiamenti_ZNR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Name = "Label13"
        '
        'chkExtraflusso_SERRE_2013
        '
        resources.ApplyResources(Me.chkExtraflusso_SERRE_2013, "chkExtraflusso_SERRE_2013")
        Me.chkExtraflusso_SERRE_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkExtraflusso_SERRE_2013.Name = "chkExtraflusso_SERRE_2013"
        Me.chkExtraflusso_SERRE_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Name = "Label11"
        '
        'chkOmbreggiamenti_ZR_2013
        '
        resources.ApplyResources(Me.chkOmbreggiamenti_ZR_2013, "chkOmbreggiamenti_ZR_2013")
        Me.chkOmbreggiamenti_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOmbreggiamenti_ZR_2013.Name = "chkOmbreggiamenti_ZR_2013"
        Me.chkOmbreggiamenti_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkExtraflusso_ZNR_2013
        '
        resources.ApplyResources(Me.chkExtraflusso_ZNR_2013, "chkExtraflusso_ZNR_2013")
        Me.chkExtraflusso_ZNR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkExtraflusso_ZNR_2013.Name = "chkExtraflusso_ZNR_2013"
        Me.chkExtraflusso_ZNR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'chkIrradiazione_2013
        '
        resources.ApplyResources(Me.chkIrradiazione_2013, "chkIrradiazione_2013")
        Me.chkIrradiazione_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIrradiazione_2013.Name = "chkIrradiazione_2013"
        Me.chkIrradiazione_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'chkDatiClimatici_2013
        '
        resources.ApplyResources(Me.chkDatiClimatici_2013, "chkDatiClimatici_2013")
        Me.chkDatiClimatici_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDatiClimatici_2013.Name = "chkDatiClimatici_2013"
        Me.chkDatiClimatici_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'chkExtraflusso_ZR_2013
        '
        resources.ApplyResources(Me.chkExtraflusso_ZR_2013, "chkExtraflusso_ZR_2013")
        Me.chkExtraflusso_ZR_2013.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkExtraflusso_ZR_2013.Name = "chkExtraflusso_ZR_2013"
        Me.chkExtraflusso_ZR_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'LinkLabel_OpzioniStampa
        '
        resources.ApplyResources(Me.LinkLabel_OpzioniStampa, "LinkLabel_OpzioniStampa")
        Me.LinkLabel_OpzioniStampa.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel_OpzioniStampa.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel_OpzioniStampa.Name = "LinkLabel_OpzioniStampa"
        Me.LinkLabel_OpzioniStampa.TabStop = True
        '
        'frmStampa_Involucro
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.LinkLabel_OpzioniStampa)
        Me.Controls.Add(Me.LinkLabelDeseleziona)
        Me.Controls.Add(Me.LinkLabelSeleziona)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Pannello_2013)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStampa_Involucro"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Pannello_2013, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pannello_2013.ResumeLayout(False)
        Me.Pannello_2013.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents OK_Button As System.Windows.Forms.Button
    Private WithEvents Cancel_Button As System.Windows.Forms.Button
    Private WithEvents LinkLabelDeseleziona As System.Windows.Forms.LinkLabel
    Private WithEvents LinkLabelSeleziona As System.Windows.Forms.LinkLabel
    Private WithEvents Pannello_2013 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents chkIrradiazione_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkDatiClimatici_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents chkExtraflusso_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents chkExtraflusso_ZNR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents chkOmbreggiamenti_ZNR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOmbreggiamenti_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOmbreggiamenti_SERRE_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents chkExtraflusso_SERRE_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents chkVentilazione_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkUmDeum_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTrasmissione_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTrasmissione_SERRE_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTrasmissione_ZNR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkCapacitaTermica_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkCostanteTempo_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkApportiSolariOpache_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkApportiSolariOpache_ZNR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkApportiSolariOpache_SERRE_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkApportiSolariSerramenti_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkApportiSolariSerramenti_SERRE_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkApportiSolariSerramenti_ZNR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkSchermatureMobili_ZR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkSchermatureMobili_SERRE_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkSchermatureMobili_ZNR_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Label19 As System.Windows.Forms.Label
    Private WithEvents chkContributiTermici_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkDurata_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents LinkLabel_OpzioniStampa As System.Windows.Forms.LinkLabel
    Private WithEvents cmbServizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Private WithEvents ComboItem2 As DevComponents.Editors.ComboItem
End Class
