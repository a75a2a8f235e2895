<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAPE2015_EsportaXML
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAPE2015_EsportaXML))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtInfoMiglioramento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtInfoAgg = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndip = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodiceIdentificativo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LookupCertificatore = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.LookupProprietario = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.DateTimeScadenza = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DateTimeRilascio = New System.Windows.Forms.DateTimePicker()
        Me.lblInfoAgg = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbTipoCertificatore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbOggettoAttestato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtnumunita = New System.Windows.Forms.NumericUpDown()
        Me.lblAnnoInstallazione = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtAnnoIlluminazione = New System.Windows.Forms.NumericUpDown()
        Me.lblAnnoIlluminazione = New System.Windows.Forms.Label()
        Me.lblAnnoVentilazione = New System.Windows.Forms.Label()
        Me.txtAnnoVentilazione = New System.Windows.Forms.NumericUpDown()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.txtnumunita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.txtAnnoIlluminazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnnoVentilazione, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'cmbUI
        '
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbUI, 3)
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.txtInfoMiglioramento, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInfoAgg, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtIndip, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCodiceIdentificativo, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LookupCertificatore, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.LookupProprietario, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.DateTimeScadenza, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUI, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbUI, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.DateTimeRilascio, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblInfoAgg, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonX1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoCertificatore, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAnnoInstallazione, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 1, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'txtInfoMiglioramento
        '
        '
        '
        '
        Me.txtInfoMiglioramento.Border.Class = "TextBoxBorder"
        Me.txtInfoMiglioramento.Border.CornerDiameter = 2
        Me.txtInfoMiglioramento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInfoMiglioramento, 3)
        resources.ApplyResources(Me.txtInfoMiglioramento, "txtInfoMiglioramento")
        Me.txtInfoMiglioramento.Name = "txtInfoMiglioramento"
        Me.txtInfoMiglioramento.PreventEnterBeep = True
        Me.txtInfoMiglioramento.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtInfoAgg
        '
        '
        '
        '
        Me.txtInfoAgg.Border.Class = "TextBoxBorder"
        Me.txtInfoAgg.Border.CornerDiameter = 2
        Me.txtInfoAgg.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInfoAgg, 3)
        resources.ApplyResources(Me.txtInfoAgg, "txtInfoAgg")
        Me.txtInfoAgg.Name = "txtInfoAgg"
        Me.txtInfoAgg.PreventEnterBeep = True
        '
        'txtIndip
        '
        '
        '
        '
        Me.txtIndip.Border.Class = "TextBoxBorder"
        Me.txtIndip.Border.CornerDiameter = 2
        Me.txtIndip.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtIndip, 3)
        resources.ApplyResources(Me.txtIndip, "txtIndip")
        Me.txtIndip.Name = "txtIndip"
        Me.txtIndip.PreventEnterBeep = True
        '
        'txtCodiceIdentificativo
        '
        '
        '
        '
        Me.txtCodiceIdentificativo.Border.Class = "TextBoxBorder"
        Me.txtCodiceIdentificativo.Border.CornerDiameter = 2
        Me.txtCodiceIdentificativo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCodiceIdentificativo, "txtCodiceIdentificativo")
        Me.txtCodiceIdentificativo.Name = "txtCodiceIdentificativo"
        Me.txtCodiceIdentificativo.PreventEnterBeep = True
        '
        'LookupCertificatore
        '
        resources.ApplyResources(Me.LookupCertificatore, "LookupCertificatore")
        Me.LookupCertificatore.BackColor = System.Drawing.Color.White
        Me.LookupCertificatore.CampoID = "IDAnagrafica"
        Me.LookupCertificatore.CampoRicerca = "Anagrafica"
        Me.LookupCertificatore.ID = -1
        Me.LookupCertificatore.Name = "LookupCertificatore"
        Me.LookupCertificatore.TextRicerca = Nothing
        '
        'LookupProprietario
        '
        resources.ApplyResources(Me.LookupProprietario, "LookupProprietario")
        Me.LookupProprietario.BackColor = System.Drawing.Color.White
        Me.LookupProprietario.CampoID = "IDAnagrafica"
        Me.LookupProprietario.CampoRicerca = "Anagrafica"
        Me.TableLayoutPanel2.SetColumnSpan(Me.LookupProprietario, 3)
        Me.LookupProprietario.ID = -1
        Me.LookupProprietario.Name = "LookupProprietario"
        Me.LookupProprietario.TextRicerca = Nothing
        '
        'DateTimeScadenza
        '
        resources.ApplyResources(Me.DateTimeScadenza, "DateTimeScadenza")
        Me.DateTimeScadenza.Name = "DateTimeScadenza"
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
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'DateTimeRilascio
        '
        resources.ApplyResources(Me.DateTimeRilascio, "DateTimeRilascio")
        Me.DateTimeRilascio.Name = "DateTimeRilascio"
        '
        'lblInfoAgg
        '
        resources.ApplyResources(Me.lblInfoAgg, "lblInfoAgg")
        Me.lblInfoAgg.Name = "lblInfoAgg"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4})
        Me.ButtonX1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.GlobalItem = False
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.GlobalItem = False
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.GlobalItem = False
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        'cmbTipoCertificatore
        '
        Me.cmbTipoCertificatore.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoCertificatore, "cmbTipoCertificatore")
        Me.cmbTipoCertificatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCertificatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCertificatore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCertificatore.FormattingEnabled = True
        Me.cmbTipoCertificatore.Name = "cmbTipoCertificatore"
        Me.cmbTipoCertificatore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.cmbOggettoAttestato)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtnumunita)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'cmbOggettoAttestato
        '
        resources.ApplyResources(Me.cmbOggettoAttestato, "cmbOggettoAttestato")
        Me.cmbOggettoAttestato.DisplayMember = "Text"
        Me.cmbOggettoAttestato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOggettoAttestato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOggettoAttestato.ForeColor = System.Drawing.Color.Black
        Me.cmbOggettoAttestato.FormattingEnabled = True
        Me.cmbOggettoAttestato.Name = "cmbOggettoAttestato"
        Me.cmbOggettoAttestato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtnumunita
        '
        resources.ApplyResources(Me.txtnumunita, "txtnumunita")
        Me.txtnumunita.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtnumunita.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtnumunita.Name = "txtnumunita"
        Me.txtnumunita.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblAnnoInstallazione
        '
        resources.ApplyResources(Me.lblAnnoInstallazione, "lblAnnoInstallazione")
        Me.lblAnnoInstallazione.Name = "lblAnnoInstallazione"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAnnoIlluminazione, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblAnnoIlluminazione, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblAnnoVentilazione, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAnnoVentilazione, 3, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'txtAnnoIlluminazione
        '
        resources.ApplyResources(Me.txtAnnoIlluminazione, "txtAnnoIlluminazione")
        Me.txtAnnoIlluminazione.Maximum = New Decimal(New Integer() {2200, 0, 0, 0})
        Me.txtAnnoIlluminazione.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.txtAnnoIlluminazione.Name = "txtAnnoIlluminazione"
        Me.txtAnnoIlluminazione.Value = New Decimal(New Integer() {2020, 0, 0, 0})
        '
        'lblAnnoIlluminazione
        '
        resources.ApplyResources(Me.lblAnnoIlluminazione, "lblAnnoIlluminazione")
        Me.lblAnnoIlluminazione.Name = "lblAnnoIlluminazione"
        '
        'lblAnnoVentilazione
        '
        resources.ApplyResources(Me.lblAnnoVentilazione, "lblAnnoVentilazione")
        Me.lblAnnoVentilazione.Name = "lblAnnoVentilazione"
        '
        'txtAnnoVentilazione
        '
        resources.ApplyResources(Me.txtAnnoVentilazione, "txtAnnoVentilazione")
        Me.txtAnnoVentilazione.Maximum = New Decimal(New Integer() {2200, 0, 0, 0})
        Me.txtAnnoVentilazione.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.txtAnnoVentilazione.Name = "txtAnnoVentilazione"
        Me.txtAnnoVentilazione.Value = New Decimal(New Integer() {2020, 0, 0, 0})
        '
        'frmAPE2015_EsportaXML
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAPE2015_EsportaXML"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtnumunita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.txtAnnoIlluminazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnnoVentilazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblUI As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents cmbOggettoAttestato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtnumunita As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateTimeRilascio As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblInfoAgg As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DateTimeScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents LookupProprietario As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents LookupCertificatore As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents cmbTipoCertificatore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblAnnoVentilazione As System.Windows.Forms.Label
    Friend WithEvents lblAnnoIlluminazione As System.Windows.Forms.Label
    Friend WithEvents lblAnnoInstallazione As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtCodiceIdentificativo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtInfoMiglioramento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtInfoAgg As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndip As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAnnoIlluminazione As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAnnoVentilazione As System.Windows.Forms.NumericUpDown

End Class
