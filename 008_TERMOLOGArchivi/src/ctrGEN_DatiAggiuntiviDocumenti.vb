' Edits the extra descriptive data of a generator: brand, model, description, weight, material,
' and, depending on its category, the external side or the emission type. init takes the
' generator, copies its values into the controls through VisualizzaGeneratore and shows the panels
' that fit its category. RegistraGeneratore writes the controls back into the same instance. A
' change listener on the expandable panel backs Modificato, and it is suspended, reactivated and
' reset around each programmatic load.
Imports TERMOLOG.Strumenti.HelperControlli
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports devDept.Graphics.Win
Imports RensaTra.HelperUserControl
Imports RensaTra.Controlli
Imports RensaTra
Imports TERMOLOG.WordProcessor
Imports System.Drawing
Imports Syncfusion.Windows.Forms.Tools
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe

Public Class ctrGEN_DatiAggiuntiviDocumenti

#Region "DICHIARAZIONI"
    ''' <summary>
    ''' Generator being edited. init sets it, and both VisualizzaGeneratore and RegistraGeneratore
    ''' read and write it directly.
    ''' </summary>
    Public istanzaGeneratore As clGeneratoreBase_XML
    Private WithEvents dataListener As DataChangeListener
#End Region

#Region "PROPRIETA "
    Public ReadOnly Property Modificato As Boolean
        Get
            ' The listener is created only outside design mode, so in the designer this always
            ' reports False.
            If dataListener Is Nothing Then Return False Else Return dataListener.IsDataChanged
        End Get
    End Property

#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then

            ' The listener is registered on the panel and then suspended, so filling the combo
            ' lists below happens while it is paused; it is reactivated at the end of this block.
            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(ExpandablePanel_DatiAggiuntiviDocumenti)
            dataListener.SospendiListener()
            RibbonControl.initExpandable(ExpandablePanel_DatiAggiuntiviDocumenti, True, False, True)

            'configuro gli oggetti
            HelperTextBox.InitNumericTextbox(txtPeso, 100000, 1, 0)

            ' Stored Emissione and LatoEsterno values are shown again by assigning them to
            ' SelectedItem, so they are matched against these entries.
            cmbEmissione.Items.Clear()
            cmbEmissione.Items.Add("Bocchette")
            cmbEmissione.Items.Add("Pannelli radianti")
            cmbEmissione.Items.Add("Radiatori")
            cmbEmissione.Items.Add("Strisce radianti")
            cmbEmissione.Items.Add("Termoconvettori")
            cmbEmissione.Items.Add("Travi fredde")
            cmbEmissione.Items.Add("Ventilconvettori")

            cmbLatoEst.Items.Clear()
            cmbLatoEst.Items.Add("Aria")
            cmbLatoEst.Items.Add("Acqua")
            cmbLatoEst.Items.Add("Suolo - sonde orizzontali")
            cmbLatoEst.Items.Add("Suolo - sonde verticali")

            txtMateriale.Items.Clear()
            txtMateriale.Items.Add("Acciaio")
            txtMateriale.Items.Add("Acciaio inox")
            txtMateriale.Items.Add("Ghisa")

            dataListener.AttivaListener()
        End If
    End Sub

    Public Sub init(ByVal _istanzaGeneratore As clGeneratoreBase_XML)

        ' Any failing statement is skipped, so even without a usable generator the listener is
        ' still reactivated and reset at the end.
        On Error Resume Next

        dataListener.SospendiListener()

        istanzaGeneratore = _istanzaGeneratore
        'compilo i testi
        VisualizzaGeneratore()
        ' The biomass/boiler panel is shown only for the biomass and gas/fossil categories, which
        ' are the same two for which Emissione is loaded and saved; the heat pump panel is made
        ' visible for every category.
        PanelBiomassaCaldaia.Visible = istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA OrElse
                               istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
        PanelPDC.Visible = True
        txtMarca.Focus()

        ' Activation and reset come only after VisualizzaGeneratore has filled the fields, so the
        ' loaded values are the starting point for Modificato.
        dataListener.AttivaListener()
        dataListener.ResetListener()
    End Sub

    Public Function RegistraGeneratore() As Boolean

        'ritorna true se tutto è andato bene
        On Error GoTo ErroreRegistrazione

        ' Set before the assignments. A failing assignment sets it to False and the remaining
        ' assignments still run.
        RegistraGeneratore = True

        istanzaGeneratore.Marca = controlloStringaDaRegistrare(txtMarca.Text, False)
        istanzaGeneratore.Modello = controlloStringaDaRegistrare(txtModello.Text, False)
        istanzaGeneratore.Descrizione = controlloStringaDaRegistrare(txtDescrizione.Text, False)
        istanzaGeneratore.Peso = txtPeso.Value
        istanzaGeneratore.Materiale = controlloStringaDaRegistrare(txtMateriale.Text, False)

        ' LatoEsterno is written only for the two heat pump categories; for any other category the
        ' stored value is left untouched. If nothing is selected, SelectedItem is Nothing and that
        ' is what gets stored.
        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO OrElse
        istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
            istanzaGeneratore.LatoEsterno = cmbLatoEst.SelectedItem
        End If

        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA OrElse
                               istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            istanzaGeneratore.Emissione = cmbEmissione.SelectedItem
        End If

        ' Resume Next continues after a failed assignment, so this reset also runs when the
        ' function returns False.
        dataListener.ResetListener()
        Exit Function

ErroreRegistrazione:
        RegistraGeneratore = False
        Resume Next

    End Function

    ''' <summary>
    ''' Copies the generator into the controls using the same category rules as RegistraGeneratore;
    ''' a failing assignment is skipped and the following ones still run.
    ''' </summary>
    Private Sub VisualizzaGeneratore()
        On Error Resume Next

        txtMarca.Text = controlloStringaDaVisualizzare(istanzaGeneratore.Marca)
        txtModello.Text = controlloStringaDaVisualizzare(istanzaGeneratore.Modello)
        txtDescrizione.Text = controlloStringaDaVisualizzare(istanzaGeneratore.Descrizione)
        txtPeso.Value = istanzaGeneratore.Peso
        txtMateriale.Text = controlloStringaDaVisualizzare(istanzaGeneratore.Materiale)

        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO OrElse
        istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
            cmbLatoEst.SelectedItem = istanzaGeneratore.LatoEsterno
        End If

        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA OrElse
                               istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            cmbEmissione.SelectedItem = istanzaGeneratore.Emissione
        End If

    End Sub

End Class
