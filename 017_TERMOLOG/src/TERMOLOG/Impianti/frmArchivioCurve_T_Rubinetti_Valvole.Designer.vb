Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmArchivioCurve_T_Rubinetti_Valvole
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchivioCurve_T_Rubinetti_Valvole))
        Me.btnRegistra = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCsi = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Checkprf = New System.Windows.Forms.CheckBox()
        Me.lblUM = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCosto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbMetodoDiCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.txtCapitolato = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProduttore = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtModello = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDiametro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFiInt = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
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
        'ToolTip1
        '
        '
        'txtCsi
        '
        Me.txtCsi.Border.Class = "TextBoxBorder"
        Me.txtCsi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCsi, "txtCsi")
        Me.txtCsi.Name = "txtCsi"
        Me.ToolTip1.SetToolTip(Me.txtCsi, resources.GetString("txtCsi.ToolTip"))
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
        'lblUM
        '
        resources.ApplyResources(Me.lblUM, "lblUM")
        Me.lblUM.Name = "lblUM"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'lblTipo
        '
        resources.ApplyResources(Me.lblTipo, "lblTipo")
        Me.lblTipo.Name = "lblTipo"
        '
        'cmbTipo
        '
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtCosto
        '
        Me.txtCosto.Border.Class = "TextBoxBorder"
        Me.txtCosto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbMateriale
        '
        Me.cmbMateriale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbMateriale, "cmbMateriale")
        Me.cmbMateriale.ForeColor = System.Drawing.Color.Black
        Me.cmbMateriale.FormattingEnabled = True
        Me.cmbMateriale.Name = "cmbMateriale"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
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
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        resources.ApplyResources(Me.cmbMetodoDiCalcolo, "cmbMetodoDiCalcolo")
        Me.cmbMetodoDiCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoDiCalcolo.FormattingEnabled = True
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
        Me.txtCapitolato.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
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
        Me.txtProduttore.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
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
        Me.txtModello.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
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
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        '
        '
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtDiametro
        '
        Me.txtDiametro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtDiametro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.txtDiametro, "txtDiametro")
        Me.txtDiametro.ForeColor = System.Drawing.Color.Black
        Me.txtDiametro.FormattingEnabled = True
        Me.txtDiametro.Name = "txtDiametro"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtFiInt
        '
        Me.txtFiInt.Border.Class = "TextBoxBorder"
        Me.txtFiInt.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtFiInt, "txtFiInt")
        Me.txtFiInt.Name = "txtFiInt"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        '
        'frmArchivioCurve_T_Rubinetti_Valvole
        '
        Me.AcceptButton = Me.btnRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnChiudi
        Me.Controls.Add(Me.Checkprf)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFiInt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtDiametro)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.txtProduttore)
        Me.Controls.Add(Me.txtModello)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtCapitolato)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.cmbMetodoDiCalcolo)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.btnRegistra)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblUM)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtCsi)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCosto)
        Me.Controls.Add(Me.cmbMateriale)
        Me.Controls.Add(Me.Label8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchivioCurve_T_Rubinetti_Valvole"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnRegistra As Button
    Friend WithEvents btnChiudi As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtCosto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTipo As Label
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUM As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtCsi As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label25 As Label
    Friend WithEvents cmbMetodoDiCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents CtrImage1 As TERMOLOG.Archivi.ctrImage
    Friend WithEvents txtCapitolato As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProduttore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtModello As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDiametro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents txtFiInt As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label12 As Label
    Friend WithEvents Label5 As Label
    Public WithEvents Checkprf As CheckBox
End Class
End Namespace
