' Provides step 4 of the photovoltaic wizard, where the user enters installation and storage
' costs, the building intervention type, tax-bonus options and financing parameters. New_Load
' copies the values from the shared clGlobal.impiantoSolareF.wizard object into the controls, and
' Registra writes them back, so the two must stay in step field by field. The check-box handlers
' enable or disable the dependent inputs. The cost dialogs can fill cost boxes from a metric
' estimate. Every method uses On Error Resume Next, so a failing statement is skipped and the rest
' still run.
Namespace TERMOLOG.Solare
Public Class ctrWizardFotovoltaico_Passo4
    Dim SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    ''' <summary>
    ''' Builds one shared SuperTooltip and attaches a titled tooltip to each input, link and symbol
    ''' box. It must run after InitializeComponent, because it reads the control fields that call
    ''' creates.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        SuperTooltip1.DefaultFont = New Font("segoe ui", 10)
        SuperTooltip1.MaximumWidth = 500
        SuperTooltip1.MinimumTooltipSize = New Size(200, 50)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.txtCostoInstallazione, "Costo impianto", "Indica il costo di costruzione dell'impianto fotovoltaico", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.txtCostoBatterie, "Costo batterie accumulo", "Indica il costo dell'impianto di accumulo", Nothing)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.txtCostoLavoriTrainanti, "Costo", "Indica il costo dei lavori trainanti, ad esclusione del costo di costruzione dell'impianto", Nothing)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.cmbIntervento, "Intervento", "Tipologia di intervento sull'edificio", Nothing)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.chkIrepf, "Benficiario", "Indica se il beneficiario dei bonus fiscali è un soggetto IRPEF", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.chkCondominioCondominio, "Condominio", "L'impianto è condominiale e il condominio è in prevalenza a destinazione residenziale", Nothing)


        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.chkSisma, "SuperSismabonus", "Indica se sono previsti lavori di adeguamento sismico in regime di Sismabonus", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.chkEco, "SuperEcobonus", "Indica se sono previsti lavori di miglioramento energetico in regime di Ecobonus", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.chkEco1, "SuperEcobonus", "Indica se sono previsti lavori di isolamento ex comma 1a, Art.119 L.77", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.chkEco2, "SuperEcobonus", "Indica se sono previsti lavori di isolamento ex comma 1b, Art.119 L.77", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.chkEco3, "SuperEcobonus", "Indica se sono previsti lavori di isolamento ex comma 1c, Art.119 L.77", Nothing)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.LinkLabelSisma, "Computi in Cloud", "Accedi a Computi in Cloud per prelevare il costo da un computo metrico", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.LinkLabel2, "Computi in Cloud", "Accedi a Computi in Cloud per prelevare il costo da un computo metrico", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.SymbolBox1, "Computi in Cloud", "Accedi a Computi in Cloud per prelevare il costo da un computo metrico", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, Me.SymbolBox2, "Computi in Cloud", "Accedi a Computi in Cloud per prelevare il costo da un computo metrico", Nothing)
    End Sub
    ''' <summary>
    ''' Fills the controls from the shared wizard object, and creates that object first if it does
    ''' not exist yet, so later steps and Registra have an object to read and write.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        If clGlobal.impiantoSolareF.wizard Is Nothing Then
            clGlobal.impiantoSolareF.wizard = New Archivi.Solare.clWizardPhv
        End If
        With clGlobal.impiantoSolareF.wizard
            ' The combo index is stored as-is in Bonus_Demolizione, and Registra writes
            ' SelectedIndex back, so the item order of cmbIntervento must match the stored values.
            cmbIntervento.SelectedIndex = .Bonus_Demolizione
            chkIrepf.Checked = .Bonus_Irpef
            chkCondominioCondominio.Checked = .Bonus_ImpiantoInCondominioResidenziale
            ' Setting Checked raises chkEco_CheckedChanged only when the value actually changes,
            ' so the enabling of chkEco2 and chkEco3 is repeated explicitly below.
            chkEco.Checked = .Bonus_InterventiTrainanti_EcoBonus
            chkSisma.Checked = .Bonus_InterventiTrainanti_SismaBonus
            txtCostoLavoriTrainanti.Text = .Bonus_InterventiTrainanti_SismaBonus_Costo
            chkEco1.Checked = .Bonus_InterventiTrainanti_1a
            chkEco2.Checked = .Bonus_InterventiTrainanti_1b
            chkEco3.Checked = .Bonus_InterventiTrainanti_1c
            ' The battery-cost label, unit label and box are usable only when the plant type is
            ' Storage.
            lblBAtterie.Enabled = .Tipo_Impianto = Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.Storage
            lblBatterieUM.Enabled = .Tipo_Impianto = Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.Storage
            txtCostoBatterie.Enabled = .Tipo_Impianto = Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.Storage
            txtCostoInstallazione.Text = .Bonus_Importo
            txtCostoBatterie.Text = .Bonus_Importo_Batterie
            ' CBool turns any non-zero Edificio_Tipo into True. For example, with Edificio_Tipo =
            ' 0 and chkEco ticked, chkEco2 is disabled and chkEco3 is enabled. With any non-zero
            ' value the two are reversed.
            chkEco2.Enabled = (CBool(.Edificio_Tipo)) And chkEco.Checked
            chkEco3.Enabled = (Not CBool(.Edificio_Tipo)) And chkEco.Checked
            txtAnni.Value = clGlobal.impiantoSolareF.wizard.Anni
            txtValCredito.Value = clGlobal.impiantoSolareF.wizard.ValoreCredito
            txtVarTasso.Value = clGlobal.impiantoSolareF.wizard.VarianzaTasso
            txtTasso.Value = clGlobal.impiantoSolareF.wizard.Tassointeresse
            txtSconto.Value = clGlobal.impiantoSolareF.wizard.ScontoFattura
            txtPercCredito.Value = clGlobal.impiantoSolareF.wizard.CreditoCeduto
            txtRatePerAnno.Value = clGlobal.impiantoSolareF.wizard.NumeroRatePerAnno
            txtImportoFin.Value = clGlobal.impiantoSolareF.wizard.ImportoFinanziato
        End With

    End Sub
    ''' <summary>
    ''' Copies the control values back into the shared wizard object and returns True. This relies
    ''' on New_Load having created the object; otherwise each assignment raises an error that is
    ''' skipped. A text box whose content cannot be converted leaves that property unchanged.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        With clGlobal.impiantoSolareF.wizard
            .Bonus_Demolizione = cmbIntervento.SelectedIndex
            .Bonus_Irpef = chkIrepf.Checked
            .Bonus_ImpiantoInCondominioResidenziale = chkCondominioCondominio.Checked
            .Bonus_InterventiTrainanti_EcoBonus = chkEco.Checked
            .Bonus_InterventiTrainanti_SismaBonus = chkSisma.Checked
            .Bonus_InterventiTrainanti_SismaBonus_Costo = txtCostoLavoriTrainanti.Text
            .Bonus_InterventiTrainanti_1a = chkEco1.Checked
            .Bonus_InterventiTrainanti_1b = chkEco2.Checked
            .Bonus_InterventiTrainanti_1c = chkEco3.Checked
            .Bonus_Importo = txtCostoInstallazione.Text
            .Bonus_Importo_Batterie = txtCostoBatterie.Text
        End With
        ' The financing fields are written outside the With block, but to the same wizard object.
        clGlobal.impiantoSolareF.wizard.Anni = txtAnni.Value
        clGlobal.impiantoSolareF.wizard.ValoreCredito = txtValCredito.Value
        clGlobal.impiantoSolareF.wizard.VarianzaTasso = txtVarTasso.Value
        clGlobal.impiantoSolareF.wizard.Tassointeresse = txtTasso.Value
        clGlobal.impiantoSolareF.wizard.ScontoFattura = txtSconto.Value
        clGlobal.impiantoSolareF.wizard.CreditoCeduto = txtPercCredito.Value
        clGlobal.impiantoSolareF.wizard.NumeroRatePerAnno = txtRatePerAnno.Value
        clGlobal.impiantoSolareF.wizard.ImportoFinanziato = txtImportoFin.Value
        Calcola()

        Return True
    End Function
    Private Sub Calcola()

    End Sub
    ''' <summary>
    ''' Shows or hides the financing parameters panel on each click, then scrolls the form so the
    ''' panel is in view.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked


        On Error Resume Next
        PanelParametri.Visible = Not PanelParametri.Visible
        Me.ScrollControlIntoView(PanelParametri)

    End Sub

    ''' <summary>
    ''' Keeps the three insulation sub-options in line with the main Ecobonus check. chkEco1 follows
    ''' chkEco alone, while chkEco2 and chkEco3 also depend on Edificio_Tipo, using the same rule as
    ''' in New_Load.
    ''' </summary>
    Private Sub chkEco_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEco.CheckedChanged
        On Error Resume Next
        With clGlobal.impiantoSolareF.wizard
            chkEco1.Enabled = chkEco.Checked
            chkEco2.Enabled = chkEco.Checked And CBool(.Edificio_Tipo)
            chkEco3.Enabled = chkEco.Checked And (Not CBool(.Edificio_Tipo))
        End With
    End Sub

    ''' <summary>
    ''' The driving-works cost and its labels and cloud link are editable only while the Sismabonus
    ''' box is ticked.
    ''' </summary>
    Private Sub chkSisma_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSisma.CheckedChanged
        On Error Resume Next
        lblSisma.Enabled = chkSisma.Checked
        lblSisma2.Enabled = chkSisma.Checked
        lblSisma3.Enabled = chkSisma.Checked
        LinkLabelSisma.Enabled = chkSisma.Checked
        txtCostoLavoriTrainanti.Enabled = chkSisma.Checked
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        CIC_CostoInstallazione()
    End Sub

    ''' <summary>
    ''' Runs CIC_CostoBatterie, which writes the dialog's total into txtCostoLavoriTrainanti.
    ''' </summary>
    Private Sub SymbolBox2_Click(sender As Object, e As EventArgs) Handles SymbolBox2.Click
        CIC_CostoBatterie()
    End Sub

    ''' <summary>
    ''' Bound to LinkLabelSisma, it fills the driving-works cost through the same dialog routine.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelSisma.LinkClicked
        CIC_CostoBatterie()
    End Sub

    ''' <summary>
    ''' Opens frmCIC modally and, only when the user confirms with OK, copies TotalePreventivo into
    ''' the driving-works cost box. The form is disposed in both cases, because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub CIC_CostoBatterie()
        On Error Resume Next
        Dim Tp As New frmCIC
        If Tp.ShowDialog = DialogResult.OK Then
            txtCostoLavoriTrainanti.Text = Tp.TotalePreventivo
        End If
        Tp.Dispose()

    End Sub


    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        CIC_CostoInstallazione()
    End Sub

    ''' <summary>
    ''' Works like CIC_CostoBatterie but fills the installation cost box; both LinkLabel2 and
    ''' SymbolBox1 lead here.
    ''' </summary>
    Private Sub CIC_CostoInstallazione()
        On Error Resume Next
        Dim Tp As New frmCIC
        If Tp.ShowDialog = DialogResult.OK Then
            txtCostoInstallazione.Text = Tp.TotalePreventivo
        End If
        Tp.Dispose()
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Tooltips are attached here once the designer has created the controls they refer to.
        initForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
End Namespace
