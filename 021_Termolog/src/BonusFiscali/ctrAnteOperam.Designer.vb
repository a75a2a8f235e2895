Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAnteOperam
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAnteOperam))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblClasseSelezionata = New DevComponents.DotNetBar.LabelX()
        Me.tblServizi = New System.Windows.Forms.TableLayoutPanel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblServizi = New DevComponents.DotNetBar.LabelX()
        Me.PanelH = New System.Windows.Forms.Panel()
        Me.radioH_NO = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioH_SI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.picH = New System.Windows.Forms.PictureBox()
        Me.PanelW = New System.Windows.Forms.Panel()
        Me.radioW_NO = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioW_SI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.picW = New System.Windows.Forms.PictureBox()
        Me.PanelC = New System.Windows.Forms.Panel()
        Me.radioC_NO = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioC_SI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.picC = New System.Windows.Forms.PictureBox()
        Me.PanelV = New System.Windows.Forms.Panel()
        Me.radioV_NO = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioV_SI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.picV = New System.Windows.Forms.PictureBox()
        Me.PanelL = New System.Windows.Forms.Panel()
        Me.radioL_NO = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioL_SI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.picL = New System.Windows.Forms.PictureBox()
        Me.PanelT = New System.Windows.Forms.Panel()
        Me.radioT_NO = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioT_SI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.picT = New System.Windows.Forms.PictureBox()
        Me.tblEstate = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlEstateBasso = New System.Windows.Forms.Panel()
        Me.pnlEstateMedio = New System.Windows.Forms.Panel()
        Me.pnlEstateAlto = New System.Windows.Forms.Panel()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.txtPertinenze = New System.Windows.Forms.NumericUpDown()
        Me.lblPertinenze = New DevComponents.DotNetBar.LabelX()
        Me.lblUI = New DevComponents.DotNetBar.LabelX()
        Me.txtUI = New System.Windows.Forms.NumericUpDown()
        Me.lblInverno = New DevComponents.DotNetBar.LabelX()
        Me.lblEstate = New DevComponents.DotNetBar.LabelX()
        Me.lblClasse = New DevComponents.DotNetBar.LabelX()
        Me.tblClasse = New System.Windows.Forms.TableLayoutPanel()
        Me.radioClasseG = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseF = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseD = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseC = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseB = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseA1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseA2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.radioClasseA3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PicClasse = New System.Windows.Forms.PictureBox()
        Me.radioClasseA4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tblInverno = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlInvernoBasso = New System.Windows.Forms.Panel()
        Me.pnlInvernoMedio = New System.Windows.Forms.Panel()
        Me.pnlInvernoAlto = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbl.SuspendLayout()
        Me.tblServizi.SuspendLayout()
        Me.PanelH.SuspendLayout()
        CType(Me.picH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelW.SuspendLayout()
        CType(Me.picW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelC.SuspendLayout()
        CType(Me.picC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelV.SuspendLayout()
        CType(Me.picV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelL.SuspendLayout()
        CType(Me.picL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelT.SuspendLayout()
        CType(Me.picT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblEstate.SuspendLayout()
        CType(Me.txtPertinenze, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblClasse.SuspendLayout()
        CType(Me.PicClasse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblInverno.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblClasseSelezionata, 4, 0)
        Me.tbl.Controls.Add(Me.tblServizi, 0, 4)
        Me.tbl.Controls.Add(Me.tblEstate, 1, 3)
        Me.tbl.Controls.Add(Me.Line3, 2, 0)
        Me.tbl.Controls.Add(Me.txtPertinenze, 1, 1)
        Me.tbl.Controls.Add(Me.lblPertinenze, 0, 1)
        Me.tbl.Controls.Add(Me.lblUI, 0, 0)
        Me.tbl.Controls.Add(Me.txtUI, 1, 0)
        Me.tbl.Controls.Add(Me.lblInverno, 0, 2)
        Me.tbl.Controls.Add(Me.lblEstate, 0, 3)
        Me.tbl.Controls.Add(Me.lblClasse, 3, 0)
        Me.tbl.Controls.Add(Me.tblClasse, 3, 1)
        Me.tbl.Controls.Add(Me.tblInverno, 1, 2)
        Me.tbl.Name = "tbl"
        '
        'lblClasseSelezionata
        '
        resources.ApplyResources(Me.lblClasseSelezionata, "lblClasseSelezionata")
        '
        '
        '
        Me.lblClasseSelezionata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblClasseSelezionata.FontBold = True
        Me.lblClasseSelezionata.Name = "lblClasseSelezionata"
        Me.lblClasseSelezionata.PaddingLeft = 10
        '
        'tblServizi
        '
        resources.ApplyResources(Me.tblServizi, "tblServizi")
        Me.tbl.SetColumnSpan(Me.tblServizi, 2)
        Me.tblServizi.Controls.Add(Me.Line1, 0, 0)
        Me.tblServizi.Controls.Add(Me.lblServizi, 0, 1)
        Me.tblServizi.Controls.Add(Me.PanelH, 0, 2)
        Me.tblServizi.Controls.Add(Me.PanelW, 1, 2)
        Me.tblServizi.Controls.Add(Me.PanelC, 2, 2)
        Me.tblServizi.Controls.Add(Me.PanelV, 0, 3)
        Me.tblServizi.Controls.Add(Me.PanelL, 1, 3)
        Me.tblServizi.Controls.Add(Me.PanelT, 2, 3)
        Me.tblServizi.Name = "tblServizi"
        '
        'Line1
        '
        Me.tblServizi.SetColumnSpan(Me.Line1, 4)
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'lblServizi
        '
        resources.ApplyResources(Me.lblServizi, "lblServizi")
        '
        '
        '
        Me.lblServizi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tblServizi.SetColumnSpan(Me.lblServizi, 2)
        Me.lblServizi.Name = "lblServizi"
        Me.lblServizi.PaddingLeft = 20
        '
        'PanelH
        '
        resources.ApplyResources(Me.PanelH, "PanelH")
        Me.PanelH.Controls.Add(Me.radioH_NO)
        Me.PanelH.Controls.Add(Me.radioH_SI)
        Me.PanelH.Controls.Add(Me.picH)
        Me.PanelH.Name = "PanelH"
        '
        'radioH_NO
        '
        resources.ApplyResources(Me.radioH_NO, "radioH_NO")
        '
        '
        '
        Me.radioH_NO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioH_NO.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioH_NO.Name = "radioH_NO"
        Me.radioH_NO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioH_SI
        '
        resources.ApplyResources(Me.radioH_SI, "radioH_SI")
        '
        '
        '
        Me.radioH_SI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioH_SI.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioH_SI.Name = "radioH_SI"
        Me.radioH_SI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'picH
        '
        Me.picH.Image = My.Resources.riscaldamento_24
        resources.ApplyResources(Me.picH, "picH")
        Me.picH.Name = "picH"
        Me.picH.TabStop = False
        '
        'PanelW
        '
        resources.ApplyResources(Me.PanelW, "PanelW")
        Me.PanelW.Controls.Add(Me.radioW_NO)
        Me.PanelW.Controls.Add(Me.radioW_SI)
        Me.PanelW.Controls.Add(Me.picW)
        Me.PanelW.Name = "PanelW"
        '
        'radioW_NO
        '
        resources.ApplyResources(Me.radioW_NO, "radioW_NO")
        '
        '
        '
        Me.radioW_NO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioW_NO.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioW_NO.Name = "radioW_NO"
        Me.radioW_NO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioW_SI
        '
        resources.ApplyResources(Me.radioW_SI, "radioW_SI")
        '
        '
        '
        Me.radioW_SI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioW_SI.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioW_SI.Name = "radioW_SI"
        Me.radioW_SI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'picW
        '
        Me.picW.Image = My.Resources.riscaldamento_24
        resources.ApplyResources(Me.picW, "picW")
        Me.picW.Name = "picW"
        Me.picW.TabStop = False
        '
        'PanelC
        '
        resources.ApplyResources(Me.PanelC, "PanelC")
        Me.PanelC.Controls.Add(Me.radioC_NO)
        Me.PanelC.Controls.Add(Me.radioC_SI)
        Me.PanelC.Controls.Add(Me.picC)
        Me.PanelC.Name = "PanelC"
        '
        'radioC_NO
        '
        resources.ApplyResources(Me.radioC_NO, "radioC_NO")
        '
        '
        '
        Me.radioC_NO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioC_NO.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioC_NO.Name = "radioC_NO"
        Me.radioC_NO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioC_SI
        '
        resources.ApplyResources(Me.radioC_SI, "radioC_SI")
        '
        '
        '
        Me.radioC_SI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioC_SI.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioC_SI.Name = "radioC_SI"
        Me.radioC_SI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'picC
        '
        Me.picC.Image = My.Resources.riscaldamento_24
        resources.ApplyResources(Me.picC, "picC")
        Me.picC.Name = "picC"
        Me.picC.TabStop = False
        '
        'PanelV
        '
        resources.ApplyResources(Me.PanelV, "PanelV")
        Me.PanelV.Controls.Add(Me.radioV_NO)
        Me.PanelV.Controls.Add(Me.radioV_SI)
        Me.PanelV.Controls.Add(Me.picV)
        Me.PanelV.Name = "PanelV"
        '
        'radioV_NO
        '
        resources.ApplyResources(Me.radioV_NO, "radioV_NO")
        '
        '
        '
        Me.radioV_NO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioV_NO.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioV_NO.Name = "radioV_NO"
        Me.radioV_NO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioV_SI
        '
        resources.ApplyResources(Me.radioV_SI, "radioV_SI")
        '
        '
        '
        Me.radioV_SI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioV_SI.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioV_SI.Name = "radioV_SI"
        Me.radioV_SI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'picV
        '
        Me.picV.Image = My.Resources.riscaldamento_24
        resources.ApplyResources(Me.picV, "picV")
        Me.picV.Name = "picV"
        Me.picV.TabStop = False
        '
        'PanelL
        '
        resources.ApplyResources(Me.PanelL, "PanelL")
        Me.PanelL.Controls.Add(Me.radioL_NO)
        Me.PanelL.Controls.Add(Me.radioL_SI)
        Me.PanelL.Controls.Add(Me.picL)
        Me.PanelL.Name = "PanelL"
        '
        'radioL_NO
        '
        resources.ApplyResources(Me.radioL_NO, "radioL_NO")
        '
        '
        '
        Me.radioL_NO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioL_NO.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioL_NO.Name = "radioL_NO"
        Me.radioL_NO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioL_SI
        '
        resources.ApplyResources(Me.radioL_SI, "radioL_SI")
        '
        '
        '
        Me.radioL_SI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioL_SI.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioL_SI.Name = "radioL_SI"
        Me.radioL_SI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'picL
        '
        Me.picL.Image = My.Resources.riscaldamento_24
        resources.ApplyResources(Me.picL, "picL")
        Me.picL.Name = "picL"
        Me.picL.TabStop = False
        '
        'PanelT
        '
        resources.ApplyResources(Me.PanelT, "PanelT")
        Me.PanelT.Controls.Add(Me.radioT_NO)
        Me.PanelT.Controls.Add(Me.radioT_SI)
        Me.PanelT.Controls.Add(Me.picT)
        Me.PanelT.Name = "PanelT"
        '
        'radioT_NO
        '
        resources.ApplyResources(Me.radioT_NO, "radioT_NO")
        '
        '
        '
        Me.radioT_NO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioT_NO.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioT_NO.Name = "radioT_NO"
        Me.radioT_NO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioT_SI
        '
        resources.ApplyResources(Me.radioT_SI, "radioT_SI")
        '
        '
        '
        Me.radioT_SI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioT_SI.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioT_SI.Name = "radioT_SI"
        Me.radioT_SI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'picT
        '
        Me.picT.Image = My.Resources.riscaldamento_24
        resources.ApplyResources(Me.picT, "picT")
        Me.picT.Name = "picT"
        Me.picT.TabStop = False
        '
        'tblEstate
        '
        resources.ApplyResources(Me.tblEstate, "tblEstate")
        Me.tblEstate.Controls.Add(Me.pnlEstateBasso, 2, 0)
        Me.tblEstate.Controls.Add(Me.pnlEstateMedio, 1, 0)
        Me.tblEstate.Controls.Add(Me.pnlEstateAlto, 0, 0)
        Me.tblEstate.Name = "tblEstate"
        '
        'pnlEstateBasso
        '
        resources.ApplyResources(Me.pnlEstateBasso, "pnlEstateBasso")
        Me.pnlEstateBasso.Name = "pnlEstateBasso"
        '
        'pnlEstateMedio
        '
        resources.ApplyResources(Me.pnlEstateMedio, "pnlEstateMedio")
        Me.pnlEstateMedio.Name = "pnlEstateMedio"
        '
        'pnlEstateAlto
        '
        resources.ApplyResources(Me.pnlEstateAlto, "pnlEstateAlto")
        Me.pnlEstateAlto.Name = "pnlEstateAlto"
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Name = "Line3"
        Me.tbl.SetRowSpan(Me.Line3, 5)
        Me.Line3.VerticalLine = True
        '
        'txtPertinenze
        '
        resources.ApplyResources(Me.txtPertinenze, "txtPertinenze")
        Me.txtPertinenze.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtPertinenze.Name = "txtPertinenze"
        '
        'lblPertinenze
        '
        resources.ApplyResources(Me.lblPertinenze, "lblPertinenze")
        '
        '
        '
        Me.lblPertinenze.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPertinenze.Name = "lblPertinenze"
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        '
        '
        '
        Me.lblUI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUI.Name = "lblUI"
        '
        'txtUI
        '
        resources.ApplyResources(Me.txtUI, "txtUI")
        Me.txtUI.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtUI.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtUI.Name = "txtUI"
        Me.txtUI.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblInverno
        '
        resources.ApplyResources(Me.lblInverno, "lblInverno")
        '
        '
        '
        Me.lblInverno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInverno.Name = "lblInverno"
        '
        'lblEstate
        '
        resources.ApplyResources(Me.lblEstate, "lblEstate")
        '
        '
        '
        Me.lblEstate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblEstate.Name = "lblEstate"
        '
        'lblClasse
        '
        resources.ApplyResources(Me.lblClasse, "lblClasse")
        '
        '
        '
        Me.lblClasse.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblClasse.Name = "lblClasse"
        '
        'tblClasse
        '
        resources.ApplyResources(Me.tblClasse, "tblClasse")
        Me.tbl.SetColumnSpan(Me.tblClasse, 2)
        Me.tblClasse.Controls.Add(Me.radioClasseG, 0, 9)
        Me.tblClasse.Controls.Add(Me.radioClasseF, 0, 8)
        Me.tblClasse.Controls.Add(Me.radioClasseE, 0, 7)
        Me.tblClasse.Controls.Add(Me.radioClasseD, 0, 6)
        Me.tblClasse.Controls.Add(Me.radioClasseC, 0, 5)
        Me.tblClasse.Controls.Add(Me.radioClasseB, 0, 4)
        Me.tblClasse.Controls.Add(Me.radioClasseA1, 0, 3)
        Me.tblClasse.Controls.Add(Me.radioClasseA2, 0, 2)
        Me.tblClasse.Controls.Add(Me.radioClasseA3, 0, 1)
        Me.tblClasse.Controls.Add(Me.PicClasse, 1, 0)
        Me.tblClasse.Controls.Add(Me.radioClasseA4, 0, 0)
        Me.tblClasse.Name = "tblClasse"
        Me.tbl.SetRowSpan(Me.tblClasse, 4)
        '
        'radioClasseG
        '
        resources.ApplyResources(Me.radioClasseG, "radioClasseG")
        '
        '
        '
        Me.radioClasseG.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseG.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseG.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseG.Name = "radioClasseG"
        Me.radioClasseG.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseF
        '
        resources.ApplyResources(Me.radioClasseF, "radioClasseF")
        '
        '
        '
        Me.radioClasseF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseF.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseF.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseF.Name = "radioClasseF"
        Me.radioClasseF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseE
        '
        resources.ApplyResources(Me.radioClasseE, "radioClasseE")
        '
        '
        '
        Me.radioClasseE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseE.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseE.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseE.Name = "radioClasseE"
        Me.radioClasseE.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseD
        '
        resources.ApplyResources(Me.radioClasseD, "radioClasseD")
        '
        '
        '
        Me.radioClasseD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseD.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseD.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseD.Name = "radioClasseD"
        Me.radioClasseD.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseC
        '
        resources.ApplyResources(Me.radioClasseC, "radioClasseC")
        '
        '
        '
        Me.radioClasseC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseC.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseC.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseC.Name = "radioClasseC"
        Me.radioClasseC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseB
        '
        resources.ApplyResources(Me.radioClasseB, "radioClasseB")
        '
        '
        '
        Me.radioClasseB.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseB.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseB.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseB.Name = "radioClasseB"
        Me.radioClasseB.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseA1
        '
        resources.ApplyResources(Me.radioClasseA1, "radioClasseA1")
        '
        '
        '
        Me.radioClasseA1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseA1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseA1.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseA1.Name = "radioClasseA1"
        Me.radioClasseA1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseA2
        '
        resources.ApplyResources(Me.radioClasseA2, "radioClasseA2")
        '
        '
        '
        Me.radioClasseA2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseA2.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseA2.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseA2.Name = "radioClasseA2"
        Me.radioClasseA2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'radioClasseA3
        '
        resources.ApplyResources(Me.radioClasseA3, "radioClasseA3")
        '
        '
        '
        Me.radioClasseA3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseA3.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseA3.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseA3.Name = "radioClasseA3"
        Me.radioClasseA3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PicClasse
        '
        resources.ApplyResources(Me.PicClasse, "PicClasse")
        Me.PicClasse.Image = My.Resources.PrestazioneEnergeticaGlobale
        Me.PicClasse.Name = "PicClasse"
        Me.tblClasse.SetRowSpan(Me.PicClasse, 10)
        Me.PicClasse.TabStop = False
        '
        'radioClasseA4
        '
        resources.ApplyResources(Me.radioClasseA4, "radioClasseA4")
        '
        '
        '
        Me.radioClasseA4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.radioClasseA4.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.radioClasseA4.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.radioClasseA4.Name = "radioClasseA4"
        Me.radioClasseA4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tblInverno
        '
        resources.ApplyResources(Me.tblInverno, "tblInverno")
        Me.tblInverno.Controls.Add(Me.pnlInvernoBasso, 2, 0)
        Me.tblInverno.Controls.Add(Me.pnlInvernoMedio, 1, 0)
        Me.tblInverno.Controls.Add(Me.pnlInvernoAlto, 0, 0)
        Me.tblInverno.Name = "tblInverno"
        '
        'pnlInvernoBasso
        '
        resources.ApplyResources(Me.pnlInvernoBasso, "pnlInvernoBasso")
        Me.pnlInvernoBasso.Name = "pnlInvernoBasso"
        '
        'pnlInvernoMedio
        '
        resources.ApplyResources(Me.pnlInvernoMedio, "pnlInvernoMedio")
        Me.pnlInvernoMedio.Name = "pnlInvernoMedio"
        '
        'pnlInvernoAlto
        '
        resources.ApplyResources(Me.pnlInvernoAlto, "pnlInvernoAlto")
        Me.pnlInvernoAlto.Name = "pnlInvernoAlto"
        '
        'ctrAnteOperam
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrAnteOperam"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.tblServizi.ResumeLayout(False)
        Me.tblServizi.PerformLayout()
        Me.PanelH.ResumeLayout(False)
        Me.PanelH.PerformLayout()
        CType(Me.picH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelW.ResumeLayout(False)
        Me.PanelW.PerformLayout()
        CType(Me.picW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelC.ResumeLayout(False)
        Me.PanelC.PerformLayout()
        CType(Me.picC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelV.ResumeLayout(False)
        Me.PanelV.PerformLayout()
        CType(Me.picV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelL.ResumeLayout(False)
        Me.PanelL.PerformLayout()
        CType(Me.picL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelT.ResumeLayout(False)
        Me.PanelT.PerformLayout()
        CType(Me.picT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblEstate.ResumeLayout(False)
        CType(Me.txtPertinenze, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblClasse.ResumeLayout(False)
        CType(Me.PicClasse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblInverno.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents lblPertinenze As DevComponents.DotNetBar.LabelX
    Private WithEvents lblUI As DevComponents.DotNetBar.LabelX
    Private WithEvents txtPertinenze As NumericUpDown
    Private WithEvents txtUI As NumericUpDown
    Private WithEvents lblClasse As DevComponents.DotNetBar.LabelX
    Private WithEvents lblInverno As DevComponents.DotNetBar.LabelX
    Private WithEvents lblEstate As DevComponents.DotNetBar.LabelX
    Private WithEvents tblServizi As TableLayoutPanel
    Private WithEvents lblServizi As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelH As Panel
    Friend WithEvents radioH_NO As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents radioW_NO As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents radioH_SI As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents picH As PictureBox
    Private WithEvents PanelW As Panel
    Friend WithEvents radioW_SI As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents picW As PictureBox
    Private WithEvents PanelV As Panel
    Friend WithEvents radioV_NO As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents radioV_SI As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents picV As PictureBox
    Private WithEvents PanelL As Panel
    Friend WithEvents radioL_NO As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents radioL_SI As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents picL As PictureBox
    Private WithEvents PanelT As Panel
    Friend WithEvents radioT_NO As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents radioT_SI As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents picT As PictureBox
    Private WithEvents PanelC As Panel
    Friend WithEvents radioC_NO As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents radioC_SI As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents picC As PictureBox
    Private WithEvents ToolTip1 As ToolTip
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents PicClasse As PictureBox
    Friend WithEvents tblClasse As TableLayoutPanel
    Private WithEvents radioClasseG As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseF As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseE As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseD As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseC As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseB As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseA1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseA2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseA3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents radioClasseA4 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents tblInverno As TableLayoutPanel
    Private WithEvents tblEstate As TableLayoutPanel
    Private WithEvents pnlEstateBasso As Panel
    Private WithEvents pnlEstateMedio As Panel
    Private WithEvents pnlEstateAlto As Panel
    Private WithEvents pnlInvernoBasso As Panel
    Private WithEvents pnlInvernoMedio As Panel
    Private WithEvents pnlInvernoAlto As Panel
    Private WithEvents lblClasseSelezionata As DevComponents.DotNetBar.LabelX
End Class
End Namespace
