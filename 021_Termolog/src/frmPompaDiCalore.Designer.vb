<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPompaDiCalore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPompaDiCalore))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.btnAiuto = New System.Windows.Forms.Button()
        Me.PanelTemperature_H_W = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.FrameTPozzoCaldoRISC = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTPozzoCaldo_Riscaldamento = New RensaTra.Controlli.LogicalTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FrameTRISC = New System.Windows.Forms.Panel()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.txtTMediaProva = New RensaTra.Controlli.LogicalTextBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.txtTRitornoProgetto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.txtTMandataProgetto = New RensaTra.Controlli.LogicalTextBox()
        Me.FrameTPozzoCaldoACS = New System.Windows.Forms.Panel()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.txtTPozzoCaldo_ACS = New RensaTra.Controlli.LogicalTextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PanelPortataAriaTrattata = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPbollaria = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelTemperature_C = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.PanelTemp2 = New System.Windows.Forms.Panel()
        Me.tipTFissa = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkTEsternaFissa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTest = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTint = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTInterna = New System.Windows.Forms.Label()
        Me.lblTEsterna = New System.Windows.Forms.Label()
        Me.CtrPompaDiCalore1 = New Termolog.ctrPompaDiCalore()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelArchivio = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PanelTemperature_H_W, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTemperature_H_W.SuspendLayout()
        Me.FrameTPozzoCaldoRISC.SuspendLayout()
        Me.FrameTRISC.SuspendLayout()
        Me.FrameTPozzoCaldoACS.SuspendLayout()
        Me.PanelPortataAriaTrattata.SuspendLayout()
        CType(Me.PanelTemperature_C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTemperature_C.SuspendLayout()
        Me.PanelTemp2.SuspendLayout()
        CType(Me.tipTFissa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        Me.PanelArchivio.SuspendLayout()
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
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        '
        'btnAiuto
        '
        resources.ApplyResources(Me.btnAiuto, "btnAiuto")
        Me.btnAiuto.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.btnAiuto.Name = "btnAiuto"
        Me.btnAiuto.UseVisualStyleBackColor = True
        '
        'PanelTemperature_H_W
        '
        Me.PanelTemperature_H_W.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.PanelTemperature_H_W.Controls.Add(Me.FrameTPozzoCaldoRISC)
        Me.PanelTemperature_H_W.Controls.Add(Me.Label9)
        Me.PanelTemperature_H_W.Controls.Add(Me.FrameTRISC)
        Me.PanelTemperature_H_W.Controls.Add(Me.FrameTPozzoCaldoACS)
        resources.ApplyResources(Me.PanelTemperature_H_W, "PanelTemperature_H_W")
        Me.PanelTemperature_H_W.Name = "PanelTemperature_H_W"
        '
        'FrameTPozzoCaldoRISC
        '
        Me.FrameTPozzoCaldoRISC.Controls.Add(Me.Label1)
        Me.FrameTPozzoCaldoRISC.Controls.Add(Me.Label12)
        Me.FrameTPozzoCaldoRISC.Controls.Add(Me.txtTPozzoCaldo_Riscaldamento)
        resources.ApplyResources(Me.FrameTPozzoCaldoRISC, "FrameTPozzoCaldoRISC")
        Me.FrameTPozzoCaldoRISC.Name = "FrameTPozzoCaldoRISC"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtTPozzoCaldo_Riscaldamento
        '
        resources.ApplyResources(Me.txtTPozzoCaldo_Riscaldamento, "txtTPozzoCaldo_Riscaldamento")
        Me.txtTPozzoCaldo_Riscaldamento.Name = "txtTPozzoCaldo_Riscaldamento"
        Me.txtTPozzoCaldo_Riscaldamento.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTPozzoCaldo_Riscaldamento.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTPozzoCaldo_Riscaldamento.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTPozzoCaldo_Riscaldamento.ValoreMaxValidazione = 0R
        Me.txtTPozzoCaldo_Riscaldamento.ValoreMinValidazione = 0R
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'FrameTRISC
        '
        Me.FrameTRISC.Controls.Add(Me.Label172)
        Me.FrameTRISC.Controls.Add(Me.Label171)
        Me.FrameTRISC.Controls.Add(Me.txtTMediaProva)
        Me.FrameTRISC.Controls.Add(Me.Label168)
        Me.FrameTRISC.Controls.Add(Me.Label56)
        Me.FrameTRISC.Controls.Add(Me.Label167)
        Me.FrameTRISC.Controls.Add(Me.txtTRitornoProgetto)
        Me.FrameTRISC.Controls.Add(Me.Label164)
        Me.FrameTRISC.Controls.Add(Me.txtTMandataProgetto)
        resources.ApplyResources(Me.FrameTRISC, "FrameTRISC")
        Me.FrameTRISC.Name = "FrameTRISC"
        '
        'Label172
        '
        resources.ApplyResources(Me.Label172, "Label172")
        Me.Label172.Name = "Label172"
        '
        'Label171
        '
        resources.ApplyResources(Me.Label171, "Label171")
        Me.Label171.Name = "Label171"
        '
        'txtTMediaProva
        '
        Me.txtTMediaProva.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtTMediaProva.IsReadonly = True
        resources.ApplyResources(Me.txtTMediaProva, "txtTMediaProva")
        Me.txtTMediaProva.Name = "txtTMediaProva"
        Me.txtTMediaProva.ReadOnly = True
        Me.txtTMediaProva.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTMediaProva.TabStop = False
        Me.txtTMediaProva.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTMediaProva.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTMediaProva.ValoreMaxValidazione = 0R
        Me.txtTMediaProva.ValoreMinValidazione = 0R
        '
        'Label168
        '
        resources.ApplyResources(Me.Label168, "Label168")
        Me.Label168.Name = "Label168"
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
        'txtTRitornoProgetto
        '
        resources.ApplyResources(Me.txtTRitornoProgetto, "txtTRitornoProgetto")
        Me.txtTRitornoProgetto.Name = "txtTRitornoProgetto"
        Me.txtTRitornoProgetto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTRitornoProgetto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTRitornoProgetto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTRitornoProgetto.ValoreMaxValidazione = 0R
        Me.txtTRitornoProgetto.ValoreMinValidazione = 0R
        '
        'Label164
        '
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.Name = "Label164"
        '
        'txtTMandataProgetto
        '
        resources.ApplyResources(Me.txtTMandataProgetto, "txtTMandataProgetto")
        Me.txtTMandataProgetto.Name = "txtTMandataProgetto"
        Me.txtTMandataProgetto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTMandataProgetto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTMandataProgetto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTMandataProgetto.ValoreMaxValidazione = 0R
        Me.txtTMandataProgetto.ValoreMinValidazione = 0R
        '
        'FrameTPozzoCaldoACS
        '
        Me.FrameTPozzoCaldoACS.Controls.Add(Me.Label122)
        Me.FrameTPozzoCaldoACS.Controls.Add(Me.txtTPozzoCaldo_ACS)
        Me.FrameTPozzoCaldoACS.Controls.Add(Me.Label57)
        resources.ApplyResources(Me.FrameTPozzoCaldoACS, "FrameTPozzoCaldoACS")
        Me.FrameTPozzoCaldoACS.Name = "FrameTPozzoCaldoACS"
        '
        'Label122
        '
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.Name = "Label122"
        '
        'txtTPozzoCaldo_ACS
        '
        Me.txtTPozzoCaldo_ACS.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTPozzoCaldo_ACS, "txtTPozzoCaldo_ACS")
        Me.txtTPozzoCaldo_ACS.Name = "txtTPozzoCaldo_ACS"
        Me.txtTPozzoCaldo_ACS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTPozzoCaldo_ACS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTPozzoCaldo_ACS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTPozzoCaldo_ACS.ValoreMaxValidazione = 0R
        Me.txtTPozzoCaldo_ACS.ValoreMinValidazione = 0R
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'PanelPortataAriaTrattata
        '
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label2)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label3)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label6)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.Label7)
        Me.PanelPortataAriaTrattata.Controls.Add(Me.txtPbollaria)
        resources.ApplyResources(Me.PanelPortataAriaTrattata, "PanelPortataAriaTrattata")
        Me.PanelPortataAriaTrattata.Name = "PanelPortataAriaTrattata"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtPbollaria
        '
        resources.ApplyResources(Me.txtPbollaria, "txtPbollaria")
        Me.txtPbollaria.Name = "txtPbollaria"
        Me.txtPbollaria.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtPbollaria.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPbollaria.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPbollaria.ValoreMaxValidazione = 0R
        Me.txtPbollaria.ValoreMinValidazione = 0R
        '
        'PanelTemperature_C
        '
        Me.PanelTemperature_C.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.PanelTemperature_C.Controls.Add(Me.PanelTemp2)
        Me.PanelTemperature_C.Controls.Add(Me.lblTInterna)
        Me.PanelTemperature_C.Controls.Add(Me.lblTEsterna)
        resources.ApplyResources(Me.PanelTemperature_C, "PanelTemperature_C")
        Me.PanelTemperature_C.Name = "PanelTemperature_C"
        '
        'PanelTemp2
        '
        Me.PanelTemp2.Controls.Add(Me.tipTFissa)
        Me.PanelTemp2.Controls.Add(Me.chkTEsternaFissa)
        Me.PanelTemp2.Controls.Add(Me.Label4)
        Me.PanelTemp2.Controls.Add(Me.Label5)
        Me.PanelTemp2.Controls.Add(Me.txtTest)
        Me.PanelTemp2.Controls.Add(Me.txtTint)
        resources.ApplyResources(Me.PanelTemp2, "PanelTemp2")
        Me.PanelTemp2.Name = "PanelTemp2"
        '
        'tipTFissa
        '
        Me.tipTFissa.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTFissa, "tipTFissa")
        Me.tipTFissa.Name = "tipTFissa"
        Me.tipTFissa.TabStop = False
        '
        'chkTEsternaFissa
        '
        resources.ApplyResources(Me.chkTEsternaFissa, "chkTEsternaFissa")
        Me.chkTEsternaFissa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTEsternaFissa.Name = "chkTEsternaFissa"
        Me.chkTEsternaFissa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtTest
        '
        resources.ApplyResources(Me.txtTest, "txtTest")
        Me.txtTest.Name = "txtTest"
        Me.txtTest.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTest.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTest.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTest.ValoreMaxValidazione = 0R
        Me.txtTest.ValoreMinValidazione = 0R
        '
        'txtTint
        '
        resources.ApplyResources(Me.txtTint, "txtTint")
        Me.txtTint.Name = "txtTint"
        Me.txtTint.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTint.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTint.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTint.ValoreMaxValidazione = 0R
        Me.txtTint.ValoreMinValidazione = 0R
        '
        'lblTInterna
        '
        resources.ApplyResources(Me.lblTInterna, "lblTInterna")
        Me.lblTInterna.Name = "lblTInterna"
        '
        'lblTEsterna
        '
        resources.ApplyResources(Me.lblTEsterna, "lblTEsterna")
        Me.lblTEsterna.Name = "lblTEsterna"
        '
        'CtrPompaDiCalore1
        '
        resources.ApplyResources(Me.CtrPompaDiCalore1, "CtrPompaDiCalore1")
        Me.CtrPompaDiCalore1.BackColor = System.Drawing.Color.White
        Me.CtrPompaDiCalore1.Name = "CtrPompaDiCalore1"
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.CtrPompaDiCalore1)
        Me.PanelMain.Controls.Add(Me.PanelArchivio)
        Me.PanelMain.Controls.Add(Me.PanelTemperature_C)
        Me.PanelMain.Controls.Add(Me.PanelTemperature_H_W)
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelArchivio
        '
        Me.PanelArchivio.Controls.Add(Me.Label11)
        Me.PanelArchivio.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.PanelArchivio, "PanelArchivio")
        Me.PanelArchivio.Name = "PanelArchivio"
        '
        'frmPompaDiCalore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelPortataAriaTrattata)
        Me.Controls.Add(Me.btnAiuto)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPompaDiCalore"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PanelTemperature_H_W, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTemperature_H_W.ResumeLayout(False)
        Me.FrameTPozzoCaldoRISC.ResumeLayout(False)
        Me.FrameTPozzoCaldoRISC.PerformLayout()
        Me.FrameTRISC.ResumeLayout(False)
        Me.FrameTRISC.PerformLayout()
        Me.FrameTPozzoCaldoACS.ResumeLayout(False)
        Me.FrameTPozzoCaldoACS.PerformLayout()
        Me.PanelPortataAriaTrattata.ResumeLayout(False)
        Me.PanelPortataAriaTrattata.PerformLayout()
        CType(Me.PanelTemperature_C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTemperature_C.ResumeLayout(False)
        Me.PanelTemperature_C.PerformLayout()
        Me.PanelTemp2.ResumeLayout(False)
        Me.PanelTemp2.PerformLayout()
        CType(Me.tipTFissa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelArchivio.ResumeLayout(False)
        Me.PanelArchivio.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnAiuto As System.Windows.Forms.Button
    Friend WithEvents PanelTemperature_H_W As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FrameTRISC As System.Windows.Forms.Panel
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents txtTMediaProva As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents txtTRitornoProgetto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents txtTMandataProgetto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents FrameTPozzoCaldoACS As System.Windows.Forms.Panel
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents txtTPozzoCaldo_ACS As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PanelPortataAriaTrattata As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPbollaria As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents FrameTPozzoCaldoRISC As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTPozzoCaldo_Riscaldamento As RensaTra.Controlli.LogicalTextBox
    Public WithEvents CtrPompaDiCalore1 As Termolog.ctrPompaDiCalore
    Friend WithEvents PanelTemperature_C As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents PanelTemp2 As System.Windows.Forms.Panel
    Friend WithEvents chkTEsternaFissa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTest As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtTint As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblTInterna As System.Windows.Forms.Label
    Friend WithEvents lblTEsterna As System.Windows.Forms.Label
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelArchivio As System.Windows.Forms.Panel
    Friend WithEvents tipTFissa As RensaTra.Controlli.LogicalTipBox
End Class
