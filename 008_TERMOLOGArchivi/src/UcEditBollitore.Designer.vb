<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditBollitore
    Inherits RensaTra.SearchAndEdit.EditControlBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditBollitore))
        Me.tblDati = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.lookupProduttore = New TERMOLOG.Archivi.Lookup.LookupProduttori()
        Me.txtModello = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbServizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDIum = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDNum = New System.Windows.Forms.Label()
        Me.lblDiamN = New System.Windows.Forms.Label()
        Me.lblMateriale = New System.Windows.Forms.Label()
        Me.txtKboll = New RensaTra.Controlli.LogicalTextBox()
        Me.txtVolume = New RensaTra.Controlli.LogicalTextBox()
        Me.txtLambda = New RensaTra.Controlli.LogicalTextBox()
        Me.lblDiamI = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDim1 = New System.Windows.Forms.Label()
        Me.lblD1um = New System.Windows.Forms.Label()
        Me.lblSpess = New System.Windows.Forms.Label()
        Me.txtSuperficie = New RensaTra.Controlli.LogicalTextBox()
        Me.lblSpessum = New System.Windows.Forms.Label()
        Me.txtSpessore = New RensaTra.Controlli.LogicalTextBox()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.pictureBox = New RensaTra.Controlli.LogicalPictureBox()
        Me.tblDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblDati
        '
        resources.ApplyResources(Me.tblDati, "tblDati")
        Me.tblDati.Controls.Add(Me.Label4, 0, 9)
        Me.tblDati.Controls.Add(Me.Label15, 2, 7)
        Me.tblDati.Controls.Add(Me.txtNome, 1, 1)
        Me.tblDati.Controls.Add(Me.lookupProduttore, 1, 0)
        Me.tblDati.Controls.Add(Me.txtModello, 1, 2)
        Me.tblDati.Controls.Add(Me.cmbServizio, 1, 3)
        Me.tblDati.Controls.Add(Me.Label3, 0, 2)
        Me.tblDati.Controls.Add(Me.Label2, 0, 1)
        Me.tblDati.Controls.Add(Me.lblDIum, 2, 5)
        Me.tblDati.Controls.Add(Me.Label1, 0, 0)
        Me.tblDati.Controls.Add(Me.lblDNum, 2, 4)
        Me.tblDati.Controls.Add(Me.lblDiamN, 0, 4)
        Me.tblDati.Controls.Add(Me.lblMateriale, 0, 3)
        Me.tblDati.Controls.Add(Me.txtKboll, 1, 4)
        Me.tblDati.Controls.Add(Me.txtVolume, 1, 5)
        Me.tblDati.Controls.Add(Me.txtLambda, 1, 8)
        Me.tblDati.Controls.Add(Me.lblDiamI, 0, 5)
        Me.tblDati.Controls.Add(Me.Label13, 0, 7)
        Me.tblDati.Controls.Add(Me.lblDim1, 0, 8)
        Me.tblDati.Controls.Add(Me.lblD1um, 2, 8)
        Me.tblDati.Controls.Add(Me.lblSpess, 0, 6)
        Me.tblDati.Controls.Add(Me.txtSuperficie, 1, 6)
        Me.tblDati.Controls.Add(Me.lblSpessum, 2, 6)
        Me.tblDati.Controls.Add(Me.txtSpessore, 1, 7)
        Me.tblDati.Controls.Add(Me.btnPreferito, 1, 9)
        Me.tblDati.Name = "tblDati"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.AutoValidazione = True
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.tblDati.SetColumnSpan(Me.txtNome, 2)
        Me.txtNome.IsRequired = True
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.txtNome.ValoreMaxValidazione = 0.0R
        Me.txtNome.ValoreMinValidazione = 0.0R
        '
        'lookupProduttore
        '
        Me.lookupProduttore.AbilitaModifica = False
        resources.ApplyResources(Me.lookupProduttore, "lookupProduttore")
        Me.lookupProduttore.AutoValidazione = True
        Me.lookupProduttore.BackColor = System.Drawing.Color.White
        Me.lookupProduttore.CampoID = "IDProduttore"
        Me.lookupProduttore.CampoRicerca = "RagioneSociale"
        Me.tblDati.SetColumnSpan(Me.lookupProduttore, 2)
        Me.lookupProduttore.ID = -1
        Me.lookupProduttore.IsRequired = True
        Me.lookupProduttore.Name = "lookupProduttore"
        Me.lookupProduttore.TextRicerca = Nothing
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.AutoValidazione = True
        Me.txtModello.BackColor = System.Drawing.Color.White
        Me.tblDati.SetColumnSpan(Me.txtModello, 2)
        Me.txtModello.IsRequired = True
        Me.txtModello.Name = "txtModello"
        Me.txtModello.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtModello.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtModello.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.txtModello.ValoreMaxValidazione = 0.0R
        Me.txtModello.ValoreMinValidazione = 0.0R
        '
        'cmbServizio
        '
        Me.tblDati.SetColumnSpan(Me.cmbServizio, 2)
        resources.ApplyResources(Me.cmbServizio, "cmbServizio")
        Me.cmbServizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio.FormattingEnabled = True
        Me.cmbServizio.Name = "cmbServizio"
        Me.cmbServizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblDIum
        '
        resources.ApplyResources(Me.lblDIum, "lblDIum")
        Me.lblDIum.Name = "lblDIum"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblDNum
        '
        resources.ApplyResources(Me.lblDNum, "lblDNum")
        Me.lblDNum.Name = "lblDNum"
        '
        'lblDiamN
        '
        resources.ApplyResources(Me.lblDiamN, "lblDiamN")
        Me.lblDiamN.Name = "lblDiamN"
        '
        'lblMateriale
        '
        resources.ApplyResources(Me.lblMateriale, "lblMateriale")
        Me.lblMateriale.Name = "lblMateriale"
        '
        'txtKboll
        '
        resources.ApplyResources(Me.txtKboll, "txtKboll")
        Me.txtKboll.AutoValidazione = True
        Me.txtKboll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtKboll.IsRequired = True
        Me.txtKboll.Name = "txtKboll"
        Me.txtKboll.NumeroDecimali = 4
        Me.txtKboll.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico_NoNeg
        Me.txtKboll.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Stretto
        Me.txtKboll.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtKboll.ValoreMaxValidazione = 999.9999R
        Me.txtKboll.ValoreMinValidazione = 0.0R
        '
        'txtVolume
        '
        resources.ApplyResources(Me.txtVolume, "txtVolume")
        Me.txtVolume.AutoValidazione = True
        Me.txtVolume.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVolume.IsRequired = True
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.NumeroDecimali = 1
        Me.txtVolume.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico_NoNeg
        Me.txtVolume.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Stretto
        Me.txtVolume.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVolume.ValoreMaxValidazione = 99999.9R
        Me.txtVolume.ValoreMinValidazione = 0.0R
        '
        'txtLambda
        '
        resources.ApplyResources(Me.txtLambda, "txtLambda")
        Me.txtLambda.AutoValidazione = True
        Me.txtLambda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLambda.IsRequired = True
        Me.txtLambda.Name = "txtLambda"
        Me.txtLambda.NumeroDecimali = 5
        Me.txtLambda.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico_NoNeg
        Me.txtLambda.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Stretto
        Me.txtLambda.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtLambda.ValoreMaxValidazione = 1.0R
        Me.txtLambda.ValoreMinValidazione = 0.0R
        '
        'lblDiamI
        '
        resources.ApplyResources(Me.lblDiamI, "lblDiamI")
        Me.lblDiamI.Name = "lblDiamI"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'lblDim1
        '
        resources.ApplyResources(Me.lblDim1, "lblDim1")
        Me.lblDim1.Name = "lblDim1"
        '
        'lblD1um
        '
        resources.ApplyResources(Me.lblD1um, "lblD1um")
        Me.lblD1um.Name = "lblD1um"
        '
        'lblSpess
        '
        resources.ApplyResources(Me.lblSpess, "lblSpess")
        Me.lblSpess.Name = "lblSpess"
        '
        'txtSuperficie
        '
        resources.ApplyResources(Me.txtSuperficie, "txtSuperficie")
        Me.txtSuperficie.AutoValidazione = True
        Me.txtSuperficie.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSuperficie.IsRequired = True
        Me.txtSuperficie.Name = "txtSuperficie"
        Me.txtSuperficie.NumeroDecimali = 4
        Me.txtSuperficie.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico_NoNeg
        Me.txtSuperficie.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Stretto
        Me.txtSuperficie.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtSuperficie.ValoreMaxValidazione = 999.9999R
        Me.txtSuperficie.ValoreMinValidazione = 0.0R
        '
        'lblSpessum
        '
        resources.ApplyResources(Me.lblSpessum, "lblSpessum")
        Me.lblSpessum.Name = "lblSpessum"
        '
        'txtSpessore
        '
        resources.ApplyResources(Me.txtSpessore, "txtSpessore")
        Me.txtSpessore.AutoValidazione = True
        Me.txtSpessore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSpessore.IsRequired = True
        Me.txtSpessore.Name = "txtSpessore"
        Me.txtSpessore.NumeroDecimali = 1
        Me.txtSpessore.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico_NoNeg
        Me.txtSpessore.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Stretto
        Me.txtSpessore.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtSpessore.ValoreMaxValidazione = 999.9R
        Me.txtSpessore.ValoreMinValidazione = 0.0R
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnPreferito, "btnPreferito")
        Me.btnPreferito.AutoCheckOnClick = True
        Me.btnPreferito.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnPreferito.FocusCuesEnabled = False
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'pictureBox
        '
        resources.ApplyResources(Me.pictureBox, "pictureBox")
        Me.pictureBox.BackColor = System.Drawing.Color.White
        Me.pictureBox.Name = "pictureBox"
        '
        'UcEditBollitore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pictureBox)
        Me.Controls.Add(Me.tblDati)
        Me.Name = "UcEditBollitore"
        Me.tblDati.ResumeLayout(False)
        Me.tblDati.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblDati As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbServizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblDIum As System.Windows.Forms.Label
    Friend WithEvents lblDNum As System.Windows.Forms.Label
    Friend WithEvents lblDiamN As System.Windows.Forms.Label
    Friend WithEvents lblMateriale As System.Windows.Forms.Label
    Friend WithEvents txtKboll As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtVolume As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLambda As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblDiamI As System.Windows.Forms.Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lblDim1 As Label
    Friend WithEvents lblD1um As Label
    Friend WithEvents lblSpess As Label
    Friend WithEvents txtSuperficie As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblSpessum As Label
    Friend WithEvents txtSpessore As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtModello As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents pictureBox As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents lookupProduttore As Lookup.LookupProduttori
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX
End Class
