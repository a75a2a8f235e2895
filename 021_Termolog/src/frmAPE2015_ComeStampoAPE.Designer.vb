<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAPE2015_ComeStampoAPE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAPE2015_ComeStampoAPE))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CANCEL_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.cmbOggettoAttestato = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.DateTimePickerScadenza = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtnumunita = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.DateTimePickerRilascio = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCodiceIdentificativo = New System.Windows.Forms.TextBox
        Me.LookupProprietario = New TERMOLOG.Archivi.Lookup.ComboAnagrafica
        Me.LookupCertificatore = New TERMOLOG.Archivi.Lookup.ComboAnagrafica
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbTipoCertificatore = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem
        Me.txtIndip = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtInfoAgg = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtInfoMiglioramento = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.txtnumunita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.CANCEL_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'CANCEL_Button
        '
        resources.ApplyResources(Me.CANCEL_Button, "CANCEL_Button")
        Me.CANCEL_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CANCEL_Button.Name = "CANCEL_Button"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'cmbOggettoAttestato
        '
        resources.ApplyResources(Me.cmbOggettoAttestato, "cmbOggettoAttestato")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbOggettoAttestato, 3)
        Me.cmbOggettoAttestato.DisplayMember = "Text"
        Me.cmbOggettoAttestato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOggettoAttestato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOggettoAttestato.ForeColor = System.Drawing.Color.Black
        Me.cmbOggettoAttestato.FormattingEnabled = True
        Me.cmbOggettoAttestato.Name = "cmbOggettoAttestato"
        Me.cmbOggettoAttestato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.DateTimePickerScadenza, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbOggettoAttestato, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtnumunita, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.DateTimePickerRilascio, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCodiceIdentificativo, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LookupProprietario, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LookupCertificatore, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoCertificatore, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonX1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtIndip, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInfoAgg, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInfoMiglioramento, 0, 13)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'DateTimePickerScadenza
        '
        resources.ApplyResources(Me.DateTimePickerScadenza, "DateTimePickerScadenza")
        Me.DateTimePickerScadenza.Name = "DateTimePickerScadenza"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtnumunita
        '
        resources.ApplyResources(Me.txtnumunita, "txtnumunita")
        Me.txtnumunita.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtnumunita.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtnumunita.Name = "txtnumunita"
        Me.txtnumunita.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'DateTimePickerRilascio
        '
        resources.ApplyResources(Me.DateTimePickerRilascio, "DateTimePickerRilascio")
        Me.DateTimePickerRilascio.Name = "DateTimePickerRilascio"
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
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtCodiceIdentificativo
        '
        resources.ApplyResources(Me.txtCodiceIdentificativo, "txtCodiceIdentificativo")
        Me.txtCodiceIdentificativo.Name = "txtCodiceIdentificativo"
        Me.ToolTip1.SetToolTip(Me.txtCodiceIdentificativo, resources.GetString("txtCodiceIdentificativo.ToolTip"))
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'cmbTipoCertificatore
        '
        resources.ApplyResources(Me.cmbTipoCertificatore, "cmbTipoCertificatore")
        Me.cmbTipoCertificatore.DisplayMember = "Text"
        Me.cmbTipoCertificatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCertificatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCertificatore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCertificatore.FormattingEnabled = True
        Me.cmbTipoCertificatore.Name = "cmbTipoCertificatore"
        Me.cmbTipoCertificatore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.TableLayoutPanel2.SetColumnSpan(Me.ButtonX1, 2)
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4})
        Me.ButtonX1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.ButtonX1, resources.GetString("ButtonX1.ToolTip"))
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
        'txtIndip
        '
        resources.ApplyResources(Me.txtIndip, "txtIndip")
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtIndip, 4)
        Me.txtIndip.Name = "txtIndip"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label6, 3)
        Me.Label6.Name = "Label6"
        '
        'txtInfoAgg
        '
        resources.ApplyResources(Me.txtInfoAgg, "txtInfoAgg")
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInfoAgg, 4)
        Me.txtInfoAgg.Name = "txtInfoAgg"
        Me.ToolTip1.SetToolTip(Me.txtInfoAgg, resources.GetString("txtInfoAgg.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label7, 3)
        Me.Label7.Name = "Label7"
        '
        'txtInfoMiglioramento
        '
        resources.ApplyResources(Me.txtInfoMiglioramento, "txtInfoMiglioramento")
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInfoMiglioramento, 4)
        Me.txtInfoMiglioramento.Name = "txtInfoMiglioramento"
        Me.ToolTip1.SetToolTip(Me.txtInfoMiglioramento, resources.GetString("txtInfoMiglioramento.ToolTip"))
        '
        'frmAPE2015_ComeStampoAPE
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.CANCEL_Button
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAPE2015_ComeStampoAPE"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.txtnumunita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Private WithEvents cmbOggettoAttestato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtnumunita As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerRilascio As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtIndip As System.Windows.Forms.TextBox
    Friend WithEvents txtInfoAgg As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtInfoMiglioramento As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceIdentificativo As System.Windows.Forms.TextBox
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LookupProprietario As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents LookupCertificatore As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents CANCEL_Button As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents cmbTipoCertificatore As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
