Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchivioCollettori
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchivioCollettori))
        Me.btnRegistra = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtKv001_mandata = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtKv001_ritorno = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CtrGraficoPerditePortate1 = New TERMOLOG.Archivi.ctrGraficoPerditePortate()
        Me.Checkprf = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtInterasse = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtL = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtH = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDiametro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFiInt = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblPerdite1 = New System.Windows.Forms.Label()
        Me.lblPerditeNome1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.UpDownDerivazioni = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtModello = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProduttore = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblPerdite2 = New System.Windows.Forms.Label()
        Me.lblPerditeNome2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDiametroDerivazioni = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCapitolato = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblPerditeCsi1 = New System.Windows.Forms.Label()
        Me.lblPerditeCsi2 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbMetodoDiCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        CType(Me.UpDownDerivazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRegistra
        '
        resources.ApplyResources(Me.btnRegistra, "btnRegistra")
        Me.btnRegistra.BackColor = System.Drawing.Color.White
        Me.btnRegistra.Name = "btnRegistra"
        Me.ToolTip1.SetToolTip(Me.btnRegistra, resources.GetString("btnRegistra.ToolTip"))
        Me.btnRegistra.UseVisualStyleBackColor = False
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.White
        Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChiudi.Name = "btnChiudi"
        Me.ToolTip1.SetToolTip(Me.btnChiudi, resources.GetString("btnChiudi.ToolTip"))
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'txtKv001_mandata
        '
        '
        '
        '
        Me.txtKv001_mandata.Border.Class = "TextBoxBorder"
        Me.txtKv001_mandata.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtKv001_mandata, "txtKv001_mandata")
        Me.txtKv001_mandata.Name = "txtKv001_mandata"
        Me.ToolTip1.SetToolTip(Me.txtKv001_mandata, resources.GetString("txtKv001_mandata.ToolTip"))
        '
        'txtKv001_ritorno
        '
        '
        '
        '
        Me.txtKv001_ritorno.Border.Class = "TextBoxBorder"
        Me.txtKv001_ritorno.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtKv001_ritorno, "txtKv001_ritorno")
        Me.txtKv001_ritorno.Name = "txtKv001_ritorno"
        Me.ToolTip1.SetToolTip(Me.txtKv001_ritorno, resources.GetString("txtKv001_ritorno.ToolTip"))
        '
        'CtrGraficoPerditePortate1
        '
        Me.CtrGraficoPerditePortate1.Csi = Nothing
        Me.CtrGraficoPerditePortate1.formatoPerdite = "0"
        Me.CtrGraficoPerditePortate1.formatoPortate = "0"
        Me.CtrGraficoPerditePortate1.Kv001 = Nothing
        resources.ApplyResources(Me.CtrGraficoPerditePortate1, "CtrGraficoPerditePortate1")
        Me.CtrGraficoPerditePortate1.Modificato = False
        Me.CtrGraficoPerditePortate1.Name = "CtrGraficoPerditePortate1"
        Me.CtrGraficoPerditePortate1.PortataMassima = 2000.0R
        Me.CtrGraficoPerditePortate1.PortataMinima = 10.0R
        Me.CtrGraficoPerditePortate1.Portate = Nothing
        Me.CtrGraficoPerditePortate1.Regolazione = Nothing
        Me.ToolTip1.SetToolTip(Me.CtrGraficoPerditePortate1, resources.GetString("CtrGraficoPerditePortate1.ToolTip"))
        Me.CtrGraficoPerditePortate1.velocitaMassima = 10.0R
        Me.CtrGraficoPerditePortate1.velocitaMinima = 0.1R
        '
        'Checkprf
        '
        resources.ApplyResources(Me.Checkprf, "Checkprf")
        Me.Checkprf.BackColor = System.Drawing.Color.Transparent
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkprf.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Checkprf.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Name = "Checkprf"
        Me.ToolTip1.SetToolTip(Me.Checkprf, resources.GetString("Checkprf.ToolTip"))
        Me.Checkprf.UseVisualStyleBackColor = False
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtInterasse
        '
        '
        '
        '
        Me.txtInterasse.Border.Class = "TextBoxBorder"
        Me.txtInterasse.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtInterasse, "txtInterasse")
        Me.txtInterasse.Name = "txtInterasse"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtL
        '
        '
        '
        '
        Me.txtL.Border.Class = "TextBoxBorder"
        Me.txtL.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtL, "txtL")
        Me.txtL.Name = "txtL"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtH
        '
        '
        '
        '
        Me.txtH.Border.Class = "TextBoxBorder"
        Me.txtH.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        '
        'txtDiametro
        '
        Me.txtDiametro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtDiametro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDiametro.ForeColor = System.Drawing.Color.Black
        Me.txtDiametro.FormattingEnabled = True
        resources.ApplyResources(Me.txtDiametro, "txtDiametro")
        Me.txtDiametro.Name = "txtDiametro"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtFiInt
        '
        '
        '
        '
        Me.txtFiInt.Border.Class = "TextBoxBorder"
        Me.txtFiInt.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtFiInt, "txtFiInt")
        Me.txtFiInt.Name = "txtFiInt"
        '
        'lblPerdite1
        '
        resources.ApplyResources(Me.lblPerdite1, "lblPerdite1")
        Me.lblPerdite1.Name = "lblPerdite1"
        '
        'lblPerditeNome1
        '
        resources.ApplyResources(Me.lblPerditeNome1, "lblPerditeNome1")
        Me.lblPerditeNome1.Name = "lblPerditeNome1"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmbMateriale
        '
        Me.cmbMateriale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMateriale.ForeColor = System.Drawing.Color.Black
        Me.cmbMateriale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMateriale, "cmbMateriale")
        Me.cmbMateriale.Name = "cmbMateriale"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'UpDownDerivazioni
        '
        resources.ApplyResources(Me.UpDownDerivazioni, "UpDownDerivazioni")
        Me.UpDownDerivazioni.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.UpDownDerivazioni.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDownDerivazioni.Name = "UpDownDerivazioni"
        Me.UpDownDerivazioni.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        '
        '
        '
        Me.txtModello.Border.Class = "TextBoxBorder"
        Me.txtModello.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtModello.Name = "txtModello"
        '
        'txtProduttore
        '
        resources.ApplyResources(Me.txtProduttore, "txtProduttore")
        Me.txtProduttore.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtProduttore.AutoCompleteCustomSource"), resources.GetString("txtProduttore.AutoCompleteCustomSource1"), resources.GetString("txtProduttore.AutoCompleteCustomSource2"), resources.GetString("txtProduttore.AutoCompleteCustomSource3"), resources.GetString("txtProduttore.AutoCompleteCustomSource4"), resources.GetString("txtProduttore.AutoCompleteCustomSource5"), resources.GetString("txtProduttore.AutoCompleteCustomSource6"), resources.GetString("txtProduttore.AutoCompleteCustomSource7"), resources.GetString("txtProduttore.AutoCompleteCustomSource8"), resources.GetString("txtProduttore.AutoCompleteCustomSource9"), resources.GetString("txtProduttore.AutoCompleteCustomSource10"), resources.GetString("txtProduttore.AutoCompleteCustomSource11"), resources.GetString("txtProduttore.AutoCompleteCustomSource12"), resources.GetString("txtProduttore.AutoCompleteCustomSource13"), resources.GetString("txtProduttore.AutoCompleteCustomSource14"), resources.GetString("txtProduttore.AutoCompleteCustomSource15")})
        Me.txtProduttore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtProduttore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtProduttore.Border.Class = "TextBoxBorder"
        Me.txtProduttore.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProduttore.Name = "txtProduttore"
        '
        'lblPerdite2
        '
        resources.ApplyResources(Me.lblPerdite2, "lblPerdite2")
        Me.lblPerdite2.Name = "lblPerdite2"
        '
        'lblPerditeNome2
        '
        resources.ApplyResources(Me.lblPerditeNome2, "lblPerditeNome2")
        Me.lblPerditeNome2.Name = "lblPerditeNome2"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtCodice
        '
        '
        '
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtDiametroDerivazioni
        '
        Me.txtDiametroDerivazioni.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtDiametroDerivazioni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDiametroDerivazioni.ForeColor = System.Drawing.Color.Black
        Me.txtDiametroDerivazioni.FormattingEnabled = True
        resources.ApplyResources(Me.txtDiametroDerivazioni, "txtDiametroDerivazioni")
        Me.txtDiametroDerivazioni.Name = "txtDiametroDerivazioni"
        '
        'txtCapitolato
        '
        resources.ApplyResources(Me.txtCapitolato, "txtCapitolato")
        '
        '
        '
        Me.txtCapitolato.Border.Class = "TextBoxBorder"
        Me.txtCapitolato.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCapitolato.Name = "txtCapitolato"
        Me.txtCapitolato.PreventEnterBeep = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TextBoxX1
        '
        '
        '
        '
        Me.TextBoxX1.Border.Class = "TextBoxBorder"
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.TextBoxX1, "TextBoxX1")
        Me.TextBoxX1.Name = "TextBoxX1"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'lblPerditeCsi1
        '
        resources.ApplyResources(Me.lblPerditeCsi1, "lblPerditeCsi1")
        Me.lblPerditeCsi1.Name = "lblPerditeCsi1"
        '
        'lblPerditeCsi2
        '
        resources.ApplyResources(Me.lblPerditeCsi2, "lblPerditeCsi2")
        Me.lblPerditeCsi2.Name = "lblPerditeCsi2"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'cmbMetodoDiCalcolo
        '
        Me.cmbMetodoDiCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoDiCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoDiCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoDiCalcolo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMetodoDiCalcolo, "cmbMetodoDiCalcolo")
        Me.cmbMetodoDiCalcolo.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbMetodoDiCalcolo.Name = "cmbMetodoDiCalcolo"
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = Nothing
        '
        'frmArchivioCollettori
        '
        Me.AcceptButton = Me.btnRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnChiudi
        Me.Controls.Add(Me.Checkprf)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.cmbMetodoDiCalcolo)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.lblPerditeCsi2)
        Me.Controls.Add(Me.lblPerditeCsi1)
        Me.Controls.Add(Me.CtrGraficoPerditePortate1)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.txtCapitolato)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtDiametroDerivazioni)
        Me.Controls.Add(Me.lblPerdite2)
        Me.Controls.Add(Me.lblPerditeNome2)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.txtKv001_ritorno)
        Me.Controls.Add(Me.btnRegistra)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.txtProduttore)
        Me.Controls.Add(Me.txtModello)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.UpDownDerivazioni)
        Me.Controls.Add(Me.txtInterasse)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmbMateriale)
        Me.Controls.Add(Me.TextBoxX1)
        Me.Controls.Add(Me.txtL)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtKv001_mandata)
        Me.Controls.Add(Me.txtH)
        Me.Controls.Add(Me.lblPerditeNome1)
        Me.Controls.Add(Me.lblPerdite1)
        Me.Controls.Add(Me.txtDiametro)
        Me.Controls.Add(Me.txtFiInt)
        Me.Controls.Add(Me.Label12)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchivioCollettori"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.UpDownDerivazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRegistra As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents UpDownDerivazioni As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtModello As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProduttore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblPerditeNome1 As System.Windows.Forms.Label
    Friend WithEvents txtKv001_mandata As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPerdite1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFiInt As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDiametro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtInterasse As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtH As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblPerdite2 As System.Windows.Forms.Label
    Friend WithEvents lblPerditeNome2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDiametroDerivazioni As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCapitolato As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtKv001_ritorno As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrImage1 As Archivi.ctrImage
    Friend WithEvents CtrGraficoPerditePortate1 As Archivi.ctrGraficoPerditePortate
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPerditeCsi1 As System.Windows.Forms.Label
    Friend WithEvents lblPerditeCsi2 As System.Windows.Forms.Label
    Friend WithEvents Label25 As Label
    Friend WithEvents cmbMetodoDiCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Public WithEvents Checkprf As CheckBox
End Class
End Namespace
