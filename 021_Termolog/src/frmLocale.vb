' Dialog that edits one room of a building project: the user picks the property unit and heated
' zone, then sets the name, areas, drawing colours, ventilation, lighting, summer and winter
' loads, and an optional grouping with other rooms of the same zone. The constructor fills the
' unit combo and then the zone combo. Selecting a zone reads the zone into pZona and calls
' Mostra_Locale, which reads the room into pLocale and creates the ventilation and load controls
' on first use. On OK the inputs are validated, Registra_Locale copies the controls into pLocale,
' writes it to the database and updates the drawing structure and room groups, and the chosen unit
' and zone names are saved to text files that the combos read back next time. Context menus add,
' duplicate and rename units and zones, and after each change they refresh the shared ClGlobal
' data and the combos.
Imports System.Data.SqlServerCe
Imports System.IO
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Public Class frmLocale
    ''' <summary>
    ''' Project passed to the constructor. idUnità, RiempiZone and AggiornaArea look up zones
    ''' through it, while most other methods use ClGlobal.prog.
    ''' </summary>
    Dim progettoCorrente As clProgetto
    ''' <summary>
    ''' Temp folder. It resolves the project database name and holds ultimaunita.txt and
    ''' ultimazona.txt, which remember the last unit and zone chosen.
    ''' </summary>
    Dim foldertemp As String
    ''' <summary>
    ''' Names of rooms that already exist. OK_Button_Click checks it, ignoring case, so the dialog
    ''' cannot save a name that is already taken.
    ''' </summary>
    Public pElencoLocali As List(Of String)

    ''' <summary>
    ''' Set to True while RiempiUI and RiempiZone refill the combos. Selection events fired during
    ''' the refill then reach Mostra_Locale, which returns at once instead of rebuilding the room
    ''' several times.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Both flags are recomputed in Mostra_Locale. They decide which tabs stay visible and whether
    ''' Registra_Locale saves the load controls.
    ''' </summary>
    Private ProgettoEstivo As Boolean = False
    Private ProgettoInvernale As Boolean = False

    ''' <summary>
    ''' Original panel titles, captured in the constructor before Mostra_Locale adds the
    ''' "Controllata dalla zona" suffix, so the suffix is never added twice when the zone changes.
    ''' </summary>
    Dim stringaZonaIll As String
    Dim stringaZonaVent As String

#Region "ventilazione"
    ''' <summary>
    ''' These controls are built in code, not by the designer. H is created on the first
    ''' Mostra_Locale; C and V only when advanced mode is first needed. Until then they are Nothing,
    ''' which is why every use checks for Nothing.
    ''' </summary>
    Friend WithEvents ventilazioneLocale_H As ctrVentilazione
    Friend WithEvents ventilazioneLocale_C As ctrVentilazione
    Friend WithEvents ventilazioneLocale_V As ctrVentilazione
    Friend WithEvents chkLocale_VentilazioneAvanzata As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lbl_VentilazionePercentuale As System.Windows.Forms.Label
    Friend WithEvents txtVentilazionePercentuale As RensaTra.Controlli.LogicalTextBox
    ''' <summary>
    ''' Created once in Mostra_Locale, which uses chkLocale_VentilazioneAvanzata being Nothing as
    ''' the sign that they do not exist yet.
    ''' </summary>
    Friend ventilazioneLocale_Pannello As System.Windows.Forms.Panel
    Friend ventilazioneLocale_PannelloQuota As System.Windows.Forms.Panel
#End Region
    ''' <summary>
    ''' Created on first use by interfaccia_Crea_CaricoInvernale and interfaccia_Crea_CaricoEstivo,
    ''' and only when the matching project calculation is active.
    ''' </summary>
    Friend WithEvents CtrLOCALE_CARICOINVERNALE1 As ctrLOCALE_CARICOINVERNALE
    Friend WithEvents CtrLOCALE_CARICOESTIVO1 As ctrLOCALE_CARICOESTIVO
    '#########################################################################################################
#Region "Elementi input ritornati"

    ''' <summary>
    ''' The caller sets these drawing properties before showing the form. MostraIColori copies them
    ''' into CtrColore1 on Load, and OK copies them back so the caller can read them once the dialog
    ''' returns OK.
    ''' </summary>
    Public Property Colore As Color
    Public Property Spessore As Single
    Public Property ColoreFill As Color
    ''' <summary>
    ''' When greater than zero, Load shows it as the net height. Otherwise Load uses the last height
    ''' saved in My.Settings.
    ''' </summary>
    Public Property Altezza As Single
    Public Property TipoFill As Drawing2D.HatchStyle
    Public Property idZona As Long
    ''' <summary>
    ''' Index of the unit that owns zone idZona. It scans the 1-based zone table for the matching
    ''' id, then the unit list for the GUID stored in that zone's GUIDUI_ZR. For example, if zone 3
    ''' has id 7 and points to the unit at position 2, idZona 7 gives 2. It also returns 0 when
    ''' nothing matches, so 0 does not tell a match at the first unit from no match.
    ''' </summary>
    ReadOnly Property idUnità() As Long
        Get
            Dim i As Integer
            For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                'controllo necessario xche nella combo zone non è settato!
                If progettoCorrente.IstanzaProprieta.gb_Zone(i).id = Me.idZona Then
                    For j As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        If progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(j).GUID Then
                            Return j
                        End If
                    Next

                    ' The zone was found but no unit has its GUID, so the search stops here
                    ' instead of checking later zones.
                    Return 0
                End If
            Next i
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Set only when the zone selection changes, together with idZona.
    ''' </summary>
    Public Property GUIDZona As String
    Public Property Nuovo As Boolean
    ''' <summary>
    ''' Zero means a new room. Mostra_Locale reads the room when this is positive and sets it back
    ''' to zero if the database has no such room. Registra_Locale links the GUID and the drawing
    ''' structure only when it is zero.
    ''' </summary>
    Public Property idLocale As Integer

    ''' <summary>
    ''' pLocale is rebuilt on every Mostra_Locale. pZona is rebuilt on every zone selection, and
    ''' Mostra_Locale, Locale_AbilitaVentilazione and Registra_Locale read its members directly.
    ''' </summary>
    Private pLocale As clLocale_11300
    Private pZona As clZonaRiscaldata_11300

    ''' <summary>
    ''' Drawing element that represents this room. Mostra_Locale reads its mezzanine area and its
    ''' area below 1.5 m. The group code uses its GUID. Registra_Locale writes back its code, room
    ''' id and areas, so it must be set before the form loads.
    ''' </summary>
    Public Property Struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura

#End Region

    ''' <summary>
    ''' The steps run under On Error Resume Next, so a statement that fails is skipped and the next
    ''' one runs. The panel titles are captured before anything changes them. The folder and project
    ''' are stored before RiempiUI and RiempiZone, because both use them.
    ''' </summary>
    Public Sub New(ByVal folder As String, ByVal _progettoCorrente As clProgetto, ByVal listaNomiLocali As List(Of String))
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        stringaZonaIll = PanelIlluminazione.TitleText
        stringaZonaVent = ExpandablePanel_LOCALE_Ventilazione.TitleText

        LogicalTipBox1.SetMsgTip(Programma.File_Tooltip, "000049_Involucro_LocaleUsoRegolare", Programma.Folder_ImmaginiHelp)
        txtASoppalco.SetMsgTip(Programma.File_Tooltip, "000049_Involucro_LocaleSoppalco", Programma.Folder_ImmaginiHelp)

        ' Each panel is set up open, and its expand button and title click are turned off, so the
        ' panels stay permanently open.
        helper.initExpandable(PanelLocale, True, True)
        PanelLocale.ExpandButtonVisible = False
        PanelLocale.ExpandOnTitleClick = False

        helper.initExpandable(PanelConPav, True, True)
        PanelConPav.ExpandButtonVisible = False
        PanelConPav.ExpandOnTitleClick = False

        helper.initExpandable(PanelGrafica, True, True)
        PanelGrafica.ExpandButtonVisible = False
        PanelGrafica.ExpandOnTitleClick = False

        helper.initExpandable(ExpandablePanel_LOCALE_Ventilazione, True, True)
        ExpandablePanel_LOCALE_Ventilazione.ExpandButtonVisible = False
        ExpandablePanel_LOCALE_Ventilazione.ExpandOnTitleClick = False

        helper.initExpandable(PanelIlluminazione, True, True)
        PanelIlluminazione.ExpandButtonVisible = False
        PanelIlluminazione.ExpandOnTitleClick = False

        helper.initExpandable(ExpandablePanel_LOCALE_ProgettoEstivo, True, True)
        ExpandablePanel_LOCALE_ProgettoEstivo.ExpandButtonVisible = False
        ExpandablePanel_LOCALE_ProgettoEstivo.ExpandOnTitleClick = False

        helper.initExpandable(ExpandablePanel_LOCALE_ProgettoInvernale, True, True)
        ExpandablePanel_LOCALE_ProgettoInvernale.ExpandButtonVisible = False
        ExpandablePanel_LOCALE_ProgettoInvernale.ExpandOnTitleClick = False

        txtHsotto.SetMsgTip(Programma.File_Tooltip, "000111_IG_Locale_Controsoffitto", Programma.Folder_ImmaginiHelp)
        txtHsopra.SetMsgTip(Programma.File_Tooltip, "000111_IG_Locale_Controsoffitto", Programma.Folder_ImmaginiHelp)

        txtHsotto.TextBox.TextAlign = HorizontalAlignment.Right
        txtHsopra.TextBox.TextAlign = HorizontalAlignment.Right
        txtAmin1p5.TextBox.TextAlign = HorizontalAlignment.Right
        txtASoppalco.TextBox.TextAlign = HorizontalAlignment.Right

        Me.pElencoLocali = listaNomiLocali

        foldertemp = folder
        Me.progettoCorrente = _progettoCorrente

        ' Units are filled first because RiempiZone keeps only the zones whose unit GUID equals
        ' the GUID of the selected unit.
        RiempiUI()
        RiempiZone()

        Me.Panel3.BackgroundImage = My.Resources.Resources.controsoffitto

        ' The panel for connections and floors is shown only when the global project has FiloFisso
        ' set.
        Me.PanelConPav.Visible = ClGlobal.prog.FiloFisso
    End Sub

    ''' <summary>
    ''' Both the area text and the tab change refresh the lighting control's zone classification and
    ''' floor area.
    ''' </summary>
    Private Sub txtArea_TextChanged(sender As Object, e As EventArgs) Handles txtArea.TextChanged
        AggiornaArea()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        AggiornaArea()
    End Sub

    ''' <summary>
    ''' Each check shows a message and exits, leaving the dialog open, so the user fixes one problem
    ''' at a time. The order is: zone, name, forbidden characters, area, non-negative extra areas,
    ''' and the area below 1.5 m being smaller than the floor area.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' An empty zone list means the selected unit has no zones, so the user is asked to pick or
        ' create one before the room can be saved.
        If cmbZona.Items.Count = 0 Then
            Using frm = New LogicalMsgBox("Seleziona la zona termica di riferimento o creane una nuova", 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            Exit Sub
        End If

        If cmbZona.SelectedIndex = -1 Then
            Using frm = New LogicalMsgBox(My.Resources.Non_hai_selezionato_la_zona_te, 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            Exit Sub
        End If

        ' The colour values are copied before the name is checked, so these properties change even
        ' if a later check stops the save.
        Colore = CtrColore1.ColoreBordo
        Spessore = CtrColore1.Spessore
        ColoreFill = CtrColore1.ColoreRiempiemento
        TipoFill = CtrColore1.Stile

        If cmbLocale.Text.Trim = "" Then
            Using frm = New LogicalMsgBox(My.Resources.Il_nome_è_necessario, 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            cmbLocale.Focus()
            Exit Sub
        End If

        ' A positive result is shown to the user as the position of the invalid character in the
        ' trimmed name.
        Dim idx As Integer = ClGlobal.controllaCaratteriVietati(Trim(cmbLocale.Text), False)
        If idx > 0 Then
            Using frm = New LogicalMsgBox(My.Resources.Carattere_non_valido_alla_posi & idx & My.Resources._della_descrizione, 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            cmbLocale.Focus()
            Exit Sub
        End If

        If txtArea.Text.Trim = "" Then
            Using frm = New LogicalMsgBox(My.Resources.La_superficie_è_necessaria, 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            txtArea.Focus()
            Exit Sub
        End If

        If txtASoppalco.Text < 0 Then
            Using frm = New LogicalMsgBox("Il valore dell'area a soppalco non può essere negativo", 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            txtASoppalco.Focus()
            Exit Sub
        End If

        If txtAmin1p5.Text < 0 Then
            Using frm = New LogicalMsgBox("Il valore dell'area con h < 1,5 m non può essere negativo", 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            txtAmin1p5.Focus()
            Exit Sub
        End If

        ' Example: a floor area of 20 with 20 below 1.5 m is rejected, while 19.5 is accepted.
        If CDbl(txtAmin1p5.Text) >= CDbl(txtArea.Text) Then
            Using frm = New LogicalMsgBox("la porzione di superficie con h < 1,5m deve essere inferiore alla superficie utile", 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            Exit Sub
        End If

        ' Stores the net height as the default that Load shows for the next room when Altezza is
        ' not given.
        My.Settings.HNettaLocale = txthNetta.Text
        Me.idZona = CType(cmbZona.SelectedItem, clElementoComboZona).ID

        Dim nomiUtilizzati As New Text.StringBuilder
        Dim m As Boolean
        Dim n As Integer = 1
        ' An exact match, ignoring case, blocks the save. Every name that contains the typed text
        ' is listed in the message with a number. Example: typing "bagno" with "Bagno" and "Bagno
        ' 2" present blocks the save and lists "1 - Bagno" and "2 - Bagno 2".
        For gi = 0 To pElencoLocali.Count - 1
            If pElencoLocali(gi).ToLower = cmbLocale.Text.ToLower Then
                m = True
            End If
            If pElencoLocali(gi).ToLower.Contains(cmbLocale.Text.ToLower) Then
                nomiUtilizzati.AppendLine(String.Format("{0} - {1}", n.ToString, pElencoLocali(gi)))
                n += 1
            End If
        Next
        If m Then
            Using frm = New LogicalMsgBox(String.Format(My.Resources.Il_nome_del_locale_è_già_stato, vbNewLine, nomiUtilizzati.ToString), 0)
                frm.SoloOk() : frm.ShowDialog(Me)
            End Using
            cmbLocale.Focus()
            Exit Sub
        End If

        ' The room is saved before the last-used files are written, so those files change only
        ' when the save path was reached.
        Registra_Locale()

        ' The display text of the unit and zone is saved here. RiempiUI and RiempiZone put it back
        ' into the combos the next time the dialog opens.
        Dim nomefile As String = IO.Path.Combine(foldertemp, "ultimaunita.txt")
        System.IO.File.WriteAllText(nomefile, Me.cmbUnità.Text)

        nomefile = IO.Path.Combine(foldertemp, "ultimazona.txt")
        System.IO.File.WriteAllText(nomefile, Me.cmbZona.Text)

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    '#########################################################################################################

    Private Sub cmbZona_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZona.SelectedIndexChanged
        ' Switching zone reloads the zone from the database into pZona, rebuilds the room view for
        ' it and lists the rooms of the new zone that can be grouped. For a new room the fill
        ' colour first follows the owning unit.
        On Error Resume Next
        idZona = CType(cmbZona.SelectedItem, clElementoComboZona).ID
        GUIDZona = CType(cmbZona.SelectedItem, clElementoComboZona).GUID
        If Me.Nuovo Then SettaColoreUI()
        pZona = New clZonaRiscaldata_11300(progettoCorrente, foldertemp)
        pZona.readFromDB(Nothing, CInt(idZona), True, False)
        Mostra_Locale()
        MostraLocaliPerGruppi()
    End Sub

    ''' <summary>
    ''' When the combo is enabled with nothing selected, the first item is picked so the setting
    ''' always has a value.
    ''' </summary>
    Private Sub chkSoffitto_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoffitto.CheckedChanged
        On Error Resume Next
        cmbSoffitto.Enabled = chkSoffitto.Checked
        If cmbSoffitto.Enabled And cmbSoffitto.SelectedIndex = -1 Then cmbSoffitto.SelectedIndex = 0
    End Sub

    Private Sub chkPavimento_CheckedChanged(sender As Object, e As EventArgs) Handles chkPavimento.CheckedChanged
        On Error Resume Next
        cmbPavimento.Enabled = chkPavimento.Checked
        If cmbPavimento.Enabled And cmbPavimento.SelectedIndex = -1 Then cmbPavimento.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' For each key the helper decides whether to block it (by setting Handled to True), based on
    ''' the current text and the decimal separator from Programma.Sep_Dec.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtHsotto.KeyPress, txtHsopra.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub
    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txthNetta.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    ''' <summary>
    ''' Runs at form level. It turns either "." or "," into the program's decimal separator, so
    ''' numbers can be typed with either key. CChar keeps only the first character of Sep_Dec.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        ' se si sta scrivendo nella comboBox del nome lascio stare
        If Me.cmbLocale.Focused Then Exit Sub
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            'se Ã¨ . oppure , sostituisco
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
    End Sub

#Region "ventilazione Locale"
    ''' <summary>
    ''' Mostra_Locale sets the Tag while it changes Checked in code, so this handler ignores those
    ''' changes. H is saved into pLocale before the controls are rebuilt so its current entries are
    ''' kept. The child indexes then set the docking order: the panel with the highest index is
    ''' docked first and sits at the top, so the checkbox panel comes first and V comes last.
    ''' </summary>
    Private Sub chkLocale_VentilazioneAvanzata_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLocale_VentilazioneAvanzata.CheckedChanged
        On Error Resume Next

        If chkLocale_VentilazioneAvanzata.Tag <> "" Then Exit Sub
        ExpandablePanel_LOCALE_Ventilazione.SuspendLayout()
        'riporto eventuali dati alla situazione semplificata o avanzata si prendono dal locale significativo, per il locale specifiche sempre identiche ad H quando semplificato
        ventilazioneLocale_H.Registra(pLocale)
        CaricaDati_Locale_CreaVentilazione(Not chkLocale_VentilazioneAvanzata.Checked)

        pLocale.VentilazioneAvanzata = chkLocale_VentilazioneAvanzata.Checked

        ventilazioneLocale_H.Semplificato = Not chkLocale_VentilazioneAvanzata.Checked

        ventilazioneLocale_H.NewLoad(pZona, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, pLocale)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_V, 0)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_C, 1)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_H, 2)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_PannelloQuota, 3)
        ExpandablePanel_LOCALE_Ventilazione.Controls.SetChildIndex(ventilazioneLocale_Pannello, 4)
        ExpandablePanel_LOCALE_Ventilazione.ResumeLayout()
    End Sub
#End Region

    ''' <summary>
    ''' Draws a one-pixel silver border inside the panel; the -1 keeps the right and bottom edges
    ''' visible.
    ''' </summary>
    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel3.Width - 1, Panel3.Height - 1)
    End Sub

    '#########################################################################################################
    Private Sub cmbTipologiaAmbiente_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologiaAmbiente.SelectionChangeCommitted
        ' A new room type changes the lighting data and the ventilation limits, so both are
        ' recomputed.
        CalcolaIlluminazione()
        ventilazione_AggiornaMax()
    End Sub

    Private Sub frmLocale_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.cmbLocale.Focus()
    End Sub

    ''' <summary>
    ''' Copies the colours into the picker and sets the net height. The ceiling and floor checkboxes
    ''' are enabled only when their combos have items, unless chkSoffitto carries a Tag. Then the
    ''' room is shown.
    ''' </summary>
    Private Sub frmLocale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        MostraIColori()
        If Altezza > 0.0 Then
            ' Example: Altezza 2.7 is shown as "2.70", using the current culture's decimal mark.
            txthNetta.Text = Format(Altezza, "0.00")
        Else
            txthNetta.Text = Format(My.Settings.HNettaLocale, "0.00")
        End If

        If chkSoffitto.Tag = "" Then
            chkSoffitto.Enabled = cmbSoffitto.Items.Count > 0
        End If

        If chkSoffitto.Tag = "" Then
            chkPavimento.Enabled = cmbPavimento.Items.Count > 0
        End If

        If Me.Nuovo Then SettaColoreUI()

        Mostra_Locale()
    End Sub

#Region "Menu contestuale nome unita e zone riscaldate"
    Private Sub btnContextUI_Click(sender As Object, e As EventArgs) Handles btnContextUI.Click
        ' Opens the menu just below the button, at its bottom-left corner in screen coordinates.
        ContextMenuStrip1.Show(btnContextUI.PointToScreen(New Point(0, btnContextUI.Height)))
    End Sub

    Private Sub btnContextZR_Click(sender As Object, e As EventArgs) Handles btnContextZR.Click
        ContextMenuStrip2.Show(btnContextZR.PointToScreen(New Point(0, btnContextZR.Height)))
    End Sub

#End Region
    '#################################

    Private Sub CalcolaIlluminazione()
        On Error Resume Next
    End Sub
    '************************* finito Illuminazione

    Private Sub ventilazione_AggiornaMax()
        On Error Resume Next
        ' The room volume is floor area times net height, for example 20 m² × 2.7 m = 54 m³. It is
        ' passed with the room type to each ventilation control that exists, and each then
        ' recalculates its maximum.
        Dim tipoAmbiente As Integer = cmbTipologiaAmbiente.SelectedIndex
        Dim volume As Double = CType(txtArea.Text, Double) * CType(txthNetta.Text, Double)

        If ventilazioneLocale_H IsNot Nothing Then
            ventilazioneLocale_H.AggiornaLocale(tipoAmbiente, volume)
            ventilazioneLocale_H.vMax()
        End If

        If ventilazioneLocale_C IsNot Nothing Then
            ventilazioneLocale_C.AggiornaLocale(tipoAmbiente, volume)
            ventilazioneLocale_C.vMax()
        End If

        If ventilazioneLocale_V IsNot Nothing Then
            ventilazioneLocale_V.AggiornaLocale(tipoAmbiente, volume)
            ventilazioneLocale_V.vMax()
        End If
    End Sub
    '*****************************************

    Private Sub AggiornaArea()
        On Error Resume Next
        If cmbZona.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' Looks up the selected zone's classification so the lighting control matches the zone's
        ' use, then passes the floor area.
        CtrIlluminazioneLocale1.Classificazione = _
            progettoCorrente.IstanzaProprieta.RecuperaZonaR(CType(cmbZona.SelectedItem, clElementoComboZona).ID, False).Classificazione
        CtrIlluminazioneLocale1.SupLocale = CType(txtArea.Text, Double)
    End Sub
    '*****************************************************************************************************


    Public Sub SetGruppo(ByVal gruppo As String)
        ' Resets the editor to the five fixed tokens (the four facades and the roof), then selects
        ' each entry of the semicolon-separated string. Empty parts are skipped, so "Facciata
        ' N;;Copertura" selects two tokens. An empty string leaves nothing selected.
        On Error Resume Next
        TokenEditor1.Tokens.Clear()
        If TokenEditor1.Tokens.Count = 0 Then
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata N"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata S"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata W"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata E"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Copertura"))
        End If
        If gruppo = "" Then Exit Sub
        Dim s() As String = gruppo.Split(";")
        For i As Integer = 0 To s.Length - 1
            If s(i) = "" Then Continue For
            TokenEditor1.SelectedTokens.Add(New DevComponents.DotNetBar.Controls.EditToken(s(i)))
        Next
    End Sub

    Public Function GetGruppo() As String
        ' Returns the editor's text, which holds the tokens the user has chosen.
        Return Me.TokenEditor1.Text
    End Function

    ''' <summary>
    ''' Each unit's ID is its position in the list, so the combo's SelectedIndex equals the unit's
    ''' index. RiempiZone relies on this. The last unit name saved by OK is put back, and the first
    ''' unit is the fallback when nothing ends up selected.
    ''' </summary>
    Private Sub RiempiUI()
        'controllo elettronico inserito per evitare errore
        '*****************************************************************************************************
        On Error Resume Next
        ' Nothing is loaded when both the main and the current database names are empty.
        If Programma.Nome_db = "" And Programma.Nome_dbRelazioneCorrente(foldertemp) = "" Then Exit Sub
        '*****************************************************************************************************

        Me.pEsci = True

        With Me.cmbUnità
            .BeginUpdate()
            .Items.Clear()
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                Dim sel As New clElementoComboZona
                sel.Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
                sel.ID = i
                sel.GUID = ClGlobal.edificio.UnitàImmobiliari(i).GUID

                .Items.Add(sel)
                sel = Nothing
            Next
            .DisplayMember = "Text"
            .EndUpdate()

            Dim ultimo As String = ""
            Dim nomefile As String = IO.Path.Combine(foldertemp, "ultimaunita.txt")
            If System.IO.File.Exists(nomefile) Then
                ultimo = System.IO.File.ReadAllText(nomefile)
                ' If the saved text matches an item, that item becomes selected. Otherwise the
                ' check below picks the first unit.
                .Text = ultimo
            End If

            If .Items.Count > 0 And .SelectedIndex = -1 Then .SelectedIndex = 0
        End With

        Me.pEsci = False
    End Sub
    ''' <summary>
    ''' Lists only the zones that belong to the selected unit, using the unit's index in the list.
    ''' The current idZona is preselected while filling, and the zone name saved by OK then replaces
    ''' that choice if it matches a listed zone.
    ''' </summary>
    Private Sub RiempiZone()
        'Combo delle zone
        'controllo elettronico inserito per evitare errore
        '*****************************************************************************************************
        On Error Resume Next
        If Programma.Nome_db = "" And Programma.Nome_dbRelazioneCorrente(foldertemp) = "" Then Exit Sub
        '*****************************************************************************************************

        Me.pEsci = True
        With Me.cmbZona
            .BeginUpdate()
            .Items.Clear()
            Dim sel As clElementoComboZona
            Dim iUI As Integer = Me.cmbUnità.SelectedIndex
            For a As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                If progettoCorrente.IstanzaProprieta.gb_Zone(a).GUIDUI_ZR <> ClGlobal.edificio.UnitàImmobiliari(iUI).GUID Then
                    Continue For
                End If
                sel = New clElementoComboZona
                sel.Text = progettoCorrente.IstanzaProprieta.gb_Zone(a).Nome
                sel.ID = CInt(progettoCorrente.IstanzaProprieta.gb_Zone(a).id)
                sel.GUID = progettoCorrente.IstanzaProprieta.gb_Zone(a).GUIDZona
                sel.GeometriaAutomatica = progettoCorrente.IstanzaProprieta.gb_Zone(a).GeometriaAutomatica
                .Items.Add(sel)
                If idZona <> 0 Then
                    ' Selecting during the fill fires the zone change handler. That handler still
                    ' reloads pZona, but Mostra_Locale returns early because pEsci is True.
                    If sel.ID = idZona Then .SelectedIndex = .Items.Count - 1
                End If

                sel = Nothing
            Next
            .DisplayMember = "Text"
            .EndUpdate()

            Dim ultimo As String = ""
            Dim nomefile As String = IO.Path.Combine(foldertemp, "ultimazona.txt")
            If System.IO.File.Exists(nomefile) Then
                ultimo = System.IO.File.ReadAllText(nomefile)
                .Text = ultimo
            End If

            If .Items.Count > 0 And .SelectedIndex = -1 Then .SelectedIndex = 0
        End With

        Me.pEsci = False
    End Sub

    ''' <summary>
    ''' Copies the drawing properties into the colour picker. The Shingle hatch style is the value
    ''' the picker treats as a solid fill.
    ''' </summary>
    Private Sub MostraIColori()
        On Error Resume Next
        Panel2.Enabled = True
        CtrColore1.ColoreBordo = Colore
        CtrColore1.ColoreRiempiemento = ColoreFill
        CtrColore1.Spessore = Spessore
        CtrColore1.Stile = CInt(TipoFill)
        CtrColore1.Solido = (TipoFill = Drawing2D.HatchStyle.Shingle)
    End Sub

    ''' <summary>
    ''' Gives the room the colour of the unit that owns the selected zone: it finds the zone's unit
    ''' GUID in the global zone table, then that unit's colour. The local idZona hides the form's
    ''' property of the same name.
    ''' </summary>
    Public Sub SettaColoreUI()
        On Error Resume Next
        If cmbZona.SelectedItem Is Nothing Then Exit Sub
        Dim idZona As Integer = CType(cmbZona.SelectedItem, clElementoComboZona).ID

        Dim idUI As String = String.Empty
        Dim i As Integer
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            If ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id = idZona Then
                idUI = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR
            End If
        Next
        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If ClGlobal.edificio.UnitàImmobiliari(i).GUID = idUI Then
                CtrColore1.ColoreRiempiemento = ClGlobal.edificio.UnitàImmobiliari(i).Colore
                Exit For
            End If
        Next
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        SettaColoreUI()
    End Sub

    '*****************************************************************************************************

    ' pZona devo sempre valorizzarla
    Private Sub CaricaDati_Locale_CreaVentilazione(ByVal ventSempl As Boolean)
        On Error Resume Next
        If Not ventSempl Then
            If ventilazioneLocale_V Is Nothing Then
                ventilazioneLocale_V = New ctrVentilazione
                ventilazioneLocale_V.CreateControl()
                ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_V)
                ExpandablePanel_LOCALE_Ventilazione.AutoSize = True
                ventilazioneLocale_V.Dock = System.Windows.Forms.DockStyle.Top
            End If
            ventilazioneLocale_V.NewLoad(pZona, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, pLocale)

            If ventilazioneLocale_C Is Nothing Then
                ventilazioneLocale_C = New ctrVentilazione
                ventilazioneLocale_C.CreateControl()
                ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_C)
                ExpandablePanel_LOCALE_Ventilazione.AutoSize = True
                ventilazioneLocale_C.Dock = System.Windows.Forms.DockStyle.Top
            End If
            ventilazioneLocale_C.NewLoad(pZona, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, pLocale)
        End If

        If ventilazioneLocale_C IsNot Nothing Then ventilazioneLocale_C.Visible = Not ventSempl
        If ventilazioneLocale_V IsNot Nothing Then ventilazioneLocale_V.Visible = Not ventSempl

    End Sub

    Private Sub Mostra_Locale()
        ' Rebuilds the whole room view: reads the room, removes the tabs that do not apply, sets
        ' up the ventilation and load controls, the room type and the panel titles, then the group
        ' selection. It does nothing while the combos are being refilled.
        On Error Resume Next
        If pEsci Then Exit Sub
        pLocale = New clLocale_11300(ClGlobal.prog, foldertemp)
        If idLocale > 0 Then
            pLocale.readFromDB(Nothing, idLocale)
            ' An Id still 0 after the read means no such room exists in the database.
            If pLocale.Id = 0 Then
                'Mi da questo id mentre l'elemento grafico non esiste, pertanto ricomincio da zero
                idLocale = 0
            End If
        End If

        ' The lighting tab is kept only when the project flag is set and the zone is not
        ' residential. Removed tabs are not added back when another zone is chosen later.
        If Not (ClGlobal.prog.AmbientiIlluminazioneCoincidonoH_2013 AndAlso Not pZona.E_Residenziale) Then
            TabControl1.TabPages.Remove(TabPage4)
        End If

        CtrIlluminazioneLocale1.Locale = pLocale.inpILL
        CtrIlluminazioneLocale1.Mostra()
        ProgettoInvernale = ClGlobal.prog.HO_CalcoloProgetto_Invernale
        If Not ProgettoInvernale Then
            TabControl1.TabPages.Remove(TabPage5)
        End If

        ' The summer tab needs a loaded zone that has cooling, and the project's summer
        ' calculation turned on.
        ProgettoEstivo = pZona IsNot Nothing AndAlso pZona.boolRaffrescamentoPresente AndAlso ClGlobal.prog.HO_CalcoloProgetto_Estivo
        If Not ProgettoEstivo Then
            TabControl1.TabPages.Remove(TabPage6)
        End If

        ' Advanced mode comes from the stored room, so C and V appear only for rooms saved that
        ' way.
        CaricaDati_Locale_CreaVentilazione(Not pLocale.VentilazioneAvanzata)

        'ho già visto sopra che in combinazione di calcolo h questo va forzato a false
        If ventilazioneLocale_H Is Nothing Then
            ventilazioneLocale_H = New ctrVentilazione
            ventilazioneLocale_H.CreateControl()
            ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_H)
            ventilazioneLocale_H.Dock = System.Windows.Forms.DockStyle.Top
        End If

        ' The checkbox panel and the ventilation share panel are built once. Their position on
        ' screen is set later by SetChildIndex in the checkbox handler.
        If chkLocale_VentilazioneAvanzata Is Nothing Then
            ventilazioneLocale_Pannello = New Panel
            ventilazioneLocale_Pannello.CreateControl()
            ventilazioneLocale_Pannello.AutoSize = True
            ventilazioneLocale_Pannello.BackColor = Color.White
            ventilazioneLocale_Pannello.Dock = DockStyle.Top

            chkLocale_VentilazioneAvanzata = New DevComponents.DotNetBar.Controls.CheckBoxX
            chkLocale_VentilazioneAvanzata.CreateControl()
            chkLocale_VentilazioneAvanzata.AutoSize = True
            chkLocale_VentilazioneAvanzata.Location = New Point(15, 10)
            chkLocale_VentilazioneAvanzata.Text = "Impostazioni avanzate"
            ventilazioneLocale_Pannello.Controls.Add(Me.chkLocale_VentilazioneAvanzata)

            ventilazioneLocale_PannelloQuota = New Panel
            ventilazioneLocale_PannelloQuota.CreateControl()
            ventilazioneLocale_PannelloQuota.AutoSize = True
            ventilazioneLocale_PannelloQuota.BackColor = Color.White
            ventilazioneLocale_PannelloQuota.Dock = DockStyle.Top

            lbl_VentilazionePercentuale = New System.Windows.Forms.Label
            lbl_VentilazionePercentuale.CreateControl()
            lbl_VentilazionePercentuale.AutoSize = True
            lbl_VentilazionePercentuale.Location = New Point(15, 12)
            lbl_VentilazionePercentuale.Text = "Percentuale di portata da attribuire all’ambiente %"
            ventilazioneLocale_PannelloQuota.Controls.Add(Me.lbl_VentilazionePercentuale)

            txtVentilazionePercentuale = New RensaTra.Controlli.LogicalTextBox
            txtVentilazionePercentuale.CreateControl()
            ' The text box starts 10 pixels to the right of the label, whose width is already
            ' sized to its text.
            txtVentilazionePercentuale.Location = New Point(15 + lbl_VentilazionePercentuale.Width + 10, 8)
            txtVentilazionePercentuale.ValoreMinValidazione = 0.0
            txtVentilazionePercentuale.ValoreMaxValidazione = 100.0
            txtVentilazionePercentuale.StileNumerico = StileTestoNumerico.Nessuno
            txtVentilazionePercentuale.TipoInputTestuale = TipoInputTesto.Numerico
            txtVentilazionePercentuale.Width = 60
            txtVentilazionePercentuale.TextAlign = HorizontalAlignment.Right
            ventilazioneLocale_PannelloQuota.Controls.Add(txtVentilazionePercentuale)

            ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_Pannello)
            ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_PannelloQuota)
        End If

        ' The Tag stops chkLocale_VentilazioneAvanzata_CheckedChanged from running while the
        ' stored value is set here.
        chkLocale_VentilazioneAvanzata.Tag = "A"
        chkLocale_VentilazioneAvanzata.Checked = pLocale.VentilazioneAvanzata
        chkLocale_VentilazioneAvanzata.Tag = ""



        txtVentilazionePercentuale.ValoreMinValidazione = 0.0
        txtVentilazionePercentuale.ValoreMaxValidazione = 100.0
        txtVentilazionePercentuale.Value = pLocale.VentilazioneQuota

        ventilazioneLocale_H.Semplificato = Not chkLocale_VentilazioneAvanzata.Checked
        ventilazioneLocale_H.NewLoad(pZona, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, pLocale)
        ' The share panel is shown only when the building has a ventilation system, the zone
        ' controls ventilation, and the zone uses a percentage split. In that case the percentage
        ' can be edited.
        ventilazioneLocale_PannelloQuota.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso pZona.boolVentilazione_DiZona AndAlso pZona.VentilazionePercentuale
        txtVentilazionePercentuale.Enabled = pZona.VentilazionePercentuale
        If ProgettoEstivo Then
            interfaccia_Crea_CaricoEstivo()
            Me.CtrLOCALE_CARICOESTIVO1.Mostra_LocaleAttivo(pLocale)
        End If

        If ProgettoInvernale Then
            interfaccia_Crea_CaricoInvernale()
            Me.CtrLOCALE_CARICOINVERNALE1.Mostra_LocaleAttivo(pLocale)
        End If

        'seleziona tipologia ambiente
        Dim tipologiaIIlluminazione As List(Of String) = ctrZONA_2013.RiempiCombo_TipologiaAmbiente(True, pZona.Classificazione, pZona.SubClassificazione)
        cmbTipologiaAmbiente.BeginUpdate()
        cmbTipologiaAmbiente.Items.Clear()

        If tipologiaIIlluminazione.Count > 0 Then
            cmbTipologiaAmbiente.Enabled = (True)
            cmbTipologiaAmbiente.Items.AddRange(tipologiaIIlluminazione.ToArray)
            cmbTipologiaAmbiente.SelectedIndex = 0
            Label13.Enabled = (True)
            tipologiaIIlluminazione = Nothing
        Else
            cmbTipologiaAmbiente.Enabled = False
            Label13.Enabled = False
            cmbTipologiaAmbiente.SelectedIndex = -1
        End If
        If cmbTipologiaAmbiente.Items.Count > 0 Then
            ' Restores the stored index. Example: a stored 3 selects the fourth type, and -1 (no
            ' type saved) selects the first.
            cmbTipologiaAmbiente.SelectedIndex = IIf(pLocale.cmbTipologiaAmbiente <> -1, pLocale.cmbTipologiaAmbiente, 0)
        End If
        cmbTipologiaAmbiente.EndUpdate()

        If pZona.boolIlluminazionePresente_DiZona Then
            PanelIlluminazione.TitleText = stringaZonaIll & String.Format(" ({0})", "Controllata dalla zona")
        Else
            PanelIlluminazione.TitleText = stringaZonaIll
        End If

        If pZona.boolVentilazione_DiZona Then
            ExpandablePanel_LOCALE_Ventilazione.TitleText = stringaZonaVent & String.Format(" ({0})", "Controllata dalla zona")
        Else
            ExpandablePanel_LOCALE_Ventilazione.TitleText = stringaZonaVent
        End If

        ' The extra areas come from the drawing structure, so Struttura must be set before this
        ' runs.
        txtASoppalco.Text = Me.Struttura.AreaSoppalco
        txtAmin1p5.Text = Me.Struttura.AreaMin1p5

        Locale_AbilitaVentilazione()

        ' The first GUID in a group is the group's head. A room that is in a group but is not its
        ' head gets the checkbox ticked and the head selected in the combo. The head itself gets
        ' the checkbox disabled, so its group cannot be changed from here.
        If idZona = 0 OrElse ClGlobal.edificio.GruppiLocali Is Nothing Then Exit Sub
        Dim dic = MostraLocaliPerGruppi()
        For j = 0 To ClGlobal.edificio.GruppiLocali.Count - 1
            If ClGlobal.edificio.GruppiLocali(j).lista.Contains(Me.Struttura.GUID) Then
                If ClGlobal.edificio.GruppiLocali(j).lista.IndexOf(Me.Struttura.GUID) <> 0 Then
                    chkGruppo.Checked = True
                    cmbElencoLocali.SelectedIndex = dic.Item(ClGlobal.edificio.GruppiLocali(j).lista(0))
                Else
                    chkGruppo.Enabled = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps the GUID of every other room of the same zone, on any floor, to its position in the
    ''' combo. Each item shows "floor - code" and keeps the GUID in Name. An empty dictionary is
    ''' returned when no Struttura is set.
    ''' </summary>
    Private Function MostraLocaliPerGruppi() As Dictionary(Of String, Integer)
        On Error Resume Next
        MostraLocaliPerGruppi = New Dictionary(Of String, Integer)
        If Me.Struttura Is Nothing Then Exit Function
        Dim itemsLocale = New List(Of ListViewItem)
        Me.cmbElencoLocali.BeginUpdate()
        Me.cmbElencoLocali.Items.Clear()

        Dim str As TERMOLOG.Archivi.ElementiGrafici.Struttura
        For i = 0 To ClGlobal.edificio.Livelli.Count - 1
            For j = 0 To ClGlobal.edificio.Livelli(i).Strutture.Count - 1
                str = ClGlobal.edificio.Livelli(i).Strutture(j)
                If Not str.IsLocale Then
                    Continue For
                ElseIf str.GUID = Me.Struttura.GUID Then
                    Continue For
                ElseIf str.idZona <> idZona Then
                    Continue For
                End If
                Dim item = New ListViewItem(ClGlobal.edificio.Livelli(i).Nome & " - " & str.Codice)
                item.Name = str.GUID
                itemsLocale.Add(item)
                MostraLocaliPerGruppi.Add(str.GUID, itemsLocale.Count - 1)
            Next
        Next

        Me.cmbElencoLocali.DisplayMember = "Text"

        Me.cmbElencoLocali.Items.AddRange(itemsLocale.ToArray)
        Me.cmbElencoLocali.EndUpdate()
    End Function

    ' abilita o disabilita la ventilazione in funzione del fatto se stia nel portafoglio o meno la zona. Quindise calcolo è ad un'unità importata allora la ventilazione è possibile.
    Private Sub Locale_AbilitaVentilazione()
        On Error Resume Next
        ' If the zone controls ventilation, the room-level controls and the advanced checkbox are
        ' disabled and only the share panel can be edited. Otherwise it is the other way round.
        Dim bDaPortafoglio As Boolean = Not pZona.boolVentilazione_DiZona
        ventilazioneLocale_H.Enabled = bDaPortafoglio
        If ventilazioneLocale_C IsNot Nothing Then ventilazioneLocale_C.Enabled = bDaPortafoglio
        If ventilazioneLocale_V IsNot Nothing Then ventilazioneLocale_V.Enabled = bDaPortafoglio
        ventilazioneLocale_PannelloQuota.Enabled = pZona.boolVentilazione_DiZona
        ventilazioneLocale_Pannello.Enabled = bDaPortafoglio
        If pZona.boolVentilazione_DiZona Then ExpandablePanel_LOCALE_Ventilazione.Text = ""
    End Sub

    '*****************************************************************************************************
    Private Sub Registra_Locale()
        'registro perchè l'illuminazione a zona non è magari ancora stata registrata
        On Error Resume Next
        If ventilazioneLocale_H IsNot Nothing Then ventilazioneLocale_H.Registra(pLocale)

        ' C and V are saved only in advanced mode. In simplified mode the values they held in
        ' pLocale are left untouched.
        If ventilazioneLocale_C IsNot Nothing AndAlso chkLocale_VentilazioneAvanzata.Checked Then ventilazioneLocale_C.Registra(pLocale)

        If ventilazioneLocale_V IsNot Nothing AndAlso chkLocale_VentilazioneAvanzata.Checked Then ventilazioneLocale_V.Registra(pLocale)

        pLocale.VentilazioneQuota = txtVentilazionePercentuale.Value

        If CtrLOCALE_CARICOESTIVO1 IsNot Nothing AndAlso ProgettoEstivo Then CtrLOCALE_CARICOESTIVO1.Registra(pLocale)

        If CtrLOCALE_CARICOINVERNALE1 IsNot Nothing AndAlso ProgettoInvernale Then CtrLOCALE_CARICOINVERNALE1.Registra(pLocale)

        If ClGlobal.prog.AmbientiIlluminazioneCoincidonoH_2013 AndAlso Not pZona.E_Residenziale Then CtrIlluminazioneLocale1.Registra()

        pLocale.Descrizione = cmbLocale.Text
        pLocale.IdZona = Me.idZona

        ' A new room is marked with GUIDGrafica "-1" and takes the structure's GUID. duplicaZona
        ' leaves rooms with this mark out of copied zones.
        If idLocale = 0 Then
            pLocale.GUIDGrafica = "-1"
            pLocale.GUID = Me.Struttura.GUID
        End If

        pLocale.cmbTipologiaAmbiente = cmbTipologiaAmbiente.SelectedIndex
        pLocale.VentilazioneAvanzata = chkLocale_VentilazioneAvanzata.Checked
        pLocale.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(foldertemp), idZona)

        If idLocale = 0 Then
            Me.Struttura.Codice = cmbLocale.Text
            Me.Struttura.idLocale = pLocale.Id
        End If
        Me.Struttura.AreaSoppalco = txtASoppalco.Text
        Me.Struttura.AreaMin1p5 = txtAmin1p5.Text

        ' A disabled checkbox means this room heads a group, so the groups are left as they are.
        ' When ticked, the room joins the group headed by the chosen room, and a new two-member
        ' group is created if there is none. When unticked, the room is removed from the first
        ' group where it is not the head, and the groups are then rebalanced.
        If chkGruppo.Enabled Then
            If chkGruppo.Checked Then
                If cmbElencoLocali.SelectedItem IsNot Nothing Then
                    Dim GUIDLocale As String = CType(cmbElencoLocali.SelectedItem, ListViewItem).Name
                    Dim indexGruppo As Integer = -1
                    If ClGlobal.edificio.GruppiLocali IsNot Nothing Then
                        For j = 0 To ClGlobal.edificio.GruppiLocali.Count - 1
                            ' Only group heads are matched. So choosing a room that is a member of
                            ' another group creates a new group with that room as its head.
                            If ClGlobal.edificio.GruppiLocali(j).lista(0) = GUIDLocale Then
                                indexGruppo = j
                                Exit For
                            End If
                        Next
                    End If
                    If indexGruppo = -1 Then
                        If ClGlobal.edificio.GruppiLocali Is Nothing Then
                            ClGlobal.edificio.GruppiLocali = New List(Of gruppoLocali)
                        End If
                        Dim gruppoLocali = New gruppoLocali
                        gruppoLocali.nome = cmbElencoLocali.Text 'Mi serve solo per la comodità di scrittura su database
                        ClGlobal.edificio.GruppiLocali.Add(gruppoLocali)
                        gruppoLocali.lista.Add(GUIDLocale)
                        gruppoLocali.lista.Add(Me.Struttura.GUID)
                        gruppoLocali.Aperto = True
                    Else
                        If ClGlobal.edificio.GruppiLocali(indexGruppo).lista.Contains(GUIDLocale) Then
                            If Not ClGlobal.edificio.GruppiLocali(indexGruppo).lista.Contains(Me.Struttura.GUID) Then
                                ClGlobal.edificio.GruppiLocali(indexGruppo).lista.Add(Me.Struttura.GUID)
                            End If
                        End If
                    End If
                End If
            ElseIf Not chkGruppo.Checked Then
                Dim locGUID As String = ""
                For j = 0 To ClGlobal.edificio.GruppiLocali.Count - 1
                    ' The loop starts at 1, so the head is never removed here.
                    For k = 1 To ClGlobal.edificio.GruppiLocali(j).lista.Count - 1
                        If ClGlobal.edificio.GruppiLocali(j).lista(k) = Me.Struttura.GUID Then
                            locGUID = ClGlobal.edificio.GruppiLocali(j).lista(k)
                            Exit For
                        End If
                    Next
                    If locGUID <> "" Then
                        ClGlobal.edificio.GruppiLocali(j).lista.Remove(locGUID)
                        Exit For
                    End If
                Next

                If locGUID <> "" Then
                    ClGlobal.edificio.ArmonizzaGruppi()
                End If
            End If
        End If
    End Sub
    Private Sub interfaccia_Crea_CaricoEstivo()
        On Error Resume Next

        ' Built only once. Layout comes from the resources of ctrZONA_2013, and the control fills
        ' the summer panel.
        If Me.CtrLOCALE_CARICOESTIVO1 IsNot Nothing Then Exit Sub

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))

        Me.CtrLOCALE_CARICOESTIVO1 = New ctrLOCALE_CARICOESTIVO
        resources.ApplyResources(Me.CtrLOCALE_CARICOESTIVO1, "CtrLOCALE_CARICOESTIVO1")
        Me.CtrLOCALE_CARICOESTIVO1.BackColor = System.Drawing.Color.White
        Me.CtrLOCALE_CARICOESTIVO1.Modificato = False
        Me.CtrLOCALE_CARICOESTIVO1.Name = "CtrLOCALE_CARICOESTIVO1"
        Me.CtrLOCALE_CARICOESTIVO1.Dock = DockStyle.Fill
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Controls.Add(Me.CtrLOCALE_CARICOESTIVO1)
    End Sub
    Private Sub interfaccia_Crea_CaricoInvernale()
        On Error Resume Next

        ' Same one-time construction as the summer control, but this one starts with Modificato
        ' set to True.
        If Me.CtrLOCALE_CARICOINVERNALE1 IsNot Nothing Then Exit Sub

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))

        Me.CtrLOCALE_CARICOINVERNALE1 = New ctrLOCALE_CARICOINVERNALE
        resources.ApplyResources(Me.CtrLOCALE_CARICOINVERNALE1, "CtrLOCALE_CARICOINVERNALE1")
        Me.CtrLOCALE_CARICOINVERNALE1.BackColor = System.Drawing.Color.White
        Me.CtrLOCALE_CARICOINVERNALE1.Modificato = True
        Me.CtrLOCALE_CARICOINVERNALE1.Name = "CtrLOCALE_CARICOINVERNALE1"
        Me.CtrLOCALE_CARICOINVERNALE1.Dock = DockStyle.Fill
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Controls.Add(Me.CtrLOCALE_CARICOINVERNALE1)
    End Sub

    Private Sub cmbUnità_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUnità.SelectedIndexChanged
        ' The zones depend on the unit, so changing unit refills the zone list.
        RiempiZone()
    End Sub

    Private Sub NuovaUIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaUIToolStripMenuItem.Click
        ' The suggested name can be edited. Cancel or an empty name stops the action. The new unit
        ' is added to the first building and selected; it is last because Add appends it.
        Dim UI As New UnitàImmobiliare
        UI.Nome = ClGlobal.edificio.UnitàImmobiliari.GetNomeNuovo("")

        Using frm As New frmNome
            frm.Text = "Nuova unità immobiliare"
            frm.Nome = UI.Nome
            If frm.ShowDialog() = DialogResult.OK Then
                UI.Nome = frm.Nome
            Else
                UI.Nome = ""
            End If
        End Using
        If String.IsNullOrEmpty(UI.Nome) Then Exit Sub

        UI.Edificio = ClGlobal.edificio.Edifici(0).GUID
        ClGlobal.edificio.UnitàImmobiliari.Add(UI)
        RiempiUI()
        RiempiZone()
        cmbUnità.SelectedIndex = cmbUnità.Items.Count - 1
    End Sub

    Private Sub DuplicaUIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaUIToolStripMenuItem.Click

        ' Builds a copy of the selected unit named "<name> (n)" with the first free n. For
        ' example, "Appartamento" when "Appartamento (1)" exists becomes "Appartamento (2)". The
        ' source unit's zones are read from the database and each is copied into the new unit, and
        ' listafatti collects their names so each copy gets a distinct name.
        Dim dbConnection As SqlCeConnection = Nothing
        Try
            Dim UI As New UnitàImmobiliare
            Dim guidUI As String = CType(cmbUnità.SelectedItem, clElementoComboZona).GUID
            Dim nomeAttuale As String = CType(cmbUnità.SelectedItem, clElementoComboZona).Text
            UI = duplicaUI(guidUI)
            UI.Nome = nomeAttuale
            Dim n As Integer = 1
            Dim nome As String
            Do
                nome = UI.Nome & String.Format(" ({0})", n)
                n += 1
            Loop While ClGlobal.edificio.UnitàImmobiliari.EsisteNome(nome)
            UI.Nome = nome
            ClGlobal.edificio.UnitàImmobiliari.Add(UI)

            clHelperDBSqlCE.ApriConnessione(dbConnection, Programma.Nome_dbRelazioneCorrente(foldertemp), False)
            Dim zone As New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
            zone.RetrieveFromDB(dbConnection, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, guidUI, True, False, False)

            Dim listafatti As New List(Of String)
            For Each zona_old In zone
                duplicaZona(zona_old, UI.GUID, listafatti)
            Next
        Catch ex As Exception
            ' Errors are only written to debug output. The connection is closed in Finally, and
            ' the global data and combos are refreshed whether or not the copy succeeded.
            Debug.WriteLine(ex.Message)
        Finally
            If dbConnection IsNot Nothing Then clHelperDBSqlCE.ChiudiDB(dbConnection)
        End Try
        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)
        RiempiUI()
        RiempiZone()
        cmbUnità.SelectedIndex = cmbUnità.Items.Count - 1
    End Sub

    Private Sub RinominaUIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RinominaUIToolStripMenuItem.Click
        Dim GUIDUI As String = CType(cmbUnità.SelectedItem, clElementoComboZona).GUID
        Dim indexUI As Integer = cmbUnità.SelectedIndex
        Dim indexZR As Integer = cmbZona.SelectedIndex
        Dim nome As String = ClGlobal.edificio.UnitàImmobiliari.Find(GUIDUI).Nome

        Using frm As New frmNome
            frm.Text = "Rinomina unità immobiliare"
            frm.Nome = nome
            If frm.ShowDialog() = DialogResult.OK Then
                nome = frm.Nome
            Else
                nome = ""
            End If
        End Using
        If String.IsNullOrEmpty(nome) Then Exit Sub

        ' The name is compared with every unit, including the one being renamed and ignoring case.
        ' So a change that only alters capital letters is refused.
        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If ClGlobal.edificio.UnitàImmobiliari(i).Nome.ToLower = nome.ToLower Then
                Using frm2 = New LogicalMsgBox("Esiste già una unità immobiliare con questo nome, riprova", 0)
                    frm2.SoloOk() : frm2.ShowDialog(Me)
                End Using
                Exit Sub
            End If
        Next
        ClGlobal.edificio.UnitàImmobiliari.Find(GUIDUI).Nome = nome

        RiempiUI()
        RiempiZone()

        ' The refill clears the selections, so the unit and zone selected before the rename are
        ' put back by index.
        cmbUnità.SelectedIndex = indexUI
        cmbZona.SelectedIndex = indexZR
    End Sub

    Private Sub NuovaZRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaZRToolStripMenuItem.Click
        ' Creates a zone with fixed starting values, linked to the selected unit. The shared data
        ' is reloaded before the combo so the new zone appears in it.
        Dim id As Integer = clCollezione_ZoneRiscaldate.CreaZona("", 0, 0, 0, 0, 2.7, 3, True, CType(cmbUnità.SelectedItem, clElementoComboZona).GUID, 0, "", Nothing)

        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

        RiempiZone()
    End Sub

    Private Sub DuplicaZRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaZRToolStripMenuItem.Click
        ' Copies the selected zone into its own unit. With listafatti set to Nothing, the new name
        ' is not tracked.
        If IsNothing(cmbZona.SelectedItem) Then Exit Sub
        Dim idZona As Integer = CType(cmbZona.SelectedItem, clElementoComboZona).ID
        Dim zona As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        zona.readFromDB(Nothing, idZona, True, False)
        duplicaZona(zona, zona.GUID_UI, Nothing)

        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)
        RiempiZone()
    End Sub

    Private Sub RinominaZRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RinominaZRToolStripMenuItem.Click
        ' Reads the zone, edits its description and writes it back. Cancel clears the description,
        ' which ends the rename, and a name already used by another zone is refused.
        If IsNothing(cmbZona.SelectedItem) Then Exit Sub
        Dim idZona As Integer = CType(cmbZona.SelectedItem, clElementoComboZona).ID
        Dim zona As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        zona.readFromDB(Nothing, idZona, True, False)

        Using frm As New frmNome
            frm.Text = "Rinomina zona riscaldata"
            frm.Nome = zona.Descrizione
            If frm.ShowDialog() = DialogResult.OK Then
                zona.Descrizione = frm.Nome
            Else
                zona.Descrizione = ""
            End If
        End Using
        If String.IsNullOrEmpty(zona.Descrizione) Then Exit Sub

        If esisteNomeZona(zona.Descrizione) Then
            Using frm2 = New LogicalMsgBox("Esiste già una zona riscaldata con questo nome, riprova", 0)
                frm2.SoloOk() : frm2.ShowDialog(Me)
            End Using
            Exit Sub
        End If

        zona.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp))
        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)
        RiempiZone()
    End Sub

    Private Function duplicaUI(ByVal guidUISorgente As String) As UnitàImmobiliare
        ' Builds a new unit with its own GUID and a new colour, copying the owner, cadastral, APE
        ' and system fields. Site visits and works are copied into new objects, so changing the
        ' duplicate's lists does not change the source's. The name set here is replaced by the
        ' caller.
        Dim UIorgente = ClGlobal.edificio.GetUnitàImmobiliare(guidUISorgente)
        Dim UIduplicata As UnitàImmobiliare = New UnitàImmobiliare
        UIduplicata.Nome = ClGlobal.edificio.UnitàImmobiliari.GetNomeNuovo("")
        UIduplicata.GUID = Guid.NewGuid.ToString
        UIduplicata.Note = UIorgente.Note
        UIduplicata.Edificio = UIorgente.Edificio
        UIduplicata.TipoContabilizzazioneC = UIorgente.TipoContabilizzazioneC
        UIduplicata.TipoContabilizzazioneW = UIorgente.TipoContabilizzazioneW
        UIduplicata.TipoContabilizzazioneH = UIorgente.TipoContabilizzazioneH
        UIduplicata.TutteUICOntabilizzateUguale = UIorgente.TutteUICOntabilizzateUguale
        UIduplicata.Dati_Aggiuntivi.Telaio_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Telaio_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.Telaio_ALTRO_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Telaio_ALTRO_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.Vetro_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Vetro_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.Vetro_ALTRO_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Vetro_ALTRO_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = UIorgente.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.idAmministratore = UIorgente.Dati_Aggiuntivi.idAmministratore
        UIduplicata.Dati_Aggiuntivi.IdProprietario = UIorgente.Dati_Aggiuntivi.IdProprietario
        UIduplicata.Dati_Aggiuntivi.IdResponsabile = UIorgente.Dati_Aggiuntivi.IdResponsabile
        UIduplicata.Dati_Aggiuntivi.UsoDatiProgetto = UIorgente.Dati_Aggiuntivi.UsoDatiProgetto
        UIduplicata.Dati_Aggiuntivi.Subalterno = UIorgente.Dati_Aggiuntivi.Subalterno
        UIduplicata.Colore = ClGlobal.edificio.UnitàImmobiliari.GetColore()

        For i = 0 To UIorgente.Dati_Aggiuntivi.Sopralluoghi.Count - 1
            Dim nuovoSopralluogo As New clSopralluogo
            nuovoSopralluogo.cmbDatiIngresso = UIorgente.Dati_Aggiuntivi.Sopralluoghi(i).cmbDatiIngresso
            nuovoSopralluogo.Data = UIorgente.Dati_Aggiuntivi.Sopralluoghi(i).Data
            nuovoSopralluogo.ID_DB = UIorgente.Dati_Aggiuntivi.Sopralluoghi(i).ID_DB
            nuovoSopralluogo.Nome = UIorgente.Dati_Aggiuntivi.Sopralluoghi(i).Nome
            nuovoSopralluogo.Note = UIorgente.Dati_Aggiuntivi.Sopralluoghi(i).Note
            nuovoSopralluogo.Presenza = UIorgente.Dati_Aggiuntivi.Sopralluoghi(i).Presenza
            nuovoSopralluogo.ID_Presenza = UIorgente.Dati_Aggiuntivi.Sopralluoghi(i).ID_Presenza
            UIduplicata.Dati_Aggiuntivi.Sopralluoghi.Add(nuovoSopralluogo)
        Next

        For i = 0 To UIorgente.Interventi.Count - 1
            Dim nuovoIntervento As New clIntervento
            nuovoIntervento.Anno = UIorgente.Interventi(i).Anno
            nuovoIntervento.Data = UIorgente.Interventi(i).Data
            nuovoIntervento.Descrizione = UIorgente.Interventi(i).Descrizione
            nuovoIntervento.InterventoFER = UIorgente.Interventi(i).InterventoFER
            nuovoIntervento.InterventoImpianto = UIorgente.Interventi(i).InterventoImpianto
            nuovoIntervento.InterventoInvolucro = UIorgente.Interventi(i).InterventoInvolucro
            nuovoIntervento.Tipo = UIorgente.Interventi(i).Tipo
            nuovoIntervento.TuttiSub = UIorgente.Interventi(i).TuttiSub
            UIduplicata.Interventi.Add(nuovoIntervento)
        Next

        UIduplicata.Dati_Aggiuntivi.CategoriaCatastale = UIorgente.Dati_Aggiuntivi.CategoriaCatastale
        UIduplicata.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_H_Legge192 = UIorgente.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_H_Legge192
        UIduplicata.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_W_Legge192 = UIorgente.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_W_Legge192
        UIduplicata.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnEl_Legge192 = UIorgente.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnEl_Legge192
        UIduplicata.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnTer_Legge192 = UIorgente.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnTer_Legge192
        UIduplicata.Dati_Aggiuntivi.Foglio = UIorgente.Dati_Aggiuntivi.Foglio
        UIduplicata.Dati_Aggiuntivi.GUID_C = UIorgente.Dati_Aggiuntivi.GUID_C
        UIduplicata.Dati_Aggiuntivi.GUID_C2 = UIorgente.Dati_Aggiuntivi.GUID_C2
        UIduplicata.Dati_Aggiuntivi.GUID_H = UIorgente.Dati_Aggiuntivi.GUID_H
        UIduplicata.Dati_Aggiuntivi.GUID_H2 = UIorgente.Dati_Aggiuntivi.GUID_H2
        UIduplicata.Dati_Aggiuntivi.GUID_W = UIorgente.Dati_Aggiuntivi.GUID_W
        UIduplicata.Dati_Aggiuntivi.GUID_W2 = UIorgente.Dati_Aggiuntivi.GUID_W2
        UIduplicata.Dati_Aggiuntivi.idAmministratore = UIorgente.Dati_Aggiuntivi.idAmministratore
        UIduplicata.Dati_Aggiuntivi.IdProprietario = UIorgente.Dati_Aggiuntivi.IdProprietario
        UIduplicata.Dati_Aggiuntivi.IdProprietario2 = UIorgente.Dati_Aggiuntivi.IdProprietario2
        UIduplicata.Dati_Aggiuntivi.IdProprietario3 = UIorgente.Dati_Aggiuntivi.IdProprietario3
        UIduplicata.Dati_Aggiuntivi.IdProprietario4 = UIorgente.Dati_Aggiuntivi.IdProprietario4
        UIduplicata.Dati_Aggiuntivi.IdResponsabile = UIorgente.Dati_Aggiuntivi.IdResponsabile
        UIduplicata.Dati_Aggiuntivi.ID_C_1 = UIorgente.Dati_Aggiuntivi.ID_C_1
        UIduplicata.Dati_Aggiuntivi.ID_C_2 = UIorgente.Dati_Aggiuntivi.ID_C_2
        UIduplicata.Dati_Aggiuntivi.ID_C_3 = UIorgente.Dati_Aggiuntivi.ID_C_3
        UIduplicata.Dati_Aggiuntivi.ID_C_4 = UIorgente.Dati_Aggiuntivi.ID_C_4
        UIduplicata.Dati_Aggiuntivi.ID_H_1 = UIorgente.Dati_Aggiuntivi.ID_H_1
        UIduplicata.Dati_Aggiuntivi.ID_H_2 = UIorgente.Dati_Aggiuntivi.ID_H_2
        UIduplicata.Dati_Aggiuntivi.ID_H_3 = UIorgente.Dati_Aggiuntivi.ID_H_3
        UIduplicata.Dati_Aggiuntivi.ID_H_4 = UIorgente.Dati_Aggiuntivi.ID_H_4
        UIduplicata.Dati_Aggiuntivi.ID_W_1 = UIorgente.Dati_Aggiuntivi.ID_W_1
        UIduplicata.Dati_Aggiuntivi.ID_W_2 = UIorgente.Dati_Aggiuntivi.ID_W_2
        UIduplicata.Dati_Aggiuntivi.ID_W_3 = UIorgente.Dati_Aggiuntivi.ID_W_3
        UIduplicata.Dati_Aggiuntivi.ID_W_4 = UIorgente.Dati_Aggiuntivi.ID_W_4
        UIduplicata.Dati_Aggiuntivi.Interno = UIorgente.Dati_Aggiuntivi.Interno
        UIduplicata.Dati_Aggiuntivi.Millesimi = UIorgente.Dati_Aggiuntivi.Millesimi
        UIduplicata.Dati_Aggiuntivi.MillesimiAscensore = UIorgente.Dati_Aggiuntivi.MillesimiAscensore
        UIduplicata.Dati_Aggiuntivi.NoteAPE = UIorgente.Dati_Aggiuntivi.NoteAPE
        UIduplicata.Dati_Aggiuntivi.NoteFER = UIorgente.Dati_Aggiuntivi.NoteFER
        UIduplicata.Dati_Aggiuntivi.NoteImpianto = UIorgente.Dati_Aggiuntivi.NoteImpianto
        UIduplicata.Dati_Aggiuntivi.NoteInvolucro = UIorgente.Dati_Aggiuntivi.NoteInvolucro
        UIduplicata.Dati_Aggiuntivi.NPiani = UIorgente.Dati_Aggiuntivi.NPiani
        UIduplicata.Dati_Aggiuntivi.NPiano = UIorgente.Dati_Aggiuntivi.NPiano
        UIduplicata.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90 = UIorgente.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90
        UIduplicata.Dati_Aggiuntivi.Particella = UIorgente.Dati_Aggiuntivi.Particella
        UIduplicata.Dati_Aggiuntivi.Scala = UIorgente.Dati_Aggiuntivi.Scala
        UIduplicata.Dati_Aggiuntivi.SezAmministrativa = UIorgente.Dati_Aggiuntivi.SezAmministrativa
        UIduplicata.Dati_Aggiuntivi.SezUrbana = UIorgente.Dati_Aggiuntivi.SezUrbana
        Return UIduplicata
    End Function

    Private Sub duplicaZona(ByVal zonaCopiata As clZonaRiscaldata_11300, ByVal guidNuovaUI As String, ByRef listafatti As List(Of String))
        ' The zone object passed in is changed in place into the new zone: it gets the new unit, a
        ' new GUID and a new name from GetNomeNuovaZona, which also takes listafatti into account.
        zonaCopiata.GUID_UI = guidNuovaUI
        'la duplica è forzatamente come i suoi locali dentro nella prima zona disponibile
        zonaCopiata.Id = 0 'questo tipicalmente forza l'operazione SQLINSERT quando faccio il writeonDB
        zonaCopiata.GUID = System.Guid.NewGuid.ToString
        zonaCopiata.Descrizione = ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZona("Zona", listafatti)
        Dim locgg As New List(Of clLocale_11300)
        ' Rooms marked "-1" are collected and removed in a second pass, because removing them
        ' while indexing the collection would skip entries. The remaining rooms get Id 0 so they
        ' are written as new rows.
        For i = 0 To zonaCopiata.collLocali.Count - 1
            If zonaCopiata.collLocali(i).GUIDGrafica = "-1" Then locgg.Add(zonaCopiata.collLocali(i)) Else _
                zonaCopiata.collLocali(i).Id = 0
        Next
        For i = 0 To locgg.Count - 1
            zonaCopiata.collLocali.Remove(locgg(i))
        Next

        ' Recording the name lets the next zone in the same duplication get a different name.
        If Not IsNothing(listafatti) Then listafatti.Add(zonaCopiata.Descrizione)
        zonaCopiata.writeOnDB(Nothing, ClGlobal.File_DB)

    End Sub

    Private Function esisteNomeZona(ByVal nome As String) As Boolean
        ' With one zone or none there can be no other zone to clash with. Otherwise the trimmed,
        ' normalised name is compared with every zone except the one whose id equals the form's
        ' idZona.
        If ClGlobal.prog.IstanzaProprieta.gb_numZone <= 1 Then Return False
        For a = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            If ClGlobal.prog.IstanzaProprieta.gb_Zone(a).Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(nome), False) And ClGlobal.prog.IstanzaProprieta.gb_Zone(a).id <> idZona Then _
                Return True
        Next
        Return False
    End Function

    Private Sub chkGruppo_CheckedChanged(sender As Object, e As EventArgs) Handles chkGruppo.CheckedChanged
        ' The list of rooms to group with can be used only while the checkbox is ticked.
        Me.cmbElencoLocali.Enabled = chkGruppo.Checked
    End Sub

    Private Sub frmLocale_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Refills the group list once the form is visible. The returned map is not needed here.
        Me.MostraLocaliPerGruppi()
    End Sub
End Class
