' Edits the properties of a generation-plant structure and stores them as one semicolon-separated
' string in Struttura.Proprietà.Dizionario. Assigning Struttura either shows the placeholder panel
' or calls Mostra, which parses the string into the controls. While Mostra runs, pEsci is set so
' that the change events it triggers do not call Registra and write back a half-filled form.
' Lost-focus, checkbox and committed-selection events call Registra, which rebuilds the string,
' stores it and hands the structure to ig1. Generator-type, service and terminal handlers show or
' hide panels and fill in default fuel, COP and EER values.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Servizi
Imports TERMOLOG.Strumenti

Public Class ctrGenerazione_generazione
    Public Event Chiudi(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Set by text edits in name, power, EER and cooling power; cleared after Registra and
    ''' New_Load. Changes to COP text do not set it.
    ''' </summary>
    Public Modificato As Boolean
    ''' <summary>
    ''' Soil choices loaded into cmbTipoTerreno for every probe type except the last two in
    ''' cmbTipoSonda. The stored soil value is the list index, so reordering these entries changes
    ''' how saved data is read.
    ''' </summary>
    Private pSuoloScelta1 As List(Of String) = New List(Of String)(New String() {"terreno sabbioso secco", "terreno sabbioso umido", "terreno argilloso secco", _
                                                                    "terreno argilloso umido", "terreno saturo d'acqua"})
    ''' <summary>
    ''' Soil choices for the last two probe types. Indices 0-7 here mean different soils from
    ''' indices 0-4 of the first list.
    ''' </summary>
    Private pSuoloScelta2 As List(Of String) = New List(Of String)(New String() {"Ghiaia, sabbia, asciutta", "Ghiaia, sabbia, saturi d'acqua", "Argilla, terriccio, umido", _
                                                                    "Calcare (massiccio)", "Arenaria", "Magmatite siliceea (ad esempio, granito)", _
                                                                    "Magmatite basica (ad esempio, basalto)", "Gneiss"})


    Private pOggetto As Struttura
    Public ig1 As TERMOLOG.IG.IG

    ''' <summary>
    ''' Kept True while Mostra fills the controls. Registra exits at once while it is set.
    ''' </summary>
    Private pEsci As Boolean

    ' SE L'OGGETTO E' NOTHING MOSTRA IL PANNELLO DI NON SELEZIONE
    Public Property Struttura As Struttura
        Get
            Return pOggetto
        End Get
        Set(value As Struttura)
            pOggetto = value
            ' A Nothing value and a structure that is not a generation plant both get the
            ' placeholder. Only generation plants reach Mostra.
            If pOggetto Is Nothing Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            ElseIf pOggetto.IsCentraleGenerazione = False Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        initForm()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub initForm()
        On Error Resume Next

        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill

        ' The valve checkbox is drawn with on/off images instead of the standard tick box.
        chkValvole.CheckBoxImageChecked = My.Resources.Resources.on_24
        chkValvole.CheckBoxImageUnChecked = My.Resources.Resources.off_24

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtNome, "NOME", "Nome del generatore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtCOP, "COP", "COP della pompa di calore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtPotenza, "POTENZA", "Potenza del generatore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtPotenzaFreddo, "POTENZA", "Potenza del generatore per il raffrescamento", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtEER, "EER", "Rapporto di efficenza energetica del generatore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbTipoGeneratore, "TIPO", "Seleziona la tecnologia del generatore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbServizi, "SERVIZI", "Seleziona quali servizi eroga il generatore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbCombustibile, "COMBUSTIBILE", "Combustibile del generatore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbStato, "STATO", "Stato del generatore: esistente, nuovo, esistente e nuovo", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbTerminale, "TERMINALE", "Terminale di emissione del calore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(chkValvole, "VALVOLE", "Indica la presenza o assenza delle valvole di regolazione sul terminale", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbTipoSonda, "TIPO DI SONDA", "Tipologia di scambiatore di calore", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbTipoTerreno, "TIPO DI TERRENO", "Tipologia del terreno", Nothing)

    End Sub

    Public Sub Registra()
        On Error Resume Next

        ' Stops write-back during Mostra. Setting combo indices and texts there raises events that
        ' lead into this method.
        If pEsci Then Exit Sub

        Struttura.Codice = txtNome.Text

        Dim Testo As String
        Testo = ""

        ' Non-numeric fields get defaults before parsing, so the CType conversions below do not
        ' fail. For example, an empty power box becomes 24 and an empty COP box becomes 3.
        If Not IsNumeric(txtCOP.Text) Then txtCOP.Text = "3"
        If Not IsNumeric(txtPotenza.Text) Then txtPotenza.Text = "24"
        If Not IsNumeric(txtEER.Text) Then txtEER.Text = "4"
        If Not IsNumeric(txtPotenzaFreddo.Text) Then txtPotenzaFreddo.Text = "8"
        If Not IsNumeric(txtPotenza.Text) Then txtPotenza.Text = "0"

        ' Field layout by position: 0 generator type, 1 power, 2 terminal, 3 services, 4 valves, 5
        ' fuel text, 6 COP, 7 probe type, 8 soil, 9 state, 10 cooling flag, 11 EER, 12 cooling
        ' power, 13-17 fixed zeros. Mostra reads the same positions.
        Testo = Testo & cmbTipoGeneratore.SelectedIndex.ToString() & ";"
        ' Str always writes a period as the decimal separator and adds a leading space for
        ' positive numbers. For example, 3.5 becomes " 3.5". Mostra reads it back with Val, which
        ' ignores the space and expects a period, so the stored string does not depend on the
        ' user's locale.
        Testo = Testo & Str(CType(txtPotenza.Text, Single)) & ";"
        Testo = Testo & cmbTerminale.SelectedIndex.ToString() & ";"
        Testo = Testo & cmbServizi.SelectedIndex.ToString() & ";"
        Testo = Testo & IIf(chkValvole.Checked, "1", "0") & ";"
        Testo = Testo & cmbCombustibile.Text & ";"
        Testo = Testo & Str(CType(txtCOP.Text, Single)) & ";"
        Testo = Testo & cmbTipoSonda.SelectedIndex & ";"
        Testo = Testo & cmbTipoTerreno.SelectedIndex & ";"
        Testo = Testo & cmbStato.SelectedIndex & ";"
        ' Cooling flag: "1" when services index is 3, 4 or 5, the same indices that show the EER
        ' panel in cmbServizi_SelectedIndexChanged.
        Testo = Testo & IIf(cmbServizi.SelectedIndex = 3 Or cmbServizi.SelectedIndex = 4 Or cmbServizi.SelectedIndex = 5, "1", "0") & ";"
        ' A zero EER with a cooling service gets a default chosen by generator type, and the
        ' default is also shown in the text box. For example, type 4 gives 3.5. The number goes
        ' into Text by implicit conversion with the current culture, which matches the CType read
        ' on the next line.
        If (CType(txtEER.Text, Single) = 0 And cmbServizi.SelectedIndex > 2) Then
            Select Case cmbTipoGeneratore.SelectedIndex
                Case 3 : txtEER.Text = 3
                Case 4 : txtEER.Text = 3.5
                Case 5 : txtEER.Text = 4
                Case Else : txtEER.Text = 3.5
            End Select
        End If
        Testo = Testo & Str(CType(txtEER.Text, Single)) & ";" ' EER
        Testo = Testo & Str(CType(txtPotenzaFreddo.Text, Single)) & ";" ' POTENZA FREDDO
        Testo = Testo & "0;0;0;0;0"

        ' The whole property string is replaced on each save. Fields not shown on this form are
        ' always written as zero.
        Struttura.Proprietà.Dizionario = Testo

        'Aggiorna la variabile globale
        ig1.StrutturaCorrente = Struttura
        ' After storing the structure in ig1, the selection list and the wall intersections are
        ' rebuilt.
        ig1.Modifica_CostruisciElencoSelezionate() ' TUTTE LE SELEZIONATE
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1) ' CALCOLA LE INTERSEZIONI

        Modificato = False

    End Sub

    Public Sub New_Load()
        On Error Resume Next

        ' Reloads from the current structure. The change flag is then cleared because loading
        ' fires the text-changed handler.
        Mostra()
        Modificato = False

    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If Struttura Is Nothing Then Exit Sub
        ' Set before Reset, because Reset also changes indices and texts that raise events ending
        ' in Registra.
        pEsci = True
        Reset()

        Dim IndiceOggetto As Integer = Struttura.idDb ' Questo indice UNIVOCO lo uso per recuperare l'elemento nel form

        txtNome.Text = Struttura.Codice

        ' Needs more than two fields to load anything. Because of On Error Resume Next, a shorter
        ' string makes the assignments with missing indices fail and be skipped, leaving the Reset
        ' values.
        Dim ss() As String = Struttura.Proprietà.Dizionario.Split(";"c)
        If ss IsNot Nothing AndAlso ss.Length > 2 Then


            ' String fields go into SelectedIndex by implicit conversion. The generator-type
            ' handler fires here and may pick a default fuel before the stored fuel text is
            ' applied on the next lines.
            cmbTipoGeneratore.SelectedIndex = ss(0)
            txtPotenza.Text = Val(ss(1))

            cmbTerminale.SelectedIndex = ss(2)
            cmbServizi.SelectedIndex = ss(3)
            ' Valves count as checked only when the field is exactly "1".
            chkValvole.Checked = ss(4) = "1"

            cmbCombustibile.Text = ss(5)

            txtCOP.Text = Val(ss(6))
            ' The probe type must be set before the soil type. Its SelectedIndexChanged handler
            ' clears and refills the soil list, which would discard a soil index set earlier.
            cmbTipoSonda.SelectedIndex = ss(7)
            cmbTipoTerreno.SelectedIndex = ss(8)
            cmbStato.SelectedIndex = ss(9)
            ' Field 10, the cooling flag, is not read, because it is derived from services. The
            ' EER default uses the same rule as Registra, so a zero EER loads as the value that
            ' will be saved.
            If Val(ss(11)) = 0 And cmbServizi.SelectedIndex > 2 Then
                Select Case cmbTipoGeneratore.SelectedIndex
                    Case 3 : ss(11) = "3"
                    Case 4 : ss(11) = "3.5"
                    Case 5 : ss(11) = "4"
                    Case Else : ss(11) = "3.5"
                End Select
            End If
            txtEER.Text = Val(ss(11))
            txtPotenzaFreddo.Text = Val(ss(12))

        End If

        ' The state combo is editable only when the project's Sostenibilita_TipoIntervento is not
        ' zero.
        cmbStato.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento <> 0

        sistemaInterfaccia()

        pEsci = False

    End Sub

    ''' <summary>
    ''' Reports whether one of the five text boxes or the generator-type and terminal combos has
    ''' focus. Other combos and the checkbox are not checked.
    ''' </summary>
    Public Function hafocus() As Boolean

        On Error Resume Next


        If txtNome.Focused Then Return True
        If txtPotenza.Focused Then Return True
        If txtCOP.Focused Then Return True
        If txtEER.Focused Then Return True
        If txtPotenzaFreddo.Focused Then Return True

        If cmbTipoGeneratore.Focused Then Return True
        If cmbTerminale.Focused Then Return True

        'NESSUNO DI ESSI E' FOCUSED
        Return False

    End Function

    Public Sub Reset()
        On Error Resume Next
        txtNome.Text = ""
        cmbTerminale.SelectedIndex = -1
        cmbTipoGeneratore.SelectedIndex = -1
        cmbCombustibile.SelectedIndex = -1
        txtPotenza.Text = 0
        txtCOP.Text = 0
        txtEER.Text = 0
        txtPotenzaFreddo.Text = 0
        cmbTipoSonda.SelectedIndex = -1
        cmbTipoTerreno.SelectedIndex = -1
        cmbServizi.SelectedIndex = -1
        chkValvole.Checked = False
        ' With Sostenibilita_TipoIntervento equal to zero, the state is fixed at index 1 and
        ' disabled. Otherwise it starts at index 0 and can be changed.
        cmbStato.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento <> 0
        If frmMain.ilProgetto.Sostenibilita_TipoIntervento = 0 Then
            cmbStato.SelectedIndex = 1
        Else
            cmbStato.SelectedIndex = 0
        End If


    End Sub

    Private Sub sistemaInterfaccia()

        ' Here "biomassa" means generator types 6 and 7. This differs from the generator-type
        ' handler, where index 2 is used for biomass fuel.
        Dim _isBiomassa As Boolean = (cmbTipoGeneratore.SelectedIndex = 6 Or cmbTipoGeneratore.SelectedIndex = 7)

        ' The valve option is offered only for terminal index 1 and only when the generator is not
        ' type 6 or 7.
        chkValvole.Visible = Not (_isBiomassa) AndAlso (cmbTerminale.SelectedIndex = 1)
        chkValvole.Enabled = Not (_isBiomassa) AndAlso (cmbTerminale.SelectedIndex = 1)


    End Sub

    Private Sub cmbTipoSonda_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipoSonda.SelectedIndexChanged

        On Error Resume Next

        cmbTipoTerreno.BeginUpdate()
        ' Clearing the items also clears the soil selection. A soil chosen for the previous probe
        ' type is not kept.
        cmbTipoTerreno.Items.Clear()

        ' The last two probe entries are matched by position from the end of the list, so adding
        ' items to the combo shifts which types use the second soil list.
        If (cmbTipoSonda.SelectedIndex = cmbTipoSonda.Items.Count - 1) OrElse (cmbTipoSonda.SelectedIndex = cmbTipoSonda.Items.Count - 2) Then
            cmbTipoTerreno.Items.AddRange(pSuoloScelta2.ToArray())
        Else
            cmbTipoTerreno.Items.AddRange(pSuoloScelta1.ToArray())
        End If
        cmbTipoTerreno.EndUpdate()

    End Sub

    ''' <summary>
    ''' One handler for several text boxes marks the form as modified on any edit.
    ''' </summary>
    Private Sub txtNome_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNome.TextChanged, txtPotenza.TextChanged, txtEER.TextChanged, txtPotenzaFreddo.TextChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Leaving any of these fields saves the whole form, so each field's value is written out
    ''' without an explicit save command.
    ''' </summary>
    Private Sub txtNome_LostFocus(sender As Object, e As System.EventArgs) Handles txtNome.LostFocus, txtPotenza.LostFocus, txtCOP.LostFocus, cmbTipoGeneratore.LostFocus, _
        txtPotenzaFreddo.LostFocus, txtEER.LostFocus, cmbStato.LostFocus, cmbTerminale.LostFocus, cmbCombustibile.LostFocus
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As System.EventArgs) Handles MyBase.BackColorChanged
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    Private Sub chkACS_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkValvole.CheckedChanged
        Registra()
    End Sub

    ''' <summary>
    ''' The interface is adjusted before saving, so valve visibility matches the newly chosen
    ''' terminal.
    ''' </summary>
    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbTerminale.SelectionChangeCommitted, cmbCombustibile.SelectionChangeCommitted, cmbStato.SelectionChangeCommitted
        On Error Resume Next

        sistemaInterfaccia()

        Registra()

    End Sub


    Private Sub cmbTipoGeneratore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        On Error Resume Next
        ' Types 3-6 are heat pumps, 7 is a water heater and 2 is biomass. Everything else,
        ' including no selection (-1), counts as fossil, and only fossil generators keep the fuel
        ' combo enabled.
        Dim _isPompaDiCalore As Boolean = (cmbTipoGeneratore.SelectedIndex = 3 Or cmbTipoGeneratore.SelectedIndex = 4 Or cmbTipoGeneratore.SelectedIndex = 5 Or cmbTipoGeneratore.SelectedIndex = 6)
        Dim _isScaldaacqua As Boolean = (cmbTipoGeneratore.SelectedIndex = 7)
        Dim _isBiomassa As Boolean = cmbTipoGeneratore.SelectedIndex = 2
        Dim _isFossile As Boolean = Not (_isPompaDiCalore Or _isScaldaacqua Or _isBiomassa)

        PanelPDC.Visible = _isPompaDiCalore
        PanelGEO.Visible = cmbTipoGeneratore.SelectedIndex = 5

        If _isPompaDiCalore Or _isScaldaacqua Then
            cmbCombustibile.Text = "Energia elettrica"
        End If
        If _isBiomassa Then
            cmbCombustibile.Text = "Biomassa"
        End If
        cmbCombustibile.Enabled = _isFossile

        ' The variable is reused with a new meaning: types 6 and 7 force services to index 2.
        _isBiomassa = (cmbTipoGeneratore.SelectedIndex = 6 Or cmbTipoGeneratore.SelectedIndex = 7)
        If _isBiomassa Then cmbServizi.SelectedIndex = 2


        ' After negation it means "not type 6 or 7". The terminal panel is also hidden for type 3,
        ' read late-bound through sender, which is the generator combo.
        _isBiomassa = Not _isBiomassa
        PanelTerminale.Visible = _isBiomassa AndAlso sender.selectedIndex <> 3
        chkValvole.Visible = _isBiomassa AndAlso (cmbTerminale.SelectedIndex = 1)
        chkValvole.Enabled = _isBiomassa AndAlso (cmbTerminale.SelectedIndex = 1)

        ' A fossil generator cannot keep electricity as its fuel and is switched to Metano.
        If cmbCombustibile.Text = "Energia elettrica" AndAlso _isFossile Then
            cmbCombustibile.Text = "Metano"
        End If

        ' Default fuel and COP are filled in only when the fuel text matched no list item. For
        ' example, switching to type 4 with no fuel match gives fuel index 3 and COP 3.8.
        If cmbCombustibile.SelectedIndex = -1 Then
            Select Case cmbTipoGeneratore.SelectedIndex
                Case 0, 1  ' caldaie
                    cmbCombustibile.SelectedIndex = 4
                Case 2  ' biomassa
                    cmbCombustibile.SelectedIndex = 0
                Case 3  ' pompe di calore
                    cmbCombustibile.SelectedIndex = 3
                    txtCOP.Text = 3.5
                Case 4  ' pompe di calore
                    cmbCombustibile.SelectedIndex = 3
                    txtCOP.Text = 3.8
                Case 5  ' pompe di calore
                    cmbCombustibile.SelectedIndex = 3
                    txtCOP.Text = 4
                Case 6  ' pompe di calore
                    cmbCombustibile.SelectedIndex = 3
                    txtCOP.Text = 3.5
                Case 7
                    cmbCombustibile.SelectedIndex = 3
            End Select
        End If

        ' Called directly so the heat-pump warning also updates when only the generator type
        ' changes.
        cmbTerminale_SelectedIndexChanged(cmbTerminale, EventArgs.Empty)

    End Sub

    Private Sub cmbTipoSonda_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbTipoSonda.SelectionChangeCommitted

        Registra()

    End Sub


    ''' <summary>
    ''' Only a user's choice, not a programmatic one, overwrites COP with the type's default before
    ''' saving. A COP typed earlier is lost.
    ''' </summary>
    Private Sub cmbTipoGeneratore_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbTipoGeneratore.SelectionChangeCommitted
        Select Case cmbTipoGeneratore.SelectedIndex
            Case 3  ' pompe di calore
                txtCOP.Text = 3.5
            Case 4  ' pompe di calore
                txtCOP.Text = 3.8
            Case 5  ' pompe di calore
                txtCOP.Text = 4
            Case 6  ' pompe di calore
                txtCOP.Text = 3.5
        End Select
        Registra()

    End Sub

    Private Sub cmbTipoTerreno_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbTipoTerreno.SelectionChangeCommitted

        Registra()

    End Sub

    Private Sub cmbCombustibile_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCombustibile.SelectedIndexChanged

        On Error Resume Next

        ' SERVE AD EVITARE RIENTRI FORTUITI
        If cmbCombustibile.Tag = "A" Then Exit Sub

        Dim _isPompaDiCalore As Boolean = (cmbTipoGeneratore.SelectedIndex = 3 Or cmbTipoGeneratore.SelectedIndex = 4 Or cmbTipoGeneratore.SelectedIndex = 5 Or cmbTipoGeneratore.SelectedIndex = 6)
        Dim _isScaldaacqua As Boolean = (cmbTipoGeneratore.SelectedIndex = 7)
        ' Unlike the generator-type handler, biomass (type 2) counts as fossil here. Electricity
        ' is replaced with Metano for types 0-2 and for no selection.
        Dim _isFossile As Boolean = Not (_isPompaDiCalore Or _isScaldaacqua)


        If cmbCombustibile.Text = "Energia elettrica" AndAlso _isFossile Then
            cmbCombustibile.Tag = "A"
            cmbCombustibile.Text = "Metano"
            cmbCombustibile.Tag = ""
        End If

    End Sub

    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbServizi.SelectionChangeCommitted

        ' Services are limited by generator type. Types 0-2 with a cooling service fall back to
        ' index 1. Types 3-5 accept any service. Types 6 and 7 are forced to index 2. The changed
        ' index fires SelectedIndexChanged for the panels before Registra saves it.
        Select Case cmbTipoGeneratore.SelectedIndex

            Case 0, 1, 2  ' caldaie - Biomassa
                If cmbServizi.SelectedIndex > 2 Then cmbServizi.SelectedIndex = 1

            Case 3, 4, 5 ' pompe di calore
            Case 6, 7 ' pompa di calore geotermica  e boiler elettrico
                If cmbServizi.SelectedIndex <> 2 Then cmbServizi.SelectedIndex = 2

        End Select


        Registra()

    End Sub

    Private Sub cmbServizi_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbServizi.SelectedIndexChanged
        On Error Resume Next

        ' Panels start from the heating layout, then cooling services change it. Index 3 shows
        ' only EER. Indices 4 and 5 show EER alongside power and COP.
        PanelPotenza.Visible = True
        PanelPDCEER.Visible = False
        PanelPDCCOP.Visible = True

        Select Case cmbServizi.SelectedIndex
            Case 0 ' Riscaldamento
            Case 1 '  Risc. e ACS
            Case 2 '  ACS
            Case 3 '  Raffrescamento
                PanelPotenza.Visible = False
                PanelPDCEER.Visible = True
                PanelPDCCOP.Visible = False
            Case 4, 5  ' raffrescamento
                PanelPDCEER.Visible = True
        End Select

    End Sub


    Private Sub ctrGenerazione_generazione_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotenza.KeyPress, txtEER.KeyPress, txtPotenzaFreddo.KeyPress, txtCOP.KeyPress

        Const Punto As Integer = 46
        Const Virgola As Integer = 44

        ' 46 and 44 are the ASCII codes for period and comma. Either key is replaced with the
        ' decimal separator of the current culture, taken from the second character of CStr(1.1).
        ' For example, "1,1" yields a comma, so a typed period becomes a comma and later numeric
        ' checks accept it.
        If Asc(e.KeyChar) = Punto Or Asc(e.KeyChar) = Virgola Then
            Dim UserSeparator As String = Mid$(CStr(1.1), 2, 1)
            If e.KeyChar.ToString.Equals(UserSeparator) = False Then
                e.KeyChar = CType(UserSeparator, Char)
            End If
        End If
    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTerminale.SelectedIndexChanged
        On Error Resume Next

        ' Warns for heat pump types 3-6 with radiators (1) or radiant panels plus bathroom
        ' radiators (2). It is evaluated when the terminal or the generator type changes.
        Dim wwarning As Boolean = cmbTipoGeneratore.SelectedIndex >= 3 And cmbTipoGeneratore.SelectedIndex <= 6
        wwarning = wwarning And (cmbTerminale.SelectedIndex = 1 Or cmbTerminale.SelectedIndex = 2)

        lblwarning.Visible = wwarning

    End Sub

End Class
