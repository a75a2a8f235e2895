' Edits the acoustic data of one opaque structure: the index Rw for every structure and, for
' floors, the index Lnw. Each index is either typed in, computed from a relation on the surface
' mass, or taken from the spectrum in CtrFrequenze1. New_Load copies an Opaca and its BaseAcustica
' into the controls while pEsci is True, so the change events raised meanwhile compute nothing.
' After that most edits run Calcolo, which writes the indices into txtrw and txtlnw and ends in
' CalcoloRivestimento for the ∆Rw of an external lining. Registra builds DatiAcustici from the
' controls and packs the relation inputs into pipe-separated strings, which New_Load parses back
' by position.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports DevComponents
Imports RensaTra.HelperUserControl

Public Class ctrAcustica2

    ''' <summary>
    ''' Raised when the user checks chkAcustica; not raised when the check comes from the
    ''' CalcolaAcustica setter, which marks the box's Tag first.
    ''' </summary>
    Event AggiornaValori(sender As Object, e As EventArgs)
    ''' <summary>
    ''' While True, Calcolo and txtM_TextChanged return at once. It starts True and is cleared at
    ''' the end of InitForm; Reset and New_Load set it again around their control writes, so the
    ''' events those writes raise compute nothing.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' User relations for Rw as returned by Acustica_RW.FormuleUtente. Calcolo reaches an item by
    ''' subtracting from cmbFormuleRw.SelectedIndex the number of entries before it, so this list
    ''' and the combo items must come from the same RiempiComboFormuleRw call.
    ''' </summary>
    Private FormuleUtenteRw As List(Of TERMOLOG.Archivi.Elementi.Formula)
    ''' <summary>
    ''' Same role for the Lnw relations; Calcolo maps combo position 3 to item 0.
    ''' </summary>
    Private FormuleUtenteLnw As List(Of TERMOLOG.Archivi.Elementi.Formula)
    ''' <summary>
    ''' Set True by InitForm. When False, Calcolo feeds a fixed mass of 300 to the spectrum and the
    ''' index boxes show "-" instead of values.
    ''' </summary>
    Private Property abilitato As Boolean
    ''' <summary>
    ''' Rebuilt by Registra on every call.
    ''' </summary>
    Property DatiAcustici As TERMOLOG.Archivi.Elementi.BaseAcustica
    ''' <summary>
    ''' Set True by the edit handlers and False at the end of New_Load, so it reports edits made
    ''' after loading.
    ''' </summary>
    Property Modificato As Boolean
    ''' <summary>
    ''' True for a floor: it shows the Lnw section, hides the light and double options, and selects
    ''' the floor relations in Calcolo.
    ''' </summary>
    Property Solaio As Boolean
    ''' <summary>
    ''' Leggera and Doppia mirror chkLeggera and chkDoppia. Together with Solaio they decide which
    ''' relation list RiempiComboFormuleRw loads and which branch of Calcolo reads the combo
    ''' position.
    ''' </summary>
    Property Leggera As Boolean
    Property Doppia As Boolean

    ''' <summary>
    ''' Structure being edited; its layer list feeds the lining combos and the mass deducted in
    ''' Massa.
    ''' </summary>
    Private Property Struttura As Opaca
    Private pSpessore As Double

    ''' <summary>
    ''' Massa della struttura
    ''' </summary>
    Public Property Massa As Double
        Get
            On Error Resume Next
            ' Starts from the mass in txtM, which New_Load fills with the total mass of the
            ' structure.
            Dim m1 As Double = txtM.TextBox.Value
            Dim c As Double

            ' Se è attivo il rivestimento 
            If chkRivestimento.Checked AndAlso cmbResiliente.SelectedIndex <> -1 Then
                ' Tag is the layer index written by Mostra_Rivestimenti, so the loop deducts the
                ' resilient layer and every layer after it. Thickness is in mm, hence the division
                ' by 1000. Example: one layer of 1200 kg/m³ and 10 mm gives c = 12, so a wall of
                ' 300 kg/m² returns 288.
                Dim NR1 As Integer = CType(cmbResiliente.SelectedItem, Materiale).Tag
                For it As Integer = NR1 To Struttura.Materiali.Count - 1
                    ' Gestita la massa considerando lo spessore
                    c += Struttura.Materiali(it).Ro * (Struttura.Materiali(it).Spessore / 1000)
                Next
            End If

            ' Reading Massa also refreshes txtMassaM1 and its tooltip, so every read in Calcolo
            ' updates the display.
            txtMassaM1.Text = (m1 - c).ToString("N2")
            ToolTip1.SetToolTip(txtMassaM1, $"m1={m1.ToString("N2")} kg/²")

            Return m1 - c
        End Get
        Set(value As Double)
            ' Writes only txtM; the lining deduction is applied again at the next read.
            txtM.TextBox.Value = value
        End Set
    End Property

    Public Property Spessore As Double
        Get
            Dim s As Double = txtS.TextBox.Value
            Return s
        End Get
        Set(value As Double)
            txtS.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Tipo di calcolo dell'indice Rw
    ''' </summary>
    Public Property TipoDiCalcoloRw As BaseAcustica.ETIPOCALCOLO
        Get
            ' Positions follow the order of the items added in InitForm; no selection (-1) reads
            ' as FREQUENZE.
            Select Case cmbMetodoRw.ComboBox.SelectedIndex
                Case 0
                    Return BaseAcustica.ETIPOCALCOLO.UTENTE
                Case 1
                    Return BaseAcustica.ETIPOCALCOLO.CORRELAZIONI
                Case 2
                    Return BaseAcustica.ETIPOCALCOLO.FREQUENZE
                Case Else
                    Return BaseAcustica.ETIPOCALCOLO.FREQUENZE
            End Select
        End Get
        Set(value As BaseAcustica.ETIPOCALCOLO)
            ' Any other enum value leaves the combo as it is.
            Select Case value
                Case BaseAcustica.ETIPOCALCOLO.UTENTE
                    cmbMetodoRw.ComboBox.SelectedIndex = 0
                Case BaseAcustica.ETIPOCALCOLO.CORRELAZIONI
                    cmbMetodoRw.ComboBox.SelectedIndex = 1
                Case BaseAcustica.ETIPOCALCOLO.FREQUENZE
                    cmbMetodoRw.ComboBox.SelectedIndex = 2
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Tipo di calcolo dell'indice Lnw
    ''' </summary>
    Public Property TipoDiCalcoloLnw As BaseAcustica.ETIPOCALCOLO
        Get
            ' Same mapping as TipoDiCalcoloRw, applied to the Lnw combo.
            Select Case cmbMetodoLnw.ComboBox.SelectedIndex
                Case 0
                    Return BaseAcustica.ETIPOCALCOLO.UTENTE
                Case 1
                    Return BaseAcustica.ETIPOCALCOLO.CORRELAZIONI
                Case 2
                    Return BaseAcustica.ETIPOCALCOLO.FREQUENZE
                Case Else
                    Return BaseAcustica.ETIPOCALCOLO.FREQUENZE
            End Select

        End Get
        Set(value As BaseAcustica.ETIPOCALCOLO)
            Select Case value
                Case BaseAcustica.ETIPOCALCOLO.UTENTE
                    cmbMetodoLnw.ComboBox.SelectedIndex = 0
                Case BaseAcustica.ETIPOCALCOLO.CORRELAZIONI
                    cmbMetodoLnw.ComboBox.SelectedIndex = 1
                Case BaseAcustica.ETIPOCALCOLO.FREQUENZE
                    cmbMetodoLnw.ComboBox.SelectedIndex = 2
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Built only for the relation method (position 1) and empty otherwise. The fields are, in
    ''' order: mass, d, e, relation index, lining flag, structure kind, anchors flag, glue area,
    ''' lining index, resilient index, stiffness and insulation type, each followed by "|". New_Load
    ''' reads them back by position, so this order must be kept.
    ''' </summary>
    Public ReadOnly Property GetParametriRw As String
        Get
            On Error Resume Next
            Dim cm As String = ""
            If cmbMetodoRw.ComboBox.SelectedIndex = 1 Then     'indice calcolato
                cm = Massa.ToString() & "|" & txtd.Text & "|" & txte.Text & "|" & cmbFormuleRw.SelectedIndex.ToString() & "|"
                cm = cm & IIf(chkRivestimento.Checked, "1", "0") & "|" '12.06.2018 - senza rivestimento non funzionano le formule custom

                ' verifiche per la compatibilità con le versioni precedenti alla 2017
                cm = cm & cmbCaratteristicaStruttura.SelectedIndex.ToString() & "|"
                cm = cm & IIf(chkAncoraggi.Checked, "1", "0") & "|"
                ' An empty glue area still writes its separator so the later fields keep their
                ' positions. Str writes a period as decimal separator plus a leading space, which
                ' is trimmed; this matches the Val that New_Load uses to read the value back.
                If txtAreaColla.Text.Trim = "" Then
                    cm = cm & "|"
                Else
                    cm = cm & Str(CDbl(txtAreaColla.Text)).Trim & "|"
                End If
                cm = cm & cmbRivestimento.SelectedIndex.ToString() & "|"
                cm = cm & cmbResiliente.SelectedIndex.ToString() & "|"
                If txtRigidità.Text.Trim = "" Then
                    cm = cm & "|"           ' aggiunta del separatore anche perche puo essere mancante
                Else
                    cm = cm & Str(CDbl(txtRigidità.Text)).Trim & "|"
                End If
                cm = cm & cmbTipoIsol.SelectedIndex.ToString() & "|" '05.01.2017
            End If

            Return cm
        End Get
    End Property

    ''' <summary>
    ''' Only for the relation method: mass and relation index; New_Load reads the index back from
    ''' field 1.
    ''' </summary>
    Public ReadOnly Property GetParametriLnW As String
        Get
            Dim cm As String = ""
            If cmbMetodoLnw.ComboBox.SelectedIndex = 1 Then     'indice calcolato
                cm = Massa.ToString() & "|" & cmbFormuleLnw.SelectedIndex.ToString() & "|"
            End If
            Return cm
        End Get
    End Property


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub


    ''' <summary>
    ''' Also runs on cmbCaratteristicaStruttura changes, which have a second handler below, so both
    ''' handlers run for that combo.
    ''' </summary>
    Private Sub cmbTipoIsol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoIsol.SelectedIndexChanged, cmbCaratteristicaStruttura.SelectedIndexChanged
        Abilita()
        Me.Modificato = True
    End Sub


    ''' <summary>
    ''' SelectionChangeCommitted fires on user picks only, not on the selections set by code in
    ''' RiempiComboFormuleRw or New_Load.
    ''' </summary>
    Private Sub cmbFormuleRw_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbFormuleRw.SelectionChangeCommitted
        Calcolo()
    End Sub

    Private Sub chkAncoraggi_CheckedChanged(sender As Object, e As EventArgs) Handles chkAncoraggi.CheckedChanged
        Calcolo()
    End Sub


    Private Sub txtrw_LostFocus(sender As Object, e As EventArgs) Handles txtrw.LostFocus, txtlnw.LostFocus
        ' When the spectrum control only draws, leaving an index box makes it recompute and redraw
        ' its response.
        If CtrFrequenze1.SoloGrafico Then
            CtrFrequenze1.CalcolaRispostaInFrequenza(True)
            CtrFrequenze1.Aggiorna()
        End If
    End Sub


    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub cmbCaratteristicaStruttura_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCaratteristicaStruttura.SelectedIndexChanged
        On Error Resume Next

        ' primo is -1 (True) only for the relation method, so the lining's d field shows for
        ' structure kinds 1 and 3 under that method. The layer combos are then rebuilt and the
        ' results recomputed.
        Dim primo As Double = CType(cmbMetodoRw.ComboBox.SelectedIndex = 1, Integer)

        txtdRiv.Visible = ((cmbCaratteristicaStruttura.SelectedIndex = 1 Or cmbCaratteristicaStruttura.SelectedIndex = 3) And primo)
        lbld.Visible = ((cmbCaratteristicaStruttura.SelectedIndex = 1 Or cmbCaratteristicaStruttura.SelectedIndex = 3) And primo)
        lbl_um_d.Visible = ((cmbCaratteristicaStruttura.SelectedIndex = 1 Or cmbCaratteristicaStruttura.SelectedIndex = 3) And primo)
        Mostra_Rivestimenti()
        Calcolo()

    End Sub

    Private Sub cmbRivestimento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRivestimento.SelectedIndexChanged, cmbResiliente.SelectedIndexChanged 'Mostra spessore e massa dell'isolante
        On Error Resume Next
        Abilita()
        ' For the lining, shows its thickness and its mass per area, Ro × s / 1000; for example,
        ' 1200 kg/m³ and 10 mm give 12 kg/m².
        If sender Is cmbRivestimento Then
            Dim m As Materiale = cmbRivestimento.SelectedItem
            txtsRiv.Text = m.Spessore
            txtmRiv.Text = m.Ro * (m.Spessore / 1000)
            ToolTip1.SetToolTip(cmbRivestimento, $"s={txtsRiv.Text} mm - m={txtmRiv.Text} kg/²")
        Else

            ' For the resilient layer, copies its dynamic stiffness into txtRigidità, whose
            ' TextChanged handler also recomputes.
            Dim m As Materiale = cmbResiliente.SelectedItem
            txtRigidità.Text = m.RigiditàDinamica
        End If

        Calcolo()
    End Sub

    Private Sub txtAreaColla_TextChanged(sender As Object, e As EventArgs) Handles txtAreaColla.TextChanged, txtmRiv.TextChanged, txtdRiv.TextChanged, txtRigidità.TextChanged, txtsRiv.TextChanged
        ' Any lining input recomputes; while pEsci is True the call returns at once.
        Calcolo()
    End Sub
    Private Sub chkAcustica_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcustica.CheckedChanged
        On Error Resume Next
        PanelMain.SuspendLayout()
        PanelMain.Visible = chkAcustica.Checked
        ' DoEvents lets the panel repaint before AggiornaValori is raised.
        Application.DoEvents()

        ' An empty Tag means the user made the change, because the CalcolaAcustica setter sets Tag
        ' to "A" around its own write.
        If chkAcustica.Checked AndAlso chkAcustica.Tag = "" Then RaiseEvent AggiornaValori(sender, e)
        PanelMain.ResumeLayout()
    End Sub

    Private Sub txtd_TextChanged(sender As Object, e As EventArgs) Handles txte.TextChanged, txtd.TextChanged
        Calcolo()
        Modificato = True
    End Sub

    Private Sub cmbFormuleRw_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Hides the d and e inputs; Calcolo then shows again the ones the chosen relation needs.
        txte.Visible = False
        txtd.Visible = False
        lblintercapedine.Visible = False
        lblintercapedine_um.Visible = False
        lblspessorepannello.Visible = False
        lblspessorepannello_um.Visible = False

        Calcolo()
        Modificato = True
    End Sub


    Private Sub txtM_TextChanged(sender As Object, e As EventArgs) Handles txtS.Changed, txtM.Changed
        On Error Resume Next
        ' Ignored while loading; otherwise copies the typed mass and thickness through the Massa
        ' and Spessore setters, then recomputes.
        If pEsci Then Exit Sub
        'In qualsiasi caso il grafico deve essere aggiornato, perchè un eventuale strato strutturale non può essere rimosso tramite le gestioni di Termolog
        CtrFrequenze1.Massa = txtM.TextBox.Value
        Massa = txtM.TextBox.Value
        Spessore = txtS.TextBox.Value

        Calcolo()
        Modificato = True
    End Sub

    'Implementazione dev component 
    Private Sub chkDoppia_CheckedChanged(sender As Object, e As EventArgs) Handles chkDoppia.CheckedChanged, chkLeggera.CheckedChanged, chkRivestimento.CheckedChanged
        On Error Resume Next
        ' A non-empty Tag on the sender ends the handler before anything changes.
        If sender.tag <> "" Then
            Exit Sub
        End If
        Doppia = chkDoppia.Checked
        Leggera = chkLeggera.Checked
        If sender Is chkRivestimento Then

            ' Checking the lining shows the ∆Rw panel and relabels Rw as that of the base
            ' structure, because Registra then adds ∆Rw to it.
            With ExpandablePanel_DeltaRw
                .SuspendLayout()
                .Visible = chkRivestimento.Checked
                .ResumeLayout()
            End With

            ExpandablePanel_Rw.TitleText = "Potere fonoisolante Rw"
            Label4.Text = "Rw"
            If chkRivestimento.Checked Then
                ExpandablePanel_Rw.TitleText &= " struttura di base"
                Label4.Text &= " struttura di base"
            End If
        End If

        ' Refilled because the relation list depends on Leggera and Doppia; Nothing for the Lnw
        ' combo leaves its items untouched.
        RiempiComboFormuleRw(cmbFormuleRw, Nothing)
        Calcolo()
        Modificato = True
    End Sub

    Private Sub CtrFrequenzeRw_ValueChanged(sender As Object, e As EventArgs) Handles CtrFrequenze1.ValueChanged
        ' Takes the indices computed by the spectrum control, or shows "-" when abilitato is
        ' False.
        If abilitato Then
            txtrw.Text = CtrFrequenze1.RWcalcolato
            txtlnw.Text = CtrFrequenze1.LnWcalcolato
        Else
            txtrw.Text = "-"
            txtlnw.Text = "-"
        End If

    End Sub

    Private Sub cmbMetodoRw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMetodoRw.Changed
        ' Re-applies the visibility rules for the new method; AbilitaRw also recomputes.
        Abilita()
        AbilitaRw()
        Me.Modificato = True
    End Sub

    Private Sub cmbMetodoLnw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMetodoLnw.Changed
        AbilitaLnw()
        Me.Modificato = True
    End Sub

    Private Sub Mostra_Rivestimenti()
        On Error Resume Next
        Dim ar As List(Of Archivi.Elementi.Materiale)

        ' Each layer's Tag gets its index, which Massa uses as the start of the deduction.
        For i = 0 To Struttura.Materiali.Count - 1
            Struttura.Materiali(i).Tag = i
        Next

        cmbRivestimento.Items.Clear()
        ar = New List(Of Archivi.Elementi.Materiale)()
        ' The lining combo gets at most one item: scanning from the last layer, the first one not
        ' of type Unitarizio, then Exit For.
        For i = Struttura.Materiali.Count - 1 To 0 Step -1
            If Struttura.Materiali(i).Tipo <> Archivi.Elementi.Enumerazioni.ETipoStrato.Unitarizio Then
                ar.Add(Struttura.Materiali(i))
                Exit For
            End If
        Next
        cmbRivestimento.Items.AddRange(ar.ToArray)
        cmbRivestimento.DisplayMember = "Nome"

        cmbResiliente.Items.Clear()

        ' The resilient combo gets every layer not of type Unitarizio, in order. The indices saved
        ' by GetParametriRw therefore refer to the layer list as it was when saved.
        For i = 0 To Struttura.Materiali.Count - 1
            If Struttura.Materiali(i).Tipo <> Archivi.Elementi.Enumerazioni.ETipoStrato.Unitarizio Then
                cmbResiliente.Items.Add(Struttura.Materiali(i))
            End If
        Next
        cmbResiliente.DisplayMember = "Nome"
    End Sub


    Public Sub Reset()
        On Error Resume Next
        ' pEsci stays True while fields are zeroed, so the events raised here compute nothing.
        pEsci = True
        txtrw.Text = 0
        txtM.TextBox.Value = 0
        txtS.TextBox.Value = 0
        txtlnw.Text = 0
        txtd.Text = 0
        txte.Text = 0
        txtdRiv.Text = 0
        txtRigidità.Text = 0
        txtAreaColla.Text = 0
        txtDeltaRw.Text = 0
        txtmRiv.Text = 0

        cmbCaratteristicaStruttura.SelectedIndex = -1
        cmbResiliente.SelectedIndex = -1
        cmbRivestimento.SelectedIndex = -1
        cmbTipoIsol.SelectedIndex = -1

        cmbFormuleLnw.SelectedIndex = -1
        cmbFormuleRw.SelectedIndex = -1
        cmbMetodoLnw.ComboBox.SelectedIndex = 0
        cmbMetodoRw.ComboBox.SelectedIndex = 0

        ' Both relation lists are refilled, with the methods set to the known-value position.
        RiempiComboFormuleRw(cmbFormuleRw, cmbFormuleLnw)

        AbilitaLnw()
        AbilitaRw()

        CtrFrequenze1.Solaio = Solaio
        CtrFrequenze1.Reset()

        ' Mass and thickness are made editable, then normal event handling resumes.
        AbilitaMassaSpessore(True)
        pEsci = False
    End Sub

    Sub AbilitaMassaSpessore(valore As Boolean)
        ' New_Load enables these only when the structure has no layers to derive mass and
        ' thickness from.
        txtM.Enabled = valore
        txtS.Enabled = valore


    End Sub
    Private Sub InitForm()
        On Error Resume Next

        RibbonControl.initExpandable(ExpandablePanel_Rw, True, True, True)
        RibbonControl.initExpandable(ExpandablePanel_Ln, True, True, True)
        RibbonControl.initExpandable(ExpandablePanel_DeltaRw, True, True, True)

        txtM.TextBox.Font = Programma.fontNuovo
        txtS.TextBox.Font = Programma.fontNuovo
        cmbMetodoRw.ComboBox.Font = Programma.fontNuovo
        cmbFormuleRw.Font = Programma.fontNuovo
        cmbMetodoLnw.ComboBox.Font = Programma.fontNuovo
        cmbFormuleLnw.Font = Programma.fontNuovo
        Label12.Text = "∆R,w (dovuto al riv. esterno)"

        ' DropDownList prevents free text, so a selection is always one of the listed items.
        CType(cmbMetodoRw.ComboBox, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList
        CType(cmbMetodoLnw.ComboBox, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList
        CType(cmbFormuleRw, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList
        CType(cmbFormuleLnw, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList

        ' Items are added in the order that TipoDiCalcoloRw and TipoDiCalcoloLnw map to their enum
        ' values.
        cmbMetodoRw.ComboBox.Items.AddRange({"Indice di valore noto", "Calcola con una relazione specifica", "Calcola  l'indice con lo spettro"})
        cmbMetodoRw.ComboBox.SelectedIndex = 0
        cmbMetodoLnw.ComboBox.Items.AddRange({"Indice di valore noto", "Calcola con una relazione specifica", "Calcola  l'indice con lo spettro"})
        cmbMetodoLnw.ComboBox.SelectedIndex = 0
        ToolTip1.SetToolTip(cmbMetodoRw.ComboBox, "Metodo di calcolo del potere fonoisolante della struttura")
        ToolTip1.SetToolTip(cmbMetodoLnw.ComboBox, "Metodo di calcolo del potere fonoisolante della struttura")
        ToolTip1.SetToolTip(txtrw, "Indice di valutazione in dB della struttura")
        ToolTip1.SetToolTip(txtlnw, "Indice di valutazione in dB della struttura")

        HelperTextBox.InitNumericTextbox(txtM.TextBox, 1000000, 2, 0)

        HelperTextBox.InitNumericTextbox(txtS.TextBox, 1000000, 1, 0)

        ' Loaded before pEsci is cleared, so selecting the first relation computes nothing yet.
        RiempiComboFormuleRw(cmbFormuleRw, cmbFormuleLnw)

        abilitato = True

        PanelDemo.Visible = Not abilitato
        cmbTipoIsol.Items.Clear()
        cmbTipoIsol.Items.AddRange({"Lana minerale", "PS, EPS, EEPS"})

        ' Kind 0 has no posts or door frames and kind 1 has them; CalcoloRivestimento picks its f0
        ' and ∆Rw relations from this index.
        cmbCaratteristicaStruttura.Items.Add("Riv. esterno: senza montanti o traversi di porta (cappotto)")
        cmbCaratteristicaStruttura.Items.Add("Riv. esterno: con montanti o traversi di porta")

        pEsci = False

    End Sub

    Public Sub New_Load(struttura As Opaca, _solaio As Boolean)
        On Error Resume Next
        txtM.TextBox.ReadOnly = True
        Me.Struttura = struttura
        ' pEsci is set before any control is written, so the events raised below compute nothing.
        ' The layer combos are filled first because the saved lining and resilient indices refer
        ' to them.
        pEsci = True
        Mostra_Rivestimenti()

        ' Queste funzioni devono rimanere prima dei leggera / doppia'
        Me.Solaio = _solaio

        Me.txtM.Text = struttura.MassaTotale(True).ToString("N3")
        Me.txtS.Text = struttura.Spessore.ToString("N1")
        ' Checking these raises chkDoppia_CheckedChanged, which refills the relation list for the
        ' current Solaio, Leggera and Doppia, so Solaio must already be set.
        chkDoppia.Checked = struttura.Doppia
        chkLeggera.Checked = struttura.Leggera

        ' A structure without acoustic data gets a new empty set.
        If struttura.DatiAcustici Is Nothing Then struttura.DatiAcustici = New BaseAcustica
        TipoDiCalcoloRw = struttura.DatiAcustici.TipoCalcolo
        ' These are the fields of the string built by GetParametriRw. An empty string splits into
        ' one element, so the restore below runs only for strings saved under the relation method.
        Dim p() As String = struttura.DatiAcustici.Formula_Parametri_RW.Split("|")


        ' Relations are restored by name before their inputs are set.
        cmbFormuleRw.Text = struttura.DatiAcustici.Formula_RW
        If _solaio Then cmbFormuleLnw.Text = struttura.DatiAcustici.Formula_Ln  ' anche per le strutture non verticali collegate alle verticali

        If p.Length > 1 Then
            txtd.Text = p(1)
            txte.Text = p(2)
            chkRivestimento.Checked = p(4) = "1"
            cmbCaratteristicaStruttura.SelectedIndex = p(5)
            chkAncoraggi.Checked = p(6) = "1"
            txtAreaColla.Text = Val(p(7))
            cmbRivestimento.SelectedIndex = p(8)
            cmbResiliente.SelectedIndex = p(9)
            txtRigidità.Text = Val(p(10))
            ' Field 11 is read only when present, so shorter strings load without it. Example:
            ' "250|10|5|3|1|0|1|40|0|2|15|0|" splits into 13 fields and restores insulation type
            ' 0.
            If p.Length > 11 Then
                cmbTipoIsol.SelectedIndex = p(11)
            End If
        End If
        TipoDiCalcoloLnw = struttura.DatiAcustici.TipoCalcolo_Ln
        p = struttura.DatiAcustici.Formula_Parametri_Ln.Split(CChar("|"))

        ' Field 1 of the Lnw string is the relation index.
        If p.Length > 1 Then cmbFormuleLnw.SelectedIndex = CInt(p(1))

        ' The spectrum control receives the same BaseAcustica object and the Solaio flag before it
        ' loads.
        CtrFrequenze1.DatiAcustici = struttura.DatiAcustici
        CtrFrequenze1.Solaio = Solaio
        CtrFrequenze1.New_Load()

        If abilitato Then
            ' Stored indices are shown first; the final Calcolo overwrites them when the relation
            ' method is active.
            txtrw.Text = struttura.DatiAcustici.Rw.ToString("N2")
            txtlnw.Text = struttura.DatiAcustici.Lnw.ToString("N2")
        Else
            txtrw.Text = "-"
            txtlnw.Text = "-"
        End If

        AbilitaLnw()
        AbilitaRw()

        ' massa e spessore attivi solo se non ci sono gli strati strutturali

        AbilitaMassaSpessore(struttura.Materiali.Count = 0)
        ' Modificato is cleared before pEsci is released, and Calcolo does not set it, so the load
        ' counts as unchanged.
        Modificato = False
        pEsci = False
        Calcolo()
        CtrFrequenze1.Aggiorna()
    End Sub

    Sub Aggiorna()
        ' Re-applies the visibility rules, which also recompute, then repaints the layout panels.
        AbilitaLnw()
        AbilitaRw()
        TableLayoutPanelBase.Refresh()
        TableLayoutPanel2.Refresh()
        TableLayoutPanel3.Refresh()
        ExpandablePanel_Rw.Refresh()
        ExpandablePanel_Ln.Refresh()
    End Sub


    Private Sub Mostra()

    End Sub

    Private Sub RiempiComboFormuleRw(cmbRw As DevComponents.DotNetBar.Controls.ComboBoxEx, cmbLnw As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        ' Both user lists are replaced here; FormuleUtenteLnw is filled again only when cmbLnw is
        ' given.
        FormuleUtenteRw = New List(Of TERMOLOG.Archivi.Elementi.Formula)
        FormuleUtenteLnw = New List(Of TERMOLOG.Archivi.Elementi.Formula)

        ' The current text is set back after the refill, so the same relation stays selected when
        ' the new list has it; an empty text selects the first item.
        Dim t As String = cmbRw.Text
        cmbRw.BeginUpdate()
        cmbRw.Items.Clear()


        Dim R1 As New Archivi.Elementi.Acustica_RW
        ' The built-in list depends on these flags, which must match the branch Calcolo uses to
        ' read the combo position.
        R1.leggera = Me.Leggera
        R1.doppia = Me.Doppia
        R1.solaio = Me.Solaio
        R1.RiempiCombo(cmbRw)
        FormuleUtenteRw = R1.FormuleUtente

        If t <> "" Then
            cmbRw.Text = t
        Else
            cmbRw.SelectedIndex = 0
        End If
        cmbRw.EndUpdate()

        If cmbLnw IsNot Nothing Then
            Dim t1 As String = cmbLnw.Text

            cmbLnw.BeginUpdate()
            cmbLnw.Items.Clear()


            Dim l1 As New Archivi.Elementi.Acustica_Ln
            l1.RiempiCombo(cmbLnw)
            FormuleUtenteLnw = l1.FormuleUtente

            If t1 <> "" Then
                cmbLnw.Text = t1
            Else
                cmbLnw.SelectedIndex = 0
            End If
            cmbLnw.EndUpdate()

        End If

    End Sub


    ''' <summary>
    ''' Abilitazione per l'indice Rw 
    ''' </summary>
    Private Sub AbilitaRw()
        On Error Resume Next

        ' The light and double options apply only to walls under the relation method.
        Dim ab As Boolean = Not Solaio AndAlso cmbMetodoRw.ComboBox.SelectedIndex = 1
        chkDoppia.Visible = ab
        chkLeggera.Visible = ab
        Label7.Visible = ab
        lblLeggera.Visible = ab

        CtrFrequenze1.Visible = True
        CtrFrequenze1.Solaio = Solaio
        ' And binds tighter than Or, so the spectrum only draws when Rw is typed or computed by
        ' relation, or on a floor whose Lnw is. Example: a wall with Rw from the spectrum (2)
        ' gives False whatever Lnw is.
        CtrFrequenze1.SoloGrafico = cmbMetodoRw.ComboBox.SelectedIndex <= 1 Or cmbMetodoLnw.ComboBox.SelectedIndex <= 1 And Solaio

        ab = (cmbMetodoRw.ComboBox.SelectedIndex = 1)
        lblFormulaRw.Visible = ab
        cmbFormuleRw.Visible = ab
        SymbolBox1.Visible = ab
        txtd.Visible = ab
        txte.Visible = ab

        lblintercapedine.Visible = ab
        lblintercapedine_um.Visible = ab
        lblspessorepannello.Visible = ab
        lblspessorepannello_um.Visible = ab

        ' Recomputes, then enables txtrw only for the known-value method, the one where the user
        ' types the index.
        Calcolo()
        txtrw.Enabled = cmbMetodoRw.ComboBox.SelectedIndex = 0

        Select Case cmbMetodoRw.ComboBox.SelectedIndex
            Case 0
                txtrw.Focus()
            Case 1

            Case 2

        End Select

    End Sub

    ''' <summary>
    ''' Abilitazione per l'indice Ln 
    ''' </summary>
    Private Sub AbilitaLnw()
        On Error Resume Next
        CtrFrequenze1.Visible = True
        CtrFrequenze1.Solaio = Solaio

        Dim ab As Boolean = (cmbMetodoLnw.ComboBox.SelectedIndex = 1)

        ' The whole Lnw section exists only for floors; its relation combo also needs the relation
        ' method.
        ExpandablePanel_Ln.Visible = Solaio

        lblFormulaLn.Visible = (ab And Solaio)
        cmbFormuleLnw.Visible = (ab And Solaio)
        cmbMetodoLnw.Visible = Solaio ' 01.04.2019

        txtlnw.Visible = Solaio
        lblLnw_um.Visible = Solaio
        lblLnw.Visible = Solaio
        Calcolo()


        ' txtlnw can be typed only under the known-value method, and it takes focus then.
        txtlnw.Enabled = cmbMetodoLnw.ComboBox.SelectedIndex = 0
        Select Case cmbMetodoLnw.ComboBox.SelectedIndex
            Case 0
                txtlnw.Focus()
            Case 1

            Case 2

        End Select

    End Sub

    Public Property CalcolaAcustica As Boolean
        Get
            Return chkAcustica.Checked
        End Get
        Set(value As Boolean)
            ' Tag "A" tells chkAcustica_CheckedChanged the change comes from code, so
            ' AggiornaValori is not raised; Tag is cleared right after.
            chkAcustica.Tag = "A"
            chkAcustica.Checked = value
            chkAcustica.Tag = ""
        End Set
    End Property
    Private Sub Abilita()
        On Error Resume Next

        ' Lining inputs show only under the relation method for Rw.
        Dim mostraRiv As Boolean = (cmbMetodoRw.ComboBox.SelectedIndex = 1)

        ' cmbRivestimento holds at most one item (see Mostra_Rivestimenti), so index 0 means the
        ' lining layer is selected.
        Dim validaRiv As Boolean = (cmbRivestimento.SelectedIndex = 0)


        ' Kinds 1 and 3 use the depth d instead of the stiffness in CalcoloRivestimento, so their
        ' d fields are shown.
        Dim mostra_mont_e_Traverso As Boolean = (cmbCaratteristicaStruttura.SelectedIndex = 1 Or cmbCaratteristicaStruttura.SelectedIndex = 3) And mostraRiv
        txtd.Visible = (mostra_mont_e_Traverso)
        lbld.Visible = (mostra_mont_e_Traverso)
        lblspessorepannello.Visible = (mostra_mont_e_Traverso)
        lblspessorepannello_um.Visible = (mostra_mont_e_Traverso)

        lblintercapedine.Visible = (mostra_mont_e_Traverso)
        lblintercapedine_um.Visible = (mostra_mont_e_Traverso)
        lbl_um_d.Visible = (mostra_mont_e_Traverso)

        ' visibile se materiale
        txtM.Visible = (validaRiv And mostraRiv)
        Label1.Visible = (validaRiv And mostraRiv)
        Label5.Visible = (validaRiv And mostraRiv)

        txtS.Visible = False
        txtRigidità.Visible = (validaRiv And mostraRiv)
        lblRivestimentoR.Visible = (validaRiv And mostraRiv)
        lblRivestimentoS.Visible = False

        lblRivestimento_UM_r.Visible = (validaRiv And mostraRiv)
        lblRivestimento_UM_s.Visible = False

        cmbRivestimento.Visible = (mostraRiv)
        cmbCaratteristicaStruttura.Visible = mostraRiv
        lblTipologia.Visible = mostraRiv
        lblRivestimento.Visible = mostraRiv


        Label10.Visible = (validaRiv And mostraRiv)
        Label11.Visible = (validaRiv And mostraRiv)

        txtX.Visible = (validaRiv And mostraRiv)
        txtA.Visible = (validaRiv And mostraRiv)

        ' Glue area, anchors and insulation type enter only the kind-0 ∆Rw relation, and only for
        ' walls.
        Dim ca As Boolean = cmbCaratteristicaStruttura.SelectedIndex = 0 And Not Solaio
        lblAreColla.Visible = ca
        txtAreaColla.Visible = ca
        chkAncoraggi.Visible = ca
        lblAncoraggi.Visible = ca

        lblTipoIsol.Visible = ca
        cmbTipoIsol.Visible = ca

    End Sub

    Sub CalcoloRivestimento()
        On Error Resume Next
        Dim f0 As Double
        ' Cleared first, so txtf0 shows 0 when no lining is checked.
        txtf0.Text = 0

        If chkRivestimento.Checked Then

            Dim ο_0 As Double = 160 ' kg/(m2 s1/2)
            Dim rw As Double
            ' Each input comes from its text box and stays 0 when the text is not numeric. rw is
            ' the base index Calcolo has just written, so a "-" reads as 0.
            If IsNumeric(txtrw.Text) Then
                rw = txtrw.Text

            End If

            Dim mrivestimento As Double
            If IsNumeric(txtmRiv.Text) Then
                mrivestimento = txtmRiv.Text
            End If

            Dim mmuro As Double
            If IsNumeric(txtM.Text) Then
                mmuro = txtM.Text
            End If

            Dim drivestimento As Double
            If IsNumeric(txtdRiv.Text) Then
                drivestimento = txtdRiv.Text
            End If

            Dim rigiditaRiv As Double
            If IsNumeric(txtRigidità.Text) Then
                rigiditaRiv = txtRigidità.Text
            End If

            ' For kinds 0 and 1 the base mass is fixed at 350 kg/m² instead of the value in txtM.
            If cmbCaratteristicaStruttura.SelectedIndex = 0 Or cmbCaratteristicaStruttura.SelectedIndex = 1 Then
                mmuro = 350
            End If

            ' f0 = 160·√(s'·(1/m1 + 1/m2)), using the stiffness s' for kinds 0 and 2, or 0.111/d
            ' for kinds 1 and 3. Example: s' = 10, m1 = 350 and m2 = 10 give 160·√(10·0.10286) ≈
            ' 162.27 Hz.
            If cmbCaratteristicaStruttura.SelectedIndex = 0 Or cmbCaratteristicaStruttura.SelectedIndex = 2 Then
                'cfr.6.2.7 Con porta finestra
                f0 = ο_0 * Math.Sqrt(rigiditaRiv * (1 / mmuro + 1 / mrivestimento))
            ElseIf cmbCaratteristicaStruttura.SelectedIndex = 1 Or cmbCaratteristicaStruttura.SelectedIndex = 3 Then
                f0 = ο_0 * Math.Sqrt(0.111 / drivestimento * (1 / mmuro + 1 / mrivestimento))
            End If


            txtf0.Text = f0.ToString("N2")


            Dim A As Double '31.05.2018 agg. logica di verifica a seconda della rigidità del rivestimento
            Dim X As Double

            ' Correction A·X, where A = 1.35·log10(f0) − 3.5 capped at 0, and X = Rw − 53, set to
            ' 0 outside −10..7. For f0 = 162.27, A ≈ −0.52; with Rw = 50, X = −3 and A·X ≈ 1.55
            ' dB.
            A = 1.35 * Math.Log10(f0) - 3.5
            X = rw - 53

            If A > 0 Then A = 0
            If X < -10 Or X > 7 Then X = 0
            txtA.Text = A.ToString("N2")
            txtX.Text = X.ToString("N2")

            Dim DeltaRw As Double

            Select Case cmbCaratteristicaStruttura.SelectedIndex
                Case 0'31.05.2018  agg. logica di verifica a seconda della rigidità del rivestimento
                    'ATTENZIONE : DNR negativi. Questi valori possono essere usati solo in un alloggio in cui entrambe le superfici della partizione son
                    'fonoisolate rispetto al rumore prodotto da sorgenti interne e in cui c’è un flusso di energia uniforme sulla parete dovuta al rumore riverberante.

                    'La norma non prevede valori negativi del ΔRw ma consente l’utilizzo dei valori tabulati esclusivamente per le partizioni verticali

                    If cmbTipoIsol.SelectedIndex = 0 Then
                        ' Kind 0 uses mineral wool (item 0) or the polystyrene family, with floors
                        ' of −4 and −3 dB. For f0 = 162.27 and mineral wool, ∆Rw = −36·2.210 +
                        ' 82.5 ≈ 2.93.
                        DeltaRw = -36 * Math.Log10(f0) + 82.5
                        If DeltaRw < -4 Then DeltaRw = -4
                    Else
                        DeltaRw = -33 * Math.Log10(f0) + 76
                        If DeltaRw < -3 Then DeltaRw = -3
                    End If

                    ' Anchors scale the value, so 2.93 becomes 0.66·2.93 − 1.2 ≈ 0.73.
                    If chkAncoraggi.Checked Then
                        ' Se il tassello è metallico occorre aumentare il ∆Rw rispetto a quello tabulato
                        DeltaRw = 0.66 * DeltaRw - 1.2
                    End If
                    Dim Ac As Double
                    If IsNumeric(txtAreaColla.Text) Then
                        Ac = txtAreaColla.Text
                    End If

                    ' The glue term −0.05·Ac + 2 is 0 at Ac = 40, so the test only skips a zero
                    ' term; Ac = 60 takes off 1 dB.
                    If Math.Abs(Ac - 40) > 0.001 Then
                        ' Se la superficie della colla si discosta dal 40%, ogni 10% il ∆Rw diminuisce di 0,5 dB
                        DeltaRw += -0.05 * Ac + 2
                    End If
                    DeltaRw += A * X

                Case 1
                    ' Kind 1 uses ∆Rw = 48 − 20·log10(f0), floored at −4, plus the same A·X; other
                    ' kinds leave ∆Rw at 0.
                    DeltaRw = -20 * Math.Log10(f0) + 48
                    If DeltaRw < -4 Then DeltaRw = -4
                    DeltaRw += A * X

                Case Else
            End Select
            ' Registra adds this value to the stored Rw.
            txtDeltaRw.Text = DeltaRw.ToString("N2")

        Else
            txtDeltaRw.Text = "0"

        End If
    End Sub

    Sub Calcolo()

        On Error Resume Next
        ' Does nothing while loading or resetting.
        If pEsci Then Exit Sub
        If CType(abilitato, Boolean) Then
            ' The spectrum gets the mass after the lining deduction, and its starting values are
            ' zeroed on each run.
            CtrFrequenze1.Massa = Massa
        Else
            CtrFrequenze1.Massa = 300
        End If
        CtrFrequenze1.RWpartenza = 0
        CtrFrequenze1.LWPartenza = 0

        Dim spes, interca, rw As Double
        Dim formulaUtente As Formula
        '   Calcolo Rw
        Dim vefexE, vefexD As Boolean
        ' The known value (0) keeps txtrw as typed and the spectrum (2) computes it in
        ' CtrFrequenze1; only the relation method (1) is evaluated here.
        If cmbMetodoRw.ComboBox.SelectedIndex = 0 Then
        ElseIf cmbMetodoRw.ComboBox.SelectedIndex = 2 Then
            'spettro'
        Else
            ' A d or e text that fails to convert leaves the value at 0, because the failing
            ' statement is skipped.
            spes = txtd.Text
            interca = txte.Text

            Dim _valida As String = ""
            Dim conta = 0
            If Not Me.Solaio Then
                If Not Doppia And Not Leggera Then
                    ' Heavy single walls: positions 0 to 13 are mass laws, and position 14 matches
                    ' no case. Example: case 0 with 300 kg/m² gives 20·log10(300) − 2 ≈ 47.5 dB.
                    Select Case cmbFormuleRw.SelectedIndex
                        Case 0
                            rw = 20 * Math.Log10(Massa) - 2
                            _valida = "Per" & vbTab & "partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."
                        Case 1
                            rw = 37.5 * Math.Log10(Massa) - 42
                            _valida = "Massa superficiale > 150 kg/m²."
                        Case 2
                            rw = 20 * Math.Log10(Massa)
                            _valida = "Massa superficiale > 50 e < 400 kg/m²."
                        Case 3
                            rw = 15.4 * Math.Log10(Massa) + 8
                            _valida = "Massa superficiale > 100 e < 700 kg/m²."
                        Case 4
                            rw = 32.4 * Math.Log10(Massa) - 26
                            _valida = "Massa superficiale > 150 kg/m²."
                        Case 5
                            rw = 16.9 * Math.Log10(Massa) + 3.6
                            _valida = "Massa superficiale > 100 kg/m²."
                        Case 6
                            rw = 16 * Math.Log10(Massa) + 7
                            _valida = "Massa superficiale > 80 e < 400 kg/m²."
                        Case 7
                            rw = 26 * Math.Log10(Massa) - 11
                            _valida = "Massa superficiale > 115 e < 400 kg/m²."
                        Case 8
                            rw = 32.1 * Math.Log10(Massa) - 28.5
                            _valida = "Massa superficiale > 150 kg/m²."
                        Case 9
                            rw = 32.4 * Math.Log10(Massa) - 26
                            _valida = "Massa superficiale > 150 kg/m²."
                        Case 10
                            rw = 40 * Math.Log10(Massa) - 45
                            _valida = "Massa superficiale > 150 kg/m²."
                        Case 11
                            rw = 13.3 * Math.Log10(Massa) + 12
                            _valida = "Massa superficiale < 150 kg/m²."
                        Case 12
                            rw = 21.6 * Math.Log10(Massa) - 2.3
                            _valida = "Massa superficiale > 100 kg/m²."
                        Case 13
                            rw = 26.1 * Math.Log10(Massa) - 8.4
                            _valida = "Massa superficiale > 80 e < 100 kg/m²."
                        ' Indices from 15 on address the user formulas: 15 is FormuleUtenteRw(0),
                        ' 17 is FormuleUtenteRw(2). The other branches use the same scheme with
                        ' offsets 4 or 3 (light single or double), 6 and 4.
                        Case Is > 14
                            conta = 15
                            formulaUtente = FormuleUtenteRw(cmbFormuleRw.SelectedIndex - conta)
                            ' A non-zero B or C makes the d or e input shown and required below.
                            vefexD = formulaUtente.B <> 0
                            vefexE = formulaUtente.C <> 0
                            rw = Formula.Calcola(formulaUtente, Massa, spes, interca)
                            _valida = formulaUtente.Valida

                    End Select
                ElseIf Leggera Then
                    ' Light walls show and require d and e unless the chosen relation clears the
                    ' flags.
                    vefexD = True
                    vefexE = True

                    ' Acustica_RW.RiempiCombo lists the formulas of Cases 1 to 3 for a single light wall and those
                    ' of Cases 4 and 5 for a double one, each list then a separator and the user formulas, so the
                    ' position is moved onto these Cases.
                    Select Case If(cmbFormuleRw.SelectedIndex < 0, -1, cmbFormuleRw.SelectedIndex + If(Doppia, 4, If(cmbFormuleRw.SelectedIndex < 3, 1, 3)))
                        Case 0
                            rw = 20 * Math.Log10(Massa) - 2
                            _valida = "Per" & vbTab & "partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."
                            vefexD = False
                            vefexE = False
                        Case 1
                            rw = 20 * Math.Log10(Massa) + 20 * Math.Log10(spes) + interca - 6
                            _valida = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."

                        Case 2
                            rw = 20 * Math.Log10(Massa) + 10 * Math.Log10(spes) + interca + 6
                            _valida = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                        Case 3
                            rw = 20 * Math.Log10(Massa) + 10 * Math.Log10(spes) + interca + 10
                            _valida = ""
                        Case 4
                            rw = 20 * Math.Log10(Massa) + 10 * Math.Log10(spes) + interca + 5
                            _valida = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                        Case 5
                            rw = 20 * Math.Log10(Massa) + 10 * Math.Log10(spes) + interca + 12
                            _valida = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                        Case Is > 6
                            ' The user formulas start at position 4 of the single list and 3 of the double one.
                            conta = If(Doppia, 3, 4)
                            formulaUtente = FormuleUtenteRw(cmbFormuleRw.SelectedIndex - conta)
                            vefexD = formulaUtente.B <> 0
                            vefexE = formulaUtente.C <> 0
                            rw = Formula.Calcola(formulaUtente, Massa, spes, interca)
                            _valida = formulaUtente.Valida


                    End Select

                ElseIf Doppia And Not Leggera Then
                    ' Heavy double walls: positions 0 to 4 are built in, position 5 matches no
                    ' case, and user relations start at 6.
                    Select Case cmbFormuleRw.SelectedIndex
                        Case 0
                            rw = 20 * Math.Log10(Massa) - 2
                            _valida = "Per partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."

                        Case 1
                            rw = 20 * Math.Log10(Massa) + 20 * Math.Log10(spes) - 10
                            _valida = ""
                            ' Only this built-in relation uses d; e stays hidden.
                            vefexD = True
                        Case 2
                            rw = 16 * Math.Log10(Massa) + 10
                            _valida = "Per intercapedine > 5 cm riempita con materiale poroso o fibroso fonoassorbente"
                        Case 3
                            rw = 26 * Math.Log10(Massa) - 11
                            _valida = "Massa superficiale > 115 e < 400 kg/m²."
                        Case 4
                            rw = 26.1 * Math.Log10(Massa) - 8.4
                            _valida = "Massa superficiale > 80 e < 300 kg/m²."
                        Case Is > 5
                            conta = 6
                            formulaUtente = FormuleUtenteRw(cmbFormuleRw.SelectedIndex - conta)
                            vefexD = formulaUtente.B <> 0
                            vefexE = formulaUtente.C <> 0
                            rw = Formula.Calcola(formulaUtente, Massa, spes, interca)
                            _valida = formulaUtente.Valida

                    End Select
                End If
            Else
                ' Floors: positions 0 to 2 are built in, position 3 matches no case, and user
                ' relations start at 4.
                Select Case cmbFormuleRw.SelectedIndex
                    Case 0
                        rw = 20 * Math.Log10(Massa) - 2
                        _valida = "Massa superficiale > 80 kg/m²."
                    Case 1
                        rw = 22.4 * Math.Log10(Massa) - 6.5
                        _valida = ""
                    Case 2

                        rw = 23 * Math.Log10(Massa) - 8
                        _valida = "Massa superficiale > 250 e < 500 kg/m²."
                    Case Is > 3
                        conta = 4
                        formulaUtente = FormuleUtenteRw(cmbFormuleRw.SelectedIndex - conta)
                        vefexD = formulaUtente.B <> 0
                        vefexE = formulaUtente.C <> 0
                        rw = Formula.Calcola(formulaUtente, Massa, spes, interca)
                        _valida = formulaUtente.Valida

                End Select
            End If

            ' Only the inputs the chosen relation uses stay visible.
            txte.Visible = vefexE
            txtd.Visible = vefexD
            lblintercapedine.Visible = vefexD
            lblintercapedine_um.Visible = vefexD
            lblspessorepannello.Visible = vefexD
            lblspessorepannello_um.Visible = vefexD

            ' A required input ≤ 0 or a non-positive mass shows "-" and leaves the method early,
            ' which also skips the Lnw and lining steps for that run.
            If vefexE And interca <= 0 Then
                txtrw.Text = "-"
                Exit Sub
            ElseIf vefexD And spes <= 0 Then
                txtrw.Text = "-"
                Exit Sub
            ElseIf Massa <= 0 Then
                txtrw.Text = "-"
                Exit Sub
            Else
                If CType(abilitato, Boolean) Then
                    ' Rw is shown with one decimal and read back by Registra from this text.
                    txtrw.Text = rw.ToString("0.0")
                Else
                    txtrw.Text = "-"
                End If
            End If

        End If
        '   Calcolo Ln,w
        Dim valida_ln As String = ""
        ' The spectrum mass and starting values are set again before the Lnw step.
        CtrFrequenze1.Massa = Massa
        CtrFrequenze1.RWpartenza = 0
        CtrFrequenze1.LWPartenza = 0

        If cmbMetodoLnw.ComboBox.SelectedIndex = 0 Then
        ElseIf cmbMetodoLnw.ComboBox.SelectedIndex = 2 Then
            'spettro'
        Else
            ' Positions 0 and 1 apply only from 100 to 600 kg/m²; outside that range txtlnw keeps
            ' its previous text. Example: 300 kg/m² at position 0 gives 164 − 35·2.477 ≈ 77.3.
            If cmbFormuleLnw.SelectedIndex = 0 Then
                valida_ln = "UNI 12354-2. La massa deve essere compresa fra 100 e 600 kg/m²"
                If Massa >= 100 And Massa <= 600 Then
                    txtlnw.Text = (164 - 35 * Math.Log10(Massa)).ToString("0.0")
                End If
            ElseIf cmbFormuleLnw.SelectedIndex = 1 Then
                valida_ln = "UNI 12354-2. La massa deve essere compresa fra 100 e 600 kg/m²"
                If Massa >= 100 And Massa <= 600 Then
                    txtlnw.Text = (160 - 35 * Math.Log10(Massa)).ToString("0.0")
                End If
            ElseIf cmbFormuleLnw.SelectedIndex > 2 Then

                Dim conta = 3
                formulaUtente = FormuleUtenteLnw(cmbFormuleLnw.SelectedIndex - conta)
                spes = txtd.Text
                interca = txte.Text
                txtlnw.Text = Formula.Calcola(formulaUtente, Massa, spes, interca).ToString("0.0")

            End If
        End If

        ' Nota: 16.12.2020:
        ' le norme non riportano ∆Rw nulli o con valori negativi
        CalcoloRivestimento()

    End Sub

    Sub Registra()
        On Error Resume Next

        ' Starts from a new BaseAcustica. When either index comes from the spectrum, the spectrum
        ' control's object is taken instead so its data is kept, and the fields below are written
        ' over it.
        DatiAcustici = New BaseAcustica
        If TipoDiCalcoloRw = BaseAcustica.ETIPOCALCOLO.FREQUENZE Or TipoDiCalcoloLnw = BaseAcustica.ETIPOCALCOLO.FREQUENZE Then
            CtrFrequenze1.Registra()
            DatiAcustici = CtrFrequenze1.DatiAcustici
        End If
        DatiAcustici.TipoCalcolo = Me.TipoDiCalcoloRw
        DatiAcustici.Formula_RW = cmbFormuleRw.Text
        DatiAcustici.Formula_Parametri_RW = GetParametriRw
        ' Lnw settings are saved only for floors.
        If Solaio Then
            DatiAcustici.TipoCalcolo_Ln = Me.TipoDiCalcoloLnw
            DatiAcustici.Formula_Ln = cmbFormuleLnw.Text
            DatiAcustici.Formula_Parametri_Ln = GetParametriLnW
        End If


        ' A "-" or an empty box is not numeric, so the index keeps the value already in the
        ' object.
        If IsNumeric(txtrw.Text) Then
            DatiAcustici.Rw = CDbl(txtrw.Text)
        End If

        If IsNumeric(txtlnw.Text) Then
            DatiAcustici.Lnw = CDbl(txtlnw.Text)
        End If

        ' 14.12.2020 Rivestimento esterno 
        If chkRivestimento.Checked Then
            ' il materiale resiliente è calcolato eliminando gli strati isolanti strutturali
            If cmbResiliente.SelectedIndex <> -1 Then

                Dim la As Double
                If IsNumeric(txtRigidità.Text) Then la = txtRigidità.Text

                ' A positive stiffness is passed to
                ' clCollezioneMateriali.AggiornaRigiditàDinamicaRelazione, together with the
                ' database file and the resilient material's Id.
                If la > 0 Then
                    Dim m As Materiale = cmbResiliente.SelectedItem
                    clCollezioneMateriali.AggiornaRigiditàDinamicaRelazione(Archivi.ClGlobal.File_DB, m.Id, la)
                End If

                la = 0
                If IsNumeric(txtDeltaRw.Text) Then la = txtDeltaRw.Text
                ' The saved Rw includes the lining: a base of 50.0 with ∆Rw 3.30 is stored as
                ' 53.3.
                DatiAcustici.Rw += la


            End If
        End If


        ' Flags are copied to the structure only when New_Load has provided one.
        If Not Struttura Is Nothing Then
            Struttura.CalcolaAcustica = CalcolaAcustica
            Struttura.Doppia = Doppia
            Struttura.Leggera = Leggera
        End If
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        On Error Resume Next
        ' After the modal formula editor closes, both lists are refilled, so new or edited user
        ' relations appear and combo positions stay in step with FormuleUtenteRw and
        ' FormuleUtenteLnw.
        Dim p As New frmFormule(Programma.Nome_db)
        p.ShowDialog()
        p.Dispose()
        RiempiComboFormuleRw(cmbFormuleRw, cmbFormuleLnw)


    End Sub

    Private Sub cmbFormuleRw_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cmbFormuleRw.SelectedIndexChanged

    End Sub
End Class
