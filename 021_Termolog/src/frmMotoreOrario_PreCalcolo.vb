' Lets the user choose what the hourly engine computes (the whole building, one unit, or one
' climatised zone or room), the calculation type and the time span. It then loads the matching
' zone data and envelope structures into the shared clEN_ISO_DIS_52016 instance and saves it. On
' Shown, Mostra copies the engine's stored choices into the controls, and the selection handlers
' call Aggiorna and MostraDatiGenerali to keep the engine and the details control in step. OK runs
' Controlla, turns the chosen months into climate-array indices, and calls Registra, which pushes
' the form state, stores the details control, applies the CAM interval and writes the engine file,
' in that order. The two public shared Importa methods fill the engine's general data and
' structure list from the project database, and callers can pass a scenario or an envelope.
Imports RensaTra
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Partial Public Class frmMotoreOrario_PreCalcolo
    ''' <summary>
    ''' Engine instance edited in place by the dialog. It must be assigned before the form is shown,
    ''' because Mostra, Aggiorna and the OK path read and write it directly, and it is the object
    ''' that SalvaMotoreH writes to ClGlobal.File_MotoreH.
    ''' </summary>
    Public Property MotoreOrario As clEN_ISO_DIS_52016
    ''' <summary>
    ''' Id of the selected climatised zone, used as the key into IstanzaProprieta.Zone. It is
    ''' refreshed from cmbZona's item in the zone handler, in Mostra and on OK, before the data are
    ''' imported or stored.
    ''' </summary>
    Public Property idZona As Integer
    ''' <summary>
    ''' GUID of the selected room. The empty string means the whole zone: the first cmbLocale item
    ''' carries it, and Aggiorna forces it when nothing past index 0 is selected.
    ''' </summary>
    Public Property GUIDLocale As String

    ''' <summary>
    ''' Wraps the hourly-plant checkbox. Aggiorna copies it into
    ''' MotoreOrario.CalcolaImpiantoOraPerOra, and setting it also enables or disables chkLogFolle
    ''' through the CheckedChanged handler.
    ''' </summary>
    Public Property CalcolaImpiantoOrario As Boolean
        Get
            Return chkImpiantoOrario.Checked
        End Get
        Set(value As Boolean)
            chkImpiantoOrario.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' GUID and mode of the zone that MostraDatiGenerali showed last. On its next call they decide
    ''' whether the details control's factors must be written back to that zone before a different
    ''' zone is loaded.
    ''' </summary>
    Dim LastZR As String
    Dim LastCalcolo As clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO
    ''' <summary>
    ''' The four flags act as one radio group for the calculation type. The picture handlers and
    ''' Mostra set exactly one of them to True, Aggiorna maps the first True flag to TipoDiCalcolo,
    ''' and immagine draws the matching picture.
    ''' </summary>
    Dim chkTipo_Reale_Checked As Boolean
    Dim chkTipo_PotNulla_Checked As Boolean
    Dim chkTipo_PotInf24h_Checked As Boolean
    Dim chkTipo_PotInfReale_Checked As Boolean

    ''' <summary>
    ''' Largest number of structures Aggiorna keeps when AbilitatoMotoreDinamico(True) returns
    ''' False; any extra structures are removed from the end of the list.
    ''' </summary>
    Dim cNumMaxStruHD As Integer = 10

    Public Sub New()
        InitializeComponent()
        ' InitForm only fills the combos from the building and project globals and does not touch
        ' MotoreOrario, so it can run before the caller assigns the engine. The engine's own
        ' values are loaded later by Mostra, on Shown.
        InitForm()
    End Sub

    Private Sub frmMotoreOrario_PreCalcolo_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next

        ' OK stays disabled while Mostra loads, and DoEvents lets the form paint first. Errors
        ' here are skipped, so OK is re-enabled in any case. The Academy check runs after loading:
        ' it closes the dialog when the project's comune is not an Academy one, and otherwise, in
        ' isLogical mode, registers that comune with CreaComuneAcademy.
        OK_Button.Enabled = False
        Application.DoEvents()

        Mostra()
        OK_Button.Enabled = True

        If AbilitazioneCache.Cache.Academy() AndAlso Not Programma.ComuneAcademy(ClGlobal.prog.Comune) Then
            Dim msg As String = My.Resources.comune_msgAcademy
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            Me.Close()
        Else
            If Programma.isLogical Then
                Programma.CreaComuneAcademy(ClGlobal.prog.Comune)
            End If
        End If
    End Sub

    Private Sub frmMotoreOrario_PreCalcolo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Shortcuts that work only while Programma.isLogical is True. F9 to F12 each flip one
        ' global flag on ClGlobal.prog and report its new state in a message box. The flags live
        ' on the global project object, so they outlast this dialog.
        If Programma.isLogical Then
            Select Case e.KeyCode
                Case Keys.F9
                    ClGlobal.prog.fskyNaevlarixAbilitato = Not ClGlobal.prog.fskyNaevlarixAbilitato
                    MsgBox("Fsky naevlarix " & IIf(ClGlobal.prog.fskyNaevlarixAbilitato, "ABILITATO", "DISABILITATO"))
                Case Keys.F10
                    ClGlobal.prog.delta_teta_sky_abiilitato = Not ClGlobal.prog.delta_teta_sky_abiilitato
                    MsgBox("delta teta sky naevlarix " & IIf(ClGlobal.prog.delta_teta_sky_abiilitato, "ABILITATO", "DISABILITATO"))
                Case Keys.F11
                    ClGlobal.prog.FW_orario_abilitato = Not ClGlobal.prog.FW_orario_abilitato
                    MsgBox("Fw orario naevlarix " & IIf(ClGlobal.prog.FW_orario_abilitato, "ABILITATO", "DISABILITATO"))
                Case Keys.F12
                    ClGlobal.prog.kt_naevlarix_abilitato = Not ClGlobal.prog.kt_naevlarix_abilitato
                    MsgBox("kt naevlarix " & IIf(ClGlobal.prog.kt_naevlarix_abilitato, "ABILITATO", "DISABILITATO"))
            End Select
        End If
    End Sub

    Private Sub chkImpiantoOrario_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImpiantoOrario.CheckedChanged
        ' The full-log option is enabled only while the hourly plant calculation is checked. Its
        ' checked value is kept either way, and Aggiorna copies it into LogCompleto regardless.
        chkLogFolle.Enabled = chkImpiantoOrario.Checked
    End Sub

    Private Sub chkSpecificaIntervallo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpecificaIntervallo.CheckedChanged
        ' The month combos are editable only when a custom interval is requested. The summary
        ' label is rebuilt because its text switches between the chosen months and the whole year.
        cmbTo.Enabled = chkSpecificaIntervallo.Checked
        cmbFrom.Enabled = chkSpecificaIntervallo.Checked
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub WarningBox1_OptionsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WarningBox1.OptionsClick
        On Error Resume Next
        Dim wb As Boolean = False
        Dim msg As String = ""
        ' Opens a web page in the default browser only when ConnessoInternet reports a connection.
        ' The two locals passed to it are not read afterwards.
        If Programma.ConnessoInternet(wb, msg) Then
            System.Diagnostics.Process.Start("http://www.produttore.example/software_termolog.aspx?id=221")
        End If

    End Sub

    Private Sub cmbCosaCalcolo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCosaCalcolo.SelectedIndexChanged
        On Error Resume Next
        ' A non-empty Tag marks a change made by code (Mostra sets it to "A" around its own
        ' assignment); in that case the engine is left untouched. Otherwise the index is stored as
        ' CosaCalcolo, which relies on InitForm having filled the combo with the enum members in
        ' value order.
        If Not cmbCosaCalcolo.Tag = "" Then Exit Sub

        MotoreOrario.CosaCalcolo = cmbCosaCalcolo.SelectedIndex

        ' Only one selector is visible per mode: cmbUI for a single unit, and cmbZona with
        ' cmbLocale for a zone. The whole-building mode shows none of them. MostraDatiGenerali
        ' repeats the same visibility rules.
        cmbUI.Visible = (MotoreOrario.CosaCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI)
        cmbZona.Visible = (MotoreOrario.CosaCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR)
        cmbLocale.Visible = (MotoreOrario.CosaCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR)
        MostraDatiGenerali()

        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next

        ' This event fires only on a user choice. The new unit's GUID goes straight into the
        ' engine, and the displayed totals are recomputed for that unit.
        MotoreOrario.GUID_UI = DirectCast(cmbUI.SelectedItem, Strumenti.clElementoCombo).GUID
        MostraDatiGenerali()
    End Sub

    ''' <summary>
    ''' Despite its name, this handles SelectedIndexChanged, so it also runs when code sets
    ''' cmbZona.SelectedIndex, as Mostra does. It moves cmbUI to the zone's owning unit, rebuilds
    ''' the room list, reimports through Aggiorna, and then refreshes the details and the summary.
    ''' </summary>
    Private Sub cmbZona_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZona.SelectedIndexChanged
        On Error Resume Next

        idZona = DirectCast(cmbZona.SelectedItem, Strumenti.clElementoCombo).Id

        ' Selecting the owning unit keeps unit and zone consistent, because Aggiorna later reads
        ' cmbUI.SelectedItem even in zone mode. If no unit matches, cmbUI keeps its previous
        ' selection.
        Dim GUIDUI As String = ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDUI_ZR
        For i As Integer = 0 To cmbUI.Items.Count - 1
            If DirectCast(cmbUI.Items(i), Strumenti.clElementoCombo).GUID = GUIDUI Then
                cmbUI.SelectedIndex = i
                Exit For
            End If
        Next

        MotoreOrario.GUIDZona = ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDZona

        cmbLocale.Items.Clear()

        ' Index 0 is the whole-zone entry, with an empty Tag1 to match the GUIDLocale convention.
        Dim itm As New comboboxCustomItem
        itm.Text = "Intera zona climatizzata"
        itm.Tag1 = ""
        cmbLocale.Items.Add(itm)
        idZona = DirectCast(cmbZona.SelectedItem, Strumenti.clElementoCombo).Id
        Dim locali_nomi As String() = ClGlobal.prog.IstanzaProprieta.Zone(idZona).Locali_Nomi
        Dim locali_GUID As String() = ClGlobal.prog.IstanzaProprieta.Zone(idZona).Locali_GUID
        ' The room arrays are read from index 1, so element 0 of Locali_Nomi and Locali_GUID is
        ' never listed. Names and GUIDs are paired by position, for example Locali_Nomi(3) with
        ' Locali_GUID(3).
        For i As Integer = 1 To locali_nomi.Length - 1
            itm = New comboboxCustomItem
            itm.Text = locali_nomi(i)
            itm.Tag1 = locali_GUID(i)
            cmbLocale.Items.Add(itm)
        Next

        ' The whole-zone entry is selected after every rebuild, so changing zone always resets the
        ' room choice to the entire zone.
        If cmbLocale.Items.Count > 0 Then
            cmbLocale.SelectedIndex = 0
            GUIDLocale = DirectCast(cmbLocale.SelectedItem, comboboxCustomItem).Tag1
        End If

        ' Aggiorna must run before MostraDatiGenerali. It stores the new zone GUID and reimports
        ' the general data and structures for idZona before the totals are redrawn.
        Aggiorna()
        MostraDatiGenerali()
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' On OK, Controlla validates first. Then the selected zone and room are stored as the last
        ' choice, the month range becomes climate-array indices, and Registra saves everything. If
        ' any step fails, the dialog stays open.
        If Not Controlla() Then Exit Sub

        idZona = DirectCast(cmbZona.SelectedItem, Strumenti.clElementoCombo).Id
        MotoreOrario.LastZona = idZona
        MotoreOrario.LastGUIDLocale = GUIDLocale

        If chkSpecificaIntervallo.Checked Then
            ' A custom interval starts at hour 1 of day 1 of the first month and ends at hour 24
            ' of the last day of the last month. Combo indices 0 to 11 map to months 1 to 12.
            ' Example: indices 2 and 4 search for month 3, day 1, hour 1 and month 5, day 31, hour
            ' 24.
            Dim FromTimeStep As Integer = cmbFrom.SelectedIndex + 1
            Dim ToTimeStep As Integer = cmbTo.SelectedIndex + 1

            Dim FromMonthDayofMonth As Integer = 1
            ' The last day comes from a fixed non-leap reference year, so February always ends on
            ' day 28.
            Dim ToMonthDayOfMonth As Integer = DateTime.DaysInMonth(2010, ToTimeStep)

            MotoreOrario.general.FromTimeStep = -1
            MotoreOrario.general.ToTimeStep = -1

            ' The scan runs from the end of the climate array toward index 0, and each bound is
            ' set only while it is still -1. If several entries share the same month, day and
            ' hour, the one with the highest index is kept.
            For i As Integer = MotoreOrario.climate.Length - 1 To 0 Step -1
                If MotoreOrario.general.FromTimeStep = -1 Then
                    If MotoreOrario.climate(i).month = FromTimeStep AndAlso MotoreOrario.climate(i).monthday = FromMonthDayofMonth AndAlso MotoreOrario.climate(i).hour = 1 Then MotoreOrario.general.FromTimeStep = i
                End If
                If MotoreOrario.general.ToTimeStep = -1 Then
                    If MotoreOrario.climate(i).month = ToTimeStep AndAlso MotoreOrario.climate(i).monthday = ToMonthDayOfMonth AndAlso MotoreOrario.climate(i).hour = 24 Then MotoreOrario.general.ToTimeStep = i
                End If
            Next

            ' If either bound is missing from the climate data, both fall back to 0 and 0. Mostra
            ' reads that pair back as "no custom interval", which means the whole year.
            If MotoreOrario.general.FromTimeStep = -1 Or MotoreOrario.general.ToTimeStep = -1 Then
                MotoreOrario.general.FromTimeStep = 0
                MotoreOrario.general.ToTimeStep = 0
            End If

        Else
            ' The pair 0 and 0 is the stored form of a whole-year calculation.
            MotoreOrario.general.FromTimeStep = 0
            MotoreOrario.general.ToTimeStep = 0
        End If

        ' Registra may overwrite the bounds just set, because RegistraCAM runs inside it while a
        ' CAM check is in progress.
        If Not Registra() Then Exit Sub
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbLocale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbLocale.SelectionChangeCommitted
        ' A committed room choice sets GUIDLocale from Tag1 (empty for the whole-zone entry) and
        ' passes it to MostraDatiGenerali, so the area, H_tb and powers are summed for that room
        ' only.
        If cmbLocale.Items.Count > 0 Then
            GUIDLocale = DirectCast(cmbLocale.SelectedItem, comboboxCustomItem).Tag1
        Else
            GUIDLocale = ""
        End If
        MostraDatiGenerali(GUIDLocale)
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' In CAM mode the interval is fixed. With DataDIA_CAM2022 the link does nothing; otherwise
        ' it toggles the single-day picker. Outside CAM it toggles the month-interval panel.
        If ClGlobal.prog.StoVerificandoCAM Then
            If Not ClGlobal.prog.DataDIA_CAM2022 Then Panel_Data.Visible = Not Panel_Data.Visible
        Else
            Panel_Intervallo.Visible = Not Panel_Intervallo.Visible
        End If
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The plant panel and its checkbox appear with the zone panel only in isLogical mode, and
        ' they are always hidden when the zone panel closes.
        Panel_Zona.Visible = Not Panel_Zona.Visible
        If Panel_Zona.Visible Then
            Panel_Impianto.Visible = Programma.isLogical
            chkImpiantoOrario.Visible = Programma.isLogical
        Else
            Panel_Impianto.Visible = False
            chkImpiantoOrario.Visible = False
        End If
    End Sub

    Private Sub cmbFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFrom.SelectedIndexChanged
        ' Each of these handlers only refreshes the summary labels. The engine's values are
        ' updated later, by Aggiorna and by the OK path.
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub cmbTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTo.SelectedIndexChanged
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub DatePickCAM_ValueChanged(sender As Object, e As EventArgs) Handles DatePickCAM.ValueChanged
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub cmbLocale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLocale.SelectedIndexChanged
        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Picture clicks only set the flag and redraw. TipoDiCalcolo in the engine changes the
        ' next time Aggiorna runs, for example on a zone change or on OK.
        chkTipo_Reale_Checked = True
        chkTipo_PotNulla_Checked = False
        chkTipo_PotInf24h_Checked = False
        chkTipo_PotInfReale_Checked = False
        immagine()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        chkTipo_Reale_Checked = False
        chkTipo_PotNulla_Checked = True
        chkTipo_PotInf24h_Checked = False
        chkTipo_PotInfReale_Checked = False
        immagine()
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        chkTipo_Reale_Checked = False
        chkTipo_PotNulla_Checked = False
        chkTipo_PotInf24h_Checked = True
        chkTipo_PotInfReale_Checked = False
        immagine()
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        chkTipo_Reale_Checked = False
        chkTipo_PotNulla_Checked = False
        chkTipo_PotInf24h_Checked = False
        chkTipo_PotInfReale_Checked = True
        immagine()
    End Sub

    Private Sub btnDettagli_CheckedChanged(sender As Object, e As EventArgs) Handles btnDettagli.CheckedChanged
        ' When the toggle is on, the details control gets a fixed height of 200 and is shown, and
        ' the main panel scrolls so the extra content stays reachable. When it is off, both are
        ' undone.
        If btnDettagli.Checked Then
            PanelMain.AutoScroll = True
        Else
            PanelMain.AutoScroll = False
        End If
        CtrMotoreOrario_DatiGenerali1.Height = 200
        CtrMotoreOrario_DatiGenerali1.Visible = btnDettagli.Checked
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        btnDettagli.Checked = Not btnDettagli.Checked
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click, lblintervallodicalcolo.Click
        ' Clicking the caption or the summary label behaves like a click on the matching link. The
        ' event arguments are passed as Nothing, which those handlers never read.
        LinkLabel1_LinkClicked(LinkLabel1, Nothing)
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click, lblunitàdicalcolo.Click
        LinkLabel2_LinkClicked(LinkLabel2, Nothing)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click, lbldettagli.Click
        LinkLabel3_LinkClicked(LinkLabel3, Nothing)
    End Sub
    Private Sub InitForm()
        ' Fills the mode, unit, zone, room and month combos from the global building and project
        ' data, and sets the real calculation type as the initial choice. It runs in the
        ' constructor, before MotoreOrario is assigned.
        On Error Resume Next
        Me.SuspendLayout()
        chkTipo_Reale_Checked = True
        cmbCosaCalcolo.BeginUpdate()
        cmbCosaCalcolo.Items.Clear()
        ' The mode combo gets one entry per member of the calculation-scope enum, and the handlers
        ' treat the index as the enum value.
        Globale.FillComboWithEnum(cmbCosaCalcolo, CType(0, Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO))
        cmbCosaCalcolo.EndUpdate()

        ' cmbUI is placed over cmbZona because the two are never visible at the same time.
        cmbUI.Location = cmbZona.Location
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        cmbZona.BeginUpdate()
        cmbZona.Items.Clear()
        Dim itm As Strumenti.clElementoCombo
        ' Zone entries are labelled "unit - zone". For each unit, the loop scans gb_Zone from 1 to
        ' gb_numZone and lists the zones whose GUIDUI_ZR equals the unit's GUID. A zone whose unit
        ' GUID matches no unit is not listed.
        Dim [cStr] As String = "{0} - {1}"
        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            itm = New Strumenti.clElementoCombo
            itm.GUID = ClGlobal.edificio.UnitàImmobiliari(i).GUID
            itm.Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
            cmbUI.Items.Add(itm)
            For j As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                If ClGlobal.prog.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(i).GUID Then
                    itm = New Strumenti.clElementoCombo
                    itm.Id = ClGlobal.prog.IstanzaProprieta.gb_Zone(j).id
                    itm.Text = String.Format([cStr], ClGlobal.edificio.UnitàImmobiliari(i).Nome, ClGlobal.prog.IstanzaProprieta.gb_Zone(j).Nome)
                    cmbZona.Items.Add(itm)
                End If
            Next
        Next
        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        cmbZona.DisplayMember = "Text"
        cmbZona.EndUpdate()

        cmbLocale.Items.Clear()

        ' The room list starts with the whole-zone entry (empty Tag1) and is then filled for the
        ' first listed zone, which is the same default Mostra falls back to.
        Dim cci As New comboboxCustomItem
        cci.Text = "Tutti i locali"
        cci.Tag1 = ""
        cmbLocale.Items.Add(cci)

        If cmbZona.Items.Count > 0 Then
            idZona = DirectCast(cmbZona.Items(0), Strumenti.clElementoCombo).Id
            Dim locali_nomi As String() = ClGlobal.prog.IstanzaProprieta.Zone(idZona).Locali_Nomi
            Dim locali_GUID As String() = ClGlobal.prog.IstanzaProprieta.Zone(idZona).Locali_GUID
            For i As Integer = 1 To locali_nomi.Length - 1
                cci = New comboboxCustomItem
                cci.Text = locali_nomi(i)
                cci.Tag1 = locali_GUID(i)
                cmbLocale.Items.Add(cci)
            Next
        End If
        ' The list always holds at least the whole-zone entry at this point, so GUIDLocale starts
        ' as the empty string.
        If cmbLocale.Items.Count > 0 Then
            cmbLocale.SelectedIndex = 0
            GUIDLocale = DirectCast(cmbLocale.Items(0), comboboxCustomItem).Tag1
        End If

        cmbFrom.BeginUpdate()
        cmbFrom.Items.Clear()
        cmbTo.BeginUpdate()
        cmbTo.Items.Clear()
        For i As Integer = 1 To 12
            ' Month names come from MonthName in the current culture. The default range is the
            ' first to the last month, that is, indices 0 and 11.
            cmbFrom.Items.Add(MonthName(i, False))
            cmbTo.Items.Add(MonthName(i, False))
        Next
        cmbFrom.SelectedIndex = 0
        cmbTo.SelectedIndex = 11
        cmbFrom.EndUpdate()
        cmbTo.EndUpdate()

        cmbLocale.Visible = True

        Me.ResumeLayout()

    End Sub
    Private Sub InitPerCAM()
        ' Adapts the interval controls while ClGlobal.prog.StoVerificandoCAM is set. It runs from
        ' Mostra after the engine's stored interval has been shown, so it overrides that choice.
        On Error Resume Next
        If Not ClGlobal.prog.StoVerificandoCAM Then Exit Sub
        Me.SuspendLayout()
        ' With DataDIA_CAM2022, the interval is locked to month indices 5 to 8 (the sixth to ninth
        ' month) and the panel is disabled. At save time, RegistraCAM narrows this to day 20 of
        ' the first month through day 21 of the last.
        If ClGlobal.prog.DataDIA_CAM2022 Then
            Panel_Intervallo.Enabled = False
            chkSpecificaIntervallo.Checked = True
            cmbFrom.SelectedIndex = 5
            cmbTo.SelectedIndex = 8
            lblGGcam.Visible = True
        Else
            ' Otherwise a single day is chosen. The picker shows day and month only, hides the
            ' year, and is bounded from 14 days after DataStart to DataEnd.
            Panel_Intervallo.Visible = False
            Panel_Data.Visible = True
            DatePickCAM.Format = DateTimePickerFormat.Custom
            DatePickCAM.CustomFormat = "dd MMMM"
            DatePickCAM.Calendar.NascondiAnno = True
            DatePickCAM.MinDate = MotoreOrario.DataStart.AddDays(14)
            DatePickCAM.MaxDate = MotoreOrario.DataEnd

            ' MedieGiornaliere must run first so that MediaGiornaliera is filled. The picker then
            ' defaults to the date stored in tetae_air_max, and lblGGcaldo shows its weekday, its
            ' date and its Avg to one decimal.
            MotoreOrario.MedieGiornaliere()
            DatePickCAM.Value = MotoreOrario.MediaGiornaliera.tetae_air_max.Data

            lblGGcaldo.Text = String.Format("{0} {1} ({2}°C)",
                                  System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetDayName(DatePickCAM.Value.DayOfWeek),
                                  DatePickCAM.Value.ToString("dd MMMM"),
                                  MotoreOrario.MediaGiornaliera.tetae_air_max.Avg.ToString("N1"))
        End If
        Me.ResumeLayout()
    End Sub
    Private Sub InitPerDinamico()
        ' Outside a CAM check, the CAM-only label and the day panel are hidden; InitPerCAM handles
        ' the CAM case.
        If Not ClGlobal.prog.StoVerificandoCAM Then
            lblGGcam.Visible = False
            Panel_Data.Visible = False
        End If
    End Sub

    Private Sub Mostra()
        ' Copies the engine's stored choices into the controls, reimports through Aggiorna and
        ' refreshes the details. The order matters: the zone is selected before the rooms are
        ' matched, the mode limit applies after the import, and the CAM setup runs after the
        ' stored interval so it can override it.
        On Error Resume Next

        ' All flags are cleared first so that the Select Case below sets exactly one. An
        ' unrecognised TipoDiCalcolo leaves all four False.
        chkTipo_Reale_Checked = False
        chkTipo_PotNulla_Checked = False
        chkTipo_PotInf24h_Checked = False
        chkTipo_PotInfReale_Checked = False

        Select Case MotoreOrario.TipoDiCalcolo
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
                chkTipo_Reale_Checked = True
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
                chkTipo_PotNulla_Checked = True
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
                chkTipo_PotInf24h_Checked = True
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
                chkTipo_PotInfReale_Checked = True
        End Select
        immagine()

        ' Tag "A" blocks cmbCosaCalcolo_SelectedIndexChanged while the stored mode is shown. This
        ' stops the engine from being rewritten and keeps MostraDatiGenerali from running before
        ' the zone is chosen.
        cmbCosaCalcolo.Tag = "A"
        cmbCosaCalcolo.SelectedIndex = MotoreOrario.CosaCalcolo
        cmbCosaCalcolo.Tag = ""

        For i As Integer = 0 To cmbUI.Items.Count - 1
            If DirectCast(cmbUI.Items(i), Strumenti.clElementoCombo).GUID = MotoreOrario.GUID_UI Then
                cmbUI.SelectedIndex = i
                Exit For
            End If
        Next
        ' If the stored unit GUID is not in the list, the first unit is selected and written back,
        ' so the engine holds a GUID that the combo can show.
        If cmbUI.SelectedIndex = -1 AndAlso cmbUI.Items.Count > 0 Then
            cmbUI.SelectedIndex = 0
            MotoreOrario.GUID_UI = DirectCast(cmbUI.SelectedItem, Strumenti.clElementoCombo).GUID

        End If

        ' Selecting the stored zone fires the cmbZona handler, which rebuilds the room list. The
        ' room search below therefore runs against the rooms of that zone.
        For i As Integer = 0 To cmbZona.Items.Count - 1
            If DirectCast(cmbZona.Items(i), Strumenti.clElementoCombo).Id = MotoreOrario.LastZona Then
                cmbZona.SelectedIndex = i
                Exit For
            End If
        Next

        ' Restores the stored room by matching LastGUIDLocale against Tag1; an empty stored GUID
        ' matches the whole-zone entry.
        For i As Integer = 0 To cmbLocale.Items.Count - 1
            If DirectCast(cmbLocale.Items(i), comboboxCustomItem).Tag1 = MotoreOrario.LastGUIDLocale Then
                cmbLocale.SelectedIndex = i
                GUIDLocale = DirectCast(cmbLocale.Items(i), comboboxCustomItem).Tag1
                Exit For
            End If
        Next
        ' If the stored zone is not listed, the first one is used. This also fires the zone
        ' handler, which resets the room list to the whole zone.
        If cmbZona.SelectedIndex = -1 AndAlso cmbZona.Items.Count > 0 Then
            cmbZona.SelectedIndex = 0
        End If

        If Not cmbZona.SelectedItem Is Nothing Then
            idZona = DirectCast(cmbZona.SelectedItem, Strumenti.clElementoCombo).Id
            MotoreOrario.GUIDZona = ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDZona
        End If


        ' The details control receives the engine before Aggiorna and MostraDatiGenerali fill in
        ' its values.
        CtrMotoreOrario_DatiGenerali1.MotoreOrario = MotoreOrario

        ' Stored bounds other than 0 and 0 mean a custom interval. Each combo index is the month
        ' of that bound's climate entry minus one; for example, a FromTimeStep pointing at a
        ' month-4 entry selects index 3.
        If Not (MotoreOrario.general.FromTimeStep = 0 And MotoreOrario.general.ToTimeStep = 0) Then
            chkSpecificaIntervallo.Checked = True
            cmbFrom.SelectedIndex = MotoreOrario.climate(MotoreOrario.general.FromTimeStep).month - 1
            cmbTo.SelectedIndex = MotoreOrario.climate(MotoreOrario.general.ToTimeStep).month - 1
        End If

        ' The hourly-plant and full-log options are restored only in isLogical mode; otherwise the
        ' plant calculation is switched off.
        If Programma.isLogical Then
            chkImpiantoOrario.Checked = MotoreOrario.CalcolaImpiantoOraPerOra
            chkLogFolle.Checked = MotoreOrario.LogCompleto
        Else
            chkImpiantoOrario.Checked = False
        End If

        ' Aggiorna reimports the general data and structures for the selected zone and room before
        ' MostraDatiGenerali redraws the totals.
        Aggiorna()
        MostraDatiGenerali()

        ' When AbilitatoMotoreDinamico(True) returns False, the mode is fixed at index 2 (single
        ' zone). Because Tag is empty again, setting the index runs the mode handler, which stores
        ' that mode in the engine.
        If Not Abilitazione.AbilitatoMotoreDinamico(True) Then
            cmbCosaCalcolo.Enabled = False
            cmbCosaCalcolo.SelectedIndex = 2
            ToolTip1.SetToolTip(cmbCosaCalcolo, "Nella versione in prova si può calcolare solo una zona alla volta")

        End If

        InitPerDinamico()

        ' The CAM setup runs last so it can override the interval restored above. The summary
        ' labels are rebuilt afterwards.
        InitPerCAM()

        scriviIntervalloDiCalcoloEUnita()
    End Sub

    Private Function Controlla() As Boolean
        ' Returns False, after showing a message, in two cases: the months are in reverse order,
        ' or the zone to calculate has no usage schedule.
        On Error Resume Next
        Dim scheduleAssenti As Boolean

        ' Equal indices are allowed and mean a one-month interval; for example, From and To both
        ' at index 4 select only the fifth month.
        If cmbFrom.SelectedIndex > cmbTo.SelectedIndex Then
            MsgBox("Il mese di inizio non può essere successivo al mese di fine.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        ' checkSchedule is called with the current zone and room already written to LastZona and
        ' LastGUIDLocale. On failure the previous values are restored, so a rejected OK leaves the
        ' stored selection unchanged.
        Dim oldzona As Integer = MotoreOrario.LastZona
        Dim oldGUIDLocale As String = MotoreOrario.LastGUIDLocale
        MotoreOrario.LastZona = DirectCast(cmbZona.SelectedItem, Strumenti.clElementoCombo).Id
        MotoreOrario.LastGUIDLocale = GUIDLocale
        ' The 24-hour ideal type skips checkSchedule, so a zone with no schedule can still be
        ' calculated with that type.
        scheduleAssenti = If(chkTipo_PotInf24h_Checked, False, Not ctrRisultati_MotoreOrario.checkSchedule(MotoreOrario, Nothing))
        If scheduleAssenti Then
            MotoreOrario.LastZona = oldzona
            MotoreOrario.LastGUIDLocale = oldGUIDLocale
            MsgBox("Il profilo d'uso della zona da calcolare non è mai stato definito. Prima di calcolare è necessario impostarlo", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        Return True
    End Function
    Private Function Registra() As Boolean
        ' Saving runs in this order: Aggiorna pushes the form state and reimports the data, the
        ' details control stores its values, RegistraCAM sets the CAM interval, and the engine
        ' file is written last. The first step that returns False stops the chain and keeps the
        ' dialog open.
        On Error Resume Next
        Aggiorna()
        If Not CtrMotoreOrario_DatiGenerali1.Registra Then Return False
        ' RegistraCAM runs after OK has computed the month interval, so during a CAM check its
        ' bounds are the ones that get saved.
        If Not RegistraCAM() Then Return False
        If Not SalvaMotoreH() Then Return False

        Return True
    End Function

    ''' <summary>
    ''' WriteXml skips its own errors, so only a file that cannot be written reaches the Catch.
    ''' </summary>
    Private Function SalvaMotoreH() As Boolean
        ' Any exception from saving is shown to the user and turned into False, so Registra stops
        ' and OK does not close the dialog.
        Try
            MotoreOrario.Salva(ClGlobal.File_MotoreH)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End Try
    End Function

    Private Function RegistraCAM() As Boolean
        ' Outside a CAM check it changes nothing. Otherwise it replaces FromTimeStep and
        ' ToTimeStep with the fixed period under DataDIA_CAM2022, or else with the single day
        ' picked in DatePickCAM. It returns True in every case, and bounds that are not found fall
        ' back to 0 and 0.
        On Error Resume Next
        If Not ClGlobal.prog.StoVerificandoCAM Then Return True
        MotoreOrario.general.FromTimeStep = -1
        MotoreOrario.general.ToTimeStep = -1
        If ClGlobal.prog.DataDIA_CAM2022 Then
            ' Fixed period from hour 1 of day 20 of month 6 to hour 24 of day 21 of month 9,
            ' matching the text built in scriviIntervalloDiCalcoloEUnita.
            Dim FromTimeStep As Integer = 6
            Dim ToTimeStep As Integer = 9

            Dim FromMonthDayofMonth As Integer = 20
            Dim ToMonthDayOfMonth As Integer = 21

            ' The same backward scan as on OK, so each bound keeps the highest matching index in
            ' the array.
            For i As Integer = MotoreOrario.climate.Length - 1 To 0 Step -1
                If MotoreOrario.general.FromTimeStep = -1 Then
                    If MotoreOrario.climate(i).month = FromTimeStep AndAlso MotoreOrario.climate(i).monthday = FromMonthDayofMonth AndAlso MotoreOrario.climate(i).hour = 1 Then MotoreOrario.general.FromTimeStep = i
                End If
                If MotoreOrario.general.ToTimeStep = -1 Then
                    If MotoreOrario.climate(i).month = ToTimeStep AndAlso MotoreOrario.climate(i).monthday = ToMonthDayOfMonth AndAlso MotoreOrario.climate(i).hour = 24 Then MotoreOrario.general.ToTimeStep = i
                End If
            Next
        Else

            ' For a single day, both bounds use the picked month and day: the start at hour 1 and
            ' the end at hour 24 of that same day.
            Dim gg As DateTime = DatePickCAM.Value
            For i As Integer = MotoreOrario.climate.Length - 1 To 0 Step -1
                If MotoreOrario.general.FromTimeStep = -1 Then
                    If MotoreOrario.climate(i).month = gg.Month AndAlso MotoreOrario.climate(i).monthday = gg.Day AndAlso MotoreOrario.climate(i).hour = 1 Then MotoreOrario.general.FromTimeStep = i
                End If
                If MotoreOrario.general.ToTimeStep = -1 Then
                    If MotoreOrario.climate(i).month = gg.Month AndAlso MotoreOrario.climate(i).monthday = gg.Day AndAlso MotoreOrario.climate(i).hour = 24 Then MotoreOrario.general.ToTimeStep = i
                End If
            Next
        End If
        ' If the day is not found in the climate data, the stored bounds become 0 and 0, the same
        ' as having no interval.
        If MotoreOrario.general.FromTimeStep = -1 Or MotoreOrario.general.ToTimeStep = -1 Then
            MotoreOrario.general.FromTimeStep = 0
            MotoreOrario.general.ToTimeStep = 0
        End If

        Return True
    End Function
    Private Sub Aggiorna()
        ' Pushes the form state into the engine and reimports the general data and structures for
        ' idZona and the chosen room. It runs on zone change, from Mostra and from Registra; each
        ' run rebuilds the structure list from scratch.
        On Error Resume Next

        ' Select Case True takes the first flag that is True, so if several were set, the earlier
        ' case in this list would win.
        Select Case True
            Case chkTipo_Reale_Checked
                MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
            Case chkTipo_PotNulla_Checked
                MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
            Case chkTipo_PotInf24h_Checked
                MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
            Case chkTipo_PotInfReale_Checked
                MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
        End Select

        ' cmbUI's selection is used even in zone mode, which is why the zone handler keeps it on
        ' the zone's owning unit.
        MotoreOrario.GUID_UI = DirectCast(cmbUI.SelectedItem, Strumenti.clElementoCombo).GUID

        ' GUIDZona is refreshed from idZona on every call, so in unit or building mode it still
        ' carries the last selected zone.
        MotoreOrario.GUIDZona = ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDZona
        MotoreOrario.CalcolaImpiantoOraPerOra = chkImpiantoOrario.Checked
        MotoreOrario.LogCompleto = chkLogFolle.Checked

        ' A room is used only when an item past the whole-zone entry is selected. Index 0, or no
        ' selection, clears GUIDLocale so the whole zone is meant.
        Dim Uil As Integer = cmbLocale.SelectedIndex
        If IsNothing(Uil) OrElse Uil <= 0 Then
            GUIDLocale = ""
        End If

        ' The general data are imported before the structures. Both read the zone by idZona and
        ' restrict to one room when GUIDLocale is set.
        ImportaDatiGeneraliTERMOLOG(MotoreOrario, idZona, Nothing, GUIDLocale)

        ImportaStruttureTERMOLOG(MotoreOrario, idZona, Nothing, GUIDLocale)

        ' When the engine is not enabled, only the first cNumMaxStruHD structures are kept.
        ' Example: with 14 structures, daElim is 4, and four RemoveAt calls on the last index
        ' leave the first 10 in import order. The warning box appears only when something was
        ' removed.
        If Not Abilitazione.AbilitatoMotoreDinamico(True) Then
            Dim numStruct As Integer = MotoreOrario.structures.Count
            If numStruct > cNumMaxStruHD Then
                Dim daElim As Integer = numStruct - cNumMaxStruHD
                For i As Integer = 1 To daElim
                    MotoreOrario.structures.RemoveAt(MotoreOrario.structures.Count - 1)
                Next
                WarningBox1.Visible = True

            End If
            ' The title and the zone lock are applied whenever the engine is not enabled, even if
            ' no structures were trimmed.
            Me.Text = My.Resources.Versione_HD_Academy_calcola_ma
            cmbZona.Enabled = False
            ToolTip1.SetToolTip(cmbZona, My.Resources.Nella_versione_HD_Academy_la_z)

        End If
    End Sub
    Private Sub MostraDatiGenerali(Optional GUIDLocale As String = "")
        ' Recomputes the totals shown in the details control for the current mode and, if a room
        ' GUID is given, for that room only. Before that, in zone mode, it writes the control's
        ' factors back to the previously shown zone when the zone has changed, so edits made in
        ' the control survive the switch.
        On Error Resume Next

        Dim zoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)

        ' The write-back happens only when a zone was shown before, the engine now points at a
        ' different zone, and the previous mode was single zone. f_H_c and f_C_c are not written
        ' back for the 24-hour ideal type, because the control shows them as 1 for that type.
        If LastZR <> "" AndAlso LastZR <> MotoreOrario.GUIDZona AndAlso LastCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR Then
            zoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.ZR, ClGlobal.edificio, LastZR, True, True, False)
            zoneRiscaldate(0).inEN_ISO_DIS_52016.f_int_c = CtrMotoreOrario_DatiGenerali1.f_int_c
            zoneRiscaldate(0).inEN_ISO_DIS_52016.f_sol_c = CtrMotoreOrario_DatiGenerali1.f_sol_c
            If MotoreOrario.TipoDiCalcolo <> clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H Then
                zoneRiscaldate(0).inEN_ISO_DIS_52016.f_H_c = CtrMotoreOrario_DatiGenerali1.f_H_c
                zoneRiscaldate(0).inEN_ISO_DIS_52016.f_C_c = CtrMotoreOrario_DatiGenerali1.f_C_c
            End If
            zoneRiscaldate(0).writeOnDB(Nothing, ClGlobal.File_DB)
        End If

        ' These are remembered after any write-back, so the next call compares against the zone
        ' displayed now.
        LastCalcolo = MotoreOrario.CosaCalcolo
        LastZR = MotoreOrario.GUIDZona

        cmbUI.Visible = (MotoreOrario.CosaCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI)
        cmbZona.Visible = (MotoreOrario.CosaCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR)
        cmbLocale.Visible = (MotoreOrario.CosaCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR)

        'retrieve dalla zona che vado a visualizzare e li mostro in pagina
        Select Case MotoreOrario.CosaCalcolo
            Case clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio
                zoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)
            Case clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI
                zoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, ClGlobal.edificio, MotoreOrario.GUID_UI, True, True, False)
            Case clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR
                zoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.ZR, ClGlobal.edificio, MotoreOrario.GUIDZona, True, True, False)
        End Select
        ' If no zone is found, the details control keeps its previous values.
        If zoneRiscaldate.Count = 0 Then Exit Sub

        Dim superf As Double
        Dim Tetai_H As Double
        Dim Tetai_C As Double
        Dim Tetae_air_H As Double
        Dim Tetae_air_C As Double
        Dim H_tb As Double
        Dim Phi_H As Double
        Dim Phi_C As Double


        ' Across several zones, the area, H_tb and the real-type powers accumulate, while the four
        ' factors are overwritten each time, so the control shows the factors of the last zone
        ' read.
        For Each ZoneRiscaldata As clZonaRiscaldata_11300 In zoneRiscaldate
            ' Without a room, the area is the sum of the zones' useful areas. With a room, it is
            ' that room's own SUtile, which is assigned rather than added.
            If GUIDLocale = "" Then superf += ZoneRiscaldata.SupUtile
            For i_Locale As Integer = 0 To ZoneRiscaldata.collLocali.Count - 1
                If GUIDLocale <> "" AndAlso ZoneRiscaldata.collLocali.Item(i_Locale).GUID <> GUIDLocale Then Continue For
                If GUIDLocale <> "" Then superf = ZoneRiscaldata.collLocali.Item(i_Locale).SUtile
                Dim locale As clLocale_11300 = ZoneRiscaldata.collLocali.Item(i_Locale)
                For Each dispersione As clDispersione_11300 In locale.collDispersioni
                    If dispersione.Verso = "Esterno" Then

                        'H_tb
                        If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.finestra Then
                        ElseIf dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.copertura Then

                        ElseIf dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                            ' Only external thermal bridges add to H_tb, as U times AreaNetta.
                            ' Example: two bridges with U 0.3 and 0.2 and AreaNetta 10 and 5 give
                            ' 3 + 1 = 4. Windows, opaque walls, roofs and precalculated elements
                            ' add nothing here.
                            H_tb += dispersione.U * dispersione.AreaNetta
                        ElseIf dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then

                        End If
                    End If

                Next

            Next

            ' Design powers by type: 0 for the zero-power ideal type, 1000000000000 for both
            ' infinite-power types, and otherwise the sum of Fi_des over the active heating and
            ' cooling branches in the STATODIFATTO state. Example: heating branches of 4000 and
            ' 2500 give Phi_H 6500.
            Select Case MotoreOrario.TipoDiCalcolo
                Case E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
                    Phi_H = 0
                    Phi_C = 0
                Case E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H, E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
                    Phi_H = 1000000000000
                    Phi_C = 1000000000000
                Case E_CALCOLO_ORARIO.REALE
                    Dim ramificazioneH As Archivi.cl_Ramificazione_H
                    For Each ramificazioneH In ZoneRiscaldata.Get_Ramificazioni_H_Attive("STATODIFATTO")
                        Phi_H += ramificazioneH.Fi_des
                    Next
                    Dim ramificazioneC As Archivi.cl_Ramificazione_C
                    For Each ramificazioneC In ZoneRiscaldata.Get_Ramificazioni_C_Attive("STATODIFATTO")
                        Phi_C += ramificazioneC.Fi_des
                    Next

                    ' The project-level no-plant flags override the branch sum and set the
                    ' affected power to 0.
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        Phi_H = 0
                    End If
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        Phi_C = 0
                    End If
            End Select


            ' The four factors are read from the zone's EN_ISO_DIS_52016 input. With the 24-hour
            ' ideal type, f_H_c and f_C_c are shown as 1, matching what
            ' ImportaDatiGeneraliTERMOLOG writes into the engine.
            Tetai_H = ZoneRiscaldata.inEN_ISO_DIS_52016.f_int_c
            Tetai_C = ZoneRiscaldata.inEN_ISO_DIS_52016.f_sol_c
            Tetae_air_H = IIf(MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H, 1, ZoneRiscaldata.inEN_ISO_DIS_52016.f_H_c)
            Tetae_air_C = IIf(MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H, 1, ZoneRiscaldata.inEN_ISO_DIS_52016.f_C_c)
        Next

        CtrMotoreOrario_DatiGenerali1.A_use = superf
        ' A negative or zero H_tb is shown as 0.
        CtrMotoreOrario_DatiGenerali1.H_tb = IIf(H_tb > 0, H_tb, 0)
        CtrMotoreOrario_DatiGenerali1.Phi_H = Phi_H
        CtrMotoreOrario_DatiGenerali1.Phi_C = Phi_C
        CtrMotoreOrario_DatiGenerali1.f_int_c = Tetai_H
        CtrMotoreOrario_DatiGenerali1.f_sol_c = Tetai_C
        CtrMotoreOrario_DatiGenerali1.f_H_c = Tetae_air_H
        CtrMotoreOrario_DatiGenerali1.f_C_c = Tetae_air_C
        CtrMotoreOrario_DatiGenerali1.CosaCalcolo = MotoreOrario.CosaCalcolo
        CtrMotoreOrario_DatiGenerali1.New_Load()

    End Sub

    Public Shared Sub ImportaDatiGeneraliTERMOLOG(ByRef MotoreOrario As clEN_ISO_DIS_52016, idZona As Integer, Optional scenario As Certificazione.Scenario = Nothing, Optional ByVal GUIDLocale As String = "")
        ' Fills MotoreOrario.general for one climatised zone, or for one of its rooms when
        ' GUIDLocale is set. If a scenario is given, its schedule for the zone takes precedence
        ' over the zone's own input for each schedule-backed field.
        On Error Resume Next
        MotoreOrario.general.appendiceNaevlarix = ClGlobal.prog.appendiceNaevlarix
        MotoreOrario.general.calcoloMultithread = Programma.AbilitaCalcoloRapido
        MotoreOrario.general.CalcolaImpiantoOraPerOra = MotoreOrario.CalcolaImpiantoOraPerOra

        Dim zoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ' The zone is found by its GUID, as the ZR filter reads it.
        zoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.ZR, ClGlobal.edificio, ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDZona, True, True, False)
        ' Zero or several results abort the import here, after appendiceNaevlarix,
        ' calcoloMultithread and CalcolaImpiantoOraPerOra have already been written. The rest of
        ' general keeps its earlier values.
        If zoneRiscaldate.Count <> 1 Then Exit Sub

        ' Before the powers are read, a zone whose single active heating branch has Fi_des 0 gets
        ' that value computed and saved, so the real-type sum below does not come out as zero for
        ' it.
        Epix5_H_Controllo_FiDes(zoneRiscaldate)

        Dim zoneRiscaldata As clZonaRiscaldata_11300 = zoneRiscaldate(0)
        Dim schedule As Certificazione.Sostituzione = Nothing
        ' Without a scenario, schedule stays Nothing and every field below reads the zone's own
        ' input.
        If Not scenario Is Nothing Then
            schedule = scenario.GetScheduling(zoneRiscaldata.GUID)
        End If
        ' A_use starts as the zone's area and is replaced by the room's area when the room GUID is
        ' found; netVol comes from the same source. If GUIDLocale is set but matches no room,
        ' A_use stays the zone's area and netVol is not assigned.
        MotoreOrario.general.A_use = zoneRiscaldata.SupUtile

        Dim d As Double
        If GUIDLocale <> "" Then
            For i As Integer = 0 To zoneRiscaldata.collLocali.Count - 1
                If zoneRiscaldata.collLocali.Item(i).GUID = GUIDLocale Then
                    MotoreOrario.general.netVol = zoneRiscaldata.collLocali.Item(i).VolumeNetto
                    MotoreOrario.general.A_use = zoneRiscaldata.collLocali.Item(i).SUtile
                    Exit For
                End If
            Next
        Else
            MotoreOrario.general.netVol = zoneRiscaldata.VolumeNetto
        End If

        ' Each parameter below follows the same rule: use the scenario schedule if one is present,
        ' otherwise the zone's own EN_ISO_DIS_52016 input.
        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.k_int
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.k_int
        End If
        MotoreOrario.general.k_int = d

        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.Fiset_min
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.Fiset_min
        End If
        MotoreOrario.general.Fiset_min = d

        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.Fiset_max
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.Fiset_max
        End If
        MotoreOrario.general.Fiset_max = d

        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.f_int_c
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.f_int_c
        End If
        MotoreOrario.general.f_int_c = d

        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.f_sol_c
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.f_sol_c
        End If
        MotoreOrario.general.f_sol_c = d

        ' The 24-hour ideal type forces both f_H_c and f_C_c to 1, whatever the schedule or the
        ' zone holds.
        If MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H Then
            d = 1
        Else
            If Not schedule Is Nothing Then
                d = schedule.inEN_ISO_DIS_52016.f_H_c
            Else
                d = zoneRiscaldata.inEN_ISO_DIS_52016.f_H_c
            End If
        End If
        MotoreOrario.general.f_H_c = d

        If MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H Then
            d = 1
        Else
            If Not schedule Is Nothing Then
                d = schedule.inEN_ISO_DIS_52016.f_C_c
            Else
                d = zoneRiscaldata.inEN_ISO_DIS_52016.f_C_c
            End If
        End If
        MotoreOrario.general.f_C_c = d

        Dim FreeFloatingTetaH As Double
        Dim FreeFloatingTetaC As Double
        ' The free-floating temperatures come from the zone's classification through a global
        ' helper, not from the schedule or the zone input.
        ClGlobal.TemperatureRISC_RAFF_RispettoClassificazione(FreeFloatingTetaH, FreeFloatingTetaC, zoneRiscaldata.Classificazione, True)
        MotoreOrario.general.FreeFloatingTetaH = FreeFloatingTetaH
        MotoreOrario.general.FreeFloatingTetaC = FreeFloatingTetaC

        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.FreeFloatingVent_m3
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.FreeFloatingVent_m3
        End If
        MotoreOrario.general.FreeFloatingVent = d

        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.FreeFloatingIGains_w
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.FreeFloatingIGains_w
        End If
        MotoreOrario.general.FreeFloatingIGains = d

        If Not schedule Is Nothing Then
            d = schedule.inEN_ISO_DIS_52016.FreeFloatingMoisture
        Else
            d = zoneRiscaldata.inEN_ISO_DIS_52016.FreeFloatingMoisture
        End If
        MotoreOrario.general.FreeFloatingMoisture = d

        ' Fixed constants written on every import. The second Gint value is 7 times a base
        ' coefficient.
        MotoreOrario.general.h_we = 2466000 'J/KG
        MotoreOrario.general.Gint_24x7_su_Ause = 0.00000011574074074074074
        MotoreOrario.general.Gint_occ_su_Aus = 7 * 0.00000023148148148148147222222222222222

        ' H_tb sums U times AreaNetta over the external thermal bridges of the zone, or of the one
        ' room. It is written only when positive, so a zone without bridges keeps whatever H_tb
        ' general already held.
        Dim H_tb As Double = 0
        For i_Locale As Integer = 0 To zoneRiscaldata.collLocali.Count - 1
            Dim locale As clLocale_11300 = zoneRiscaldata.collLocali(i_Locale)
            If GUIDLocale <> "" Then
                If GUIDLocale <> locale.GUID Then Continue For
            End If
            For Each dispersione As clDispersione_11300 In locale.collDispersioni
                If dispersione.Verso = "Esterno" Then

                    'H_tb
                    If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.finestra Then
                    ElseIf dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.copertura Then

                    ElseIf dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                        H_tb += dispersione.U * dispersione.AreaNetta
                    ElseIf dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then

                    End If
                End If

            Next
        Next
        If H_tb > 0 Then MotoreOrario.general.H_tb = H_tb

        Dim phiHeat As Double
        Dim phiCool As Double
        ' Uses the same power rule as MostraDatiGenerali, so the engine and the details control
        ' show matching powers.
        Select Case MotoreOrario.TipoDiCalcolo
            Case E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
                phiHeat = 0
                phiCool = 0
            Case E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H, E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
                phiHeat = 1000000000000
                phiCool = 1000000000000

            Case E_CALCOLO_ORARIO.REALE
                Dim ramificazioneH As Archivi.cl_Ramificazione_H
                For Each ramificazioneH In zoneRiscaldata.Get_Ramificazioni_H_Attive("STATODIFATTO")
                    phiHeat += ramificazioneH.Fi_des
                Next
                Dim ramificazioneC As Archivi.cl_Ramificazione_C
                For Each ramificazioneC In zoneRiscaldata.Get_Ramificazioni_C_Attive("STATODIFATTO")
                    phiCool += ramificazioneC.Fi_des
                Next

                If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                    phiHeat = 0
                End If
                If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    phiCool = 0
                End If
        End Select

        MotoreOrario.general.Phi_H = phiHeat
        MotoreOrario.general.Phi_C = phiCool
        zoneRiscaldata = Nothing

    End Sub

    Private Shared Sub Epix5_H_Controllo_FiDes(ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate)
        ' For each zone with exactly one active heating branch in the STATODIFATTO state whose
        ' Fi_des is 0, computes the design power with ctrZONA_Emissione_2013.CalcolaFieDes and
        ' saves the branches. Zones with no branches or several branches are left as they are.
        On Error Resume Next
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            If ZR.Get_Ramificazioni_H_Attive("STATODIFATTO").Count = 1 Then
                Dim R As cl_Ramificazione_H = ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")(0)
                If R.Fi_des = 0.0 Then
                    R.Fi_des = ctrZONA_Emissione_2013.CalcolaFieDes(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, ZR.Id)
                    ZR.Salva_Ramificazioni_2013()
                End If
                R = Nothing
            End If
        Next

    End Sub

    Public Shared Sub ImportaStruttureTERMOLOG(ByRef MotoreOrario As clEN_ISO_DIS_52016, idZona As Integer, Optional involucro As clInvolucro = Nothing, Optional ByVal GUIDLocale As String = "")
        ' Rebuilds MotoreOrario.structures for one zone, or for one room, from its heat-loss
        ' elements. Without an envelope, the zone comes from the database and structures are
        ' loaded by ID. With an envelope, the zone and the structure caches come from it, and in
        ' an improved-scenario run window substitutions and shading schedules are applied. Each
        ' element's Verso chooses the branch: outside, inside the zone, ground, or a named
        ' unheated zone.
        On Error Resume Next

        Dim locale As Archivi.Edificio.clLocale_11300
        Dim dispersione As Archivi.Edificio.clDispersione_11300
        Dim edificioCorrente = ClGlobal.edificio
        Dim prog = ClGlobal.prog
        ' Caches keyed by structure ID. Each wall, window or precalculated element is read from
        ' the database once, and window substitutions are applied once, however many elements use
        ' it.
        Dim dictionaryOPACHE As New Dictionary(Of Integer, Opaca)
        ' A separate cache for opaque walls facing a ground-type zone. Those walls are changed to
        ' half thickness, and the changed version must not replace the full one in
        ' dictionaryOPACHE.
        Dim dictionaryTERRAPRECALCOLATE As New Dictionary(Of Integer, Opaca)
        Dim dictionaryPRECALCOLATE As New Dictionary(Of Integer, Precalcolata)
        Dim dictionaryFINESTRE As New Dictionary(Of Integer, Finestra)

        Dim finestraCorrente As Finestra
        Dim opacaCorrente As Opaca
        Dim precalcolataCorrente As Precalcolata

        Dim [structure] As clEN_ISO_DIS_52016_Structure = Nothing
        ' Interior partitions are merged by ID. These dictionaries map each ID to the single
        ' structure already added, whose area grows on later occurrences.
        Dim dictionaryStructuresROOF As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Structure)
        Dim dictionaryStructuresGROUND As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Structure)
        Dim file_database As String = ClGlobal.File_DB
        Dim visibile As Boolean 'Controllo strutture visibili
        Dim sonoPresentiStruttureControTerra As Boolean = False

        Dim Hk As Double

        ' The list is replaced on every call, so repeated imports do not accumulate structures.
        MotoreOrario.structures = New System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Structure)

        Dim zoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        If involucro Is Nothing Then
            zoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.ZR, edificioCorrente, prog.IstanzaProprieta.Zone(idZona).GUIDZona, True, True, False)
        Else
            ' With an envelope, the caches are the envelope's own dictionaries, so objects loaded
            ' here are added to them and stay available through the envelope.
            zoneRiscaldate.Add(involucro.ZoneRiscaldate_INV.Find(idZona))
            dictionaryOPACHE = involucro.dictionaryOPACHE
            dictionaryFINESTRE = involucro.dictionaryFINESTRE
            dictionaryPRECALCOLATE = involucro.dictionaryPRECALCOLATE
        End If

        ' Name indexes of the unheated zones, keyed by Nome: TipoZNR 0 goes to ndxZona and TipoZNR
        ' 2 to ndxSuolo. A duplicate name makes Add throw; On Error Resume Next skips it, so the
        ' first index is kept.
        Dim ndxZona As New Dictionary(Of String, Integer)
        Dim ndxSuolo As New Dictionary(Of String, Integer)
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numZoneNon
            Dim zona As clProprietaProgetto.TIPO_ZONE = prog.IstanzaProprieta.gb_ZoneNon(i)
            If zona.TipoZNR = 0 Then ndxZona.Add(zona.Nome, i)
            If zona.TipoZNR = 2 Then ndxSuolo.Add(zona.Nome, i)
            zona = Nothing
        Next

        For i_zona As Integer = 0 To zoneRiscaldate.Count - 1

            For i_Locale As Integer = 0 To zoneRiscaldate(i_zona).collLocali.Count - 1
                locale = zoneRiscaldate(i_zona).collLocali(i_Locale)
                ' With a room GUID, only that room's elements are modelled.
                If GUIDLocale <> "" Then
                    If locale.GUID <> GUIDLocale Then Continue For
                End If
                For Each dispersione In locale.collDispersioni
                    ' Exterior elements. Each structure built here is tagged with the element's
                    ' Sonda and Codice before it is added.
                    If dispersione.Verso = "Esterno" Then
                        visibile = False 'Controllo strutture visibili

                        If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.finestra Then

                            ' A window met for the first time is loaded. In an improved-scenario
                            ' run it also gets a solar-film and a shading substitution, keyed by
                            ' its GUID or else by the "" key, which applies to any window without
                            ' its own entry.
                            If Not dictionaryFINESTRE.ContainsKey(dispersione.IDStruttura) Then
                                finestraCorrente = New Finestra
                                finestraCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, Nothing)

                                If Not involucro Is Nothing AndAlso involucro.StoCalcolandoScenario_Migliorato Then
                                    If involucro.CONFRONTA_PellicoleSolari IsNot Nothing Then
                                        If involucro.CONFRONTA_PellicoleSolari.ContainsKey(finestraCorrente.GUID) Then
                                            involucro.CONFRONTA_PellicoleSolari(finestraCorrente.GUID).ApplicaSostituzione(finestraCorrente)
                                        ElseIf involucro.CONFRONTA_PellicoleSolari.ContainsKey("") Then
                                            involucro.CONFRONTA_PellicoleSolari("").ApplicaSostituzione(finestraCorrente)
                                        End If
                                    End If
                                    If involucro.CONFRONTA_Schermatura IsNot Nothing Then
                                        If involucro.CONFRONTA_Schermatura.ContainsKey(finestraCorrente.GUID) Then
                                            involucro.CONFRONTA_Schermatura(finestraCorrente.GUID).ApplicaSostituzione(finestraCorrente)
                                        ElseIf involucro.CONFRONTA_Schermatura.ContainsKey("") Then
                                            involucro.CONFRONTA_Schermatura("").ApplicaSostituzione(finestraCorrente)
                                        End If
                                    End If
                                End If


                                dictionaryFINESTRE.Add(dispersione.IDStruttura, finestraCorrente)
                            Else
                                finestraCorrente = dictionaryFINESTRE(dispersione.IDStruttura)
                            End If
                            ' The model is built per element from the cached window and the
                            ' element's net area and direction. The shading schedule is applied to
                            ' each new structure, not to the cached window.
                            [structure] = clEN_ISO_DIS_52016_Helper.modelloSerramento(finestraCorrente, dispersione.AreaNetta, dispersione.Direzione, ClGlobal.prog.appendiceNaevlarix)
                            If Not involucro Is Nothing AndAlso involucro.StoCalcolandoScenario_Migliorato Then
                                If involucro.CONFRONTA_Schermatura IsNot Nothing Then
                                    If involucro.CONFRONTA_Schermatura.ContainsKey(finestraCorrente.GUID) Then
                                        involucro.CONFRONTA_Schermatura(finestraCorrente.GUID).ApplicaSchedule([structure], finestraCorrente)
                                    ElseIf involucro.CONFRONTA_Schermatura.ContainsKey("") Then
                                        involucro.CONFRONTA_Schermatura("").ApplicaSchedule([structure], finestraCorrente)
                                    End If
                                End If

                            End If
                            [structure].Beta = dispersione.beta
                            [structure].Gamma = dispersione.gamma
                            ' When solar gains are excluded, gw_eli becomes 0. The fifth ply then
                            ' copies gw_eli and the other four are 0, so only the fifth ply can
                            ' carry a nonzero value.
                            If Not dispersione.Includi_Apportosolare Then [structure].gw_eli = 0.0

                            [structure].asol_pli_1_eli = 0.0
                            [structure].asol_pli_2_eli = 0.0
                            [structure].asol_pli_3_eli = 0.0
                            [structure].asol_pli_4_eli = 0.0
                            [structure].asol_pli_5_eli = [structure].gw_eli

                            [structure].Sonda = dispersione.Sonda
                            [structure].Codice = dispersione.Codice
                            MotoreOrario.structures.Add([structure])

                            visibile = True
                            Hk = finestraCorrente.primoGeometria.Altezza
                        Else
                            ' Opaque walls and roofs share one path. appendiceNaevlarix chooses
                            ' between the _AN model and the standard one, both with insulation
                            ' position esterno.
                            If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.copertura Then

                                If Not dictionaryOPACHE.ContainsKey(dispersione.IDStruttura) Then
                                    opacaCorrente = New Opaca
                                    opacaCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, False, Nothing)
                                    dictionaryOPACHE.Add(dispersione.IDStruttura, opacaCorrente)
                                Else
                                    opacaCorrente = dictionaryOPACHE(dispersione.IDStruttura)
                                End If

                                ' initH runs only when hre, hce and hri are all 0; otherwise the
                                ' stored coefficients are kept. Because the object is cached, it
                                ' is initialised at most once per call.
                                If (opacaCorrente.hre = 0 AndAlso opacaCorrente.hce = 0) And opacaCorrente.hre = 0 And opacaCorrente.hri = 0 Then opacaCorrente.initH(opacaCorrente.TipoOpaca)

                                ' appendiceNaevlarix selects the _AN model variant.
                                If ClGlobal.prog.appendiceNaevlarix Then
                                    [structure] = clEN_ISO_DIS_52016_Helper.modelloOpaca_AN(opacaCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione, Opaca.E_POSIZIONE_ISOLANTE.esterno)
                                Else
                                    [structure] = clEN_ISO_DIS_52016_Helper.modelloOpaca(opacaCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione, Opaca.E_POSIZIONE_ISOLANTE.esterno)
                                End If
                                [structure].Beta = dispersione.beta
                                [structure].Gamma = dispersione.gamma
                                [structure].gw_eli = dispersione.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                                ' A user absorptance is used only in the range 0 < AlfaSol <= 1,
                                ' and excluding solar gains then sets asol_eli to 0 regardless.
                                ' Example: AlfaSol 0.6 with gains included gives 0.6 on asol_eli
                                ' and on the fifth ply.
                                If opacaCorrente.UsaAlfaSol AndAlso opacaCorrente.AlfaSol > 0 AndAlso opacaCorrente.AlfaSol <= 1 Then [structure].asol_eli = opacaCorrente.AlfaSol

                                If Not dispersione.Includi_Apportosolare Then [structure].asol_eli = 0.0

                                [structure].asol_pli_1_eli = 0.0
                                [structure].asol_pli_2_eli = 0.0
                                [structure].asol_pli_3_eli = 0.0
                                [structure].asol_pli_4_eli = 0.0
                                [structure].asol_pli_5_eli = [structure].asol_eli

                                [structure].Sonda = dispersione.Sonda
                                [structure].Codice = dispersione.Codice
                                MotoreOrario.structures.Add([structure])
                                visibile = True

                            Else
                                ' Thermal bridges produce no structure here; they enter the
                                ' calculation through H_tb in the general data.
                                If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then

                                Else
                                    If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                                        If Not dictionaryPRECALCOLATE.ContainsKey(dispersione.IDStruttura) Then
                                            precalcolataCorrente = New Precalcolata
                                            precalcolataCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, Nothing)
                                            dictionaryPRECALCOLATE.Add(dispersione.IDStruttura, precalcolataCorrente)
                                        Else
                                            precalcolataCorrente = dictionaryPRECALCOLATE(dispersione.IDStruttura)
                                        End If

                                        ' Verso here is "Esterno", so the second argument of initH
                                        ' evaluates to False. The inner branches further down pass
                                        ' True.
                                        If (precalcolataCorrente.hre = 0 AndAlso precalcolataCorrente.hce = 0) And precalcolataCorrente.hre = 0 And precalcolataCorrente.hri = 0 Then precalcolataCorrente.initH(precalcolataCorrente.Tipo, Not dispersione.Verso.ToLower.Contains("esterno"))

                                        [structure] = clEN_ISO_DIS_52016_Helper.modelloPrecalcolata(precalcolataCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione)
                                        [structure].Beta = dispersione.beta
                                        [structure].Gamma = dispersione.gamma
                                        [structure].gw_eli = dispersione.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                                        If precalcolataCorrente.UsaAlfaSol AndAlso precalcolataCorrente.AlfaSol > 0 AndAlso precalcolataCorrente.AlfaSol <= 1 Then [structure].asol_eli = precalcolataCorrente.AlfaSol

                                        If Not dispersione.Includi_Apportosolare Then [structure].asol_eli = 0.0

                                        [structure].asol_pli_1_eli = 0.0
                                        [structure].asol_pli_2_eli = 0.0
                                        [structure].asol_pli_3_eli = 0.0
                                        [structure].asol_pli_4_eli = 0.0
                                        [structure].asol_pli_5_eli = [structure].asol_eli

                                        [structure].Sonda = dispersione.Sonda
                                        [structure].Codice = dispersione.Codice
                                        MotoreOrario.structures.Add([structure])
                                        visibile = True
                                    End If
                                End If
                            End If
                        End If

                        ' Barycentre and orientation vector are copied for every type except
                        ' bridges and opaque openings.
                        If Not (dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Or dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA) Then
                            [structure].xBari = dispersione.xBari 'modificato 31 10 2018
                            [structure].yBari = dispersione.yBari 'modificato 31 10 2018
                            [structure].zBari = dispersione.zBari
                            [structure].Vx = dispersione.Vx 'modificato 31 10 2018
                            [structure].Vy = dispersione.Vy 'modificato 31 10 2018
                        End If
                        ' visibile is True only when a window, opaque or precalculated structure
                        ' was built for this element, and only then are level, height and shading
                        ' attached.
                        If visibile Then [structure].Livello = dispersione.Livello


                        If visibile Then
                            [structure].Hk = dispersione.Hk 'aggiunto 31 10 2018
                            ' For each kind of shading, the device with the largest Angolo is
                            ' used. Example: horizontal overhangs with angles 20 and 35 give an
                            ' overHang built from the 35 one. Because the comparison is strict, an
                            ' overhang with angle 0 is never chosen.
                            If dispersione.collApporti.CiSono_AggettiOrizzontali Then
                                If Not dispersione.collApporti Is Nothing AndAlso dispersione.collApporti.Count > 0 Then
                                    Dim angoloMax As Double = 0
                                    [structure].overHang = New clEN_ISO_DIS_52016_OverHang
                                    For ap As Integer = 0 To dispersione.collApporti.Count - 1
                                        If dispersione.collApporti.Item(ap).Angolo > angoloMax AndAlso dispersione.collApporti.Item(ap).tipoApporto = clApportoSolare.e_TIPOAPPORTO.Aggetto_Orizzontale Then
                                            angoloMax = dispersione.collApporti.Item(ap).Angolo
                                            [structure].overHang.Dk = dispersione.collApporti.Item(ap).AggettoOrizzontale_b
                                            [structure].overHang.Lk = dispersione.collApporti.Item(ap).AggettoOrizzontale_a
                                            [structure].overHang.Hk = dispersione.collApporti.Item(ap).AggettoOrizzontale_H
                                        End If
                                    Next
                                End If
                            End If

                            ' Right and left side fins follow the same largest-angle rule, each
                            ' filtered on its own apporto type.
                            If dispersione.collApporti.CiSono_AggettiVerticali_Destri Then
                                If Not dispersione.collApporti Is Nothing AndAlso dispersione.collApporti.Count > 0 Then
                                    Dim angoloMax As Double = 0
                                    [structure].RsideFin = New clEN_ISO_DIS_52016_SideFin
                                    For ap As Integer = 0 To dispersione.collApporti.Count - 1
                                        If dispersione.collApporti.Item(ap).Angolo > angoloMax AndAlso dispersione.collApporti.Item(ap).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO Then
                                            angoloMax = dispersione.collApporti.Item(ap).Angolo
                                            [structure].RsideFin.Dk = dispersione.collApporti.Item(ap).AggettoVerticale_d
                                            [structure].RsideFin.Lk = dispersione.collApporti.Item(ap).AggettoVerticale_c
                                            [structure].RsideFin.Wk = dispersione.collApporti.Item(ap).AggettoVerticale_B
                                        End If
                                    Next
                                End If
                            End If

                            If dispersione.collApporti.CiSono_AggettiVerticali_Sinistri Then
                                If Not dispersione.collApporti Is Nothing AndAlso dispersione.collApporti.Count > 0 Then
                                    Dim angoloMax As Double = 0
                                    [structure].LsideFin = New clEN_ISO_DIS_52016_SideFin
                                    For ap As Integer = 0 To dispersione.collApporti.Count - 1
                                        If dispersione.collApporti.Item(ap).Angolo > angoloMax AndAlso dispersione.collApporti.Item(ap).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO Then
                                            angoloMax = dispersione.collApporti.Item(ap).Angolo
                                            [structure].LsideFin.Dk = dispersione.collApporti.Item(ap).AggettoVerticale_d
                                            [structure].LsideFin.Lk = dispersione.collApporti.Item(ap).AggettoVerticale_c
                                            [structure].LsideFin.Wk = dispersione.collApporti.Item(ap).AggettoVerticale_B
                                        End If
                                    Next
                                End If
                            End If


                            ' Twelve obstacle entries, indexed 0 to 11, are always added. For each
                            ' index, the external obstruction or tree with the largest Angolo for
                            ' which ostacoloPresente is true sets H0k to 0 and fills the height
                            ' and distance. An index with no match keeps a newly created obstacle.
                            If dispersione.collApporti.CiSono_OstruzioniEsterne OrElse dispersione.collApporti.CiSono_Alberi Then
                                If Not dispersione.collApporti Is Nothing AndAlso dispersione.collApporti.Count > 0 Then
                                    [structure].obstacle = New System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Obstacle)
                                    For ostruz As Int16 = 0 To 11
                                        [structure].obstacle.Add(New clEN_ISO_DIS_52016_Obstacle)
                                        Dim angoloMax As Double = 0
                                        For ap As Integer = 0 To dispersione.collApporti.Count - 1
                                            If dispersione.collApporti.Item(ap).Angolo > angoloMax AndAlso (dispersione.collApporti.Item(ap).tipoApporto = clApportoSolare.e_TIPOAPPORTO.Ostruzione_Esterna OrElse dispersione.collApporti.Item(ap).tipoApporto = clApportoSolare.e_TIPOAPPORTO.Albero) AndAlso clDispersione_11300.ostacoloPresente(CByte(ostruz), dispersione.collApporti.Item(ap)) Then
                                                angoloMax = dispersione.collApporti.Item(ap).Angolo
                                                [structure].obstacle.Last.H0k = 0
                                                [structure].obstacle.Last.Hk = dispersione.collApporti.Item(ap).OstruzioneEsterna_h
                                                [structure].obstacle.Last.Lk = dispersione.collApporti.Item(ap).OstruzioneEsterna_d
                                            End If
                                        Next
                                    Next
                                End If
                            End If
                        End If
                    Else
                        ' Partitions toward other rooms of the same zone. Only opaque walls, roofs
                        ' and precalculated elements are modelled here; windows in this branch
                        ' produce no structure.
                        If dispersione.Verso = "Locale interno alla zona" Then

                            If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.copertura Then

                                If Not dictionaryOPACHE.ContainsKey(dispersione.IDStruttura) Then
                                    opacaCorrente = New Opaca
                                    opacaCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, False, Nothing)
                                    dictionaryOPACHE.Add(dispersione.IDStruttura, opacaCorrente)
                                Else
                                    opacaCorrente = dictionaryOPACHE(dispersione.IDStruttura)
                                End If

                                If (opacaCorrente.hre = 0 AndAlso opacaCorrente.hce = 0) And opacaCorrente.hre = 0 And opacaCorrente.hri = 0 Then opacaCorrente.initH(opacaCorrente.TipoOpaca)

                                If ClGlobal.prog.appendiceNaevlarix Then
                                    [structure] = clEN_ISO_DIS_52016_Helper.modelloOpaca_AN(opacaCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione, Opaca.E_POSIZIONE_ISOLANTE.esterno)
                                Else
                                    [structure] = clEN_ISO_DIS_52016_Helper.modelloOpaca(opacaCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione, Opaca.E_POSIZIONE_ISOLANTE.esterno)
                                End If
                                [structure].Beta = dispersione.beta
                                [structure].Gamma = dispersione.gamma
                                [structure].gw_eli = dispersione.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                                If Not dispersione.Includi_Apportosolare Then [structure].asol_eli = 0.0
                                If opacaCorrente.UsaAlfaSol AndAlso opacaCorrente.AlfaSol > 0 AndAlso opacaCorrente.AlfaSol <= 1 Then [structure].asol_eli = opacaCorrente.AlfaSol

                                [structure].asol_pli_1_eli = 0.0
                                [structure].asol_pli_2_eli = 0.0
                                [structure].asol_pli_3_eli = 0.0
                                [structure].asol_pli_4_eli = 0.0
                                [structure].asol_pli_5_eli = 0.0

                                ' The exterior convective and radiative coefficients are zeroed
                                ' and the subtype is set to AD. All five ply values are 0 in this
                                ' branch.
                                [structure].hce_eli = 0.0
                                [structure].hre_eli = 0.0
                                [structure].Subtype = E_SUBTYPE.AD

                                [structure].Sonda = dispersione.Sonda
                                [structure].Codice = dispersione.Codice

                                ' Repeated IDs are merged: the structure just built is discarded,
                                ' and the earlier one's Aeli grows by this element's area.
                                ' Example: the same partition appearing in two rooms with areas 12
                                ' and 8 ends as one structure, with 8 added to the Aeli of the
                                ' first.
                                If dictionaryStructuresROOF.ContainsKey(dispersione.IDStruttura) Then
                                    [structure] = dictionaryStructuresROOF(dispersione.IDStruttura)
                                    [structure].Aeli += dispersione.AreaNetta
                                Else
                                    MotoreOrario.structures.Add([structure])
                                    dictionaryStructuresROOF.Add(dispersione.IDStruttura, [structure])
                                End If
                            Else
                                If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then

                                    If Not dictionaryPRECALCOLATE.ContainsKey(dispersione.IDStruttura) Then
                                        precalcolataCorrente = New Precalcolata
                                        precalcolataCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, Nothing)
                                        dictionaryPRECALCOLATE.Add(dispersione.IDStruttura, precalcolataCorrente)
                                    Else
                                        precalcolataCorrente = dictionaryPRECALCOLATE(dispersione.IDStruttura)
                                    End If

                                    ' Inner precalculated elements pass True to initH and are
                                    ' merged by ID through dictionaryStructuresGROUND, the same
                                    ' way as the opaque partitions above.
                                    If (precalcolataCorrente.hre = 0 AndAlso precalcolataCorrente.hce = 0) And precalcolataCorrente.hre = 0 And precalcolataCorrente.hri = 0 Then precalcolataCorrente.initH(precalcolataCorrente.Tipo, True)

                                    [structure] = clEN_ISO_DIS_52016_Helper.modelloPrecalcolata(precalcolataCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione)
                                    [structure].Beta = dispersione.beta
                                    [structure].Gamma = dispersione.gamma
                                    [structure].gw_eli = dispersione.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                                    If precalcolataCorrente.UsaAlfaSol AndAlso precalcolataCorrente.AlfaSol > 0 AndAlso precalcolataCorrente.AlfaSol <= 1 Then [structure].asol_eli = precalcolataCorrente.AlfaSol

                                    If Not dispersione.Includi_Apportosolare Then [structure].asol_eli = 0.0

                                    [structure].asol_pli_1_eli = 0.0
                                    [structure].asol_pli_2_eli = 0.0
                                    [structure].asol_pli_3_eli = 0.0
                                    [structure].asol_pli_4_eli = 0.0
                                    [structure].asol_pli_5_eli = [structure].asol_eli

                                    [structure].Subtype = E_SUBTYPE.AD

                                    [structure].Sonda = dispersione.Sonda
                                    [structure].Codice = dispersione.Codice

                                    If dictionaryStructuresGROUND.ContainsKey(dispersione.IDStruttura) Then
                                        [structure] = dictionaryStructuresGROUND(dispersione.IDStruttura)
                                        [structure].Aeli += dispersione.AreaNetta
                                    Else
                                        MotoreOrario.structures.Add([structure])
                                        dictionaryStructuresGROUND.Add(dispersione.IDStruttura, [structure])
                                    End If
                                End If
                            End If

                        Else
                            ' Ground-facing elements only set sonoPresentiStruttureControTerra;
                            ' this method builds no structure for them.
                            If dispersione.Verso = "Terreno" Then
                                sonoPresentiStruttureControTerra = True
                            Else

                                ' Verso is matched by name, first against the ZTU zone index and
                                ' then against the ground index. An element whose Verso is in
                                ' neither index is skipped.
                                Dim suzona As Boolean = ndxZona.ContainsKey(dispersione.Verso)
                                Dim suloControTerra As Boolean = False
                                If Not suzona Then
                                    suloControTerra = ndxSuolo.ContainsKey(dispersione.Verso)
                                End If

                                Dim ndx As Integer
                                If suzona Then ndx = ndxZona.Item(dispersione.Verso)
                                If Not suzona And suloControTerra Then ndx = ndxSuolo.Item(dispersione.Verso)

                                If suzona OrElse suloControTerra Then

                                    ' TIPOZONA is the unheated-zone record whose id is used below
                                    ' to look up fztc for the ZTU data.
                                    Dim TIPOZONA = prog.IstanzaProprieta.gb_ZoneNon(ndx)

                                    If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.finestra Then
                                        If Not dictionaryFINESTRE.ContainsKey(dispersione.IDStruttura) Then
                                            finestraCorrente = New Finestra
                                            finestraCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, Nothing)

                                            If Not involucro Is Nothing AndAlso involucro.StoCalcolandoScenario_Migliorato Then
                                                If involucro.CONFRONTA_PellicoleSolari IsNot Nothing Then
                                                    If involucro.CONFRONTA_PellicoleSolari.ContainsKey(finestraCorrente.GUID) Then
                                                        involucro.CONFRONTA_PellicoleSolari(finestraCorrente.GUID).ApplicaSostituzione(finestraCorrente)
                                                    ElseIf involucro.CONFRONTA_PellicoleSolari.ContainsKey("") Then
                                                        involucro.CONFRONTA_PellicoleSolari("").ApplicaSostituzione(finestraCorrente)
                                                    End If
                                                End If
                                                If involucro.CONFRONTA_Schermatura IsNot Nothing Then
                                                    If involucro.CONFRONTA_Schermatura.ContainsKey(finestraCorrente.GUID) Then
                                                        involucro.CONFRONTA_Schermatura(finestraCorrente.GUID).ApplicaSostituzione(finestraCorrente)
                                                    ElseIf involucro.CONFRONTA_Schermatura.ContainsKey("") Then
                                                        involucro.CONFRONTA_Schermatura("").ApplicaSostituzione(finestraCorrente)
                                                    End If
                                                End If
                                            End If


                                            dictionaryFINESTRE.Add(dispersione.IDStruttura, finestraCorrente)
                                        Else
                                            finestraCorrente = dictionaryFINESTRE(dispersione.IDStruttura)

                                        End If
                                        [structure] = clEN_ISO_DIS_52016_Helper.modelloSerramento(finestraCorrente, dispersione.AreaNetta, dispersione.Direzione, ClGlobal.prog.appendiceNaevlarix)
                                        If Not involucro Is Nothing AndAlso involucro.StoCalcolandoScenario_Migliorato Then
                                            If involucro.CONFRONTA_Schermatura IsNot Nothing Then
                                                If involucro.CONFRONTA_Schermatura.ContainsKey(finestraCorrente.GUID) Then
                                                    involucro.CONFRONTA_Schermatura(finestraCorrente.GUID).ApplicaSchedule([structure], finestraCorrente)
                                                ElseIf involucro.CONFRONTA_Schermatura.ContainsKey("") Then
                                                    involucro.CONFRONTA_Schermatura("").ApplicaSchedule([structure], finestraCorrente)
                                                End If
                                            End If

                                        End If
                                        [structure].Beta = dispersione.beta
                                        [structure].Gamma = dispersione.gamma
                                        If Not dispersione.Includi_Apportosolare Then [structure].gw_eli = 0.0
                                        [structure].asol_pli_1_eli = 0.0
                                        [structure].asol_pli_2_eli = 0.0
                                        [structure].asol_pli_3_eli = 0.0
                                        [structure].asol_pli_4_eli = 0.0
                                        [structure].asol_pli_5_eli = [structure].gw_eli
                                        ' A window toward a TipoZNR 0 zone gets subtype ZTU, and
                                        ' one toward a ground-type zone gets AD. The ZTU transfer
                                        ' data (btrx and fztc) are filled only when an envelope is
                                        ' passed.
                                        If suzona Then
                                            [structure].Subtype = E_SUBTYPE.ZTU
                                        Else
                                            [structure].Subtype = E_SUBTYPE.AD
                                        End If
                                        If Not involucro Is Nothing AndAlso suzona Then
                                            [structure].ZTU = New clEN_ISO_DIS_52016_ZTU
                                            [structure].ZTU.btrx = dispersione.OutINV.btrx_Risc_2013
                                            [structure].ZTU.fztc = zoneRiscaldate(i_zona).coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(TIPOZONA.id).bprimo_trl_Risc_2013
                                        End If
                                        [structure].Sonda = dispersione.Sonda
                                        [structure].Codice = dispersione.Codice
                                        MotoreOrario.structures.Add([structure])
                                    Else
                                        If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.copertura Then

                                            ' Opaque elements toward a ground-type zone are
                                            ' modelled on half their thickness. The layers
                                            ' returned by SottoStrutturaPrima replace the
                                            ' materials, U is recalculated, and the result is
                                            ' cached apart from the full structure.
                                            If suloControTerra Then

                                                If Not dictionaryTERRAPRECALCOLATE.ContainsKey(dispersione.IDStruttura) Then
                                                    opacaCorrente = New Opaca
                                                    opacaCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, False, Nothing)

                                                    Dim nuoveStrateTerreno = opacaCorrente.SottoStrutturaPrima(CSng(opacaCorrente.Spessore / 2))
                                                    opacaCorrente.Materiali.Clear()
                                                    opacaCorrente.Materiali = nuoveStrateTerreno
                                                    opacaCorrente.CalcolaU()

                                                    dictionaryTERRAPRECALCOLATE.Add(dispersione.IDStruttura, opacaCorrente)
                                                Else
                                                    opacaCorrente = dictionaryTERRAPRECALCOLATE(dispersione.IDStruttura)
                                                End If
                                                If (opacaCorrente.hre = 0 AndAlso opacaCorrente.hce = 0) And opacaCorrente.hre = 0 And opacaCorrente.hri = 0 Then opacaCorrente.initH(opacaCorrente.TipoOpaca)

                                            Else

                                                If Not dictionaryOPACHE.ContainsKey(dispersione.IDStruttura) Then
                                                    opacaCorrente = New Opaca
                                                    opacaCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, False, Nothing)

                                                    dictionaryOPACHE.Add(dispersione.IDStruttura, opacaCorrente)
                                                Else
                                                    opacaCorrente = dictionaryOPACHE(dispersione.IDStruttura)

                                                End If
                                                If (opacaCorrente.hre = 0 AndAlso opacaCorrente.hce = 0) And opacaCorrente.hre = 0 And opacaCorrente.hri = 0 Then opacaCorrente.initH(opacaCorrente.TipoOpaca)
                                            End If

                                            If ClGlobal.prog.appendiceNaevlarix Then
                                                [structure] = clEN_ISO_DIS_52016_Helper.modelloOpaca_AN(opacaCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione, Opaca.E_POSIZIONE_ISOLANTE.esterno)
                                            Else
                                                [structure] = clEN_ISO_DIS_52016_Helper.modelloOpaca(opacaCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione, Opaca.E_POSIZIONE_ISOLANTE.esterno)
                                            End If
                                            [structure].Beta = dispersione.beta
                                            [structure].Gamma = dispersione.gamma
                                            [structure].gw_eli = dispersione.ApportiSolari_fcDaSchermo_OpacaPrecalcolata

                                            If Not dispersione.Includi_Apportosolare Then [structure].asol_eli = 0.0
                                            [structure].asol_pli_1_eli = 0.0
                                            [structure].asol_pli_2_eli = 0.0
                                            [structure].asol_pli_3_eli = 0.0
                                            [structure].asol_pli_4_eli = 0.0
                                            [structure].asol_pli_5_eli = [structure].asol_eli


                                            ' ZTU elements keep the model's exterior coefficients;
                                            ' ground-type ones get hre_eli and hce_eli set to 0
                                            ' and subtype AD.
                                            If suzona Then
                                                [structure].Subtype = E_SUBTYPE.ZTU

                                            Else
                                                [structure].hre_eli = 0.0
                                                [structure].hce_eli = 0.0
                                                [structure].Subtype = E_SUBTYPE.AD
                                            End If
                                            If Not involucro Is Nothing AndAlso suzona Then
                                                [structure].ZTU = New clEN_ISO_DIS_52016_ZTU
                                                [structure].ZTU.btrx = dispersione.OutINV.btrx_Risc_2013
                                                [structure].ZTU.fztc = zoneRiscaldate(i_zona).coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(TIPOZONA.id).bprimo_trl_Risc_2013
                                            End If
                                            [structure].Sonda = dispersione.Sonda
                                            [structure].Codice = dispersione.Codice
                                            MotoreOrario.structures.Add([structure])
                                        ElseIf dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then

                                            If Not dictionaryPRECALCOLATE.ContainsKey(dispersione.IDStruttura) Then
                                                precalcolataCorrente = New Precalcolata
                                                precalcolataCorrente.RetrieveFromId(file_database, dispersione.IDStruttura, Nothing)
                                                dictionaryPRECALCOLATE.Add(dispersione.IDStruttura, precalcolataCorrente)
                                            Else
                                                precalcolataCorrente = dictionaryPRECALCOLATE(dispersione.IDStruttura)
                                            End If


                                            If (precalcolataCorrente.hre = 0 AndAlso precalcolataCorrente.hce = 0) And precalcolataCorrente.hre = 0 And precalcolataCorrente.hri = 0 Then precalcolataCorrente.initH(precalcolataCorrente.Tipo, True)

                                            ' A precalculated element toward ground is modelled on
                                            ' a clone with half thickness, half capacity and
                                            ' double U, which leaves the cached object intact.
                                            ' Example: Spessore 0.4, Capacita 200 and U 0.5 become
                                            ' 0.2, 100 and 1.0.
                                            If suloControTerra Then
                                                Dim zocco1 As Precalcolata
                                                zocco1 = CType(precalcolataCorrente.Clone(), Precalcolata)
                                                zocco1.Spessore /= 2
                                                zocco1.Capacita /= 2
                                                zocco1.U *= 2
                                                [structure] = clEN_ISO_DIS_52016_Helper.modelloPrecalcolata(zocco1, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione)
                                                [structure].hre_eli = 0.0
                                                [structure].hce_eli = 0.0
                                            Else
                                                [structure] = clEN_ISO_DIS_52016_Helper.modelloPrecalcolata(precalcolataCorrente, dispersione.AreaNetta, MotoreOrario.general.lambda_g, MotoreOrario.general.Rhoc, dispersione.Direzione)
                                            End If
                                            [structure].Beta = dispersione.beta
                                            [structure].Gamma = dispersione.gamma
                                            [structure].gw_eli = dispersione.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                                            If Not dispersione.Includi_Apportosolare Then [structure].asol_eli = 0.0
                                            [structure].asol_pli_1_eli = 0.0
                                            [structure].asol_pli_2_eli = 0.0
                                            [structure].asol_pli_3_eli = 0.0
                                            [structure].asol_pli_4_eli = 0.0
                                            [structure].asol_pli_5_eli = [structure].asol_eli
                                            If suzona Then
                                                [structure].Subtype = E_SUBTYPE.ZTU
                                            Else
                                                [structure].Subtype = E_SUBTYPE.AD
                                            End If
                                            If Not involucro Is Nothing AndAlso suzona Then
                                                [structure].ZTU = New clEN_ISO_DIS_52016_ZTU
                                                [structure].ZTU.btrx = dispersione.OutINV.btrx_Risc_2013
                                                [structure].ZTU.fztc = zoneRiscaldate(i_zona).coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(TIPOZONA.id).bprimo_trl_Risc_2013
                                            End If


                                            [structure].Sonda = dispersione.Sonda
                                            [structure].Codice = dispersione.Codice
                                            MotoreOrario.structures.Add([structure])
                                        End If
                                    End If
                                    TIPOZONA = Nothing
                                End If
                            End If
                        End If
                    End If

                Next

            Next
        Next

        ' Called once, after every element of every zone has been processed, with "---" in all ten
        ' fields.
        clEN_ISO_DIS_52016_Helper.scriviTXT("---", "---", "---", "---", "---", "---", "---", "---", "---", "---")

    End Sub


    Private Sub immagine()
        On Error Resume Next
        ' All four pictures get the _check variant first, and then only the selected type gets the
        ' plain image. If no flag is set, all four stay on the _check variant.
        PictureBox1.Image = My.Resources.dinamico_reale_check
        PictureBox2.Image = My.Resources.dinamico_noimpianto_check
        PictureBox3.Image = My.Resources.dinamico_fabbideale_check
        PictureBox4.Image = My.Resources.dinamico_potenzainf_check

        Select Case True
            Case chkTipo_Reale_Checked
                PictureBox1.Image = My.Resources.dinamico_reale
            Case chkTipo_PotNulla_Checked
                PictureBox2.Image = My.Resources.dinamico_noimpianto
            Case chkTipo_PotInf24h_Checked
                PictureBox3.Image = My.Resources.dinamico_fabbideale
            Case chkTipo_PotInfReale_Checked
                PictureBox4.Image = My.Resources.dinamico_potenzainf
        End Select

    End Sub

    Private Sub scriviIntervalloDiCalcoloEUnita()

        ' Rebuilds the three summary labels from the current controls: the interval, the
        ' calculation unit, and the details control's description. It is called from most
        ' selection handlers and at the end of Mostra.
        Dim testoIntervalloDiCalcolo As String = ""
        ' CAM mode ignores the month combos. It shows the fixed period text under DataDIA_CAM2022,
        ' and otherwise the picked day in short date format.
        If ClGlobal.prog.StoVerificandoCAM Then
            If ClGlobal.prog.DataDIA_CAM2022 Then
                testoIntervalloDiCalcolo = "periodo 20 giugno - 21 settembre"
            Else
                Dim gg As DateTime = DatePickCAM.Value
                testoIntervalloDiCalcolo = "giorno " & gg.ToShortDateString
            End If
        Else
            If chkSpecificaIntervallo.Checked Then
                ' Equal months give a single-month text, for example when From and To are both on
                ' the fifth month; otherwise a from-to text is built from the two combo texts.
                If cmbFrom.SelectedIndex = cmbTo.SelectedIndex Then
                    testoIntervalloDiCalcolo = "mese di {0}"
                    testoIntervalloDiCalcolo = String.Format(testoIntervalloDiCalcolo, cmbFrom.Text)
                Else
                    testoIntervalloDiCalcolo = "dal mese di {0} al mese di {1}"
                    testoIntervalloDiCalcolo = String.Format(testoIntervalloDiCalcolo, cmbFrom.Text, cmbTo.Text)
                End If
            Else
                testoIntervalloDiCalcolo = "anno intero"
            End If

        End If
        lblintervallodicalcolo.Text = testoIntervalloDiCalcolo

        Dim testoUnita As String = ""

        ' The indices follow the mode enum order used by cmbCosaCalcolo. For index 2, the
        ' whole-zone entry or no room selection names the zone; otherwise the text names the room
        ' and its zone.
        Select Case cmbCosaCalcolo.SelectedIndex
            Case 0 'Intero edificio
                testoUnita = "intero edificio"

            Case 1 'Unità Immobiliare 
                testoUnita = "unità immobiliare {0}"
                testoUnita = String.Format(testoUnita, cmbUI.Text)
            Case 2 'Zona Climatizzata
                If cmbLocale.SelectedIndex <= 0 Then
                    testoUnita = "zona climatizzata {0}"
                    testoUnita = String.Format(testoUnita, cmbZona.Text)
                Else
                    testoUnita = "locale {0} della zona climatizzata {1}"
                    testoUnita = String.Format(testoUnita, cmbLocale.Text, cmbZona.Text)
                End If
        End Select

        lblunitàdicalcolo.Text = testoUnita

        Dim descrizione As String = ""
        descrizione = CtrMotoreOrario_DatiGenerali1.getDescrizione()
        lbldettagli.Text = descrizione

    End Sub
End Class
