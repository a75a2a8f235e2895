Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchivioPannelloFotovoltaico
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
    'Può essere modificata l'utilizzo di Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchivioPannelloFotovoltaico))
        Me.btnRegistra = New System.Windows.Forms.Button
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butCambiaDepliant = New System.Windows.Forms.Button
        Me.butEsploraSito = New System.Windows.Forms.Button
        Me.chkPreferito = New System.Windows.Forms.CheckBox
        Me.PanelUp = New System.Windows.Forms.Panel
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkAltriDettagli = New System.Windows.Forms.CheckBox
        Me.txtAltezza = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBase = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtRendimento = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtNOCT = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtK1 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtEffPannello = New System.Windows.Forms.TextBox
        Me.txtIncMax = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtIncMin = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSupAssorbente = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtModello = New System.Windows.Forms.TextBox
        Me.txtMarca = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPeso = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtCertificato = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCosto = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtDepliant = New System.Windows.Forms.TextBox
        Me.txtSitoWeb = New System.Windows.Forms.TextBox
        Me.OFD = New System.Windows.Forms.OpenFileDialog
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelUp.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        'butCambiaDepliant
        '
        Me.butCambiaDepliant.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.butCambiaDepliant, "butCambiaDepliant")
        Me.butCambiaDepliant.Name = "butCambiaDepliant"
        Me.ToolTip1.SetToolTip(Me.butCambiaDepliant, resources.GetString("butCambiaDepliant.ToolTip"))
        Me.butCambiaDepliant.UseVisualStyleBackColor = False
        '
        'butEsploraSito
        '
        Me.butEsploraSito.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.butEsploraSito, "butEsploraSito")
        Me.butEsploraSito.Name = "butEsploraSito"
        Me.ToolTip1.SetToolTip(Me.butEsploraSito, resources.GetString("butEsploraSito.ToolTip"))
        Me.butEsploraSito.UseVisualStyleBackColor = False
        '
        'chkPreferito
        '
        resources.ApplyResources(Me.chkPreferito, "chkPreferito")
        Me.chkPreferito.BackColor = System.Drawing.Color.Transparent
        Me.chkPreferito.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPreferito.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPreferito.Name = "chkPreferito"
        Me.ToolTip1.SetToolTip(Me.chkPreferito, resources.GetString("chkPreferito.ToolTip"))
        Me.chkPreferito.UseVisualStyleBackColor = False
        '
        'PanelUp
        '
        resources.ApplyResources(Me.PanelUp, "PanelUp")
        Me.PanelUp.Controls.Add(Me.cmbTipo)
        Me.PanelUp.Controls.Add(Me.chkAltriDettagli)
        Me.PanelUp.Controls.Add(Me.txtAltezza)
        Me.PanelUp.Controls.Add(Me.Label1)
        Me.PanelUp.Controls.Add(Me.txtBase)
        Me.PanelUp.Controls.Add(Me.Label14)
        Me.PanelUp.Controls.Add(Me.Label2)
        Me.PanelUp.Controls.Add(Me.Label12)
        Me.PanelUp.Controls.Add(Me.txtRendimento)
        Me.PanelUp.Controls.Add(Me.Label9)
        Me.PanelUp.Controls.Add(Me.txtNOCT)
        Me.PanelUp.Controls.Add(Me.Label20)
        Me.PanelUp.Controls.Add(Me.Label24)
        Me.PanelUp.Controls.Add(Me.Label8)
        Me.PanelUp.Controls.Add(Me.Label7)
        Me.PanelUp.Controls.Add(Me.txtK1)
        Me.PanelUp.Controls.Add(Me.Label27)
        Me.PanelUp.Controls.Add(Me.Label30)
        Me.PanelUp.Controls.Add(Me.Label31)
        Me.PanelUp.Controls.Add(Me.txtEffPannello)
        Me.PanelUp.Controls.Add(Me.txtIncMax)
        Me.PanelUp.Controls.Add(Me.Label23)
        Me.PanelUp.Controls.Add(Me.Label25)
        Me.PanelUp.Controls.Add(Me.txtIncMin)
        Me.PanelUp.Controls.Add(Me.Label10)
        Me.PanelUp.Controls.Add(Me.Label11)
        Me.PanelUp.Controls.Add(Me.txtSupAssorbente)
        Me.PanelUp.Controls.Add(Me.Label13)
        Me.PanelUp.Controls.Add(Me.txtModello)
        Me.PanelUp.Controls.Add(Me.txtMarca)
        Me.PanelUp.Controls.Add(Me.Label4)
        Me.PanelUp.Controls.Add(Me.Label3)
        Me.PanelUp.Name = "PanelUp"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'chkAltriDettagli
        '
        resources.ApplyResources(Me.chkAltriDettagli, "chkAltriDettagli")
        Me.chkAltriDettagli.Name = "chkAltriDettagli"
        Me.chkAltriDettagli.UseVisualStyleBackColor = True
        '
        'txtAltezza
        '
        resources.ApplyResources(Me.txtAltezza, "txtAltezza")
        Me.txtAltezza.Name = "txtAltezza"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtBase
        '
        resources.ApplyResources(Me.txtBase, "txtBase")
        Me.txtBase.Name = "txtBase"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtRendimento
        '
        resources.ApplyResources(Me.txtRendimento, "txtRendimento")
        Me.txtRendimento.Name = "txtRendimento"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtNOCT
        '
        resources.ApplyResources(Me.txtNOCT, "txtNOCT")
        Me.txtNOCT.Name = "txtNOCT"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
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
        'txtK1
        '
        resources.ApplyResources(Me.txtK1, "txtK1")
        Me.txtK1.Name = "txtK1"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'txtEffPannello
        '
        resources.ApplyResources(Me.txtEffPannello, "txtEffPannello")
        Me.txtEffPannello.Name = "txtEffPannello"
        '
        'txtIncMax
        '
        resources.ApplyResources(Me.txtIncMax, "txtIncMax")
        Me.txtIncMax.Name = "txtIncMax"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'txtIncMin
        '
        resources.ApplyResources(Me.txtIncMin, "txtIncMin")
        Me.txtIncMin.Name = "txtIncMin"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtSupAssorbente
        '
        resources.ApplyResources(Me.txtSupAssorbente, "txtSupAssorbente")
        Me.txtSupAssorbente.Name = "txtSupAssorbente"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        '
        'txtMarca
        '
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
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
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtPeso
        '
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtCertificato
        '
        resources.ApplyResources(Me.txtCertificato, "txtCertificato")
        Me.txtCertificato.Name = "txtCertificato"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtCosto
        '
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        Me.txtNote.Name = "txtNote"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'txtDepliant
        '
        Me.txtDepliant.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtDepliant, "txtDepliant")
        Me.txtDepliant.ForeColor = System.Drawing.Color.Black
        Me.txtDepliant.Name = "txtDepliant"
        Me.txtDepliant.ReadOnly = True
        '
        'txtSitoWeb
        '
        resources.ApplyResources(Me.txtSitoWeb, "txtSitoWeb")
        Me.txtSitoWeb.Name = "txtSitoWeb"
        '
        'OFD
        '
        Me.OFD.CheckPathExists = False
        Me.OFD.FileName = "OFD"
        '
        'PanelBottom
        '
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.BackColor = System.Drawing.Color.White
        Me.PanelBottom.Controls.Add(Me.Label19)
        Me.PanelBottom.Controls.Add(Me.Label48)
        Me.PanelBottom.Controls.Add(Me.Label17)
        Me.PanelBottom.Controls.Add(Me.txtDepliant)
        Me.PanelBottom.Controls.Add(Me.Label47)
        Me.PanelBottom.Controls.Add(Me.txtPeso)
        Me.PanelBottom.Controls.Add(Me.txtSitoWeb)
        Me.PanelBottom.Controls.Add(Me.txtNote)
        Me.PanelBottom.Controls.Add(Me.butCambiaDepliant)
        Me.PanelBottom.Controls.Add(Me.Label50)
        Me.PanelBottom.Controls.Add(Me.txtCertificato)
        Me.PanelBottom.Controls.Add(Me.txtCosto)
        Me.PanelBottom.Controls.Add(Me.butEsploraSito)
        Me.PanelBottom.Controls.Add(Me.Label5)
        Me.PanelBottom.Controls.Add(Me.Label18)
        Me.PanelBottom.Controls.Add(Me.Label6)
        Me.PanelBottom.Name = "PanelBottom"
        '
        'BackgroundWorker1
        '
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.PanelBottom)
        Me.Panel1.Controls.Add(Me.PanelUp)
        Me.Panel1.Name = "Panel1"
        '
        'frmArchivioPannelloFotovoltaico
        '
        Me.AcceptButton = Me.btnRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnChiudi
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.btnRegistra)
        Me.Controls.Add(Me.chkPreferito)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchivioPannelloFotovoltaico"
        Me.PanelUp.ResumeLayout(False)
        Me.PanelUp.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRegistra As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PanelUp As System.Windows.Forms.Panel
    Friend WithEvents txtModello As System.Windows.Forms.TextBox
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents butCambiaDepliant As System.Windows.Forms.Button
    Friend WithEvents butEsploraSito As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCosto As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtDepliant As System.Windows.Forms.TextBox
    Friend WithEvents txtSitoWeb As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNOCT As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtK1 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtEffPannello As System.Windows.Forms.TextBox
    Friend WithEvents txtIncMax As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtIncMin As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSupAssorbente As System.Windows.Forms.TextBox
    Friend WithEvents chkPreferito As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRendimento As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificato As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtAltezza As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBase As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPeso As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents chkAltriDettagli As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
