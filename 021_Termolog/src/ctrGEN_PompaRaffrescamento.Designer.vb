<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGEN_PompaRaffrescamento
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_PompaRaffrescamento))
        Me.ExpandablePanelTemperatureRAFF = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelTemperatureRAFF = New System.Windows.Forms.Panel()
        Me.PanelTemp2 = New System.Windows.Forms.Panel()
        Me.tipTFissa = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtTest = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtTint = New RensaTra.Controlli.LogicalHighlighted()
        Me.chkTEsternaFissa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnArchivioGeneratori = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTEsterna = New System.Windows.Forms.Label()
        Me.lblTInterna = New System.Windows.Forms.Label()
        Me.lblTITOLO = New System.Windows.Forms.Label()
        Me.CtrPompaDiCalore1 = New Termolog.ctrPompaDiCalore()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtrGEN_DatiIntervento1 = New ctrGEN_DatiIntervento()
        Me.ExpandablePanelTemperatureRAFF.SuspendLayout()
        Me.PanelTemperatureRAFF.SuspendLayout()
        Me.PanelTemp2.SuspendLayout()
        CType(Me.tipTFissa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExpandablePanelTemperatureRAFF
        '
        resources.ApplyResources(Me.ExpandablePanelTemperatureRAFF, "ExpandablePanelTemperatureRAFF")
        Me.ExpandablePanelTemperatureRAFF.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelTemperatureRAFF.Controls.Add(Me.PanelTemperatureRAFF)
        Me.ExpandablePanelTemperatureRAFF.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTemperatureRAFF.Name = "ExpandablePanelTemperatureRAFF"
        Me.ExpandablePanelTemperatureRAFF.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTemperatureRAFF.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTemperatureRAFF.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTemperatureRAFF.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelTemperatureRAFF.Style.GradientAngle = 90
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.GradientAngle = 90
        '
        'PanelTemperatureRAFF
        '
        resources.ApplyResources(Me.PanelTemperatureRAFF, "PanelTemperatureRAFF")
        Me.PanelTemperatureRAFF.BackColor = System.Drawing.Color.White
        Me.PanelTemperatureRAFF.Controls.Add(Me.PanelTemp2)
        Me.PanelTemperatureRAFF.Controls.Add(Me.lblTEsterna)
        Me.PanelTemperatureRAFF.Controls.Add(Me.lblTInterna)
        Me.PanelTemperatureRAFF.Name = "PanelTemperatureRAFF"
        '
        'PanelTemp2
        '
        resources.ApplyResources(Me.PanelTemp2, "PanelTemp2")
        Me.PanelTemp2.BackColor = System.Drawing.Color.White
        Me.PanelTemp2.Controls.Add(Me.tipTFissa)
        Me.PanelTemp2.Controls.Add(Me.txtTest)
        Me.PanelTemp2.Controls.Add(Me.txtTint)
        Me.PanelTemp2.Controls.Add(Me.chkTEsternaFissa)
        Me.PanelTemp2.Controls.Add(Me.Label2)
        Me.PanelTemp2.Controls.Add(Me.btnArchivioGeneratori)
        Me.PanelTemp2.Controls.Add(Me.Label1)
        Me.PanelTemp2.Name = "PanelTemp2"
        '
        'tipTFissa
        '
        Me.tipTFissa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTFissa.Image = Global.Termolog.My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipTFissa, "tipTFissa")
        Me.tipTFissa.Name = "tipTFissa"
        Me.tipTFissa.TabStop = False
        '
        'txtTest
        '
        Me.txtTest.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTest, "txtTest")
        Me.txtTest.Name = "txtTest"
        Me.txtTest.TipDistanza = 5
        Me.txtTest.TipVisibile = False
        '
        'txtTint
        '
        Me.txtTint.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTint, "txtTint")
        Me.txtTint.Name = "txtTint"
        Me.txtTint.TipDistanza = 5
        Me.txtTint.TipVisibile = False
        '
        'chkTEsternaFissa
        '
        resources.ApplyResources(Me.chkTEsternaFissa, "chkTEsternaFissa")
        '
        '
        '
        Me.chkTEsternaFissa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTEsternaFissa.Name = "chkTEsternaFissa"
        Me.chkTEsternaFissa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'btnArchivioGeneratori
        '
        Me.btnArchivioGeneratori.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnArchivioGeneratori.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnArchivioGeneratori, "btnArchivioGeneratori")
        Me.btnArchivioGeneratori.Name = "btnArchivioGeneratori"
        Me.ToolTip1.SetToolTip(Me.btnArchivioGeneratori, resources.GetString("btnArchivioGeneratori.ToolTip"))
        Me.btnArchivioGeneratori.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblTEsterna
        '
        resources.ApplyResources(Me.lblTEsterna, "lblTEsterna")
        Me.lblTEsterna.BackColor = System.Drawing.Color.White
        Me.lblTEsterna.Name = "lblTEsterna"
        '
        'lblTInterna
        '
        resources.ApplyResources(Me.lblTInterna, "lblTInterna")
        Me.lblTInterna.BackColor = System.Drawing.Color.White
        Me.lblTInterna.Name = "lblTInterna"
        '
        'lblTITOLO
        '
        Me.lblTITOLO.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblTITOLO, "lblTITOLO")
        Me.lblTITOLO.ForeColor = System.Drawing.Color.Gray
        Me.lblTITOLO.Name = "lblTITOLO"
        '
        'CtrPompaDiCalore1
        '
        resources.ApplyResources(Me.CtrPompaDiCalore1, "CtrPompaDiCalore1")
        Me.CtrPompaDiCalore1.BackColor = System.Drawing.Color.White
        Me.CtrPompaDiCalore1.Name = "CtrPompaDiCalore1"
        '
        'CtrGEN_DatiIntervento1
        '
        resources.ApplyResources(Me.CtrGEN_DatiIntervento1, "CtrGEN_DatiIntervento1")
        Me.CtrGEN_DatiIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiIntervento1.Name = "CtrGEN_DatiIntervento1"
        '
        'ctrGEN_PompaRaffrescamento
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrPompaDiCalore1)
        Me.Controls.Add(Me.ExpandablePanelTemperatureRAFF)
        Me.Controls.Add(Me.CtrGEN_DatiIntervento1)
        Me.Controls.Add(Me.lblTITOLO)
        Me.Name = "ctrGEN_PompaRaffrescamento"
        Me.ExpandablePanelTemperatureRAFF.ResumeLayout(False)
        Me.ExpandablePanelTemperatureRAFF.PerformLayout()
        Me.PanelTemperatureRAFF.ResumeLayout(False)
        Me.PanelTemperatureRAFF.PerformLayout()
        Me.PanelTemp2.ResumeLayout(False)
        Me.PanelTemp2.PerformLayout()
        CType(Me.tipTFissa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExpandablePanelTemperatureRAFF As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTInterna As System.Windows.Forms.Label
    Friend WithEvents lblTEsterna As System.Windows.Forms.Label
    Friend WithEvents lblTITOLO As System.Windows.Forms.Label
    Friend WithEvents CtrPompaDiCalore1 As Termolog.ctrPompaDiCalore
    Friend WithEvents chkTEsternaFissa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelTemp2 As System.Windows.Forms.Panel
    Friend WithEvents btnArchivioGeneratori As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtTest As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtTint As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents PanelTemperatureRAFF As System.Windows.Forms.Panel
    Friend WithEvents tipTFissa As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents CtrGEN_DatiIntervento1 As ctrGEN_DatiIntervento

End Class
