<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfronta_15459
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfronta_15459))
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.gridIncentiviPrestiti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiSmalt = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridRicavi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiTantum = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiPeriodici = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiIniziali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelToolstrip = New System.Windows.Forms.Panel()
        Me.ToolStripGriglia = New System.Windows.Forms.ToolStrip()
        Me.btnCaricaModello = New System.Windows.Forms.ToolStripButton()
        Me.SeparatorWizard = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnImporta = New System.Windows.Forms.ToolStripButton()
        Me.SeparatorBonus = New System.Windows.Forms.ToolStripSeparator()
        Me.lblBonus = New System.Windows.Forms.ToolStripLabel()
        Me.cmbBonus = New System.Windows.Forms.ToolStripComboBox()
        Me.SeparatorEstendi = New System.Windows.Forms.ToolStripSeparator()
        Me.chkEstendi = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.TabControlMAIN = New System.Windows.Forms.TabControl()
        Me.PanelMAIN = New System.Windows.Forms.Panel()
        Me.tblMAIN = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSalvaModello = New System.Windows.Forms.Button()
        Me.PanelGriglia.SuspendLayout()
        CType(Me.gridIncentiviPrestiti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiSmalt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridRicavi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiTantum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiPeriodici, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiIniziali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolstrip.SuspendLayout()
        Me.ToolStripGriglia.SuspendLayout()
        Me.PanelMAIN.SuspendLayout()
        Me.tblMAIN.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'PanelGriglia
        '
        Me.PanelGriglia.Controls.Add(Me.gridIncentiviPrestiti)
        Me.PanelGriglia.Controls.Add(Me.gridCostiSmalt)
        Me.PanelGriglia.Controls.Add(Me.gridRicavi)
        Me.PanelGriglia.Controls.Add(Me.gridCostiTantum)
        Me.PanelGriglia.Controls.Add(Me.gridCostiPeriodici)
        Me.PanelGriglia.Controls.Add(Me.gridCostiIniziali)
        resources.ApplyResources(Me.PanelGriglia, "PanelGriglia")
        Me.PanelGriglia.Name = "PanelGriglia"
        '
        'gridIncentiviPrestiti
        '
        Me.gridIncentiviPrestiti.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.[Default]
        resources.ApplyResources(Me.gridIncentiviPrestiti, "gridIncentiviPrestiti")
        Me.gridIncentiviPrestiti.Name = "gridIncentiviPrestiti"
        Me.gridIncentiviPrestiti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridIncentiviPrestiti.SmartSizeBox = False
        Me.gridIncentiviPrestiti.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiSmalt
        '
        Me.gridCostiSmalt.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.[Default]
        resources.ApplyResources(Me.gridCostiSmalt, "gridCostiSmalt")
        Me.gridCostiSmalt.Name = "gridCostiSmalt"
        Me.gridCostiSmalt.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridCostiSmalt.SmartSizeBox = False
        Me.gridCostiSmalt.UseRightToLeftCompatibleTextBox = True
        '
        'gridRicavi
        '
        Me.gridRicavi.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.[Default]
        resources.ApplyResources(Me.gridRicavi, "gridRicavi")
        Me.gridRicavi.Name = "gridRicavi"
        Me.gridRicavi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridRicavi.SmartSizeBox = False
        Me.gridRicavi.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiTantum
        '
        Me.gridCostiTantum.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.[Default]
        resources.ApplyResources(Me.gridCostiTantum, "gridCostiTantum")
        Me.gridCostiTantum.Name = "gridCostiTantum"
        Me.gridCostiTantum.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridCostiTantum.SmartSizeBox = False
        Me.gridCostiTantum.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiPeriodici
        '
        Me.gridCostiPeriodici.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.[Default]
        resources.ApplyResources(Me.gridCostiPeriodici, "gridCostiPeriodici")
        Me.gridCostiPeriodici.Name = "gridCostiPeriodici"
        Me.gridCostiPeriodici.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridCostiPeriodici.SmartSizeBox = False
        Me.gridCostiPeriodici.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiIniziali
        '
        Me.gridCostiIniziali.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.[Default]
        resources.ApplyResources(Me.gridCostiIniziali, "gridCostiIniziali")
        Me.gridCostiIniziali.Name = "gridCostiIniziali"
        Me.gridCostiIniziali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridCostiIniziali.SmartSizeBox = False
        Me.gridCostiIniziali.UseRightToLeftCompatibleTextBox = True
        '
        'PanelToolstrip
        '
        Me.PanelToolstrip.Controls.Add(Me.ToolStripGriglia)
        resources.ApplyResources(Me.PanelToolstrip, "PanelToolstrip")
        Me.PanelToolstrip.Name = "PanelToolstrip"
        '
        'ToolStripGriglia
        '
        Me.ToolStripGriglia.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripGriglia, "ToolStripGriglia")
        Me.ToolStripGriglia.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripGriglia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCaricaModello, Me.SeparatorWizard, Me.btnNuovo, Me.btnElimina, Me.btnDuplica, Me.btnImporta, Me.SeparatorBonus, Me.lblBonus, Me.cmbBonus, Me.SeparatorEstendi, Me.chkEstendi})
        Me.ToolStripGriglia.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripGriglia.Name = "ToolStripGriglia"
        '
        'btnCaricaModello
        '
        Me.btnCaricaModello.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCaricaModello, "btnCaricaModello")
        Me.btnCaricaModello.Name = "btnCaricaModello"
        '
        'SeparatorWizard
        '
        Me.SeparatorWizard.Name = "SeparatorWizard"
        resources.ApplyResources(Me.SeparatorWizard, "SeparatorWizard")
        '
        'btnNuovo
        '
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Name = "btnNuovo"
        '
        'btnElimina
        '
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'btnDuplica
        '
        resources.ApplyResources(Me.btnDuplica, "btnDuplica")
        Me.btnDuplica.Name = "btnDuplica"
        '
        'btnImporta
        '
        resources.ApplyResources(Me.btnImporta, "btnImporta")
        Me.btnImporta.Name = "btnImporta"
        '
        'SeparatorBonus
        '
        Me.SeparatorBonus.Name = "SeparatorBonus"
        resources.ApplyResources(Me.SeparatorBonus, "SeparatorBonus")
        '
        'lblBonus
        '
        Me.lblBonus.Name = "lblBonus"
        resources.ApplyResources(Me.lblBonus, "lblBonus")
        '
        'cmbBonus
        '
        resources.ApplyResources(Me.cmbBonus, "cmbBonus")
        Me.cmbBonus.Margin = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.cmbBonus.Name = "cmbBonus"
        '
        'SeparatorEstendi
        '
        Me.SeparatorEstendi.Name = "SeparatorEstendi"
        resources.ApplyResources(Me.SeparatorEstendi, "SeparatorEstendi")
        '
        'chkEstendi
        '
        Me.chkEstendi.Name = "chkEstendi"
        resources.ApplyResources(Me.chkEstendi, "chkEstendi")
        '
        'lblDescrizione
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.PaddingLeft = 5
        Me.lblDescrizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblDescrizione.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblDescrizione.WordWrap = True
        '
        'lblTitolo
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.FontBold = True
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.PaddingLeft = 10
        Me.lblTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LabelX2
        '
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX2.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'TabControlMAIN
        '
        resources.ApplyResources(Me.TabControlMAIN, "TabControlMAIN")
        Me.TabControlMAIN.Name = "TabControlMAIN"
        Me.TabControlMAIN.SelectedIndex = 0
        '
        'PanelMAIN
        '
        Me.PanelMAIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMAIN.Controls.Add(Me.PanelGriglia)
        Me.PanelMAIN.Controls.Add(Me.PanelToolstrip)
        Me.PanelMAIN.Controls.Add(Me.lblDescrizione)
        Me.PanelMAIN.Controls.Add(Me.lblTitolo)
        resources.ApplyResources(Me.PanelMAIN, "PanelMAIN")
        Me.PanelMAIN.Name = "PanelMAIN"
        '
        'tblMAIN
        '
        resources.ApplyResources(Me.tblMAIN, "tblMAIN")
        Me.tblMAIN.Controls.Add(Me.LabelX2, 0, 0)
        Me.tblMAIN.Controls.Add(Me.PanelMAIN, 0, 3)
        Me.tblMAIN.Controls.Add(Me.TabControlMAIN, 0, 2)
        Me.tblMAIN.Controls.Add(Me.PanelNome, 0, 1)
        Me.tblMAIN.Name = "tblMAIN"
        '
        'PanelNome
        '
        Me.PanelNome.Controls.Add(Me.txtNome)
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.Name = "PanelNome"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.ToolTip1.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        '
        'btnSalvaModello
        '
        resources.ApplyResources(Me.btnSalvaModello, "btnSalvaModello")
        Me.btnSalvaModello.Name = "btnSalvaModello"
        Me.ToolTip1.SetToolTip(Me.btnSalvaModello, resources.GetString("btnSalvaModello.ToolTip"))
        '
        'frmConfronta_15459
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnSalvaModello)
        Me.Controls.Add(Me.tblMAIN)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfronta_15459"
        Me.PanelGriglia.ResumeLayout(False)
        CType(Me.gridIncentiviPrestiti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiSmalt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridRicavi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiTantum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiPeriodici, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiIniziali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolstrip.ResumeLayout(False)
        Me.PanelToolstrip.PerformLayout()
        Me.ToolStripGriglia.ResumeLayout(False)
        Me.ToolStripGriglia.PerformLayout()
        Me.PanelMAIN.ResumeLayout(False)
        Me.tblMAIN.ResumeLayout(False)
        Me.tblMAIN.PerformLayout()
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
    Friend WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelToolstrip As System.Windows.Forms.Panel
    Friend WithEvents ToolStripGriglia As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImporta As System.Windows.Forms.ToolStripButton
    Friend WithEvents gridCostiIniziali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TabControlMAIN As System.Windows.Forms.TabControl
    Friend WithEvents PanelMAIN As System.Windows.Forms.Panel
    Friend WithEvents gridCostiPeriodici As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridIncentiviPrestiti As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridCostiSmalt As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridRicavi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridCostiTantum As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents SeparatorBonus As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblBonus As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbBonus As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents tblMAIN As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelNome As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvaModello As System.Windows.Forms.Button
    Friend WithEvents btnCaricaModello As System.Windows.Forms.ToolStripButton
    Friend WithEvents SeparatorWizard As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SeparatorEstendi As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkEstendi As Syncfusion.Windows.Forms.Tools.ToolStripCheckBox
End Class
