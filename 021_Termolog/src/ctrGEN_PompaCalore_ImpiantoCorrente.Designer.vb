<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrGEN_PompaCalore_ImpiantoCorrente
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_PompaCalore_ImpiantoCorrente))
        Me.PanelTemperature = New System.Windows.Forms.Panel()
        Me.PanelFiller = New System.Windows.Forms.Panel()
        Me.PanelPortataAriaTrattata = New System.Windows.Forms.Panel()
        Me.txtPbollaria = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.FrameTPozzoCaldoACS = New System.Windows.Forms.Panel()
        Me.txtTPozzoCaldo_ACS = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.FrameTPozzoCaldoRISC = New System.Windows.Forms.Panel()
        Me.txtTPozzoCaldo_Riscaldamento = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.FrameTRISC = New System.Windows.Forms.Panel()
        Me.tipTmedia = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblTMediaProva = New System.Windows.Forms.Label()
        Me.ButtonArchivioSalva = New System.Windows.Forms.Button()
        Me.ButtonArchivio = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.txtTMandataProgetto = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtTRitornoProgetto = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblTITOLO = New System.Windows.Forms.Label()
        Me.ExpandablePanelTempProgetto = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CtrPompaDiCalore1 = New Termolog.ctrPompaDiCalore()
        Me.CtrGEN_DatiIntervento1 = New Termolog.ctrGEN_DatiIntervento()
        Me.ExpandablePanelTemperatureRAFF = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelTemperatureRAFF = New System.Windows.Forms.Panel()
        Me.PanelTemp2 = New System.Windows.Forms.Panel()
        Me.tipTFissa = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtTest = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtTint = New RensaTra.Controlli.LogicalHighlighted()
        Me.chkTEsternaFissa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnArchivioGeneratori = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTEsterna = New System.Windows.Forms.Label()
        Me.lblTInterna = New System.Windows.Forms.Label()
        Me.PanelTemperature.SuspendLayout()
        Me.PanelPortataAriaTrattata.SuspendLayout()
        Me.FrameTPozzoCaldoACS.SuspendLayout()
        Me.FrameTPozzoCaldoRISC.SuspendLayout()
        Me.FrameTRISC.SuspendLayout()
        CType(Me.tipTmedia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelTempProgetto.SuspendLayout()
        Me.ExpandablePanelTemperatureRAFF.SuspendLayout()
        Me.PanelTemperatureRAFF.SuspendLayout()
        Me.PanelTemp2.SuspendLayout()
        CType(Me.tipTFissa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTemperature
        '
        resources.ApplyResources(Me.PanelTemperature, "PanelTemperature")
        Me.PanelTemperature.BackColor = System.Drawing.Color.White
        Me.PanelTemperature.Controls.Add(Me.PanelFiller)
        Me.PanelTemperature.Controls.Add(Me.PanelPortataAriaTrattata)
        Me.PanelTemperature.Controls.Add(Me.FrameTPozzoCaldoACS)
        Me.PanelTemperature.Controls.Add(Me.FrameTPozzoCaldoRISC)
        Me.PanelTemperature.Controls.Add(Me.FrameTRISC)
        Me.PanelTemperature.Name = "PanelTemperature"
        '
        'PanelFiller
        '
        resources.ApplyResources(Me.PanelFiller, "PanelFiller")
        Me.PanelFiller.Name = "PanelFiller"
        '
        'PanelPortataAriaTrattata
        '
        resources.ApplyResources(Me.PanelPortataAriaTrattata, "PanelPortataAriaTrattata")
        Me.PanelPortataAriaTrattata.Controls.Add(Me.txtPbollaria)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label25)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label26)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label28)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label29)
        Me.PanelPortataAriaTrattata.Name = "PanelPortataAriaTrattata"
        '
        'txtPbollaria
        '
        Me.txtPbollaria.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtPbollaria, "txtPbollaria")
        Me.txtPbollaria.Highlighted = False
        Me.txtPbollaria.Name = "txtPbollaria"
        Me.txtPbollaria.TipDistanza = 5
        Me.txtPbollaria.TipVisibile = False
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
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'FrameTPozzoCaldoACS
        '
        resources.ApplyResources(Me.FrameTPozzoCaldoACS, "FrameTPozzoCaldoACS")
        Me.FrameTPozzoCaldoACS.Controls.Add(Me.txtTPozzoCaldo_ACS)
        Me.FrameTPozzoCaldoACS.Controls.Add(Me.Label122)
        Me.FrameTPozzoCaldoACS.Controls.Add(Me.Label57)
        Me.FrameTPozzoCaldoACS.Name = "FrameTPozzoCaldoACS"
        '
        'txtTPozzoCaldo_ACS
        '
        Me.txtTPozzoCaldo_ACS.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTPozzoCaldo_ACS, "txtTPozzoCaldo_ACS")
        Me.txtTPozzoCaldo_ACS.Highlighted = False
        Me.txtTPozzoCaldo_ACS.Name = "txtTPozzoCaldo_ACS"
        Me.txtTPozzoCaldo_ACS.TipDistanza = 5
        Me.txtTPozzoCaldo_ACS.TipVisibile = False
        '
        'Label122
        '
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.Name = "Label122"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'FrameTPozzoCaldoRISC
        '
        resources.ApplyResources(Me.FrameTPozzoCaldoRISC, "FrameTPozzoCaldoRISC")
        Me.FrameTPozzoCaldoRISC.Controls.Add(Me.txtTPozzoCaldo_Riscaldamento)
        Me.FrameTPozzoCaldoRISC.Controls.Add(Me.Label12)
        Me.FrameTPozzoCaldoRISC.Controls.Add(Me.Label22)
        Me.FrameTPozzoCaldoRISC.Name = "FrameTPozzoCaldoRISC"
        '
        'txtTPozzoCaldo_Riscaldamento
        '
        Me.txtTPozzoCaldo_Riscaldamento.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTPozzoCaldo_Riscaldamento, "txtTPozzoCaldo_Riscaldamento")
        Me.txtTPozzoCaldo_Riscaldamento.Highlighted = False
        Me.txtTPozzoCaldo_Riscaldamento.Name = "txtTPozzoCaldo_Riscaldamento"
        Me.txtTPozzoCaldo_Riscaldamento.TipDistanza = 5
        Me.txtTPozzoCaldo_Riscaldamento.TipVisibile = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'FrameTRISC
        '
        resources.ApplyResources(Me.FrameTRISC, "FrameTRISC")
        Me.FrameTRISC.Controls.Add(Me.tipTmedia)
        Me.FrameTRISC.Controls.Add(Me.lblTMediaProva)
        Me.FrameTRISC.Controls.Add(Me.ButtonArchivioSalva)
        Me.FrameTRISC.Controls.Add(Me.ButtonArchivio)
        Me.FrameTRISC.Controls.Add(Me.Label2)
        Me.FrameTRISC.Controls.Add(Me.Label1)
        Me.FrameTRISC.Controls.Add(Me.Label172)
        Me.FrameTRISC.Controls.Add(Me.Label56)
        Me.FrameTRISC.Controls.Add(Me.Label167)
        Me.FrameTRISC.Controls.Add(Me.Label164)
        Me.FrameTRISC.Controls.Add(Me.txtTMandataProgetto)
        Me.FrameTRISC.Controls.Add(Me.txtTRitornoProgetto)
        Me.FrameTRISC.Name = "FrameTRISC"
        '
        'tipTmedia
        '
        Me.tipTmedia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTmedia.Image = My.Resources.help_16
        resources.ApplyResources(Me.tipTmedia, "tipTmedia")
        Me.tipTmedia.Name = "tipTmedia"
        Me.tipTmedia.TabStop = False
        '
        'lblTMediaProva
        '
        resources.ApplyResources(Me.lblTMediaProva, "lblTMediaProva")
        Me.lblTMediaProva.Name = "lblTMediaProva"
        '
        'ButtonArchivioSalva
        '
        Me.ButtonArchivioSalva.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonArchivioSalva.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.ButtonArchivioSalva, "ButtonArchivioSalva")
        Me.ButtonArchivioSalva.Image = My.Resources.Add_16x16
        Me.ButtonArchivioSalva.Name = "ButtonArchivioSalva"
        Me.ButtonArchivioSalva.UseVisualStyleBackColor = False
        '
        'ButtonArchivio
        '
        Me.ButtonArchivio.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonArchivio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.ButtonArchivio, "ButtonArchivio")
        Me.ButtonArchivio.Name = "ButtonArchivio"
        Me.ButtonArchivio.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label172
        '
        resources.ApplyResources(Me.Label172, "Label172")
        Me.Label172.Name = "Label172"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label167
        '
        resources.ApplyResources(Me.Label167, "Label167")
        Me.Label167.Name = "Label167"
        '
        'Label164
        '
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.Name = "Label164"
        '
        'txtTMandataProgetto
        '
        Me.txtTMandataProgetto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTMandataProgetto, "txtTMandataProgetto")
        Me.txtTMandataProgetto.Highlighted = False
        Me.txtTMandataProgetto.Name = "txtTMandataProgetto"
        Me.txtTMandataProgetto.TipDistanza = 5
        Me.txtTMandataProgetto.TipVisibile = False
        '
        'txtTRitornoProgetto
        '
        Me.txtTRitornoProgetto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTRitornoProgetto, "txtTRitornoProgetto")
        Me.txtTRitornoProgetto.Highlighted = False
        Me.txtTRitornoProgetto.Name = "txtTRitornoProgetto"
        Me.txtTRitornoProgetto.TipDistanza = 5
        Me.txtTRitornoProgetto.TipVisibile = False
        '
        'lblTITOLO
        '
        resources.ApplyResources(Me.lblTITOLO, "lblTITOLO")
        Me.lblTITOLO.ForeColor = System.Drawing.Color.Gray
        Me.lblTITOLO.Name = "lblTITOLO"
        '
        'ExpandablePanelTempProgetto
        '
        resources.ApplyResources(Me.ExpandablePanelTempProgetto, "ExpandablePanelTempProgetto")
        '
        '
        '
        Me.ExpandablePanelTempProgetto.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelTempProgetto.Controls.Add(Me.PanelTemperature)
        '
        '
        '
        Me.ExpandablePanelTempProgetto.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTempProgetto.Name = "ExpandablePanelTempProgetto"
        Me.ExpandablePanelTempProgetto.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTempProgetto.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTempProgetto.Style.BorderSide = CType(0, DevComponents.DotNetBar.eBorderSide)
        Me.ExpandablePanelTempProgetto.Style.BorderWidth = 0
        Me.ExpandablePanelTempProgetto.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTempProgetto.Style.GradientAngle = 90
        Me.ExpandablePanelTempProgetto.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTempProgetto.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTempProgetto.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelTempProgetto.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTempProgetto.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTempProgetto.TitleStyle.GradientAngle = 90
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
        'ExpandablePanelTemperatureRAFF
        '
        resources.ApplyResources(Me.ExpandablePanelTemperatureRAFF, "ExpandablePanelTemperatureRAFF")
        '
        '
        '
        Me.ExpandablePanelTemperatureRAFF.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelTemperatureRAFF.Controls.Add(Me.PanelTemperatureRAFF)
        '
        '
        '
        Me.ExpandablePanelTemperatureRAFF.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTemperatureRAFF.Name = "ExpandablePanelTemperatureRAFF"
        Me.ExpandablePanelTemperatureRAFF.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTemperatureRAFF.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTemperatureRAFF.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTemperatureRAFF.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTemperatureRAFF.Style.GradientAngle = 90
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelTemperatureRAFF.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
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
        Me.PanelTemp2.Controls.Add(Me.Label3)
        Me.PanelTemp2.Controls.Add(Me.btnArchivioGeneratori)
        Me.PanelTemp2.Controls.Add(Me.Label4)
        Me.PanelTemp2.Name = "PanelTemp2"
        '
        'tipTFissa
        '
        Me.tipTFissa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTFissa.Image = My.Resources.help_16
        resources.ApplyResources(Me.tipTFissa, "tipTFissa")
        Me.tipTFissa.Name = "tipTFissa"
        Me.tipTFissa.TabStop = False
        '
        'txtTest
        '
        Me.txtTest.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTest, "txtTest")
        Me.txtTest.Name = "txtTest"
        Me.txtTest.TipDistanza = 6
        Me.txtTest.TipVisibile = False
        '
        'txtTint
        '
        Me.txtTint.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTint, "txtTint")
        Me.txtTint.Name = "txtTint"
        Me.txtTint.TipDistanza = 6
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
        Me.chkTEsternaFissa.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'btnArchivioGeneratori
        '
        Me.btnArchivioGeneratori.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnArchivioGeneratori.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnArchivioGeneratori, "btnArchivioGeneratori")
        Me.btnArchivioGeneratori.Name = "btnArchivioGeneratori"
        Me.btnArchivioGeneratori.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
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
        'ctrGEN_PompaCalore_ImpiantoCorrente
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrPompaDiCalore1)
        Me.Controls.Add(Me.ExpandablePanelTemperatureRAFF)
        Me.Controls.Add(Me.ExpandablePanelTempProgetto)
        Me.Controls.Add(Me.CtrGEN_DatiIntervento1)
        Me.Controls.Add(Me.lblTITOLO)
        Me.Name = "ctrGEN_PompaCalore_ImpiantoCorrente"
        Me.PanelTemperature.ResumeLayout(False)
        Me.PanelTemperature.PerformLayout()
        Me.PanelPortataAriaTrattata.ResumeLayout(False)
        Me.PanelPortataAriaTrattata.PerformLayout()
        Me.FrameTPozzoCaldoACS.ResumeLayout(False)
        Me.FrameTPozzoCaldoACS.PerformLayout()
        Me.FrameTPozzoCaldoRISC.ResumeLayout(False)
        Me.FrameTPozzoCaldoRISC.PerformLayout()
        Me.FrameTRISC.ResumeLayout(False)
        Me.FrameTRISC.PerformLayout()
        CType(Me.tipTmedia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelTempProgetto.ResumeLayout(False)
        Me.ExpandablePanelTempProgetto.PerformLayout()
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

    Friend WithEvents FrameTPozzoCaldoRISC As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents FrameTRISC As Panel
    Friend WithEvents Label172 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label167 As Label
    Friend WithEvents Label164 As Label
    Friend WithEvents FrameTPozzoCaldoACS As Panel
    Friend WithEvents Label122 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents PanelPortataAriaTrattata As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Public WithEvents CtrPompaDiCalore1 As ctrPompaDiCalore
    Friend WithEvents lblTITOLO As Label
    Friend WithEvents ExpandablePanelTempProgetto As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ButtonArchivioSalva As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonArchivio As Button
    Friend WithEvents PanelTemperature As Panel
    Friend WithEvents txtTMandataProgetto As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtTRitornoProgetto As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents lblTMediaProva As Label
    Friend WithEvents txtPbollaria As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtTPozzoCaldo_ACS As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtTPozzoCaldo_Riscaldamento As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents tipTmedia As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelFiller As Panel
    Friend WithEvents CtrGEN_DatiIntervento1 As ctrGEN_DatiIntervento
    Friend WithEvents ExpandablePanelTemperatureRAFF As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelTemperatureRAFF As Panel
    Friend WithEvents PanelTemp2 As Panel
    Friend WithEvents tipTFissa As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtTest As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtTint As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents chkTEsternaFissa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label3 As Label
    Friend WithEvents btnArchivioGeneratori As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents lblTEsterna As Label
    Friend WithEvents lblTInterna As Label
End Class
