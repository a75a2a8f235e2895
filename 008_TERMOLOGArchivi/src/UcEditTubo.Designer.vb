<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditTubo
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'Control è sovrascritto dal metodo Dispose per pulire l'elenco dei componenti.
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
    'Può essere modificata in Progettazione Windows Form
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditTubo))
        Me.TabPageScheda = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.lookupSerie = New TERMOLOG.Archivi.Lookup.LookupSerieTubi
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpDati = New System.Windows.Forms.GroupBox
        Me.tblDati = New System.Windows.Forms.TableLayoutPanel
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbMateriale = New System.Windows.Forms.ComboBox
        Me.lblDIum = New System.Windows.Forms.Label
        Me.lblDNum = New System.Windows.Forms.Label
        Me.lblDiamN = New System.Windows.Forms.Label
        Me.lblMateriale = New System.Windows.Forms.Label
        Me.txtDiamN = New RensaTra.Controlli.LogicalTextBox
        Me.txtDiamI = New RensaTra.Controlli.LogicalTextBox
        Me.txtScaUsato = New RensaTra.Controlli.LogicalTextBox
        Me.lblDiamI = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblDim1 = New System.Windows.Forms.Label
        Me.txtFilettatura = New RensaTra.Controlli.LogicalTextBox
        Me.txtMassa = New RensaTra.Controlli.LogicalTextBox
        Me.lblD1um = New System.Windows.Forms.Label
        Me.lblD2um = New System.Windows.Forms.Label
        Me.lblD3um = New System.Windows.Forms.Label
        Me.lblSpess = New System.Windows.Forms.Label
        Me.txtSpessore = New RensaTra.Controlli.LogicalTextBox
        Me.lblSpessum = New System.Windows.Forms.Label
        Me.lblDim2 = New System.Windows.Forms.Label
        Me.lblDim3 = New System.Windows.Forms.Label
        Me.txtScaNuovo = New RensaTra.Controlli.LogicalTextBox
        Me.txtNote = New RensaTra.Controlli.LogicalTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDescrizione = New RensaTra.Controlli.LogicalTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pictureBox = New RensaTra.Controlli.LogicalPictureBox
        Me.lookupProduttore = New TERMOLOG.Archivi.Lookup.LookupProduttori
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.TabPageScheda.SuspendLayout()
        Me.grpDati.SuspendLayout()
        Me.tblDati.SuspendLayout()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPageScheda
        '
        Me.TabPageScheda.Controls.Add(Me.lookupSerie)
        Me.TabPageScheda.Controls.Add(Me.Label5)
        Me.TabPageScheda.Controls.Add(Me.grpDati)
        Me.TabPageScheda.Controls.Add(Me.txtNote)
        Me.TabPageScheda.Controls.Add(Me.Label4)
        Me.TabPageScheda.Controls.Add(Me.txtDescrizione)
        Me.TabPageScheda.Controls.Add(Me.Label3)
        Me.TabPageScheda.Controls.Add(Me.txtNome)
        Me.TabPageScheda.Controls.Add(Me.Label2)
        Me.TabPageScheda.Controls.Add(Me.pictureBox)
        Me.TabPageScheda.Controls.Add(Me.lookupProduttore)
        Me.TabPageScheda.Controls.Add(Me.Label1)
        Me.TabPageScheda.Image = Nothing
        Me.TabPageScheda.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageScheda, "TabPageScheda")
        Me.TabPageScheda.Name = "TabPageScheda"
        Me.TabPageScheda.ShowCloseButton = False
        Me.TabPageScheda.ThemesEnabled = False
        '
        'lookupSerie
        '
        resources.ApplyResources(Me.lookupSerie, "lookupSerie")
        Me.lookupSerie.AutoValidazione = True
        Me.lookupSerie.BackColor = System.Drawing.Color.White
        Me.lookupSerie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lookupSerie.CampoID = "IDSerie"
        Me.lookupSerie.CampoRicerca = "DescrizioneSerie"
        Me.lookupSerie.ID = -1
        Me.lookupSerie.IsRequired = True
        Me.lookupSerie.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.DropDown
        Me.lookupSerie.Name = "lookupSerie"
        Me.lookupSerie.TextRicerca = ""
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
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
        Me.tblDati.Controls.Add(Me.Label15, 2, 4)
        Me.tblDati.Controls.Add(Me.cmbMateriale, 1, 0)
        Me.tblDati.Controls.Add(Me.lblDIum, 2, 2)
        Me.tblDati.Controls.Add(Me.lblDNum, 2, 1)
        Me.tblDati.Controls.Add(Me.lblDiamN, 0, 1)
        Me.tblDati.Controls.Add(Me.lblMateriale, 0, 0)
        Me.tblDati.Controls.Add(Me.txtDiamN, 1, 1)
        Me.tblDati.Controls.Add(Me.txtDiamI, 1, 2)
        Me.tblDati.Controls.Add(Me.txtScaUsato, 1, 5)
        Me.tblDati.Controls.Add(Me.lblDiamI, 0, 2)
        Me.tblDati.Controls.Add(Me.Label13, 0, 4)
        Me.tblDati.Controls.Add(Me.lblDim1, 0, 5)
        Me.tblDati.Controls.Add(Me.txtFilettatura, 1, 6)
        Me.tblDati.Controls.Add(Me.txtMassa, 1, 7)
        Me.tblDati.Controls.Add(Me.lblD1um, 2, 5)
        Me.tblDati.Controls.Add(Me.lblD2um, 2, 6)
        Me.tblDati.Controls.Add(Me.lblD3um, 2, 7)
        Me.tblDati.Controls.Add(Me.lblSpess, 0, 3)
        Me.tblDati.Controls.Add(Me.txtSpessore, 1, 3)
        Me.tblDati.Controls.Add(Me.lblSpessum, 2, 3)
        Me.tblDati.Controls.Add(Me.lblDim2, 0, 6)
        Me.tblDati.Controls.Add(Me.lblDim3, 0, 7)
        Me.tblDati.Controls.Add(Me.txtScaNuovo, 1, 4)
        Me.tblDati.Name = "tblDati"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'cmbMateriale
        '
        Me.cmbMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMateriale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMateriale, "cmbMateriale")
        Me.cmbMateriale.Name = "cmbMateriale"
        '
        'lblDIum
        '
        resources.ApplyResources(Me.lblDIum, "lblDIum")
        Me.lblDIum.Name = "lblDIum"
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
        'txtDiamN
        '
        Me.txtDiamN.AutoValidazione = True
        Me.txtDiamN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDiamN.IsRequired = True
        resources.ApplyResources(Me.txtDiamN, "txtDiamN")
        Me.txtDiamN.Name = "txtDiamN"
        Me.txtDiamN.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtDiamN.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ARR_2_DEC
        Me.txtDiamN.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtDiamN.ValoreMaxValidazione = 9999.99
        Me.txtDiamN.ValoreMinValidazione = 0.0!
        '
        'txtDiamI
        '
        Me.txtDiamI.AutoValidazione = True
        Me.txtDiamI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDiamI.IsRequired = True
        resources.ApplyResources(Me.txtDiamI, "txtDiamI")
        Me.txtDiamI.Name = "txtDiamI"
        Me.txtDiamI.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtDiamI.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ARR_2_DEC
        Me.txtDiamI.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtDiamI.ValoreMaxValidazione = 9999.99
        Me.txtDiamI.ValoreMinValidazione = 0.0!
        '
        'txtScaUsato
        '
        Me.txtScaUsato.AutoValidazione = True
        Me.txtScaUsato.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtScaUsato.IsRequired = True
        resources.ApplyResources(Me.txtScaUsato, "txtScaUsato")
        Me.txtScaUsato.Name = "txtScaUsato"
        Me.txtScaUsato.NumeroDecimali = 6
        Me.txtScaUsato.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtScaUsato.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ARR_2_DEC
        Me.txtScaUsato.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtScaUsato.ValoreMaxValidazione = 99.999999
        Me.txtScaUsato.ValoreMinValidazione = 0.0!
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
        'txtFilettatura
        '
        Me.txtFilettatura.AutoValidazione = True
        Me.txtFilettatura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFilettatura.IsRequired = True
        resources.ApplyResources(Me.txtFilettatura, "txtFilettatura")
        Me.txtFilettatura.Name = "txtFilettatura"
        Me.txtFilettatura.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtFilettatura.TestoPersonalizzato = "0123456789 /,."
        Me.txtFilettatura.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.SENZA_ARROTONDAMENTO
        Me.txtFilettatura.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Personalizzato
        Me.txtFilettatura.ValoreMaxValidazione = 0.0!
        Me.txtFilettatura.ValoreMinValidazione = 0.0!
        '
        'txtMassa
        '
        Me.txtMassa.AutoValidazione = True
        Me.txtMassa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMassa.IsRequired = True
        resources.ApplyResources(Me.txtMassa, "txtMassa")
        Me.txtMassa.Name = "txtMassa"
        Me.txtMassa.NumeroDecimali = 3
        Me.txtMassa.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtMassa.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ARR_2_DEC
        Me.txtMassa.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtMassa.ValoreMaxValidazione = 999.999
        Me.txtMassa.ValoreMinValidazione = 0.0!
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
        'lblSpess
        '
        resources.ApplyResources(Me.lblSpess, "lblSpess")
        Me.lblSpess.Name = "lblSpess"
        '
        'txtSpessore
        '
        Me.txtSpessore.AutoValidazione = True
        Me.txtSpessore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSpessore.IsRequired = True
        resources.ApplyResources(Me.txtSpessore, "txtSpessore")
        Me.txtSpessore.Name = "txtSpessore"
        Me.txtSpessore.NumeroDecimali = 3
        Me.txtSpessore.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtSpessore.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ARR_2_DEC
        Me.txtSpessore.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtSpessore.ValoreMaxValidazione = 999.999
        Me.txtSpessore.ValoreMinValidazione = 0.0!
        '
        'lblSpessum
        '
        resources.ApplyResources(Me.lblSpessum, "lblSpessum")
        Me.lblSpessum.Name = "lblSpessum"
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
        'txtScaNuovo
        '
        Me.txtScaNuovo.AutoValidazione = True
        Me.txtScaNuovo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtScaNuovo.IsRequired = True
        resources.ApplyResources(Me.txtScaNuovo, "txtScaNuovo")
        Me.txtScaNuovo.Name = "txtScaNuovo"
        Me.txtScaNuovo.NumeroDecimali = 6
        Me.txtScaNuovo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtScaNuovo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ARR_2_DEC
        Me.txtScaNuovo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtScaNuovo.ValoreMaxValidazione = 99.999999
        Me.txtScaNuovo.ValoreMinValidazione = 0.0!
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.AutoValidazione = True
        Me.txtNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNote.Name = "txtNote"
        Me.txtNote.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtNote.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.SENZA_ARROTONDAMENTO
        Me.txtNote.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoMultiriga
        Me.txtNote.ValoreMaxValidazione = 0.0!
        Me.txtNote.ValoreMinValidazione = 0.0!
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.AutoValidazione = True
        Me.txtDescrizione.IsRequired = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtDescrizione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.SENZA_ARROTONDAMENTO
        Me.txtDescrizione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoNonMultiRiga
        Me.txtDescrizione.ValoreMaxValidazione = 0.0!
        Me.txtDescrizione.ValoreMinValidazione = 0.0!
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
        Me.txtNome.IsRequired = True
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.SENZA_ARROTONDAMENTO
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoNonMultiRiga
        Me.txtNome.ValoreMaxValidazione = 0.0!
        Me.txtNome.ValoreMinValidazione = 0.0!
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
        'lookupProduttore
        '
        Me.lookupProduttore.AbilitaModifica = False
        resources.ApplyResources(Me.lookupProduttore, "lookupProduttore")
        Me.lookupProduttore.AutoValidazione = True
        Me.lookupProduttore.BackColor = System.Drawing.Color.White
        Me.lookupProduttore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lookupProduttore.CampoID = "IDProduttore"
        Me.lookupProduttore.CampoRicerca = "RagioneSociale"
        Me.lookupProduttore.ID = -1
        Me.lookupProduttore.Name = "lookupProduttore"
        Me.lookupProduttore.TextRicerca = ""
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.AdjustTopGap = 2
        Me.TabControl.BeforeTouchSize = New System.Drawing.Size(809, 524)
        Me.TabControl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControl.Controls.Add(Me.TabPageScheda)
        Me.TabControl.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TabControl.Name = "TabControl"
        Me.TabControl.TabPanelBackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        '
        'UcEditTubo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl)
        Me.Name = "UcEditTubo"
        Me.TabPageScheda.ResumeLayout(False)
        Me.TabPageScheda.PerformLayout()
        Me.grpDati.ResumeLayout(False)
        Me.tblDati.ResumeLayout(False)
        Me.tblDati.PerformLayout()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPageScheda As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents grpDati As System.Windows.Forms.GroupBox
    Friend WithEvents tblDati As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblDIum As System.Windows.Forms.Label
    Friend WithEvents lblDNum As System.Windows.Forms.Label
    Friend WithEvents lblDiamN As System.Windows.Forms.Label
    Friend WithEvents lblMateriale As System.Windows.Forms.Label
    Friend WithEvents txtDiamN As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtDiamI As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtScaUsato As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblDiamI As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblDim1 As System.Windows.Forms.Label
    Friend WithEvents txtFilettatura As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtMassa As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblD1um As System.Windows.Forms.Label
    Friend WithEvents lblD2um As System.Windows.Forms.Label
    Friend WithEvents lblD3um As System.Windows.Forms.Label
    Friend WithEvents lblSpess As System.Windows.Forms.Label
    Friend WithEvents txtSpessore As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblSpessum As System.Windows.Forms.Label
    Friend WithEvents txtScaNuovo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblDim2 As System.Windows.Forms.Label
    Friend WithEvents lblDim3 As System.Windows.Forms.Label
    Friend WithEvents cmbMateriale As System.Windows.Forms.ComboBox
    Friend WithEvents txtNote As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pictureBox As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents lookupProduttore As TERMOLOG.Archivi.Lookup.LookupProduttori
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents lookupSerie As TERMOLOG.Archivi.Lookup.LookupSerieTubi
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
