<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTabelleRisultati_2013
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTabelleRisultati_2013))
        Dim TreeNavigator1_Header1 As Syncfusion.Windows.Forms.Tools.TreeNavigator.HeaderCollection = New Syncfusion.Windows.Forms.Tools.TreeNavigator.HeaderCollection()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.PanelGriglie = New System.Windows.Forms.Panel()
        Me.PanelTree = New System.Windows.Forms.Panel()
        Me.TreeNavigator1 = New Syncfusion.Windows.Forms.Tools.TreeNavigator()
        Me.TreeMenuItem1 = New Syncfusion.Windows.Forms.Tools.TreeMenuItem()
        Me.TreeMenuItem2 = New Syncfusion.Windows.Forms.Tools.TreeMenuItem()
        Me.TreeMenuItem3 = New Syncfusion.Windows.Forms.Tools.TreeMenuItem()
        Me.TreeMenuItem4 = New Syncfusion.Windows.Forms.Tools.TreeMenuItem()
        Me.PanelTopTitolo = New System.Windows.Forms.Panel()
        Me.RibbonBarMain = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_relazioneSingola = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_relazioneCompleta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsportaSingolo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsportaCompleta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.cmbUm = New DevComponents.DotNetBar.ComboBoxItem()
        Me.chkMostraTimeStep = New DevComponents.DotNetBar.CheckBoxItem()
        Me.cmbTimeStep = New DevComponents.DotNetBar.ComboBoxItem()
        Me.PanelBilancio = New System.Windows.Forms.Panel()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.LinkBilancio2 = New System.Windows.Forms.LinkLabel()
        Me.LinkBilancio1 = New System.Windows.Forms.LinkLabel()
        Me.PanelImpianto = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.LinkImpianto5 = New System.Windows.Forms.LinkLabel()
        Me.LinkImpianto4 = New System.Windows.Forms.LinkLabel()
        Me.LinkImpianto3 = New System.Windows.Forms.LinkLabel()
        Me.LinkImpianto2 = New System.Windows.Forms.LinkLabel()
        Me.LinkImpianto1 = New System.Windows.Forms.LinkLabel()
        Me.PanelInvolucro = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Link3 = New System.Windows.Forms.LinkLabel()
        Me.Link2 = New System.Windows.Forms.LinkLabel()
        Me.Link1 = New System.Windows.Forms.LinkLabel()
        Me.PanelPadding = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelMain.SuspendLayout()
        Me.PanelTree.SuspendLayout()
        Me.PanelTopTitolo.SuspendLayout()
        Me.PanelBilancio.SuspendLayout()
        Me.PanelImpianto.SuspendLayout()
        Me.PanelInvolucro.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.StepProgress)
        Me.PanelMain.Controls.Add(Me.PanelGriglie)
        Me.PanelMain.Controls.Add(Me.PanelTree)
        Me.PanelMain.Controls.Add(Me.PanelTopTitolo)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'StepProgress
        '
        Me.StepProgress.AnnullaVisible = False
        Me.StepProgress.BackColor = System.Drawing.Color.White
        Me.StepProgress.CurrentStep = 0
        resources.ApplyResources(Me.StepProgress, "StepProgress")
        Me.StepProgress.MaxStep = 1
        Me.StepProgress.Name = "StepProgress"
        Me.StepProgress.Stato = "Attendere..."
        Me.StepProgress.StepVisibile = True
        Me.StepProgress.UseWaitCursor = True
        '
        'PanelGriglie
        '
        resources.ApplyResources(Me.PanelGriglie, "PanelGriglie")
        Me.PanelGriglie.Name = "PanelGriglie"
        '
        'PanelTree
        '
        resources.ApplyResources(Me.PanelTree, "PanelTree")
        Me.PanelTree.Controls.Add(Me.TreeNavigator1)
        Me.PanelTree.Name = "PanelTree"
        '
        'TreeNavigator1
        '
        Me.TreeNavigator1.BorderThickness = 0
        resources.ApplyResources(Me.TreeNavigator1, "TreeNavigator1")
        CType(TreeNavigator1_Header1, Syncfusion.Windows.Forms.Tools.TreeNavigator.NavigationHeader).Font = New System.Drawing.Font("Arial", 8.0!)
        Me.TreeNavigator1.Header = TreeNavigator1_Header1
        Me.TreeNavigator1.ItemBackColor = System.Drawing.SystemColors.Control
        Me.TreeNavigator1.Items.Add(Me.TreeMenuItem1)
        Me.TreeNavigator1.Items.Add(Me.TreeMenuItem2)
        Me.TreeNavigator1.Items.Add(Me.TreeMenuItem3)
        Me.TreeNavigator1.Items.Add(Me.TreeMenuItem4)
        Me.TreeNavigator1.Name = "TreeNavigator1"
        Me.TreeNavigator1.ShowHeader = False
        '
        'TreeMenuItem1
        '
        Me.TreeMenuItem1.BackColor = System.Drawing.Color.White
        Me.TreeMenuItem1.BackgroundImage = My.Resources.Resources.vista2_dis
        resources.ApplyResources(Me.TreeMenuItem1, "TreeMenuItem1")
        Me.TreeMenuItem1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TreeMenuItem1.ItemBackColor = System.Drawing.Color.White
        Me.TreeMenuItem1.Name = "TreeMenuItem1"
        Me.ToolTip1.SetToolTip(Me.TreeMenuItem1, resources.GetString("TreeMenuItem1.ToolTip"))
        '
        'TreeMenuItem2
        '
        Me.TreeMenuItem2.BackColor = System.Drawing.Color.White
        Me.TreeMenuItem2.BackgroundImage = My.Resources.Resources.vista2_dis
        resources.ApplyResources(Me.TreeMenuItem2, "TreeMenuItem2")
        Me.TreeMenuItem2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TreeMenuItem2.ItemBackColor = System.Drawing.Color.White
        Me.TreeMenuItem2.Name = "TreeMenuItem2"
        Me.ToolTip1.SetToolTip(Me.TreeMenuItem2, resources.GetString("TreeMenuItem2.ToolTip"))
        '
        'TreeMenuItem3
        '
        Me.TreeMenuItem3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TreeMenuItem3, "TreeMenuItem3")
        Me.TreeMenuItem3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TreeMenuItem3.ItemBackColor = System.Drawing.Color.White
        Me.TreeMenuItem3.Name = "TreeMenuItem3"
        Me.ToolTip1.SetToolTip(Me.TreeMenuItem3, resources.GetString("TreeMenuItem3.ToolTip"))
        '
        'TreeMenuItem4
        '
        Me.TreeMenuItem4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TreeMenuItem4, "TreeMenuItem4")
        Me.TreeMenuItem4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TreeMenuItem4.ItemBackColor = System.Drawing.Color.White
        Me.TreeMenuItem4.Name = "TreeMenuItem4"
        '
        'PanelTopTitolo
        '
        Me.PanelTopTitolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PanelTopTitolo.Controls.Add(Me.RibbonBarMain)
        Me.PanelTopTitolo.Controls.Add(Me.PanelBilancio)
        Me.PanelTopTitolo.Controls.Add(Me.PanelImpianto)
        Me.PanelTopTitolo.Controls.Add(Me.PanelInvolucro)
        Me.PanelTopTitolo.Controls.Add(Me.PanelPadding)
        resources.ApplyResources(Me.PanelTopTitolo, "PanelTopTitolo")
        Me.PanelTopTitolo.Name = "PanelTopTitolo"
        '
        'RibbonBarMain
        '
        Me.RibbonBarMain.AutoOverflowEnabled = True
        Me.RibbonBarMain.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.RibbonBarMain.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarMain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarMain, "RibbonBarMain")
        Me.RibbonBarMain.DragDropSupport = True
        Me.RibbonBarMain.ForeColor = System.Drawing.Color.White
        Me.RibbonBarMain.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione, Me.btnEsportaXLS, Me.btnStampa, Me.cmbUm, Me.chkMostraTimeStep, Me.cmbTimeStep})
        Me.RibbonBarMain.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarMain.Name = "RibbonBarMain"
        Me.RibbonBarMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        '
        '
        Me.RibbonBarMain.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarMain.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.TitleVisible = False
        Me.RibbonBarMain.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnRelazione
        '
        Me.btnRelazione.AutoExpandOnClick = True
        Me.btnRelazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione.Name = "btnRelazione"
        resources.ApplyResources(Me.btnRelazione, "btnRelazione")
        Me.btnRelazione.ShowSubItems = False
        Me.btnRelazione.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_relazioneSingola, Me.btn_relazioneCompleta})
        Me.btnRelazione.SubItemsExpandWidth = 14
        '
        'btn_relazioneSingola
        '
        Me.btn_relazioneSingola.Name = "btn_relazioneSingola"
        resources.ApplyResources(Me.btn_relazioneSingola, "btn_relazioneSingola")
        '
        'btn_relazioneCompleta
        '
        Me.btn_relazioneCompleta.Name = "btn_relazioneCompleta"
        resources.ApplyResources(Me.btn_relazioneCompleta, "btn_relazioneCompleta")
        '
        'btnEsportaXLS
        '
        Me.btnEsportaXLS.AutoExpandOnClick = True
        Me.btnEsportaXLS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEsportaXLS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEsportaXLS.Name = "btnEsportaXLS"
        resources.ApplyResources(Me.btnEsportaXLS, "btnEsportaXLS")
        Me.btnEsportaXLS.ShowSubItems = False
        Me.btnEsportaXLS.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEsportaSingolo, Me.btnEsportaCompleta})
        Me.btnEsportaXLS.SubItemsExpandWidth = 14
        '
        'btnEsportaSingolo
        '
        Me.btnEsportaSingolo.Name = "btnEsportaSingolo"
        resources.ApplyResources(Me.btnEsportaSingolo, "btnEsportaSingolo")
        '
        'btnEsportaCompleta
        '
        Me.btnEsportaCompleta.Name = "btnEsportaCompleta"
        resources.ApplyResources(Me.btnEsportaCompleta, "btnEsportaCompleta")
        '
        'btnStampa
        '
        Me.btnStampa.BeginGroup = True
        Me.btnStampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa.Name = "btnStampa"
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        Me.btnStampa.ShowSubItems = False
        Me.btnStampa.SubItemsExpandWidth = 14
        '
        'cmbUm
        '
        Me.cmbUm.ComboWidth = 80
        Me.cmbUm.DropDownHeight = 106
        Me.cmbUm.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.cmbUm.ItemHeight = 16
        Me.cmbUm.Name = "cmbUm"
        resources.ApplyResources(Me.cmbUm, "cmbUm")
        '
        'chkMostraTimeStep
        '
        Me.chkMostraTimeStep.BeginGroup = True
        Me.chkMostraTimeStep.Name = "chkMostraTimeStep"
        resources.ApplyResources(Me.chkMostraTimeStep, "chkMostraTimeStep")
        '
        'cmbTimeStep
        '
        Me.cmbTimeStep.ComboWidth = 80
        Me.cmbTimeStep.DropDownHeight = 106
        Me.cmbTimeStep.Enabled = False
        Me.cmbTimeStep.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.cmbTimeStep.ItemHeight = 16
        Me.cmbTimeStep.Name = "cmbTimeStep"
        resources.ApplyResources(Me.cmbTimeStep, "cmbTimeStep")
        '
        'PanelBilancio
        '
        resources.ApplyResources(Me.PanelBilancio, "PanelBilancio")
        Me.PanelBilancio.Controls.Add(Me.Line3)
        Me.PanelBilancio.Controls.Add(Me.LinkBilancio2)
        Me.PanelBilancio.Controls.Add(Me.LinkBilancio1)
        Me.PanelBilancio.Name = "PanelBilancio"
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.Name = "Line3"
        Me.Line3.Thickness = 3
        '
        'LinkBilancio2
        '
        resources.ApplyResources(Me.LinkBilancio2, "LinkBilancio2")
        Me.LinkBilancio2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkBilancio2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkBilancio2.LinkColor = System.Drawing.Color.Gray
        Me.LinkBilancio2.Name = "LinkBilancio2"
        Me.LinkBilancio2.TabStop = True
        '
        'LinkBilancio1
        '
        resources.ApplyResources(Me.LinkBilancio1, "LinkBilancio1")
        Me.LinkBilancio1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkBilancio1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkBilancio1.LinkColor = System.Drawing.Color.Black
        Me.LinkBilancio1.Name = "LinkBilancio1"
        Me.LinkBilancio1.TabStop = True
        '
        'PanelImpianto
        '
        resources.ApplyResources(Me.PanelImpianto, "PanelImpianto")
        Me.PanelImpianto.Controls.Add(Me.Line2)
        Me.PanelImpianto.Controls.Add(Me.LinkImpianto5)
        Me.PanelImpianto.Controls.Add(Me.LinkImpianto4)
        Me.PanelImpianto.Controls.Add(Me.LinkImpianto3)
        Me.PanelImpianto.Controls.Add(Me.LinkImpianto2)
        Me.PanelImpianto.Controls.Add(Me.LinkImpianto1)
        Me.PanelImpianto.Name = "PanelImpianto"
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.Name = "Line2"
        Me.Line2.Thickness = 3
        '
        'LinkImpianto5
        '
        resources.ApplyResources(Me.LinkImpianto5, "LinkImpianto5")
        Me.LinkImpianto5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkImpianto5.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkImpianto5.LinkColor = System.Drawing.Color.Gray
        Me.LinkImpianto5.Name = "LinkImpianto5"
        Me.LinkImpianto5.TabStop = True
        '
        'LinkImpianto4
        '
        resources.ApplyResources(Me.LinkImpianto4, "LinkImpianto4")
        Me.LinkImpianto4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkImpianto4.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkImpianto4.LinkColor = System.Drawing.Color.Gray
        Me.LinkImpianto4.Name = "LinkImpianto4"
        Me.LinkImpianto4.TabStop = True
        '
        'LinkImpianto3
        '
        resources.ApplyResources(Me.LinkImpianto3, "LinkImpianto3")
        Me.LinkImpianto3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkImpianto3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkImpianto3.LinkColor = System.Drawing.Color.Gray
        Me.LinkImpianto3.Name = "LinkImpianto3"
        Me.LinkImpianto3.TabStop = True
        '
        'LinkImpianto2
        '
        resources.ApplyResources(Me.LinkImpianto2, "LinkImpianto2")
        Me.LinkImpianto2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkImpianto2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkImpianto2.LinkColor = System.Drawing.Color.Gray
        Me.LinkImpianto2.Name = "LinkImpianto2"
        Me.LinkImpianto2.TabStop = True
        '
        'LinkImpianto1
        '
        resources.ApplyResources(Me.LinkImpianto1, "LinkImpianto1")
        Me.LinkImpianto1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkImpianto1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkImpianto1.LinkColor = System.Drawing.Color.Black
        Me.LinkImpianto1.Name = "LinkImpianto1"
        Me.LinkImpianto1.TabStop = True
        '
        'PanelInvolucro
        '
        resources.ApplyResources(Me.PanelInvolucro, "PanelInvolucro")
        Me.PanelInvolucro.Controls.Add(Me.Line1)
        Me.PanelInvolucro.Controls.Add(Me.Link3)
        Me.PanelInvolucro.Controls.Add(Me.Link2)
        Me.PanelInvolucro.Controls.Add(Me.Link1)
        Me.PanelInvolucro.Name = "PanelInvolucro"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        Me.Line1.Thickness = 3
        '
        'Link3
        '
        resources.ApplyResources(Me.Link3, "Link3")
        Me.Link3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Link3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.Link3.LinkColor = System.Drawing.Color.Gray
        Me.Link3.Name = "Link3"
        Me.Link3.TabStop = True
        '
        'Link2
        '
        resources.ApplyResources(Me.Link2, "Link2")
        Me.Link2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Link2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.Link2.LinkColor = System.Drawing.Color.Gray
        Me.Link2.Name = "Link2"
        Me.Link2.TabStop = True
        '
        'Link1
        '
        resources.ApplyResources(Me.Link1, "Link1")
        Me.Link1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Link1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.Link1.LinkColor = System.Drawing.Color.Black
        Me.Link1.Name = "Link1"
        Me.Link1.TabStop = True
        '
        'PanelPadding
        '
        resources.ApplyResources(Me.PanelPadding, "PanelPadding")
        Me.PanelPadding.Name = "PanelPadding"
        '
        'frmTabelleRisultati_2013
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.HelpButton = True
        Me.MinimizeBox = False
        Me.Name = "frmTabelleRisultati_2013"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelTree.ResumeLayout(False)
        Me.PanelTopTitolo.ResumeLayout(False)
        Me.PanelTopTitolo.PerformLayout()
        Me.PanelBilancio.ResumeLayout(False)
        Me.PanelBilancio.PerformLayout()
        Me.PanelImpianto.ResumeLayout(False)
        Me.PanelImpianto.PerformLayout()
        Me.PanelInvolucro.ResumeLayout(False)
        Me.PanelInvolucro.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As Panel
    Private WithEvents RibbonBarMain As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnEsportaXLS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents cmbUm As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents btnEsportaSingolo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnEsportaCompleta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents cmbTimeStep As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents chkMostraTimeStep As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents btnRelazione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_relazioneSingola As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_relazioneCompleta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TreeNavigator1 As Syncfusion.Windows.Forms.Tools.TreeNavigator
    Friend WithEvents TreeMenuItem1 As Syncfusion.Windows.Forms.Tools.TreeMenuItem
    Friend WithEvents TreeMenuItem2 As Syncfusion.Windows.Forms.Tools.TreeMenuItem
    Friend WithEvents TreeMenuItem3 As Syncfusion.Windows.Forms.Tools.TreeMenuItem
    Friend WithEvents TreeMenuItem4 As Syncfusion.Windows.Forms.Tools.TreeMenuItem
    Friend WithEvents PanelTopTitolo As Panel
    Friend WithEvents Link2 As LinkLabel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Link3 As LinkLabel
    Friend WithEvents Link1 As LinkLabel
    Friend WithEvents PanelInvolucro As Panel
    Friend WithEvents PanelImpianto As Panel
    Friend WithEvents LinkImpianto2 As LinkLabel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents LinkImpianto5 As LinkLabel
    Friend WithEvents LinkImpianto3 As LinkLabel
    Friend WithEvents LinkImpianto1 As LinkLabel
    Friend WithEvents PanelBilancio As Panel
    Friend WithEvents LinkBilancio2 As LinkLabel
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents LinkBilancio1 As LinkLabel
    Friend WithEvents LinkImpianto4 As LinkLabel
    Friend WithEvents PanelPadding As Panel
    Friend WithEvents PanelTree As Panel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PanelGriglie As Panel
    Friend WithEvents StepProgress As TERMOLOG.Strumenti.ctrStepProgress
End Class
