<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IGSemplificato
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IGSemplificato))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelDescrizione = New System.Windows.Forms.Panel()
        Me.lblDescrizioneComando = New System.Windows.Forms.Label()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.gridSegmenti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnApri = New System.Windows.Forms.ToolStripButton()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSelezione = New System.Windows.Forms.ToolStripButton()
        Me.btnPoliLinea = New System.Windows.Forms.ToolStripButton()
        Me.btnLinea = New System.Windows.Forms.ToolStripButton()
        Me.btnOrto = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomPiu = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomMeno = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.labelNord = New System.Windows.Forms.ToolStripLabel()
        Me.txtAngoloNord = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.btnMostraNascondiTesto = New System.Windows.Forms.ToolStripButton()
        Me.btnAumentaFont = New System.Windows.Forms.ToolStripButton()
        Me.btnDiminuisciFont = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDescrizione.SuspendLayout()
        Me.PanelGriglia.SuspendLayout()
        CType(Me.gridSegmenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelDescrizione)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonX1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelGriglia)
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.BackColor = System.Drawing.Color.White
        Me.PanelDescrizione.Controls.Add(Me.lblDescrizioneComando)
        resources.ApplyResources(Me.PanelDescrizione, "PanelDescrizione")
        Me.PanelDescrizione.Name = "PanelDescrizione"
        '
        'lblDescrizioneComando
        '
        Me.lblDescrizioneComando.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblDescrizioneComando, "lblDescrizioneComando")
        Me.lblDescrizioneComando.Name = "lblDescrizioneComando"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'PanelGriglia
        '
        Me.PanelGriglia.BackColor = System.Drawing.Color.White
        Me.PanelGriglia.Controls.Add(Me.gridSegmenti)
        resources.ApplyResources(Me.PanelGriglia, "PanelGriglia")
        Me.PanelGriglia.Name = "PanelGriglia"
        '
        'gridSegmenti
        '
        Me.gridSegmenti.ActivateCurrentCellBehavior = CType(((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell) _
            Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SingleClickOnCell), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        resources.ApplyResources(Me.gridSegmenti, "gridSegmenti")
        Me.gridSegmenti.Name = "gridSegmenti"
        Me.gridSegmenti.SmartSizeBox = False
        Me.gridSegmenti.UseRightToLeftCompatibleTextBox = True
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnApri, Me.btnNuovo, Me.btnElimina, Me.ToolStripSeparator2, Me.btnSelezione, Me.btnPoliLinea, Me.btnLinea, Me.btnOrto, Me.btnZoomTutto, Me.btnZoomPiu, Me.btnZoomMeno, Me.ToolStripSeparator1, Me.labelNord, Me.txtAngoloNord, Me.ToolStripLabel1, Me.btnMostraNascondiTesto, Me.btnAumentaFont, Me.btnDiminuisciFont})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnApri
        '
        Me.btnApri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnApri, "btnApri")
        Me.btnApri.Name = "btnApri"
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Name = "btnNuovo"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnSelezione
        '
        Me.btnSelezione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnSelezione, "btnSelezione")
        Me.btnSelezione.Name = "btnSelezione"
        '
        'btnPoliLinea
        '
        Me.btnPoliLinea.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnPoliLinea, "btnPoliLinea")
        Me.btnPoliLinea.Name = "btnPoliLinea"
        '
        'btnLinea
        '
        Me.btnLinea.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnLinea, "btnLinea")
        Me.btnLinea.Name = "btnLinea"
        '
        'btnOrto
        '
        Me.btnOrto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnOrto, "btnOrto")
        Me.btnOrto.Name = "btnOrto"
        '
        'btnZoomTutto
        '
        Me.btnZoomTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnZoomTutto, "btnZoomTutto")
        Me.btnZoomTutto.Name = "btnZoomTutto"
        '
        'btnZoomPiu
        '
        Me.btnZoomPiu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnZoomPiu, "btnZoomPiu")
        Me.btnZoomPiu.Name = "btnZoomPiu"
        '
        'btnZoomMeno
        '
        Me.btnZoomMeno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnZoomMeno, "btnZoomMeno")
        Me.btnZoomMeno.Name = "btnZoomMeno"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'labelNord
        '
        Me.labelNord.Name = "labelNord"
        resources.ApplyResources(Me.labelNord, "labelNord")
        '
        'txtAngoloNord
        '
        Me.txtAngoloNord.AcceptsReturn = True
        resources.ApplyResources(Me.txtAngoloNord, "txtAngoloNord")
        Me.txtAngoloNord.Name = "txtAngoloNord"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'btnMostraNascondiTesto
        '
        Me.btnMostraNascondiTesto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnMostraNascondiTesto, "btnMostraNascondiTesto")
        Me.btnMostraNascondiTesto.Name = "btnMostraNascondiTesto"
        '
        'btnAumentaFont
        '
        Me.btnAumentaFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnAumentaFont, "btnAumentaFont")
        Me.btnAumentaFont.Name = "btnAumentaFont"
        '
        'btnDiminuisciFont
        '
        Me.btnDiminuisciFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDiminuisciFont, "btnDiminuisciFont")
        Me.btnDiminuisciFont.Name = "btnDiminuisciFont"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.CheckBox1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'IGSemplificato
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "IGSemplificato"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDescrizione.ResumeLayout(False)
        Me.PanelGriglia.ResumeLayout(False)
        CType(Me.gridSegmenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnApri As System.Windows.Forms.ToolStripButton
    Friend WithEvents gridSegmenti As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOrto As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSelezione As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLinea As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPoliLinea As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelNord As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtAngoloNord As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnZoomTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDescrizioneComando As System.Windows.Forms.Label
    Friend WithEvents PanelDescrizione As System.Windows.Forms.Panel
    Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
    Friend WithEvents btnMostraNascondiTesto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAumentaFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDiminuisciFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnZoomPiu As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnZoomMeno As System.Windows.Forms.ToolStripButton

End Class
