<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcEditVaso
    Inherits RensaTra.SearchAndEdit.EditControlBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditVaso))
        Me.TabControl = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageScheda = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.grpDati = New System.Windows.Forms.GroupBox()
        Me.tblDati = New System.Windows.Forms.TableLayoutPanel()
        Me.rdFemmina = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.rdMaschio = New System.Windows.Forms.RadioButton()
        Me.lblPum = New System.Windows.Forms.Label()
        Me.lblVinitum = New System.Windows.Forms.Label()
        Me.lblVinit = New System.Windows.Forms.Label()
        Me.lblC = New System.Windows.Forms.Label()
        Me.txtCapacita = New RensaTra.Controlli.LogicalTextBox()
        Me.lblCum = New System.Windows.Forms.Label()
        Me.txtAcquaInit = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPmax = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbRaccordo = New System.Windows.Forms.ComboBox()
        Me.txtDim1 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblP = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDim1 = New System.Windows.Forms.Label()
        Me.txtDim2 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtDim3 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblD1um = New System.Windows.Forms.Label()
        Me.lblD2um = New System.Windows.Forms.Label()
        Me.lblD3um = New System.Windows.Forms.Label()
        Me.chkCerchio = New System.Windows.Forms.CheckBox()
        Me.lblPP = New System.Windows.Forms.Label()
        Me.txtPrecarica = New RensaTra.Controlli.LogicalTextBox()
        Me.lblPPum = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtPeso = New RensaTra.Controlli.LogicalTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtTmin = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTmax = New RensaTra.Controlli.LogicalTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblDim2 = New System.Windows.Forms.Label()
        Me.lblDim3 = New System.Windows.Forms.Label()
        Me.chkPreferito = New System.Windows.Forms.CheckBox()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCodice = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtModello = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pictureBox = New RensaTra.Controlli.LogicalPictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPageDoc = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.panelDocumenti = New RensaTra.Paragrafo.UcParagrafi()
        Me.TabPageDisegni = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.panelDisegni = New RensaTra.Paragrafo.UcParagrafi()
        Me.lookupProduttore = New TERMOLOG.Archivi.Lookup.LookupProduttori()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPageScheda.SuspendLayout()
        Me.grpDati.SuspendLayout()
        Me.tblDati.SuspendLayout()
        Me.TabPageDoc.SuspendLayout()
        Me.TabPageDisegni.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl.AdjustTopGap = 2
        Me.TabControl.BeforeTouchSize = New System.Drawing.Size(808, 538)
        Me.TabControl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControl.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControl.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControl.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControl.CloseTabOnMiddleClick = False
        Me.TabControl.Controls.Add(Me.TabPageScheda)
        Me.TabControl.Controls.Add(Me.TabPageDoc)
        Me.TabControl.Controls.Add(Me.TabPageDisegni)
        Me.TabControl.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TabControl.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl.ShowSeparator = False
        Me.TabControl.TabPanelBackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControl.ThemeName = "TabRendererDockingWhidbey"
        Me.TabControl.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageScheda
        '
        Me.TabPageScheda.Controls.Add(Me.grpDati)
        Me.TabPageScheda.Controls.Add(Me.chkPreferito)
        Me.TabPageScheda.Controls.Add(Me.cmbTipo)
        Me.TabPageScheda.Controls.Add(Me.Label5)
        Me.TabPageScheda.Controls.Add(Me.txtCodice)
        Me.TabPageScheda.Controls.Add(Me.Label4)
        Me.TabPageScheda.Controls.Add(Me.txtModello)
        Me.TabPageScheda.Controls.Add(Me.Label3)
        Me.TabPageScheda.Controls.Add(Me.txtNome)
        Me.TabPageScheda.Controls.Add(Me.Label2)
        Me.TabPageScheda.Controls.Add(Me.pictureBox)
        Me.TabPageScheda.Controls.Add(Me.Label1)
        Me.TabPageScheda.Controls.Add(Me.lookupProduttore)
        resources.ApplyResources(Me.TabPageScheda, "TabPageScheda")
        Me.TabPageScheda.Image = Nothing
        Me.TabPageScheda.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageScheda.Name = "TabPageScheda"
        Me.TabPageScheda.ShowCloseButton = False
        Me.TabPageScheda.ThemesEnabled = False
        '
        'grpDati
        '
        resources.ApplyResources(Me.grpDati, "grpDati")
        Me.grpDati.Controls.Add(Me.tblDati)
        Me.grpDati.Name = "grpDati"
        Me.grpDati.TabStop = False
        '
        'tblDati
        '
        resources.ApplyResources(Me.tblDati, "tblDati")
        Me.tblDati.Controls.Add(Me.rdFemmina, 4, 4)
        Me.tblDati.Controls.Add(Me.Label15, 2, 4)
        Me.tblDati.Controls.Add(Me.rdMaschio, 3, 4)
        Me.tblDati.Controls.Add(Me.lblPum, 2, 2)
        Me.tblDati.Controls.Add(Me.lblVinitum, 2, 1)
        Me.tblDati.Controls.Add(Me.lblVinit, 0, 1)
        Me.tblDati.Controls.Add(Me.lblC, 0, 0)
        Me.tblDati.Controls.Add(Me.txtCapacita, 1, 0)
        Me.tblDati.Controls.Add(Me.lblCum, 2, 0)
        Me.tblDati.Controls.Add(Me.txtAcquaInit, 1, 1)
        Me.tblDati.Controls.Add(Me.txtPmax, 1, 2)
        Me.tblDati.Controls.Add(Me.cmbRaccordo, 1, 4)
        Me.tblDati.Controls.Add(Me.txtDim1, 1, 5)
        Me.tblDati.Controls.Add(Me.lblP, 0, 2)
        Me.tblDati.Controls.Add(Me.Label13, 0, 4)
        Me.tblDati.Controls.Add(Me.lblDim1, 0, 5)
        Me.tblDati.Controls.Add(Me.txtDim2, 1, 6)
        Me.tblDati.Controls.Add(Me.txtDim3, 1, 7)
        Me.tblDati.Controls.Add(Me.lblD1um, 2, 5)
        Me.tblDati.Controls.Add(Me.lblD2um, 2, 6)
        Me.tblDati.Controls.Add(Me.lblD3um, 2, 7)
        Me.tblDati.Controls.Add(Me.chkCerchio, 3, 5)
        Me.tblDati.Controls.Add(Me.lblPP, 0, 3)
        Me.tblDati.Controls.Add(Me.txtPrecarica, 1, 3)
        Me.tblDati.Controls.Add(Me.lblPPum, 2, 3)
        Me.tblDati.Controls.Add(Me.Label19, 0, 8)
        Me.tblDati.Controls.Add(Me.Label20, 2, 8)
        Me.tblDati.Controls.Add(Me.txtPeso, 1, 8)
        Me.tblDati.Controls.Add(Me.Label21, 0, 9)
        Me.tblDati.Controls.Add(Me.Label22, 0, 10)
        Me.tblDati.Controls.Add(Me.txtTmin, 1, 9)
        Me.tblDati.Controls.Add(Me.txtTmax, 1, 10)
        Me.tblDati.Controls.Add(Me.Label23, 2, 9)
        Me.tblDati.Controls.Add(Me.Label24, 2, 10)
        Me.tblDati.Controls.Add(Me.lblDim2, 0, 6)
        Me.tblDati.Controls.Add(Me.lblDim3, 0, 7)
        Me.tblDati.Name = "tblDati"
        '
        'rdFemmina
        '
        resources.ApplyResources(Me.rdFemmina, "rdFemmina")
        Me.rdFemmina.Name = "rdFemmina"
        Me.rdFemmina.TabStop = True
        Me.rdFemmina.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'rdMaschio
        '
        resources.ApplyResources(Me.rdMaschio, "rdMaschio")
        Me.rdMaschio.Name = "rdMaschio"
        Me.rdMaschio.TabStop = True
        Me.rdMaschio.UseVisualStyleBackColor = True
        '
        'lblPum
        '
        resources.ApplyResources(Me.lblPum, "lblPum")
        Me.lblPum.Name = "lblPum"
        '
        'lblVinitum
        '
        resources.ApplyResources(Me.lblVinitum, "lblVinitum")
        Me.lblVinitum.Name = "lblVinitum"
        '
        'lblVinit
        '
        resources.ApplyResources(Me.lblVinit, "lblVinit")
        Me.lblVinit.Name = "lblVinit"
        '
        'lblC
        '
        resources.ApplyResources(Me.lblC, "lblC")
        Me.lblC.Name = "lblC"
        '
        'txtCapacita
        '
        Me.txtCapacita.AutoValidazione = True
        Me.txtCapacita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCapacita.IsRequired = True
        resources.ApplyResources(Me.txtCapacita, "txtCapacita")
        Me.txtCapacita.Name = "txtCapacita"
        Me.txtCapacita.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtCapacita.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtCapacita.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtCapacita.ValoreMaxValidazione = 999999.99R
        Me.txtCapacita.ValoreMinValidazione = 0.0R
        '
        'lblCum
        '
        resources.ApplyResources(Me.lblCum, "lblCum")
        Me.lblCum.Name = "lblCum"
        '
        'txtAcquaInit
        '
        Me.txtAcquaInit.AutoValidazione = True
        Me.txtAcquaInit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAcquaInit, "txtAcquaInit")
        Me.txtAcquaInit.Name = "txtAcquaInit"
        Me.txtAcquaInit.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAcquaInit.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtAcquaInit.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtAcquaInit.ValoreMaxValidazione = 999999.99R
        Me.txtAcquaInit.ValoreMinValidazione = 0.0R
        '
        'txtPmax
        '
        Me.txtPmax.AutoValidazione = True
        Me.txtPmax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPmax.IsRequired = True
        resources.ApplyResources(Me.txtPmax, "txtPmax")
        Me.txtPmax.Name = "txtPmax"
        Me.txtPmax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtPmax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtPmax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtPmax.ValoreMaxValidazione = 999999.99R
        Me.txtPmax.ValoreMinValidazione = 0.0R
        '
        'cmbRaccordo
        '
        resources.ApplyResources(Me.cmbRaccordo, "cmbRaccordo")
        Me.cmbRaccordo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaccordo.FormattingEnabled = True
        Me.cmbRaccordo.Name = "cmbRaccordo"
        '
        'txtDim1
        '
        Me.txtDim1.AutoValidazione = True
        Me.txtDim1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDim1, "txtDim1")
        Me.txtDim1.Name = "txtDim1"
        Me.txtDim1.NumeroDecimali = 0
        Me.txtDim1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtDim1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtDim1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtDim1.ValoreMaxValidazione = 99999.0R
        Me.txtDim1.ValoreMinValidazione = 0.0R
        '
        'lblP
        '
        resources.ApplyResources(Me.lblP, "lblP")
        Me.lblP.Name = "lblP"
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
        'txtDim2
        '
        Me.txtDim2.AutoValidazione = True
        Me.txtDim2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDim2, "txtDim2")
        Me.txtDim2.Name = "txtDim2"
        Me.txtDim2.NumeroDecimali = 0
        Me.txtDim2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtDim2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtDim2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtDim2.ValoreMaxValidazione = 99999.0R
        Me.txtDim2.ValoreMinValidazione = 0.0R
        '
        'txtDim3
        '
        Me.txtDim3.AutoValidazione = True
        Me.txtDim3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDim3, "txtDim3")
        Me.txtDim3.Name = "txtDim3"
        Me.txtDim3.NumeroDecimali = 0
        Me.txtDim3.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtDim3.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtDim3.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtDim3.ValoreMaxValidazione = 99999.0R
        Me.txtDim3.ValoreMinValidazione = 0.0R
        '
        'lblD1um
        '
        resources.ApplyResources(Me.lblD1um, "lblD1um")
        Me.lblD1um.Name = "lblD1um"
        '
        'lblD2um
        '
        resources.ApplyResources(Me.lblD2um, "lblD2um")
        Me.lblD2um.Name = "lblD2um"
        '
        'lblD3um
        '
        resources.ApplyResources(Me.lblD3um, "lblD3um")
        Me.lblD3um.Name = "lblD3um"
        '
        'chkCerchio
        '
        resources.ApplyResources(Me.chkCerchio, "chkCerchio")
        Me.tblDati.SetColumnSpan(Me.chkCerchio, 2)
        Me.chkCerchio.Name = "chkCerchio"
        Me.chkCerchio.UseVisualStyleBackColor = True
        '
        'lblPP
        '
        resources.ApplyResources(Me.lblPP, "lblPP")
        Me.lblPP.Name = "lblPP"
        '
        'txtPrecarica
        '
        Me.txtPrecarica.AutoValidazione = True
        Me.txtPrecarica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPrecarica, "txtPrecarica")
        Me.txtPrecarica.Name = "txtPrecarica"
        Me.txtPrecarica.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtPrecarica.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtPrecarica.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtPrecarica.ValoreMaxValidazione = 999999.99R
        Me.txtPrecarica.ValoreMinValidazione = 0.0R
        '
        'lblPPum
        '
        resources.ApplyResources(Me.lblPPum, "lblPPum")
        Me.lblPPum.Name = "lblPPum"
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
        'txtPeso
        '
        Me.txtPeso.AutoValidazione = True
        Me.txtPeso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtPeso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtPeso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtPeso.ValoreMaxValidazione = 999999.99R
        Me.txtPeso.ValoreMinValidazione = 0.0R
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtTmin
        '
        Me.txtTmin.AutoValidazione = True
        Me.txtTmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTmin, "txtTmin")
        Me.txtTmin.Name = "txtTmin"
        Me.txtTmin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTmin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtTmin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtTmin.ValoreMaxValidazione = 9999.99R
        Me.txtTmin.ValoreMinValidazione = -9999.99R
        '
        'txtTmax
        '
        Me.txtTmax.AutoValidazione = True
        Me.txtTmax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTmax, "txtTmax")
        Me.txtTmax.Name = "txtTmax"
        Me.txtTmax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTmax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtTmax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtTmax.ValoreMaxValidazione = 9999.99R
        Me.txtTmax.ValoreMinValidazione = -9999.99R
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'lblDim2
        '
        resources.ApplyResources(Me.lblDim2, "lblDim2")
        Me.lblDim2.Name = "lblDim2"
        '
        'lblDim3
        '
        resources.ApplyResources(Me.lblDim3, "lblDim3")
        Me.lblDim3.Name = "lblDim3"
        '
        'chkPreferito
        '
        resources.ApplyResources(Me.chkPreferito, "chkPreferito")
        Me.chkPreferito.Name = "chkPreferito"
        Me.chkPreferito.UseVisualStyleBackColor = True
        '
        'cmbTipo
        '
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.AutoValidazione = True
        Me.txtCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Stringa
        Me.txtCodice.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtCodice.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Maiuscolo
        Me.txtCodice.ValoreMaxValidazione = 0.0R
        Me.txtCodice.ValoreMinValidazione = 0.0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.AutoValidazione = True
        Me.txtModello.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.txtModello.IsRequired = True
        Me.txtModello.Name = "txtModello"
        Me.txtModello.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Stringa
        Me.txtModello.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtModello.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Maiuscolo
        Me.txtModello.ValoreMaxValidazione = 0.0R
        Me.txtModello.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.AutoValidazione = True
        Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.txtNome.IsRequired = True
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Stringa
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrot
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Maiuscolo
        Me.txtNome.ValoreMaxValidazione = 0.0R
        Me.txtNome.ValoreMinValidazione = 0.0R
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'pictureBox
        '
        resources.ApplyResources(Me.pictureBox, "pictureBox")
        Me.pictureBox.BackColor = System.Drawing.Color.White
        Me.pictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureBox.Name = "pictureBox"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabPageDoc
        '
        Me.TabPageDoc.Controls.Add(Me.panelDocumenti)
        Me.TabPageDoc.Image = Nothing
        Me.TabPageDoc.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageDoc, "TabPageDoc")
        Me.TabPageDoc.Name = "TabPageDoc"
        Me.TabPageDoc.ShowCloseButton = False
        Me.TabPageDoc.ThemesEnabled = False
        '
        'panelDocumenti
        '
        Me.panelDocumenti.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.panelDocumenti, "panelDocumenti")
        Me.panelDocumenti.Name = "panelDocumenti"
        '
        'TabPageDisegni
        '
        Me.TabPageDisegni.Controls.Add(Me.panelDisegni)
        Me.TabPageDisegni.Image = Nothing
        Me.TabPageDisegni.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageDisegni, "TabPageDisegni")
        Me.TabPageDisegni.Name = "TabPageDisegni"
        Me.TabPageDisegni.ShowCloseButton = False
        Me.TabPageDisegni.ThemesEnabled = False
        '
        'panelDisegni
        '
        Me.panelDisegni.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.panelDisegni, "panelDisegni")
        Me.panelDisegni.Name = "panelDisegni"
        '
        'lookupProduttore
        '
        Me.lookupProduttore.AbilitaModifica = False
        resources.ApplyResources(Me.lookupProduttore, "lookupProduttore")
        Me.lookupProduttore.AutoValidazione = True
        Me.lookupProduttore.BackColor = System.Drawing.Color.White
        Me.lookupProduttore.CampoID = "IDProduttore"
        Me.lookupProduttore.CampoRicerca = "RagioneSociale"
        Me.lookupProduttore.ID = -1
        Me.lookupProduttore.Name = "lookupProduttore"
        Me.lookupProduttore.TextRicerca = Nothing
        '
        'UcEditVaso
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl)
        Me.Name = "UcEditVaso"
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPageScheda.ResumeLayout(False)
        Me.TabPageScheda.PerformLayout()
        Me.grpDati.ResumeLayout(False)
        Me.tblDati.ResumeLayout(False)
        Me.tblDati.PerformLayout()
        Me.TabPageDoc.ResumeLayout(False)
        Me.TabPageDisegni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageScheda As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageDoc As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageDisegni As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents lookupProduttore As TERMOLOG.Archivi.Lookup.LookupProduttori
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pictureBox As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCodice As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtModello As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkPreferito As System.Windows.Forms.CheckBox
    Friend WithEvents lblCum As Label
    Friend WithEvents lblC As Label
    Friend WithEvents cmbRaccordo As ComboBox
    Friend WithEvents rdFemmina As RadioButton
    Friend WithEvents rdMaschio As RadioButton
    Friend WithEvents txtPmax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtAcquaInit As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCapacita As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents tblDati As TableLayoutPanel
    Friend WithEvents txtDim1 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents grpDati As GroupBox
    Friend WithEvents lblD1um As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblPum As Label
    Friend WithEvents lblVinitum As Label
    Friend WithEvents lblVinit As Label
    Friend WithEvents lblP As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lblDim1 As Label
    Friend WithEvents lblPP As Label
    Friend WithEvents txtDim2 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtDim3 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblD2um As Label
    Friend WithEvents lblD3um As Label
    Friend WithEvents chkCerchio As CheckBox
    Friend WithEvents txtPrecarica As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblPPum As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtPeso As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents txtTmin As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtTmax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents panelDocumenti As RensaTra.Paragrafo.UcParagrafi
    Friend WithEvents panelDisegni As RensaTra.Paragrafo.UcParagrafi
    Friend WithEvents lblDim2 As Label
    Friend WithEvents lblDim3 As Label
End Class
