<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiEdificio_Costi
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
    'Può essere modificata esclusivamente in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelBack = New System.Windows.Forms.Panel()
        Me.btnAltriDati = New DevComponents.DotNetBar.ButtonX()
        Me.txtCostoCappotto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkCappotto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPareteVentilata = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCostoVentilata = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkSchermatura = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCostoSchermatura = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkFotovoltaico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCostoFotovoltaico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkSolareTermico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCostoSolareTermico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkColonnine = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCostoColonnine = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkRelamping = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCostoreLamping = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTettoVerde = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkTettoVerde = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkGeneratore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCostoGeneratore = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCostoPavimento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkPavimento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCostoSoffitto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkSoffitto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCostoCopertura = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkCopertura = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBack
        '
        Me.PanelBack.Controls.Add(Me.btnAltriDati)
        Me.PanelBack.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBack.Location = New System.Drawing.Point(0, 0)
        Me.PanelBack.Name = "PanelBack"
        Me.PanelBack.Size = New System.Drawing.Size(420, 52)
        Me.PanelBack.TabIndex = 4
        '
        'btnAltriDati
        '
        Me.btnAltriDati.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAltriDati.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAltriDati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAltriDati.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnAltriDati.Location = New System.Drawing.Point(32, 12)
        Me.btnAltriDati.Name = "btnAltriDati"
        Me.btnAltriDati.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnAltriDati.Size = New System.Drawing.Size(80, 29)
        Me.btnAltriDati.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAltriDati.TabIndex = 0
        Me.btnAltriDati.Text = "Indietro"
        '
        'txtCostoCappotto
        '
        Me.txtCostoCappotto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoCappotto.Border.Class = "TextBoxBorder"
        Me.txtCostoCappotto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoCappotto.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoCappotto.Enabled = False
        Me.txtCostoCappotto.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoCappotto.ForeColor = System.Drawing.Color.Black
        Me.txtCostoCappotto.Location = New System.Drawing.Point(29, 91)
        Me.txtCostoCappotto.Name = "txtCostoCappotto"
        Me.txtCostoCappotto.PreventEnterBeep = True
        Me.txtCostoCappotto.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoCappotto.TabIndex = 0
        Me.txtCostoCappotto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(29, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Cappotto €/mq"
        '
        'chkCappotto
        '
        Me.chkCappotto.AutoSize = True
        '
        '
        '
        Me.chkCappotto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCappotto.FocusCuesEnabled = False
        Me.chkCappotto.Location = New System.Drawing.Point(126, 97)
        Me.chkCappotto.Name = "chkCappotto"
        Me.chkCappotto.Size = New System.Drawing.Size(82, 17)
        Me.chkCappotto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkCappotto.TabIndex = 21
        Me.chkCappotto.Text = "CheckBoxX1"
        '
        'chkPareteVentilata
        '
        Me.chkPareteVentilata.AutoSize = True
        '
        '
        '
        Me.chkPareteVentilata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPareteVentilata.FocusCuesEnabled = False
        Me.chkPareteVentilata.Location = New System.Drawing.Point(126, 221)
        Me.chkPareteVentilata.Name = "chkPareteVentilata"
        Me.chkPareteVentilata.Size = New System.Drawing.Size(82, 17)
        Me.chkPareteVentilata.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPareteVentilata.TabIndex = 24
        Me.chkPareteVentilata.Text = "CheckBoxX1"
        '
        'txtCostoVentilata
        '
        Me.txtCostoVentilata.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoVentilata.Border.Class = "TextBoxBorder"
        Me.txtCostoVentilata.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoVentilata.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoVentilata.Enabled = False
        Me.txtCostoVentilata.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoVentilata.ForeColor = System.Drawing.Color.Black
        Me.txtCostoVentilata.Location = New System.Drawing.Point(29, 215)
        Me.txtCostoVentilata.Name = "txtCostoVentilata"
        Me.txtCostoVentilata.PreventEnterBeep = True
        Me.txtCostoVentilata.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoVentilata.TabIndex = 1
        Me.txtCostoVentilata.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(29, 199)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Parete ventilata €/mq"
        '
        'chkSchermatura
        '
        Me.chkSchermatura.AutoSize = True
        '
        '
        '
        Me.chkSchermatura.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSchermatura.FocusCuesEnabled = False
        Me.chkSchermatura.Location = New System.Drawing.Point(126, 281)
        Me.chkSchermatura.Name = "chkSchermatura"
        Me.chkSchermatura.Size = New System.Drawing.Size(82, 17)
        Me.chkSchermatura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSchermatura.TabIndex = 27
        Me.chkSchermatura.Text = "CheckBoxX1"
        '
        'txtCostoSchermatura
        '
        Me.txtCostoSchermatura.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoSchermatura.Border.Class = "TextBoxBorder"
        Me.txtCostoSchermatura.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoSchermatura.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoSchermatura.Enabled = False
        Me.txtCostoSchermatura.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoSchermatura.ForeColor = System.Drawing.Color.Black
        Me.txtCostoSchermatura.Location = New System.Drawing.Point(29, 275)
        Me.txtCostoSchermatura.Name = "txtCostoSchermatura"
        Me.txtCostoSchermatura.PreventEnterBeep = True
        Me.txtCostoSchermatura.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoSchermatura.TabIndex = 2
        Me.txtCostoSchermatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(29, 259)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Schermatura €/mq"
        '
        'chkFotovoltaico
        '
        Me.chkFotovoltaico.AutoSize = True
        '
        '
        '
        Me.chkFotovoltaico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFotovoltaico.FocusCuesEnabled = False
        Me.chkFotovoltaico.Location = New System.Drawing.Point(126, 401)
        Me.chkFotovoltaico.Name = "chkFotovoltaico"
        Me.chkFotovoltaico.Size = New System.Drawing.Size(82, 17)
        Me.chkFotovoltaico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkFotovoltaico.TabIndex = 30
        Me.chkFotovoltaico.Text = "CheckBoxX1"
        '
        'txtCostoFotovoltaico
        '
        Me.txtCostoFotovoltaico.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoFotovoltaico.Border.Class = "TextBoxBorder"
        Me.txtCostoFotovoltaico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoFotovoltaico.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoFotovoltaico.Enabled = False
        Me.txtCostoFotovoltaico.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoFotovoltaico.ForeColor = System.Drawing.Color.Black
        Me.txtCostoFotovoltaico.Location = New System.Drawing.Point(29, 395)
        Me.txtCostoFotovoltaico.Name = "txtCostoFotovoltaico"
        Me.txtCostoFotovoltaico.PreventEnterBeep = True
        Me.txtCostoFotovoltaico.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoFotovoltaico.TabIndex = 4
        Me.txtCostoFotovoltaico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(29, 379)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Fotovoltaico €/kW"
        '
        'chkSolareTermico
        '
        Me.chkSolareTermico.AutoSize = True
        '
        '
        '
        Me.chkSolareTermico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSolareTermico.FocusCuesEnabled = False
        Me.chkSolareTermico.Location = New System.Drawing.Point(126, 461)
        Me.chkSolareTermico.Name = "chkSolareTermico"
        Me.chkSolareTermico.Size = New System.Drawing.Size(82, 17)
        Me.chkSolareTermico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSolareTermico.TabIndex = 33
        Me.chkSolareTermico.Text = "CheckBoxX1"
        '
        'txtCostoSolareTermico
        '
        Me.txtCostoSolareTermico.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoSolareTermico.Border.Class = "TextBoxBorder"
        Me.txtCostoSolareTermico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoSolareTermico.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoSolareTermico.Enabled = False
        Me.txtCostoSolareTermico.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoSolareTermico.ForeColor = System.Drawing.Color.Black
        Me.txtCostoSolareTermico.Location = New System.Drawing.Point(29, 455)
        Me.txtCostoSolareTermico.Name = "txtCostoSolareTermico"
        Me.txtCostoSolareTermico.PreventEnterBeep = True
        Me.txtCostoSolareTermico.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoSolareTermico.TabIndex = 5
        Me.txtCostoSolareTermico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(29, 439)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Solare termico €"
        '
        'chkColonnine
        '
        Me.chkColonnine.AutoSize = True
        '
        '
        '
        Me.chkColonnine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkColonnine.FocusCuesEnabled = False
        Me.chkColonnine.Location = New System.Drawing.Point(126, 521)
        Me.chkColonnine.Name = "chkColonnine"
        Me.chkColonnine.Size = New System.Drawing.Size(82, 17)
        Me.chkColonnine.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkColonnine.TabIndex = 36
        Me.chkColonnine.Text = "CheckBoxX1"
        '
        'txtCostoColonnine
        '
        Me.txtCostoColonnine.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoColonnine.Border.Class = "TextBoxBorder"
        Me.txtCostoColonnine.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoColonnine.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoColonnine.Enabled = False
        Me.txtCostoColonnine.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoColonnine.ForeColor = System.Drawing.Color.Black
        Me.txtCostoColonnine.Location = New System.Drawing.Point(29, 515)
        Me.txtCostoColonnine.Name = "txtCostoColonnine"
        Me.txtCostoColonnine.PreventEnterBeep = True
        Me.txtCostoColonnine.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoColonnine.TabIndex = 6
        Me.txtCostoColonnine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(29, 499)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Colonnine €"
        '
        'chkRelamping
        '
        Me.chkRelamping.AutoSize = True
        '
        '
        '
        Me.chkRelamping.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelamping.FocusCuesEnabled = False
        Me.chkRelamping.Location = New System.Drawing.Point(126, 581)
        Me.chkRelamping.Name = "chkRelamping"
        Me.chkRelamping.Size = New System.Drawing.Size(82, 17)
        Me.chkRelamping.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRelamping.TabIndex = 39
        Me.chkRelamping.Text = "CheckBoxX1"
        '
        'txtCostoreLamping
        '
        Me.txtCostoreLamping.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoreLamping.Border.Class = "TextBoxBorder"
        Me.txtCostoreLamping.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoreLamping.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoreLamping.Enabled = False
        Me.txtCostoreLamping.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoreLamping.ForeColor = System.Drawing.Color.Black
        Me.txtCostoreLamping.Location = New System.Drawing.Point(29, 575)
        Me.txtCostoreLamping.Name = "txtCostoreLamping"
        Me.txtCostoreLamping.PreventEnterBeep = True
        Me.txtCostoreLamping.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoreLamping.TabIndex = 7
        Me.txtCostoreLamping.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(29, 559)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 13)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "Relamping €/lampadina"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(29, 319)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Tetto verde €/mq"
        '
        'txtTettoVerde
        '
        Me.txtTettoVerde.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTettoVerde.Border.Class = "TextBoxBorder"
        Me.txtTettoVerde.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTettoVerde.DisabledBackColor = System.Drawing.Color.White
        Me.txtTettoVerde.Enabled = False
        Me.txtTettoVerde.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtTettoVerde.ForeColor = System.Drawing.Color.Black
        Me.txtTettoVerde.Location = New System.Drawing.Point(29, 335)
        Me.txtTettoVerde.Name = "txtTettoVerde"
        Me.txtTettoVerde.PreventEnterBeep = True
        Me.txtTettoVerde.Size = New System.Drawing.Size(80, 29)
        Me.txtTettoVerde.TabIndex = 3
        Me.txtTettoVerde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTettoVerde
        '
        Me.chkTettoVerde.AutoSize = True
        '
        '
        '
        Me.chkTettoVerde.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTettoVerde.FocusCuesEnabled = False
        Me.chkTettoVerde.Location = New System.Drawing.Point(126, 341)
        Me.chkTettoVerde.Name = "chkTettoVerde"
        Me.chkTettoVerde.Size = New System.Drawing.Size(82, 17)
        Me.chkTettoVerde.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkTettoVerde.TabIndex = 27
        Me.chkTettoVerde.Text = "CheckBoxX1"
        '
        'chkGeneratore
        '
        Me.chkGeneratore.AutoSize = True
        '
        '
        '
        Me.chkGeneratore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGeneratore.FocusCuesEnabled = False
        Me.chkGeneratore.Location = New System.Drawing.Point(126, 641)
        Me.chkGeneratore.Name = "chkGeneratore"
        Me.chkGeneratore.Size = New System.Drawing.Size(82, 17)
        Me.chkGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkGeneratore.TabIndex = 42
        Me.chkGeneratore.Text = "CheckBoxX1"
        '
        'txtCostoGeneratore
        '
        Me.txtCostoGeneratore.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoGeneratore.Border.Class = "TextBoxBorder"
        Me.txtCostoGeneratore.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoGeneratore.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoGeneratore.Enabled = False
        Me.txtCostoGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.txtCostoGeneratore.Location = New System.Drawing.Point(29, 635)
        Me.txtCostoGeneratore.Name = "txtCostoGeneratore"
        Me.txtCostoGeneratore.PreventEnterBeep = True
        Me.txtCostoGeneratore.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoGeneratore.TabIndex = 40
        Me.txtCostoGeneratore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(29, 619)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Generatore €/kW"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(29, 135)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Cappotto pavimento €/mq"
        '
        'txtCostoPavimento
        '
        Me.txtCostoPavimento.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoPavimento.Border.Class = "TextBoxBorder"
        Me.txtCostoPavimento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoPavimento.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoPavimento.Enabled = False
        Me.txtCostoPavimento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoPavimento.ForeColor = System.Drawing.Color.Black
        Me.txtCostoPavimento.Location = New System.Drawing.Point(29, 151)
        Me.txtCostoPavimento.Name = "txtCostoPavimento"
        Me.txtCostoPavimento.PreventEnterBeep = True
        Me.txtCostoPavimento.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoPavimento.TabIndex = 0
        Me.txtCostoPavimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPavimento
        '
        Me.chkPavimento.AutoSize = True
        '
        '
        '
        Me.chkPavimento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPavimento.FocusCuesEnabled = False
        Me.chkPavimento.Location = New System.Drawing.Point(126, 157)
        Me.chkPavimento.Name = "chkPavimento"
        Me.chkPavimento.Size = New System.Drawing.Size(82, 17)
        Me.chkPavimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPavimento.TabIndex = 21
        Me.chkPavimento.Text = "CheckBoxX1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(223, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Cappotto soffitto €/mq"
        '
        'txtCostoSoffitto
        '
        Me.txtCostoSoffitto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoSoffitto.Border.Class = "TextBoxBorder"
        Me.txtCostoSoffitto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoSoffitto.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoSoffitto.Enabled = False
        Me.txtCostoSoffitto.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoSoffitto.ForeColor = System.Drawing.Color.Black
        Me.txtCostoSoffitto.Location = New System.Drawing.Point(223, 91)
        Me.txtCostoSoffitto.Name = "txtCostoSoffitto"
        Me.txtCostoSoffitto.PreventEnterBeep = True
        Me.txtCostoSoffitto.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoSoffitto.TabIndex = 0
        Me.txtCostoSoffitto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkSoffitto
        '
        Me.chkSoffitto.AutoSize = True
        '
        '
        '
        Me.chkSoffitto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSoffitto.FocusCuesEnabled = False
        Me.chkSoffitto.Location = New System.Drawing.Point(320, 97)
        Me.chkSoffitto.Name = "chkSoffitto"
        Me.chkSoffitto.Size = New System.Drawing.Size(82, 17)
        Me.chkSoffitto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSoffitto.TabIndex = 21
        Me.chkSoffitto.Text = "CheckBoxX1"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(223, 135)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(138, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Cappotto copertura €/mq"
        '
        'txtCostoCopertura
        '
        Me.txtCostoCopertura.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoCopertura.Border.Class = "TextBoxBorder"
        Me.txtCostoCopertura.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoCopertura.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoCopertura.Enabled = False
        Me.txtCostoCopertura.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoCopertura.ForeColor = System.Drawing.Color.Black
        Me.txtCostoCopertura.Location = New System.Drawing.Point(223, 151)
        Me.txtCostoCopertura.Name = "txtCostoCopertura"
        Me.txtCostoCopertura.PreventEnterBeep = True
        Me.txtCostoCopertura.Size = New System.Drawing.Size(80, 29)
        Me.txtCostoCopertura.TabIndex = 0
        Me.txtCostoCopertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkCopertura
        '
        Me.chkCopertura.AutoSize = True
        '
        '
        '
        Me.chkCopertura.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCopertura.FocusCuesEnabled = False
        Me.chkCopertura.Location = New System.Drawing.Point(320, 157)
        Me.chkCopertura.Name = "chkCopertura"
        Me.chkCopertura.Size = New System.Drawing.Size(82, 17)
        Me.chkCopertura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkCopertura.TabIndex = 21
        Me.chkCopertura.Text = "CheckBoxX1"
        '
        'ctrDatiEdificio_Costi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkGeneratore)
        Me.Controls.Add(Me.txtCostoGeneratore)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkRelamping)
        Me.Controls.Add(Me.txtCostoreLamping)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkColonnine)
        Me.Controls.Add(Me.txtCostoColonnine)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkSolareTermico)
        Me.Controls.Add(Me.txtCostoSolareTermico)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkFotovoltaico)
        Me.Controls.Add(Me.txtCostoFotovoltaico)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkTettoVerde)
        Me.Controls.Add(Me.chkSchermatura)
        Me.Controls.Add(Me.txtTettoVerde)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCostoSchermatura)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkPareteVentilata)
        Me.Controls.Add(Me.txtCostoVentilata)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkCopertura)
        Me.Controls.Add(Me.chkSoffitto)
        Me.Controls.Add(Me.chkPavimento)
        Me.Controls.Add(Me.chkCappotto)
        Me.Controls.Add(Me.txtCostoCopertura)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtCostoSoffitto)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCostoPavimento)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtCostoCappotto)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.PanelBack)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrDatiEdificio_Costi"
        Me.Size = New System.Drawing.Size(420, 694)
        Me.PanelBack.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents btnAltriDati As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtCostoCappotto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkCappotto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPareteVentilata As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtCostoVentilata As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSchermatura As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtCostoSchermatura As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkFotovoltaico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtCostoFotovoltaico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkSolareTermico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtCostoSolareTermico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkColonnine As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtCostoColonnine As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkRelamping As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtCostoreLamping As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTettoVerde As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkTettoVerde As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkGeneratore As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtCostoGeneratore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCostoPavimento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkPavimento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCostoSoffitto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkSoffitto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCostoCopertura As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkCopertura As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
