' Guides the set-up of the building's cooling systems over three circuits: hydronic, direct
' expansion and ducted air. Cooling generators are read from the database into three combo boxes,
' and each combo has a list of generator IDs kept at the same indexes as its items. New_Load must
' run first: it fills the combos, lays out the panels and restores the last saved choices.
' Registra saves the choices, which also sets the active-zone lists. Then, for each unit, it
' creates a system and one or more branches in every zone, followed by a thermal plant and a
' heat-pump generator. Each generator step relies on its system being the last one added.
Imports System.Text
Imports System.IO
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Generatore
Imports TERMOLOG.Archivi
Imports ArchiviUI
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clDati

''' <summary>
''' The Presetta methods, Avanti and Indietro share the fields pIndice and pIndiceMax to decide
''' which of the three circuit panels is on screen.
''' </summary>
Public Class ctrImpianto_Wizard_C_New

#Region "enumeratori"

    ''' <summary>
    ''' The type of terminal a hydronic branch gets. NIENTE used as the second type means each zone
    ''' gets only one hydronic branch. Crea_Ramificazione_C_Idronica sets terminal defaults only for
    ''' PANNELLO and FANCOIL.
    ''' </summary>
    Private Enum TIPO_IDRONICO
        NIENTE
        RADIATORE
        PANNELLO
        FANCOIL
    End Enum

#End Region

#Region "  Proprietà e variabili"

    ''' <summary>
    ''' Generator chosen for the hydronic circuit. A value of 0 means no choice, and
    ''' Registra_GENERAZIONE_C does nothing for an ID of 0 or less.
    ''' </summary>
    Private ID_GenC_selezionato As Integer = 0
    Private nome_GenC_selezionato As String = ""

    Private Tipo_GENC_selezionato_idronico As Integer

    Private ID_GenCselezionato_diretto As Integer = 0
    Private Tipo_GENC_selezionato_diretto As Integer
    Private nome_GenC_selezionato_diretto As String = ""

    Private ID_GenC_selezionato_aeraulico As Integer = 0
    Private Tipo_GENC_selezionato_aeraulico As Integer
    Private nome_GenC_selezionato_aeraulico As String = ""

    ''' <summary>
    ''' Parallel to the combo items: entry j is the database ID of item j in the matching combo. The
    ''' AggiornaGeneratori_* methods rebuild the list and the combo together so the indexes stay
    ''' aligned.
    ''' </summary>
    Private lista_ID_genC_idronico As New List(Of Integer)
    Private lista_ID_genC_aria As New List(Of Integer)
    Private lista_ID_genC_diretto As New List(Of Integer)


    ''' <summary>
    ''' Generator collection the combos are filled from. It is reloaded from the database when a
    ''' generator picked in the archive dialog is not in the current lists.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Generatori As clCollezioneGeneratori
    ''' <summary>
    ''' Zones that every Registra_SI_* method walks through. If the caller leaves it Nothing,
    ''' Registra loads all zones without a filter.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ZoneRiscaldate As clCollezione_ZoneRiscaldate

    ''' <summary>
    ''' IDs of the zones chosen as active. They are assigned only in SalvaImpostazioni, and all
    ''' three end up referring to the same list object, so a change made through one name shows in
    ''' the other two.
    ''' </summary>
    Dim ZoneAttive_idronico As List(Of Integer)
    Dim ZoneAttive_aria As List(Of Integer)
    Dim ZoneAttive_diretto As List(Of Integer)


    ''' <summary>
    ''' These dictionaries are keyed by the index of the unit in edificio.UnitàImmobiliari, as
    ''' Registra looks them up. A missing key becomes an empty string, which means a new plant is
    ''' created and there is no reversible link.
    ''' </summary>
    Public guidRevIdro As New Dictionary(Of Integer, String)             'GUId del generatore reversistico
    Public guidRevDir As New Dictionary(Of Integer, String)             'GUId del generatore reversibile
    Public guidAltraCTIdro As New Dictionary(Of Integer, String)         'GUID di una eventuale altra CT
    Public guidAltraCTDir As New Dictionary(Of Integer, String)          'GUID di una eventuale altra CT
    ''' <summary>
    ''' When this is true and the matching modalitàPDCRev flag is also true, Registra skips the
    ''' hydronic or direct registration for every unit.
    ''' </summary>
    Public mantieniCIbrido As Boolean = False
    Public Misto As Boolean
    Public nonDaiWarning As Boolean
    ''' <summary>
    ''' Read by New_Load: the zone chooser, chkC_Indipendenti and Label4 are shown only when this is
    ''' true and there is more than one zone or unit.
    ''' </summary>
    Public mostraUI As Boolean
    ''' <summary>
    ''' Besides showing lblPDCRev2, this allows panels and fan coils to be checked together, and it
    ''' makes Button3 list reversible generators instead of cooling-only ones.
    ''' </summary>
    Public modalitàPDCRevIdro As Boolean = False
    Public modalitàPDCRevDir As Boolean = False


    Dim pPotenzaPerDiretto As Single
    ''' <summary>
    ''' Current page of the wizard: 0 is hydronic, 1 is direct and 2 is ducted air, as WizardMostra
    ''' shows them. pIndiceMax tells Avanti and Indietro whether there is a further page.
    ''' </summary>
    Dim pIndice As Integer
    Dim pIndiceMax As Integer

    ''' <summary>
    ''' True when a checked circuit uses a distribution option other than the first. The air test
    ''' runs before the hydronic one. For example, with air unchecked, hydronic checked and
    ''' cmbDistribuzioneIdro at index 2, the result is True.
    ''' </summary>
    ReadOnly Property hoAnalitico As Boolean
        Get
            If chkAria.Checked And cmbDistribuzioneAria.SelectedIndex > 0 Then
                Return True
            ElseIf chkIdronico.Checked And cmbDistribuzioneIdro.SelectedIndex > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

    Private Sub PanelTitolo_Paint(sender As Object, e As PaintEventArgs) Handles PanelTitolo.Paint
        ' Draws a one-pixel silver separator along the bottom edge. Height - 1 keeps the line
        ' inside the client area.
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTitolo.Height - 1, PanelTitolo.Width, PanelTitolo.Height - 1)
    End Sub

    Private Sub cmbRaff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRaff_Idronica.SelectedIndexChanged
        ' After Items.Clear the index can be -1, and reading the list then fails. The error is
        ' ignored, so the ID keeps its previous value while the name is still updated from Text.
        On Error Resume Next
        ID_GenC_selezionato = lista_ID_genC_idronico(cmbRaff_Idronica.SelectedIndex)
        nome_GenC_selezionato = cmbRaff_Idronica.Text
    End Sub

    Private Sub chkC_CheckedChanged(sender As Object, e As EventArgs) Handles chkARIA_C.CheckedChanged, chkPAN_C.CheckedChanged, _
     chkFAN_C.CheckedChanged, chkSPLIT_C.CheckedChanged
        On Error Resume Next
        If sender Is chkARIA_C Then chkARIA_C.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.aria_, My.Resources.aria_)
        If sender Is chkFAN_C Then chkFAN_C.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.fancoil_, My.Resources.fancoil_)
        If sender Is chkPAN_C Then chkPAN_C.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.pannelli_, My.Resources.pannelli_)
        If sender Is chkSPLIT_C Then chkSPLIT_C.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.split, My.Resources.split)

        ' The Tag works as a re-entrancy guard. Before this handler unchecks the other box it sets
        ' that box's Tag to "A", so the nested CheckedChanged event stops here and does not clear
        ' the box just checked.
        If sender.tag <> "" Then Exit Sub

        ' Panels and fan coils exclude each other unless reversible heat-pump mode is on, and the
        ' box the user just checked wins. For example, with PAN checked, checking FAN arrives here
        ' with sender FAN, and PAN is cleared.
        If chkPAN_C.Checked And chkFAN_C.Checked And Not modalitàPDCRevIdro Then
            If sender Is chkPAN_C Then
                chkFAN_C.Tag = "A"
                chkFAN_C.Checked = False
                chkFAN_C.Tag = ""
            End If
            If sender Is chkFAN_C Then
                chkPAN_C.Tag = "A"
                chkPAN_C.Checked = False
                chkPAN_C.Tag = ""
            End If
        End If
    End Sub

    Private Sub cmbRaff_Diretto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRaff_Diretto.SelectedIndexChanged
        On Error Resume Next
        ID_GenCselezionato_diretto = lista_ID_genC_diretto(cmbRaff_Diretto.SelectedIndex)
        nome_GenC_selezionato_diretto = cmbRaff_Diretto.Text
    End Sub

    Private Sub cmbRaff_Aria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRaff_Aria.SelectedIndexChanged
        On Error Resume Next
        ID_GenC_selezionato_aeraulico = lista_ID_genC_aria(cmbRaff_Aria.SelectedIndex)
        nome_GenC_selezionato_aeraulico = cmbRaff_Aria.Text
    End Sub

    Private Sub chkDiretto_CheckedChanged(sender As Object, e As EventArgs) Handles chkDiretto.CheckedChanged
        ' Split is the only direct terminal, so it follows the circuit checkbox. This keeps
        ' Controlla and Registra_SI_Ramificazioni_C_Diretta consistent with the circuit state.
        PanelDiretto.Enabled = chkDiretto.Checked
        If Not chkDiretto.Checked Then
            chkSPLIT_C.Checked = False
        Else
            chkSPLIT_C.Checked = True
        End If
    End Sub

    Private Sub chkAria_CheckedChanged(sender As Object, e As EventArgs) Handles chkAria.CheckedChanged
        ' Unchecking the air circuit clears its terminal, but checking it does not tick chkARIA_C.
        ' Controlla therefore returns False until the user ticks that terminal.
        PanelAriaCanalizzata.Enabled = chkAria.Checked
        If Not chkAria.Checked Then
            chkARIA_C.Checked = False
        End If
    End Sub

    Private Sub chkIdronico_CheckedChanged(sender As Object, e As EventArgs) Handles chkIdronico.CheckedChanged
        ' Unchecking the hydronic circuit clears both of its terminals, so
        ' Registra_SI_Ramificazioni_C_Idronica sees no terminal left over.
        PanelIdronico.Enabled = chkIdronico.Checked
        If Not chkIdronico.Checked Then
            chkFAN_C.Checked = False
            chkPAN_C.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the generator archive on cooling-only air-fluid heat pumps for the direct circuit. If
    ''' the ID picked is not listed, the collection is reloaded with True as the second argument
    ''' (AggiornaGeneratori passes False) and the direct combo is rebuilt. The matching item is then
    ''' selected.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        Dim MyFrm As New frmGeneratoriNew(True, frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE, Archivi.Elementi.Generatore.E_FLUIDO.ARIA, False, False, Nothing, False)
        MyFrm.SoloRaffrescamento = True
        MyFrm.StoSelezionandoGeneratore = True

        MyFrm.ShowDialog()

        ' An idSelezione of 0 means the dialog closed without a choice, and nothing changes.
        If MyFrm.idSelezione <> 0 Then
            If Not lista_ID_genC_diretto.Contains(MyFrm.idSelezione) Then
                Generatori = New clCollezioneGeneratori()
                Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db(), True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti())
                AggiornaGeneratori_Aria_Dir()
            End If

            ' Finds the combo position of the picked ID. If the ID is still not in the list, for
            ' example because CaricaGeneratori filtered it out, the combo keeps its current item.
            For j As Integer = 0 To lista_ID_genC_diretto.Count - 1
                If lista_ID_genC_diretto(j) = MyFrm.idSelezione Then
                    cmbRaff_Diretto.SelectedIndex = j
                    Exit For
                End If
            Next
            ' Set explicitly because giving SelectedIndex the value it already has raises no
            ' SelectedIndexChanged event, so the handler would not update the field.
            ID_GenCselezionato_diretto = MyFrm.idSelezione
            nome_GenC_selezionato_diretto = cmbRaff_Diretto.Text

        End If
        MyFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as Button2_Click, but for the ducted-air combo and its ID list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim MyFrm As New frmGeneratoriNew(True, frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE, Archivi.Elementi.Generatore.E_FLUIDO.ARIA, False, False, Nothing, False)
        MyFrm.SoloRaffrescamento = True
        MyFrm.StoSelezionandoGeneratore = True

        MyFrm.ShowDialog()

        If MyFrm.idSelezione <> 0 Then
            If Not lista_ID_genC_aria.Contains(MyFrm.idSelezione) Then
                Generatori = New clCollezioneGeneratori()
                Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db(), True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti())
                AggiornaGerenatori_Aria_Aer()
            End If
            For j As Integer = 0 To lista_ID_genC_aria.Count - 1
                If lista_ID_genC_aria(j) = MyFrm.idSelezione Then
                    cmbRaff_Aria.SelectedIndex = j
                    Exit For
                End If
            Next
            ID_GenC_selezionato_aeraulico = MyFrm.idSelezione
            nome_GenC_selezionato_aeraulico = cmbRaff_Aria.Text
        End If
        MyFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow for the hydronic combo, but it searches water-fluid heat pumps. In reversible mode
    ''' it lists reversible generators instead of cooling-only ones.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next
        Dim MyFrm As New frmGeneratoriNew(True, frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE, Archivi.Elementi.Generatore.E_FLUIDO.ACQUA, False, False, Nothing, False)
        MyFrm.StoSelezionandoGeneratore = True
        If modalitàPDCRevIdro Then
            MyFrm.SoloRaffrescamento = False
            MyFrm.SoloReversibili = True
        Else
            MyFrm.SoloRaffrescamento = True
            MyFrm.SoloReversibili = False
        End If

        MyFrm.ShowDialog()

        If MyFrm.idSelezione <> 0 Then
            If Not lista_ID_genC_idronico.Contains(MyFrm.idSelezione) Then
                Generatori = New clCollezioneGeneratori()
                Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db(), True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti())
                AggiornaGeneratori_Idro()
            End If

            For j As Integer = 0 To lista_ID_genC_idronico.Count - 1
                If lista_ID_genC_idronico(j) = MyFrm.idSelezione Then
                    cmbRaff_Idronica.SelectedIndex = j
                    Exit For
                End If
            Next
            ID_GenC_selezionato = MyFrm.idSelezione
            nome_GenC_selezionato = cmbRaff_Idronica.Text

        End If
        MyFrm.Dispose()
    End Sub

    Private Sub chkRipartisci_CheckedChanged(sender As Object, e As EventArgs) Handles chkRipartisci.CheckedChanged
        ' The millesimi box is shown only when sharing is checked. SettaRipartizione reads its
        ' text.
        txtMillesimi.Visible = chkRipartisci.Checked
    End Sub

    'Indica la limitazione nel wizard
    Public Sub PresettaIdro(anchearia As Boolean)
        ' Opens on the hydronic page. With anchearia, pIndiceMax is 2, so Avanti moves on to the
        ' air page. Otherwise it is 1, and Avanti stays on the hydronic page.
        Label14.Text = My.Resources.Raffrescamento & " ad acqua"
        pIndice = 0
        pIndiceMax = IIf(anchearia, 2, 1)
        chkIdronico.Checked = True
        chkDiretto.Checked = False
        chkAria.Checked = anchearia
        PanelCIdronico.Visible = True
        PanelCDiretto.Visible = False
        PanelCAria.Visible = False
        PanelCIdronico.SendToBack()

    End Sub

    Public Sub PresettaDiretto()
        ' Only the direct page is used. Avanti and Indietro have no moves for page 1.
        pIndice = 1
        pIndiceMax = 2
        chkIdronico.Checked = False
        chkDiretto.Checked = True
        chkAria.Checked = False
        PanelCIdronico.Visible = False
        PanelCDiretto.Visible = True
        PanelCAria.Visible = False
        PanelCDiretto.SendToBack()
    End Sub

    Public Sub PresettaAria(ancheidro As Boolean)
        Label14.Text = My.Resources.Raffrescamento & " ad aria canalizzata"
        ' With ancheidro, the wizard starts on hydronic page 0 with pIndiceMax 2, so Avanti later
        ' goes to air page 2, and fan coils become the only hydronic terminal. Without ancheidro,
        ' it starts straight on page 2 with pIndiceMax 1.
        pIndice = IIf(ancheidro, 0, 2)
        pIndiceMax = IIf(ancheidro, 2, 1)
        chkIdronico.Checked = ancheidro
        chkDiretto.Checked = False
        chkAria.Checked = True
        PanelCIdronico.Visible = False
        PanelCDiretto.Visible = False
        PanelCAria.Visible = True
        PanelCAria.SendToBack()
        If ancheidro Then
            chkFAN_C.Checked = True
            chkPAN_C.Checked = False
        End If
        Me.Misto = ancheidro
    End Sub

    Public Sub SelectZone(listaZone As List(Of String))
        ' A Nothing or empty list leaves the zone chooser's current selection as it is.
        If listaZone Is Nothing Then Exit Sub
        If listaZone.Count = 0 Then Exit Sub
        CtrSI_ScegliUI2.SelectZone(listaZone)
    End Sub
    ''' <summary>
    ''' Fills in a branch that the caller has just appended to the zone. It sets the name and active
    ''' flag, then for panels or fan coils it builds one emission terminal, sizes it on the zone's
    ''' useful area and copies its design power to the branch.
    ''' </summary>
    Private Sub Crea_Ramificazione_C_Idronica(ByVal ZR As clZonaRiscaldata_11300, Ram_C As cl_Ramificazione_C, ByVal attivo As Boolean, TipoRam_IDRO As TIPO_IDRONICO)
        On Error Resume Next
        With Ram_C
            ' The count already includes this branch, because the caller adds it before calling.
            .Nome = cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_C.Count, E_SINGOLO_SERVIZIO.C)
            .boolAttiva_2013 = attivo
            Dim Terminali As New cl_Ramificazione_TerminaleEmissione

            Terminali.Nome = cl_Ramificazione_TerminaleEmissione.CreaNome_Default(.coll_TerminaliEmissione.Count)                'in c ce n'è solo uno
            Terminali.T_mandata = .Teta_f_des
            Terminali.T_ritorno = .Teta_r_des
            Terminali.boolSenzaRegolazione = True    'lo inizialiilo

            'Qua setto i valori di default
            Select Case TipoRam_IDRO
                Case TIPO_IDRONICO.PANNELLO
                    .cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento
                    .cmbCategorieTerminali = cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore
                    'Qui inizializzo il terminale
                    Terminali.Esponente_curva = 1.1
                    Terminali.Potenza_termica_nominale = 80
                    ' 26 minus the mean of supply and return temperature. For example, 7 and 12
                    ' give 26 - 9.5 = 16.5.
                    Terminali.Differenza_T_media_fluido_ambiente = 26 - ((Terminali.T_mandata + Terminali.T_ritorno) / 2)
                    ' The power per unit is scaled by the zone's useful area. For example, 100 m²
                    ' with Fi_primo_des 65 gives Fi_des 6500 before Calcola runs.
                    Terminali.CoeffMolt = ZR.SupUtile
                    Terminali.Fi_des = Terminali.Fi_primo_des * Terminali.CoeffMolt
                    Terminali.Calcola(ClGlobal.E_SERVIZIO.C, 26)
                    .Fi_des = Terminali.Fi_des
                    .coll_TerminaliEmissione.Add(Terminali)
                Case TIPO_IDRONICO.FANCOIL
                    .cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
                    .cmbCategorieTerminali = cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
                    'Qui inizializzo il terminale
                    Terminali.Esponente_curva = 1
                    Terminali.boolRicavaB = True
                    Terminali.Potenza_termica_nominale = 65
                    Terminali.Differenza_T_media_fluido_ambiente = 26 - ((Terminali.T_mandata + Terminali.T_ritorno) / 2)
                    ' B is chosen so that B·ΔT^n equals the nominal value. Fi_primo_des on the
                    ' next line therefore comes back to 65 for any non-zero ΔT: with ΔT 16.5, B is
                    ' about 3.94 and 3.94·16.5 is about 65.
                    Terminali.B = Terminali.Potenza_termica_nominale / (Terminali.Differenza_T_media_fluido_ambiente ^ Terminali.Esponente_curva)
                    Terminali.Fi_primo_des = Terminali.B * Terminali.Differenza_T_media_fluido_ambiente ^ Terminali.Esponente_curva
                    Terminali.CoeffMolt = ZR.SupUtile
                    Terminali.Fi_des = Terminali.Fi_primo_des * Terminali.CoeffMolt
                    Terminali.Calcola(ClGlobal.E_SERVIZIO.C, 26)

                    .Fi_des = Terminali.Fi_des
                    .coll_TerminaliEmissione.Add(Terminali)
            End Select

            ' Runs for every terminal type, using the branch's design temperatures and the zone's
            ' cooling indoor temperature.
            Ram_C.DeltaTeta_des = cl_Ramificazione_C.Calcola_DetaTetaDes(Ram_C.Teta_f_des, Ram_C.Teta_r_des, ZR.TempIntRaffrescamento)

        End With
    End Sub
    ''' <summary>
    ''' Riconosce se c'è bisogno del terminale idronico
    ''' se il tyerminale è presente e se è attivo
    ''' </summary>
    ''' <param name="nUI"></param>
    ''' <returns></returns>
    Private Function Registra_SI_Ramificazioni_C_Idronica(ByVal nUI As Integer) As Boolean
        ' Returns True only when it has created and added a hydronic system. Registra then calls
        ' Registra_GENERAZIONE_C, which links the plant to the last system in
        ' SistemiImpiantistici_C, so this must be the last one added.
        On Error Resume Next
        Dim Attivo As Boolean = False       'ci passo sempre
        Dim SiP As String
        Dim SI_Riscaldamento_C As cl_SistemaImpiantistico_C


        ' New_Load disables PanelCIdronico when the building has no cooling plant. This one test
        ' stops all three Registra_SI_* methods.
        If Not PanelCIdronico.Enabled Then Return False 'controlla se c'è il riscaldamento idronico
        If Not chkIdronico.Checked Then Return False  'controlla se c'è il raffrescamento idronico

        If Not (chkFAN_C.Checked OrElse chkPAN_C.Checked) Then Return False
        ' When units are not independent, a single shared system is created on the pass for unit
        ' 0, and later units return False. Every zone then gets its branches on that first pass.
        If chkC_Indipendenti.Checked = False AndAlso nUI > 0 Then Return False

        'cerca le zone attive
        For Each Zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkC_Indipendenti.Checked Then
                ' nUI indexes UnitàImmobiliari. A zone belongs to that unit when its GUID_UI
                ' matches the unit's GUID.
                If Zona.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    Attivo = ZoneAttive_idronico.Contains(Zona.Id)
                Else
                    Attivo = False
                End If
            Else
                If ZoneAttive_idronico.Contains(Zona.Id) Then
                    Attivo = True
                Else
                    Attivo = False
                End If
            End If
            If Attivo Then Exit For
        Next
        If Not Attivo Then Return False

        SiP = ""

        SI_Riscaldamento_C = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        SI_Riscaldamento_C.Codice = cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, E_SINGOLO_SERVIZIO.C)
        SI_Riscaldamento_C.Nome() = cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, E_SINGOLO_SERVIZIO.C, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        SI_Riscaldamento_C.RipartizioneAutomaticaCENED = chkRipartisci.Checked
        ' Index 0 sets the tabular flag and index 1 clears it, and both clear the detailed flag.
        ' Index 2 sets only the detailed flag and leaves boolTabellareIdronico as the constructor
        ' left it.
        If cmbDistribuzioneIdro.SelectedIndex = 0 Then
            SI_Riscaldamento_C.DistribuzioneIdronica.boolTabellareIdronico = True
            SI_Riscaldamento_C.DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
        ElseIf cmbDistribuzioneIdro.SelectedIndex = 1 Then
            SI_Riscaldamento_C.DistribuzioneIdronica.boolTabellareIdronico = False
            SI_Riscaldamento_C.DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
        ElseIf cmbDistribuzioneIdro.SelectedIndex = 2 Then
            SI_Riscaldamento_C.DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = True
        End If

        ' The GUID is kept before the reference is released. Each branch created below is tied to
        ' this system through it.
        SiP = SI_Riscaldamento_C.GUID

        ClGlobal.edificio.SistemiImpiantistici_C.Add(SI_Riscaldamento_C)
        SI_Riscaldamento_C = Nothing

        Dim Tipo1, Tipo2 As TIPO_IDRONICO

        Tipo1 = TIPO_IDRONICO.NIENTE
        Tipo2 = TIPO_IDRONICO.NIENTE

        ' Both terminals give two branches per zone, panel first and then fan coil. One terminal
        ' gives a single branch. The case with neither terminal cannot get here because of the
        ' earlier check.
        If chkPAN_C.Checked And chkFAN_C.Checked Then
            Tipo1 = TIPO_IDRONICO.PANNELLO
            Tipo2 = TIPO_IDRONICO.FANCOIL
        Else

            If Not chkPAN_C.Checked And chkFAN_C.Checked Then
                Tipo1 = TIPO_IDRONICO.FANCOIL
            ElseIf chkPAN_C.Checked And Not chkFAN_C.Checked Then
                Tipo1 = TIPO_IDRONICO.PANNELLO
            End If

        End If


        ' Every zone gets branches, including inactive zones and zones of other units, and
        ' boolAttiva_2013 marks which ones count. For example, with independent units A and B and
        ' nUI 0, the zones of B get inactive branches tied to A's system.
        For Each Zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkC_Indipendenti.Checked Then
                If Zona.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then Attivo = ZoneAttive_idronico.Contains(Zona.Id) Else Attivo = False
            Else
                If ZoneAttive_idronico.Contains(Zona.Id) Then Attivo = True Else Attivo = False
            End If
            Zona.Ramificazioni_C.Add(New cl_Ramificazione_C(SiP))
            ' Count - 1 is the branch added on the line above.
            Crea_Ramificazione_C_Idronica(Zona, Zona.Ramificazioni_C(Zona.Ramificazioni_C.Count - 1), Attivo, Tipo1)
            If Not Tipo2 = TIPO_IDRONICO.NIENTE Then
                Zona.Ramificazioni_C.Add(New cl_Ramificazione_C(SiP))
                Crea_Ramificazione_C_Idronica(Zona, Zona.Ramificazioni_C(Zona.Ramificazioni_C.Count - 1), Attivo, Tipo2)
            End If
        Next
        Return True
    End Function
    Private Function Registra_SI_Ramificazioni_C_Aeraulica(ByVal nUI As Integer) As Boolean

        ' Works like the hydronic version but for ducted air: it creates one Aeraulico system,
        ' then one outlet branch in each zone.
        On Error Resume Next
        Dim Attivo As Boolean = False       'ci passo sempre
        Dim SiP As String
        Dim SI_Riscaldamento_C As cl_SistemaImpiantistico_C

        If Not PanelCIdronico.Enabled Then Return False
        If Not chkAria.Checked Then Return False
        If Not chkARIA_C.Checked Then Return False
        ' As in the hydronic case, a shared system is created only on the pass for unit 0.
        If chkC_Indipendenti.Checked = False AndAlso nUI > 0 Then Return False
        'trova gli id delle zone attive
        For Each Zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkC_Indipendenti.Checked Then
                If Zona.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    Attivo = ZoneAttive_aria.Contains(Zona.Id)
                Else
                    Attivo = False
                End If
            Else
                If ZoneAttive_aria.Contains(Zona.Id) Then
                    Attivo = True
                Else
                    Attivo = False
                End If
            End If
            If Attivo Then Exit For
        Next
        If Not Attivo Then Return False

        SiP = ""

        SI_Riscaldamento_C = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        SI_Riscaldamento_C.Codice = cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, E_SINGOLO_SERVIZIO.C)
        SI_Riscaldamento_C.Nome() = cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, E_SINGOLO_SERVIZIO.C, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        SI_Riscaldamento_C.RipartizioneAutomaticaCENED = chkRipartisci.Checked
        ' The GUID is read before the system is added and released, so the branches can refer to
        ' it.
        SiP = SI_Riscaldamento_C.GUID

        If Not Misto Then
            SI_Riscaldamento_C.Aeraulico_TemperaturaImmissioneAria = 26
        Else
            SI_Riscaldamento_C.Aeraulico_TemperaturaImmissioneAria = 26
        End If

        ClGlobal.edificio.SistemiImpiantistici_C.Add(SI_Riscaldamento_C)
        SI_Riscaldamento_C = Nothing

        For Each Zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkC_Indipendenti.Checked Then
                If Zona.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then Attivo = ZoneAttive_aria.Contains(Zona.Id) Else Attivo = False
            Else
                If ZoneAttive_aria.Contains(Zona.Id) Then Attivo = True Else Attivo = False
            End If
            Zona.Ramificazioni_C.Add(New cl_Ramificazione_C(SiP))
            With Zona.Ramificazioni_C(Zona.Ramificazioni_C.Count - 1)

                ' The count already includes the branch just added.
                .Nome = cl_Ramificazione.CreaNome_Default(Zona.Ramificazioni_C.Count, E_SINGOLO_SERVIZIO.C)
                .boolAttiva_2013 = Attivo
                .cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette
                .cmbCategorieTerminali = cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
                .DeltaTeta_des = cl_Ramificazione_C.Calcola_DetaTetaDes(.Teta_f_des, .Teta_r_des, Zona.TempIntRaffrescamento)
            End With
        Next
        Return True
    End Function
    Private Function Registra_SI_Ramificazioni_C_Diretta(ByVal nUI As Integer) As Boolean
        ' Works like the hydronic version for the direct circuit: one Diretto system, and one
        ' outlet branch per zone whose design power is marked as known.
        On Error Resume Next
        Dim Attivo As Boolean = False       'ci passo sempre
        Dim SiP As String
        Dim SI_Riscaldamento_C As cl_SistemaImpiantistico_C


        If Not PanelCIdronico.Enabled Then Return False
        If Not chkDiretto.Checked Then Return False
        If Not chkSPLIT_C.Checked Then Return False
        If chkC_Indipendenti.Checked = False AndAlso nUI > 0 Then Return False
        'trova gli id delle zone attive
        For Each Zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkC_Indipendenti.Checked Then
                If Zona.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    Attivo = ZoneAttive_diretto.Contains(Zona.Id)
                Else
                    Attivo = False
                End If
            Else
                If ZoneAttive_diretto.Contains(Zona.Id) Then
                    Attivo = True
                Else
                    Attivo = False
                End If
            End If
            If Attivo Then Exit For
        Next
        If Not Attivo Then Return False

        SiP = ""

        SI_Riscaldamento_C = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        SI_Riscaldamento_C.Codice = cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, E_SINGOLO_SERVIZIO.C)
        SI_Riscaldamento_C.Nome() = cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, E_SINGOLO_SERVIZIO.C, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        SI_Riscaldamento_C.RipartizioneAutomaticaCENED = chkRipartisci.Checked
        SiP = SI_Riscaldamento_C.GUID

        ClGlobal.edificio.SistemiImpiantistici_C.Add(SI_Riscaldamento_C)
        SI_Riscaldamento_C = Nothing

        For Each Zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkC_Indipendenti.Checked Then
                If Zona.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then Attivo = ZoneAttive_diretto.Contains(Zona.Id) Else Attivo = False
            Else
                If ZoneAttive_diretto.Contains(Zona.Id) Then Attivo = True Else Attivo = False
            End If
            Zona.Ramificazioni_C.Add(New cl_Ramificazione_C(SiP))
            With Zona.Ramificazioni_C(Zona.Ramificazioni_C.Count - 1)

                .Nome = cl_Ramificazione.CreaNome_Default(Zona.Ramificazioni_C.Count, E_SINGOLO_SERVIZIO.C)
                .boolAttiva_2013 = Attivo
                .cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette
                .cmbCategorieTerminali = cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
                .DeltaTeta_des = cl_Ramificazione_C.Calcola_DetaTetaDes(.Teta_f_des, .Teta_r_des, Zona.TempIntRaffrescamento)
                ' Starting power of 1000 for each branch. For active outlet branches,
                ' Registra_GENERAZIONE_C overwrites it with the generator's rated power times
                ' 1000.
                .conoscoDato_Fi_des = True
                .Fi_des = 1000
            End With
        Next
        Return True
    End Function

    ''' <summary>
    ''' Creates or reuses a cooling plant for the system added last, builds a heat-pump generator
    ''' from the archive record idgeneratore, writes it to the database and sets the power of the
    ''' active outlet branches. nGeneratore is passed ByRef and counts across every call in
    ''' Registra.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_C(ByVal nUI As Integer, ByRef nGeneratore As Integer, ByVal idgeneratore As Integer, ByVal targa As String, Optional ByVal guidCentrale As String = "", Optional ByVal guidPDCRev As String = "")
        On Error Resume Next
        If Not PanelCIdronico.Enabled Then Exit Sub
        If idgeneratore <= 0 Then Exit Sub

        Dim guidCT As String = ""
        Dim CT As cl_CentraleTermica
        ' With a plant GUID, the existing plant is reused: only its sharing settings and its
        ' system link change, and it keeps its own service.
        If guidCentrale <> "" Then
            CT = ClGlobal.edificio.CentraliTermiche.Find(guidCentrale)
            SettaRipartizione(CT)
            ' The last element of SistemiImpiantistici_C is the system that the matching
            ' Registra_SI_* call has just added.
            CT.GUID_SI_C = CType(ClGlobal.edificio.SistemiImpiantistici_C(ClGlobal.edificio.SistemiImpiantistici_C.Count - 1), cl_SistemaImpiantistico).GUID
        Else
            CT = New cl_CentraleTermica
            SettaRipartizione(CT)
            CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

            ' The name is built from the plant count before this plant is added.
            CT.Nome = cl_CentraleTermica.CreaNome_Default(ClGlobal.edificio.CentraliTermiche.Count)
            CT.GUID_SI_C = CType(ClGlobal.edificio.SistemiImpiantistici_C(ClGlobal.edificio.SistemiImpiantistici_C.Count - 1), cl_SistemaImpiantistico).GUID
            CT.bool31 = False
            ClGlobal.edificio.CentraliTermiche.Add(CT)
        End If
        guidCT = CT.GUID
        Dim Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = CT.Servizio
        CT = Nothing

        If idgeneratore > 0 Then
            ' Its GUID_XML keys the generator's XML both for loading and for saving below.
            Dim Cl_Importa As New clGeneratore_DB(folderTemp)
            nGeneratore += 1
            Dim G As New Archivi.clPompaDiCalore(folderTemp, guidCT, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
            G.CodiceCatastoRegionaleImpiantiTermici = targa
            With G
                ' The running counter makes names unique across units and circuits, for example
                ' _1, _2 and _3 when three generators are created.
                .NomeGeneratore &= "_" & nGeneratore.ToString
                ' Non-numeric year text makes CInt fail. The error is skipped, so the generator
                ' keeps the year it already had.
                .AnnoInstallazione = CInt(txtAnnoC.Text)
                .AnnoManutenzione = CInt(txtAnnoManutenzione.Text)
                .CaricaDaXML(Cl_Importa.GUID_XML, guidCT)
                ImportaDaArchivio_PompaCalore_Raffrescamento(G, CStr(idgeneratore), -1000)
                ' Servizio is set again after the archive import, so the generator is a cooling
                ' one whatever the import wrote.
                .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                G.RAFF_SettaTemperatureDefault()
                .boolUtilizzaPerAPE = True
                .Locked = False
                .SalvaXML(Cl_Importa.GUID_XML)
            End With

            With Cl_Importa
                .GUIDCentraleTermica = guidCT
                .Categoria = G.categoria
                .NomeGeneratore = G.NomeGeneratore
                .Priorita = 1
                .boolAlternato = False
                ' The reversible heat-pump link is written only when a GUID was passed, which
                ' happens for the hydronic and direct circuits.
                If guidPDCRev <> "" Then
                    .boolReversibile = True
                    .GUIDPDCReversibile = guidPDCRev
                End If
                .writeOnDB(Nothing)
            End With

            ' This loop covers every zone, but only the last branch of each, which belongs to the
            ' system just created. If it is an active FANCOIL_MANDATA branch, its Fi_des is set.
            ' For example, Pn 3.5 gives Fi_des 3500.
            For Each Zona As clZonaRiscaldata_11300 In ZoneRiscaldate
                For r As Integer = Zona.Ramificazioni_C.Count - 1 To Zona.Ramificazioni_C.Count - 1
                    If Zona.Ramificazioni_C(r).boolAttiva_2013 Then
                        If Zona.Ramificazioni_C(r).cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette Then
                            Zona.Ramificazioni_C(r).conoscoDato_Fi_des = True
                            Zona.Ramificazioni_C(r).Fi_des = G.Pn(False, False) * 1000
                        End If
                    End If
                Next
            Next
        End If

    End Sub

    Public Function Registra() As Boolean
        ' SalvaImpostazioni must run first. Besides saving the choices to file, it assigns the
        ' ZoneAttive lists that every Registra_SI_* method reads.
        On Error Resume Next
        SalvaImpostazioni()
        ' Lets the UI repaint before the database work starts.
        Application.DoEvents()
        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New clCollezione_ZoneRiscaldate(prog, folderTemp, False)
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", False, False, False)
        End If
        Dim nGeneratore As Integer = 0

        ' For each unit the circuits are handled in a fixed order: hydronic, then air, then
        ' direct. Each generator call immediately follows the system it links to.
        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If Not mantieniCIbrido OrElse Not modalitàPDCRevIdro Then
                Dim guidAltraCT As String = "", guidRev As String = ""
                If guidAltraCTIdro.ContainsKey(i) Then guidAltraCT = guidAltraCTIdro(i)
                If guidRevIdro.ContainsKey(i) Then guidRev = guidRevIdro(i)
                If Registra_SI_Ramificazioni_C_Idronica(i) Then Registra_GENERAZIONE_C(i, nGeneratore, ID_GenC_selezionato, txtTargaIdronico.Text, guidAltraCT, guidRev)
            End If
            ' The air circuit never receives an existing plant or a reversible link.
            If Registra_SI_Ramificazioni_C_Aeraulica(i) Then Registra_GENERAZIONE_C(i, nGeneratore, ID_GenC_selezionato_aeraulico, txtTargaCanalizzata.Text)
            If Not mantieniCIbrido OrElse Not modalitàPDCRevDir Then
                Dim guidAltraCT As String = "", guidRev As String = ""
                If guidAltraCTDir.ContainsKey(i) Then guidAltraCT = guidAltraCTDir(i)
                If guidRevDir.ContainsKey(i) Then guidRev = guidRevDir(i)
                If Registra_SI_Ramificazioni_C_Diretta(i) Then Registra_GENERAZIONE_C(i, nGeneratore, ID_GenCselezionato_diretto, txtTargaDiretto.Text, guidAltraCT, guidRev)
            End If

            Application.DoEvents()

        Next

        ' Branches are saved once per zone, after every unit has added its own. The function
        ' returns True whatever happened before.
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            ZR.Salva_Ramificazioni_2013()
        Next

        Return True
    End Function

#Region "  Generatori"

    ''' <summary>
    ''' Returns "id|text|system" strings for cooling generators with the ARIACALDA generation
    ''' system. The default keeps everything but air-fluid generators, which is used for hydronic.
    ''' soloAria keeps everything but water-fluid generators. For example, a water-fluid generator
    ''' appears only in the hydronic combo.
    ''' </summary>
    Private Function CaricaGeneratori(Optional soloAria As Boolean = False) As List(Of String)

        On Error Resume Next

        Dim sRet As New List(Of String)
        Dim G As Generatore

        For i As Integer = 0 To Generatori.Count - 1
            G = Generatori(i)
            Select Case G.Utilizzo
                Case Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO,
                     Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO,
                     Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO
                Case Else
                    Continue For
            End Select
            If Not (G.SistemaGenerazione = E_SISTEMA_GENERAZIONE.ARIACALDA) Then Continue For
            If Not soloAria Then
                If Generatori(i).Fluido = E_FLUIDO.ARIA Then Continue For
            Else
                If Generatori(i).Fluido = E_FLUIDO.ACQUA Then Continue For
            End If
            ' The combos use field 0 as the ID and field 1 as the text. Field 2 is the generation
            ' system as a number.
            sRet.Add(Generatori(i).Id.ToString & "|" & Generatori(i).Text & "|" & CInt(Generatori(i).SistemaGenerazione).ToString)
        Next
        Return sRet

    End Function

#End Region

    ''' <summary>
    ''' Each checked circuit needs at least one terminal. For example, direct checked with split
    ''' unchecked gives False. An unchecked circuit is never a reason to fail.
    ''' </summary>
    Public Function Controlla() As Boolean
        Dim ok As Boolean = True

        If chkIdronico.Checked Then
            If Not (chkFAN_C.Checked Or chkPAN_C.Checked) Then ok = False
        End If
        If chkDiretto.Checked And Not chkSPLIT_C.Checked Then ok = False
        If chkAria.Checked And Not chkARIA_C.Checked Then ok = False

        Return ok
    End Function

    ''' <summary>
    ''' The sharing type is always millesimi of heating. Millesimi text that CDbl cannot read is
    ''' skipped by the error handler, so the plant keeps its previous value.
    ''' </summary>
    Private Sub SettaRipartizione(ByRef CT As cl_CentraleTermica)

        On Error Resume Next
        CT.RipartisciImpianto = chkRipartisci.Checked
        CT.TipoRipartizioneImpianto = clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_millesimi_riscaldamento    'RIPARTIZIONE IN MILLESIMI
        CT.ValoreRipartizioneImpianto = CDbl(txtMillesimi.Text)

    End Sub

    ''' <summary>
    ''' Restores the choices from wizard_c_new.txt in folderTemp. The field order must match
    ''' SalvaImpostazioni: seven checkboxes, three combo texts and the year.
    ''' </summary>
    Private Sub CaricaImpostazioni()
        On Error Resume Next
        Dim filename As String = Path.Combine(folderTemp, "wizard_c_new.txt")
        If File.Exists(filename) Then
            ' The trailing "|" written by SalvaImpostazioni adds a twelfth, empty element, which
            ' is never read.
            Dim arr() As String = System.IO.File.ReadAllText(filename).Split("|")

            chkDiretto.Checked = CBool(arr(0))
            chkSPLIT_C.Checked = CBool(arr(1))
            chkAria.Checked = CBool(arr(2))
            chkARIA_C.Checked = CBool(arr(3))
            chkIdronico.Checked = CBool(arr(4))
            chkFAN_C.Checked = CBool(arr(5))
            chkPAN_C.Checked = CBool(arr(6))

            ' Setting Text selects the matching item if there is one, which fires
            ' SelectedIndexChanged and updates the selected generator ID.
            cmbRaff_Diretto.Text = arr(7)
            cmbRaff_Aria.Text = arr(8)
            cmbRaff_Idronica.Text = arr(9)

            txtAnnoC.Text = arr(10)

        Else
            If prog.IstanzaProprieta.gb_numZone > 1 Then
                Dim l As String = String.Empty
                For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(i).RAFFassente Then
                        l &= "0"
                    Else
                        l &= "1"
                    End If
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Writes the current choices to file, sets the active-zone lists from the zone chooser and
    ''' saves the chooser's selection. Registra calls it first.
    ''' </summary>
    Public Function SalvaImpostazioni() As Boolean

        'salva su file i valori dell'ultima selezione
        On Error Resume Next
        Dim sb As New System.Text.StringBuilder
        Dim filename As String = Path.Combine(folderTemp, "wizard_c_new.txt")

        ' StringBuilder.Append writes each Boolean as "True" or "False", which CBool reads back in
        ' CaricaImpostazioni.
        sb.Append(chkDiretto.Checked) : sb.Append("|")
        sb.Append(chkSPLIT_C.Checked) : sb.Append("|")
        sb.Append(chkAria.Checked) : sb.Append("|")
        sb.Append(chkARIA_C.Checked) : sb.Append("|")
        sb.Append(chkIdronico.Checked) : sb.Append("|")
        sb.Append(chkFAN_C.Checked) : sb.Append("|")
        sb.Append(chkPAN_C.Checked) : sb.Append("|")

        sb.Append(cmbRaff_Diretto.Text) : sb.Append("|")
        sb.Append(cmbRaff_Aria.Text) : sb.Append("|")
        sb.Append(cmbRaff_Idronica.Text) : sb.Append("|")

        sb.Append(txtAnnoC.Text) : sb.Append("|")

        System.IO.File.WriteAllText(filename, sb.ToString)

        ' All three fields are set to the same list returned by the chooser.
        ZoneAttive_aria = CtrSI_ScegliUI2.Attive
        ZoneAttive_diretto = ZoneAttive_aria
        ZoneAttive_idronico = ZoneAttive_aria

        ' With a single zone, that zone's ID is appended to the list. All three names refer to the
        ' one list, so every Add lands in the same list.
        If prog.IstanzaProprieta.gb_numZone = 1 Then
            ZoneAttive_aria.Add(prog.IstanzaProprieta.gb_Zone(1).id)
            ZoneAttive_diretto.Add(prog.IstanzaProprieta.gb_Zone(1).id)
            ZoneAttive_idronico.Add(prog.IstanzaProprieta.gb_Zone(1).id)
        End If

        'salva la scelta delle propietà
        CtrSI_ScegliUI2.Registra()


        Return True
    End Function

    ''' <summary>
    ''' Both distribution combos start at index 0. For hydronic, that is the option that sets the
    ''' tabular flag in Registra_SI_Ramificazioni_C_Idronica.
    ''' </summary>
    Public Sub New()

        '    Inizializza il componente.

        On Error Resume Next
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        cmbDistribuzioneAria.SelectedIndex = 0
        cmbDistribuzioneIdro.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Reloads generators only when forced or when none are loaded yet, then rebuilds the three
    ''' combos. The tooltips show each combo's item count formatted with N0.
    ''' </summary>
    Public Sub AggiornaGeneratori(forza As Boolean)
        On Error Resume Next
        If forza OrElse Generatori Is Nothing Then
            Generatori = New clCollezioneGeneratori()
            Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db(), False, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti())
        End If

        'Aggiorna Generatori - Idro
        AggiornaGeneratori_Idro()
        AggiornaGeneratori_Aria_Dir()
        AggiornaGerenatori_Aria_Aer()
        ToolTip1.SetToolTip(cmbRaff_Idronica, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl0, cmbRaff_Idronica.Items.Count.ToString("N0")))
        ToolTip1.SetToolTip(cmbRaff_Diretto, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl1, cmbRaff_Diretto.Items.Count.ToString("N0")))
        ToolTip1.SetToolTip(cmbRaff_Aria, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl1, cmbRaff_Aria.Items.Count.ToString("N0")))
    End Sub

    ''' <summary>
    ''' The ID list and the combo items are cleared and refilled together, so index j means the same
    ''' generator in both. Selecting item 0 fires SelectedIndexChanged, which sets
    ''' ID_GenC_selezionato.
    ''' </summary>
    Private Sub AggiornaGeneratori_Idro()
        lista_ID_genC_idronico.Clear()
        Dim s As List(Of String) = CaricaGeneratori()
        ' BeginUpdate and EndUpdate stop the combo from redrawing while its items are replaced.
        cmbRaff_Idronica.BeginUpdate()
        cmbRaff_Idronica.Items.Clear()
        Dim es As New List(Of String)
        For j As Integer = 0 To s.Count - 1
            es.Add(s(j).Split("|")(1))
            lista_ID_genC_idronico.Add(CInt(s(j).Split("|")(0)))
        Next
        cmbRaff_Idronica.Items.AddRange(es.ToArray)
        If cmbRaff_Idronica.Items.Count > 0 Then cmbRaff_Idronica.SelectedIndex = 0
        cmbRaff_Idronica.EndUpdate()
    End Sub

    ''' <summary>
    ''' Direct and ducted air both call CaricaGeneratori(True), so their two combos list the same
    ''' generators.
    ''' </summary>
    Private Sub AggiornaGeneratori_Aria_Dir()
        lista_ID_genC_diretto.Clear()
        Dim s As List(Of String) = CaricaGeneratori(True)
        cmbRaff_Diretto.BeginUpdate()
        cmbRaff_Diretto.Items.Clear()
        Dim es As New List(Of String)
        For j As Integer = 0 To s.Count - 1
            es.Add(s(j).Split("|")(1))
            lista_ID_genC_diretto.Add(CInt(s(j).Split("|")(0)))
        Next
        cmbRaff_Diretto.Items.AddRange(es.ToArray)
        If cmbRaff_Diretto.Items.Count > 0 Then cmbRaff_Diretto.SelectedIndex = 0
        cmbRaff_Diretto.EndUpdate()
    End Sub

    Private Sub AggiornaGerenatori_Aria_Aer()
        lista_ID_genC_aria.Clear()
        Dim s As List(Of String) = CaricaGeneratori(True)
        cmbRaff_Aria.BeginUpdate()
        cmbRaff_Aria.Items.Clear()
        Dim es As New List(Of String)
        For j As Integer = 0 To s.Count - 1
            es.Add(s(j).Split("|")(1))
            lista_ID_genC_aria.Add(CInt(s(j).Split("|")(0)))
        Next
        cmbRaff_Aria.Items.AddRange(es.ToArray)
        If cmbRaff_Aria.Items.Count > 0 Then cmbRaff_Aria.SelectedIndex = 0
        cmbRaff_Aria.EndUpdate()
    End Sub

    ''' <summary>
    ''' Prepares the control before the wizard is shown. It loads generators, sets defaults, detects
    ''' a ducted-air circuit from the zones' rooms and sets up the zone chooser. CaricaImpostazioni
    ''' runs last, so saved choices override the defaults.
    ''' </summary>
    Public Sub New_Load()


        On Error Resume Next

        AggiornaGeneratori(False)

        cmbDistribuzioneIdro.SelectedIndex = 0
        PanelRipartizione.Visible = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
        PanelCIdronico.Enabled = Not prog.EdificioNonDotatoDiImpianto_RAFF_2013

        ' The year is written as text. Registra_GENERAZIONE_C converts it back with CInt.
        txtAnnoC.Text = Now.Year
        txtAnnoC.Visible = prog.IsLombardia

        chkRipartisci.Enabled = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
        chkRipartisci.Checked = False
        txtMillesimi.Text = 1000

        'capire se serve il terminale aereaulico
        'qua controllo se devo far selezionare il generatore dell'aria

        'Selezione Aerulico:
        On Error Resume Next

        ' The air panel starts disabled. Only the heating-service test below enables it, when a
        ' room has mechanical ventilation of the climatization type.
        PanelAriaCanalizzata.Enabled = False
        Dim CircuitoAErauloco As Boolean
        If Not prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            ' Zones are indexed from 1 to gb_numZone, and each one is read from the database with
            ' its rooms.
            For z As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                Dim ZR As New clZonaRiscaldata_11300(prog, folderTemp)
                ZR.readFromDB(Nothing, prog.IstanzaProprieta.gb_Zone(z).id, True, False)
                For Each Locale As clLocale_11300 In ZR.collLocali
                    Dim s As clLocale_Ventilazione_Servizio
                    'qua si ve se è attivo Raff e Risc
                    s = Locale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                    If s.boolVentilazioneMeccanica Then
                        If s.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                        End If
                    End If

                    s = Locale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    If s.boolVentilazioneMeccanica Then
                        If s.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                            PanelAriaCanalizzata.Enabled = True
                            CircuitoAErauloco = True
                        End If
                    End If
                Next
                ZR = Nothing
            Next
        End If
        chkAria.Enabled = PanelAriaCanalizzata.Enabled
        PanelAriaCanalizzata.Visible = CircuitoAErauloco

        ' With an air circuit there are three pages, otherwise two.
        If CircuitoAErauloco Then
            pIndiceMax = 3
        Else
            pIndiceMax = 2
        End If
        ' Without an air circuit, the hydronic controls move up to where the air controls were.
        If Not CircuitoAErauloco Then
            chkIdronico.Top = chkAria.Top
            PanelIdronico.Top = PanelAriaCanalizzata.Top
        End If

        CtrSI_ScegliUI2.Servizio = E_SINGOLO_SERVIZIO.C
        CtrSI_ScegliUI2.noSI = True
        CtrSI_ScegliUI2.New_Load()
        CtrSI_ScegliUI2.Enabled = True

        ' The zone chooser appears only with more than one zone or unit, and only when mostraUI is
        ' true.
        CtrSI_ScegliUI2.Visible = (prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1) And mostraUI
        lblPDCRev1.Visible = modalitàPDCRevDir
        lblPDCRev2.Visible = modalitàPDCRevIdro

        chkC_Indipendenti.Visible = (prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1) And mostraUI

        Label4.Visible = (prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1) And mostraUI

        CaricaImpostazioni()

    End Sub

    ''' <summary>
    ''' Locks or unlocks the hydronic generator combo.
    ''' </summary>
    Public Sub BloccaGenIdro(valore As Boolean)
        cmbRaff_Idronica.Enabled = valore
    End Sub
    Public Sub BloccaGenDiretto(valore As Boolean)
        cmbRaff_Diretto.Enabled = valore
    End Sub

    ''' <summary>
    ''' Selects the combo item whose ID matches. An unknown ID leaves the selection unchanged.
    ''' </summary>
    Public Sub settacomboGenIdro(id As Integer)
        On Error Resume Next
        For i = 0 To lista_ID_genC_idronico.Count - 1
            If lista_ID_genC_idronico(i) = id Then
                cmbRaff_Idronica.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub
    Public Sub settacomboGenDir(id As Integer)
        On Error Resume Next
        For i = 0 To lista_ID_genC_diretto.Count - 1
            If lista_ID_genC_diretto(i) = id Then
                cmbRaff_Diretto.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub

    Public Sub limitaIdro(limita As Boolean)

        ' Checking the box fires chkIdronico_CheckedChanged, which enables the panel. The line
        ' after next then disables it again while limita is true, so that line must stay after
        ' this one.
        If limita Then chkIdronico.Checked = True

        chkIdronico.Enabled = Not limita
        PanelIdronico.Enabled = chkIdronico.Checked AndAlso Not limita

    End Sub
    Public Sub limitaDir(limita As Boolean)
        ' Same order as limitaIdro: the forced check enables PanelDiretto through its handler,
        ' then the next lines lock the checkbox and the panel.
        If limita Then chkDiretto.Checked = True
        chkDiretto.Enabled = Not limita
        PanelDiretto.Enabled = chkDiretto.Checked AndAlso Not limita


    End Sub

    Public Sub settaTargaIdro(codice As String)
        txtTargaIdronico.Text = codice
    End Sub
    Public Sub settaTargaDir(codice As String)
        txtTargaDiretto.Text = codice
    End Sub

    ''' <summary>
    ''' WizardMostra runs before the index changes. Only page 0 with pIndiceMax other than 1 moves,
    ''' to page 2, and returns True. Every other case returns the default False. For example, after
    ''' PresettaIdro(True), Avanti sets pIndice to 2 and returns True.
    ''' </summary>
    Public Function Avanti() As Boolean

        WizardMostra()
        Select Case pIndice
            Case 0
                If pIndiceMax = 1 Then
                    'Termina
                Else
                    pIndice = 2
                    Return True
                End If

            Case 1

            Case 2

        End Select

    End Function

    Public Function Indietro() As Boolean
        ' From page 2 with pIndiceMax 2, it goes back to page 0 and returns False. From page 2
        ' with any other maximum, it returns True. Pages 0 and 1 do not move. The page is redrawn
        ' in every case.
        Select Case pIndice

            Case 0

            Case 1


            Case 2
                If pIndiceMax = 2 Then
                    pIndice = 0
                    WizardMostra()
                Else
                    Indietro = True
                End If

        End Select

        WizardMostra()
    End Function
    ''' <summary>
    ''' Hides all three pages and shows the one for pIndice. Values other than 0, 1 and 2 leave all
    ''' pages hidden.
    ''' </summary>
    Private Sub WizardMostra()
        PanelCIdronico.Visible = False
        PanelCDiretto.Visible = False
        PanelCAria.Visible = False
        Select Case pIndice
            Case 0
                PanelCIdronico.Visible = True

            Case 1
                PanelCDiretto.Visible = True

            Case 2
                PanelCAria.Visible = True
        End Select
        ' The heading changes only when air is checked. Page 0 adds the hydronic-terminal suffix
        ' only if hydronic is checked, and every other page adds the air-terminal suffix.
        If chkAria.Checked Then
            Label9.Text = My.Resources.Raffrescamento & " ad aria canalizzata"
            If pIndice = 0 Then
                If chkIdronico.Checked Then Label9.Text &= " - terminale idronico"
            Else
                Label9.Text &= " - terminale aria"
            End If
        End If

    End Sub

End Class
