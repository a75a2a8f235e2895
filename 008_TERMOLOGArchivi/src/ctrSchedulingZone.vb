' A user control for editing usage profiles (schedulings) of the project's heated zones, their
' rooms and their windows. It creates a ctrScheduling editor at run time and pairs it with a
' zone/room tree and a window tree, and both editors share one Scheduling collection. New_Load
' must run first: it creates the editor, loads a fresh collection, drops entries whose zone, room
' or window is no longer in the project, and restores the last tree selection. Picking a zone or
' room copies its EN ISO 52016 inputs into the editor; pending edits are written back to the
' database before the selection moves. Salva stores the collection and the selection as files in
' the temp folder, and the window editor's events are passed on to the host.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.Edificio

Namespace Global.TERMOLOG.Archivi
Public Class ctrSchedulingZone
    ''' <summary>
    ''' Zone GUID handed to the zone tree by New_Load; when it is empty, New_Load fills it from
    ''' lastzonascheduling.xml.
    ''' </summary>
    Public GuidZona As String
    ''' <summary>
    ''' Copied into the editor's GUIDDIAGNOSI each time a zone or room is selected.
    ''' </summary>
    Public GuidDiagnosi As String
    ''' <summary>
    ''' Stays True until New_Load finishes, so splitter moves raised while the control is being laid
    ''' out do not call Aggiorna.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Raised again on behalf of CtrScheduleSerramento1, with fresh EventArgs.
    ''' </summary>
    Public Event ModificaSerramento(sender As Object, e As EventArgs)
    Public Event Chiudi(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Not created by the designer: New_Load builds it on first use, so it is Nothing until then.
    ''' It is declared WithEvents so that its CopiaSchedule event reaches
    ''' LinkCopiaSchedule_LinkClicked.
    ''' </summary>
    Private WithEvents CtrScheduling1 As ctrScheduling

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call initForm()
    End Sub

    ''' <summary>
    ''' Empty GUIDs are what New_Load tests to decide whether to restore the last saved zone.
    ''' </summary>
    Private Sub initForm()

        GuidDiagnosi = ""
        GuidZona = ""
    End Sub

    ''' <summary>
    ''' Reloads the scheduling editor, then gives the window editor that same Scheduling instance,
    ''' so both show the same data. It does nothing before New_Load has created the editor.
    ''' </summary>
    Public Sub Aggiorna()


        If CtrScheduling1 Is Nothing = False Then
            CtrScheduling1.New_Load()
            CtrScheduleSerramento1.New_Load(CtrScheduling1.Scheduling)
        End If

    End Sub

    ''' <summary>
    ''' The second file holds the tree's current selection, and New_Load reads it back when GuidZona
    ''' is empty. Because of On Error Resume Next, a failure while saving the XML still lets the
    ''' selection file be written.
    ''' </summary>
    Public Sub Salva()

        On Error Resume Next
        Dim path As String = System.IO.Path.Combine(ClGlobal.folderTemp, "scheduling.xml")
        CtrScheduling1.Scheduling.Save(path)

        path = System.IO.Path.Combine(ClGlobal.folderTemp, "lastzonascheduling.xml")
        System.IO.File.WriteAllText(path, CtrAlberoUI1.selezione)
    End Sub


    ''' <summary>
    ''' Each call replaces the collection and reloads both trees, but the editor itself is only
    ''' created on the first call.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        ' The editor is docked at the top of PanelScheduleZona and brought to the front so it sits
        ' above the panel's other children.
        If CtrScheduling1 Is Nothing Then
            CtrScheduling1 = New ctrScheduling
            CtrScheduling1.Confronta = False
            PanelScheduleZona.Controls.Add(CtrScheduling1)
            CtrScheduling1.Dock = DockStyle.Top
            CtrScheduling1.AutoSize = True
            CtrScheduling1.BringToFront()
        End If

        ' The collection must be replaced before PulisciScheduling, because that method purges
        ' CtrScheduling1.Scheduling in place. The window tree then receives the purged collection.
        CtrScheduling1.Scheduling = getSchedulingFresh()
        Call PulisciScheduling()
        CtrAlberoUI1.mostraLocali = True

        ' GuidZona comes from the host, or else from the file Salva wrote. With neither, the tree
        ' is loaded with an empty GUID.
        If GuidZona = "" Then
            Dim path As String = System.IO.Path.Combine(ClGlobal.folderTemp, "lastzonascheduling.xml")
            If System.IO.File.Exists(path) Then
                GuidZona = System.IO.File.ReadAllText(path)
            End If
        End If
        CtrAlberoUI1.New_Load(GuidZona)


        CtrAlberoSerramenti1.New_Load("", CtrScheduling1.Scheduling)

        ' From here on, moving the splitter refreshes both editors through Aggiorna.
        pEsci = False


    End Sub

    ''' <summary>
    ''' Drops scheduling entries that point to zones, rooms or windows no longer in the project.
    ''' Window entries (IdSerramento &gt; 0) are kept only if the id belongs to a structure of type
    ''' FINESTRA. Zone entries (empty GUIDLOCALE) are kept only if their zone GUID exists. Example:
    ''' an entry for zone Z with room R2, when Z now has only R1, is removed.
    ''' </summary>
    Private Sub PulisciScheduling()
        On Error Resume Next

        Dim locali As New Dictionary(Of String, String)
        Dim schedulings As List(Of TERMOLOG.Archivi.DIAGNOSI.clScheduling)
        Dim myPulisciSchedulings As New Dictionary(Of Integer, Integer)

        ' Zone GUIDs and room GUIDs go into one dictionary, so ContainsKey cannot tell which kind
        ' matched. The project arrays are read from index 1. A duplicate GUID makes Add raise, and
        ' On Error Resume Next skips that single add.
        For i1 As Integer = 1 To prog.IstanzaProprieta.gb_numZone
            locali.Add(prog.IstanzaProprieta.gb_Zone(i1).GUIDZona, prog.IstanzaProprieta.gb_Zone(i1).GUIDZona)
            For i2 As Integer = 1 To prog.IstanzaProprieta.gb_Zone(i1).numLoc
                locali.Add(prog.IstanzaProprieta.gb_Zone(i1).Locali_GUID(i2), prog.IstanzaProprieta.gb_Zone(i1).Locali_GUID(i2))

            Next i2
        Next i1

        ' The dictionary holds ids of window structures only, so an entry for any other structure
        ' id is treated as orphaned.
        For i1 As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(i1).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                myPulisciSchedulings.Add(prog.IstanzaProprieta.gb_Strutture(i1).id, prog.IstanzaProprieta.gb_Strutture(i1).id)
            End If
        Next

        ' This list collects the entries to delete, not the ones to keep.
        schedulings = New List(Of TERMOLOG.Archivi.DIAGNOSI.clScheduling)
        For i As Integer = 0 To CtrScheduling1.Scheduling.Count - 1
            ' A positive IdSerramento marks a window entry; zero or below is read as a zone or
            ' room entry.
            If CtrScheduling1.Scheduling(i).IdSerramento > 0 Then
                If myPulisciSchedulings.ContainsKey(CtrScheduling1.Scheduling(i).IdSerramento) = False Then
                    schedulings.Add(CtrScheduling1.Scheduling(i))
                End If
            Else
                If CtrScheduling1.Scheduling(i).GUIDLOCALE = "" Then
                    If locali.ContainsKey(CtrScheduling1.Scheduling(i).GUIDZONA) = False Then
                        schedulings.Add(CtrScheduling1.Scheduling(i))
                    End If
                Else
                    ' A room schedule is dropped when either its zone GUID or its room GUID
                    ' is missing.
                    If locali.ContainsKey(CtrScheduling1.Scheduling(i).GUIDZONA) = False OrElse _
                       locali.ContainsKey(CtrScheduling1.Scheduling(i).GUIDLOCALE) = False Then
                        schedulings.Add(CtrScheduling1.Scheduling(i))
                    End If
                End If
            End If

        Next

        ' Removal by GUID happens after the scan, so the indexed loop above never runs over a
        ' collection that is shrinking.
        For i As Integer = 0 To schedulings.Count - 1
            CtrScheduling1.Scheduling.Remove(schedulings(i).GUID)

        Next

        ' The file is rewritten only when something was actually removed.
        If schedulings.Count > 0 Then
            CtrScheduling1.Scheduling.Save(System.IO.Path.Combine(ClGlobal.folderTemp, "scheduling.xml"))
        End If

    End Sub


    ''' <summary>
    ''' Loads the room record by id, overwrites its EN ISO 52016 inputs and its own-scheduling flag
    ''' with the editor's values, and writes it back under the room's zone id. Called before the
    ''' selection changes and before copying profiles.
    ''' </summary>
    Private Sub SalvaLocale(id As Integer)
        On Error Resume Next
        'Aggiorna Locale


        Dim loc As New clLocale_11300(prog, folderTemp)

        loc.readFromDB(Nothing, id)
        loc.Id = id
        loc.schedulingDiLocale = chkLocale.Checked

        loc.inEN_ISO_DIS_52016.k_int = CtrScheduling1.k_int
        loc.inEN_ISO_DIS_52016.Fiset_min = CtrScheduling1.Fiset_min
        loc.inEN_ISO_DIS_52016.Fiset_max = CtrScheduling1.Fiset_max
        loc.inEN_ISO_DIS_52016.f_int_c = CtrScheduling1.f_int_c
        loc.inEN_ISO_DIS_52016.f_sol_c = CtrScheduling1.f_sol_c
        loc.inEN_ISO_DIS_52016.f_H_c = CtrScheduling1.f_H_c
        loc.inEN_ISO_DIS_52016.f_C_c = CtrScheduling1.f_C_c
        loc.inEN_ISO_DIS_52016.UMVent = CtrScheduling1.UMVent
        ' Both the absolute and the relative ventilation value are stored, whatever unit the user
        ' chose. Example: 150 m3 in a room with net volume 300 gives 0.5 volumes; 0.5 volumes
        ' gives 150 m3 back.
        Select Case loc.inEN_ISO_DIS_52016.UMVent
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                loc.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = CtrScheduling1.FreeFloatingVent
                loc.inEN_ISO_DIS_52016.FreeFloatingVent_vol = loc.inEN_ISO_DIS_52016.FreeFloatingVent_m3 / loc.VolumeNetto
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                loc.inEN_ISO_DIS_52016.FreeFloatingVent_vol = CtrScheduling1.FreeFloatingVent
                loc.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = loc.inEN_ISO_DIS_52016.FreeFloatingVent_vol * loc.VolumeNetto
        End Select

        loc.inEN_ISO_DIS_52016.UMIGains = CtrScheduling1.UMIGains
        ' Gains work the same way with useful area: 400 W over 80 m2 gives 5 W/m2, and 5 W/m2
        ' gives 400 W.
        Select Case loc.inEN_ISO_DIS_52016.UMIGains
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt
                loc.inEN_ISO_DIS_52016.FreeFloatingIGains_w = CtrScheduling1.FreeFloatingIGains
                loc.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = loc.inEN_ISO_DIS_52016.FreeFloatingIGains_w / loc.SUtile
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.WattMq
                loc.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = CtrScheduling1.FreeFloatingIGains
                loc.inEN_ISO_DIS_52016.FreeFloatingIGains_w = loc.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 * loc.SUtile
        End Select

        loc.inEN_ISO_DIS_52016.FreeFloatingMoisture = CtrScheduling1.FreeFloatingMoisture
        loc.inEN_ISO_DIS_52016.CalcoloAutomatico = CtrScheduling1.CalcoloAutomatico

        loc.writeOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp), loc.IdZona)


    End Sub

    ''' <summary>
    ''' Same mapping as SalvaLocale, but for a zone record, using SupUtile as the area and with no
    ''' own-scheduling flag.
    ''' </summary>
    Private Sub SalvaZona(id As Integer)

        On Error Resume Next
        Dim zona As New clZonaRiscaldata_11300(prog, folderTemp)
        zona.readFromDB(Nothing, id, False, False)
        zona.inEN_ISO_DIS_52016.k_int = CtrScheduling1.k_int
        zona.inEN_ISO_DIS_52016.Fiset_min = CtrScheduling1.Fiset_min
        zona.inEN_ISO_DIS_52016.Fiset_max = CtrScheduling1.Fiset_max
        zona.inEN_ISO_DIS_52016.f_int_c = CtrScheduling1.f_int_c
        zona.inEN_ISO_DIS_52016.f_sol_c = CtrScheduling1.f_sol_c
        zona.inEN_ISO_DIS_52016.f_H_c = CtrScheduling1.f_H_c
        zona.inEN_ISO_DIS_52016.f_C_c = CtrScheduling1.f_C_c
        zona.inEN_ISO_DIS_52016.UMVent = CtrScheduling1.UMVent
        Select Case zona.inEN_ISO_DIS_52016.UMVent
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                zona.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = CtrScheduling1.FreeFloatingVent
                zona.inEN_ISO_DIS_52016.FreeFloatingVent_vol = zona.inEN_ISO_DIS_52016.FreeFloatingVent_m3 / zona.VolumeNetto
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                zona.inEN_ISO_DIS_52016.FreeFloatingVent_vol = CtrScheduling1.FreeFloatingVent
                zona.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = zona.inEN_ISO_DIS_52016.FreeFloatingVent_vol * zona.VolumeNetto
        End Select

        zona.inEN_ISO_DIS_52016.UMIGains = CtrScheduling1.UMIGains
        Select Case zona.inEN_ISO_DIS_52016.UMIGains
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt
                zona.inEN_ISO_DIS_52016.FreeFloatingIGains_w = CtrScheduling1.FreeFloatingIGains
                zona.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = zona.inEN_ISO_DIS_52016.FreeFloatingIGains_w / zona.SupUtile
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.WattMq
                zona.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = CtrScheduling1.FreeFloatingIGains
                zona.inEN_ISO_DIS_52016.FreeFloatingIGains_w = zona.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 * zona.SupUtile
        End Select

        zona.inEN_ISO_DIS_52016.FreeFloatingMoisture = CtrScheduling1.FreeFloatingMoisture
        zona.inEN_ISO_DIS_52016.CalcoloAutomatico = CtrScheduling1.CalcoloAutomatico
        zona.writeOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp))

    End Sub


    ''' <summary>
    ''' sender.ToString is the zone GUID. The room panel is hidden and the room fields are cleared
    ''' (empty GUIDLOCALE, zero area and volume); the empty GUIDLOCALE later sends LinkCopiaSchedule
    ''' to SalvaZona.
    ''' </summary>
    Private Sub CtrAlberoUI1_SelezionataZona(sender As Object, e As EventArgs) Handles CtrAlberoUI1.SelezionataZona
        On Error Resume Next
        Dim param As clProprietaProgetto.TIPO_ZONE
        Dim locale As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300

        CtrScheduling1.Visible = True
        CtrScheduling1.Sbianca()
        PanelSchedLocale.Visible = False


        CtrScheduling1.GUIDDIAGNOSI = GuidDiagnosi
        CtrScheduling1.GUIDZONA = sender.ToString

        CtrScheduling1.GUIDLOCALE = ""
        ' Area and volume come from the in-memory project, while the 52016 inputs are read from
        ' the database through the zone's id.
        param = prog.IstanzaProprieta.Zona(sender.ToString)
        CtrScheduling1.SUtileZona = param.SUtile
        CtrScheduling1.VolumeNettoZona = param.VNetto

        CtrScheduling1.SUtileLocale = 0
        CtrScheduling1.VolumeNettoLocale = 0

        locale = New clZonaRiscaldata_11300(prog, folderTemp)
        locale.readFromDB(Nothing, param.id, False, False)


        CtrScheduling1.k_int = locale.inEN_ISO_DIS_52016.k_int
        CtrScheduling1.Fiset_min = locale.inEN_ISO_DIS_52016.Fiset_min
        CtrScheduling1.Fiset_max = locale.inEN_ISO_DIS_52016.Fiset_max
        CtrScheduling1.f_int_c = locale.inEN_ISO_DIS_52016.f_int_c
        CtrScheduling1.f_sol_c = locale.inEN_ISO_DIS_52016.f_sol_c
        CtrScheduling1.f_H_c = locale.inEN_ISO_DIS_52016.f_H_c
        CtrScheduling1.f_C_c = locale.inEN_ISO_DIS_52016.f_C_c
        CtrScheduling1.UMVent = locale.inEN_ISO_DIS_52016.UMVent
        ' Only the field that matches the stored unit goes to the editor, which shows a single
        ' value plus its unit.
        Select Case locale.inEN_ISO_DIS_52016.UMVent
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                CtrScheduling1.FreeFloatingVent = locale.inEN_ISO_DIS_52016.FreeFloatingVent_m3
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                CtrScheduling1.FreeFloatingVent = locale.inEN_ISO_DIS_52016.FreeFloatingVent_vol
        End Select
        CtrScheduling1.UMIGains = locale.inEN_ISO_DIS_52016.UMIGains
        Select Case locale.inEN_ISO_DIS_52016.UMIGains
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt
                CtrScheduling1.FreeFloatingIGains = locale.inEN_ISO_DIS_52016.FreeFloatingIGains_w
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.WattMq
                CtrScheduling1.FreeFloatingIGains = locale.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2
        End Select
        CtrScheduling1.FreeFloatingMoisture = locale.inEN_ISO_DIS_52016.FreeFloatingMoisture
        CtrScheduling1.CalcoloAutomatico = locale.inEN_ISO_DIS_52016.CalcoloAutomatico

        ' Loaded last, after every property has been set, so the editor builds its view from the
        ' new element's values.
        CtrScheduling1.New_Load()

        Me.lblSelezione.Text = "Profilo d'uso di: " & locale.Descrizione

    End Sub

    ''' <summary>
    ''' sender.ToString has the form "zoneGUID|roomId". The room's area, volume and GUID are found
    ''' by matching its id among the zone's rooms; if no room matches, GUIDLOCALE stays empty and
    ''' the room area and volume keep whatever the editor already held.
    ''' </summary>
    Private Sub CtrAlberoUI1_SelezionatoLocale(sender As Object, e As EventArgs) Handles CtrAlberoUI1.SelezionatoLocale
        On Error Resume Next
        Dim id As Integer
        Dim param As clProprietaProgetto.TIPO_ZONE
        Dim locale As TERMOLOG.Archivi.Edificio.clLocale_11300

        id = sender.ToString.Split("|")(1)

        CtrScheduling1.Sbianca()
        PanelSchedLocale.Visible = True
        ' Lets the room panel paint before the slower database read that follows.
        Application.DoEvents()

        CtrScheduling1.GUIDDIAGNOSI = GuidDiagnosi
        CtrScheduling1.GUIDZONA = sender.ToString.Split("|")(0)
        CtrScheduling1.GUIDLOCALE = ""
        param = prog.IstanzaProprieta.Zona(sender.ToString.Split("|")(0))

        For i As Integer = 1 To param.numLoc
            If param.idLocale(i) = id Then
                CtrScheduling1.SUtileLocale = param.Locali_Sutile(i)
                CtrScheduling1.VolumeNettoLocale = param.Locali_Vnetto(i)
                CtrScheduling1.GUIDLOCALE = param.Locali_GUID(i)
                Exit For
            End If
        Next
        CtrScheduling1.SUtileZona = param.SUtile
        CtrScheduling1.VolumeNettoZona = param.VNetto


        locale = New clLocale_11300(prog, folderTemp)
        locale.readFromDB(Nothing, id)

        ' Setting Checked raises CheckedChanged, which sets visibility only when the box is
        ' visible. The next line then sets it directly from the flag in every case.
        chkLocale.Checked = locale.schedulingDiLocale
        CtrScheduling1.Visible = locale.schedulingDiLocale

        CtrScheduling1.k_int = locale.inEN_ISO_DIS_52016.k_int
        CtrScheduling1.Fiset_min = locale.inEN_ISO_DIS_52016.Fiset_min
        CtrScheduling1.Fiset_max = locale.inEN_ISO_DIS_52016.Fiset_max
        CtrScheduling1.f_int_c = locale.inEN_ISO_DIS_52016.f_int_c
        CtrScheduling1.f_sol_c = locale.inEN_ISO_DIS_52016.f_sol_c
        CtrScheduling1.f_H_c = locale.inEN_ISO_DIS_52016.f_H_c
        CtrScheduling1.f_C_c = locale.inEN_ISO_DIS_52016.f_C_c
        CtrScheduling1.UMVent = locale.inEN_ISO_DIS_52016.UMVent
        Select Case locale.inEN_ISO_DIS_52016.UMVent
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                CtrScheduling1.FreeFloatingVent = locale.inEN_ISO_DIS_52016.FreeFloatingVent_m3
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                CtrScheduling1.FreeFloatingVent = locale.inEN_ISO_DIS_52016.FreeFloatingVent_vol
        End Select
        CtrScheduling1.UMIGains = locale.inEN_ISO_DIS_52016.UMIGains
        Select Case locale.inEN_ISO_DIS_52016.UMIGains
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt
                CtrScheduling1.FreeFloatingIGains = locale.inEN_ISO_DIS_52016.FreeFloatingIGains_w
            Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.WattMq
                CtrScheduling1.FreeFloatingIGains = locale.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2
        End Select
        CtrScheduling1.FreeFloatingMoisture = locale.inEN_ISO_DIS_52016.FreeFloatingMoisture
        CtrScheduling1.CalcoloAutomatico = locale.inEN_ISO_DIS_52016.CalcoloAutomatico

        CtrScheduling1.New_Load()

        Me.lblSelezione.Text = "Profilo d'uso di: " & locale.Descrizione

    End Sub

    ''' <summary>
    ''' sender carries "type|id" for the element being saved. Nothing is written unless the editor
    ''' reports changes, and only zone and room types are handled.
    ''' </summary>
    Private Sub CtrAlberoUI1_BeforeSelection(sender As Object, e As EventArgs) Handles CtrAlberoUI1.BeforeSelection
        On Error Resume Next
        Dim tipoSelez As ctrAlberoUI.E_SELEZIONE
        Dim Id As Integer

        If CtrScheduling1.Modificato Then
            tipoSelez = sender.ToString.Split("|")(0)
            Id = sender.ToString.Split("|")(1)

            Select Case tipoSelez
                Case ctrAlberoUI.E_SELEZIONE.zona
                    Call SalvaZona(Id)
                Case ctrAlberoUI.E_SELEZIONE.locale
                    Call SalvaLocale(Id)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Guarded by pEsci, so the refresh only happens once New_Load has run.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If pEsci = False Then Aggiorna()
    End Sub

    ''' <summary>
    ''' While the checkbox is hidden, the editor is always shown, whatever the box's state.
    ''' </summary>
    Private Sub chkLocale_CheckedChanged(sender As Object, e As EventArgs) Handles chkLocale.CheckedChanged
        If chkLocale.Visible Then
            If chkLocale.Checked Then CtrScheduling1.Visible = True Else CtrScheduling1.Visible = False
        Else
            CtrScheduling1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Handled on MouseUp instead of CheckedChanged, so only a user click toggles the modified
    ''' flag; setting Checked in code (as in the room handler) does not.
    ''' </summary>
    Private Sub chkLocale_MouseUp(sender As Object, e As MouseEventArgs) Handles chkLocale.MouseUp
        CtrScheduling1.FlipModificato()
    End Sub

    ''' <summary>
    ''' One handler for both buttons: Select Case True runs the branch whose condition is True. It
    ''' switches between the zone/room view and the window view, showing each tree with its editor.
    ''' </summary>
    Private Sub btnZone_Click(sender As Object, e As EventArgs) Handles btnZone.Click, btnSerramenti.Click
        Select Case True
            Case sender Is btnZone
                btnZone.Checked = True
                btnSerramenti.Checked = False
                CtrAlberoUI1.Visible = True
                CtrAlberoSerramenti1.Visible = False
                PanelScheduleZona.Visible = True
                CtrScheduleSerramento1.Visible = False
            Case sender Is btnSerramenti
                btnZone.Checked = False
                btnSerramenti.Checked = True
                CtrAlberoUI1.Visible = False
                CtrAlberoSerramenti1.Visible = True
                PanelScheduleZona.Visible = False
                CtrScheduleSerramento1.Visible = True
        End Select
    End Sub


    ''' <summary>
    ''' sender.ToString ends with "|windowId". The window is loaded from the current relation
    ''' database, then the window editor is reloaded with the shared Scheduling collection.
    ''' </summary>
    Private Sub CtrAlberoSerramenti1_SelezionataFinestra(sender As Object, e As EventArgs) Handles CtrAlberoSerramenti1.SelezionataFinestra
        On Error Resume Next

        Dim idFinestra As Int32

        idFinestra = sender.ToString.Split("|")(1)

        Dim dbName As String
        dbName = Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp)
        CtrScheduleSerramento1.istanzaFinestra = New TERMOLOG.Archivi.Elementi.Finestra(dbName, ClGlobal.prog, ClGlobal.folderTemp)
        CtrScheduleSerramento1.istanzaFinestra.RetrieveFromId(dbName, idFinestra, Nothing)

        CtrScheduleSerramento1.New_Load(CtrScheduling1.Scheduling)

    End Sub

    ''' <summary>
    ''' Saves the window editor only when it has changes and the selection type is a window; every
    ''' other case returns without saving.
    ''' </summary>
    Private Sub CtrAlberoSerramenti1_BeforeSelection(sender As Object, e As EventArgs) Handles CtrAlberoSerramenti1.BeforeSelection
        On Error Resume Next
        Dim tipoSelez As ctrAlberoSerramenti.E_SELEZIONE
        Dim id As Integer

        If CtrScheduleSerramento1.Modificato = False Then Exit Sub

        tipoSelez = sender.ToString.Split("|")(0)
        id = sender.ToString.Split("|")(1)

        If tipoSelez <> ctrAlberoSerramenti.E_SELEZIONE.finestra Then
            Exit Sub
        End If

        CtrScheduleSerramento1.Registra()

    End Sub


    Private Sub CtrScheduleSerramento1_ModificaSerramento(sender As Object, e As EventArgs) Handles CtrScheduleSerramento1.ModificaSerramento
        RaiseEvent ModificaSerramento(sender, New EventArgs)
    End Sub

    ''' <summary>
    ''' sender carries a Boolean, converted implicitly, which is passed to the window tree to update
    ''' the selection icon.
    ''' </summary>
    Private Sub CtrScheduleSerramento1_FlippaIconaSelezione(sender As Object, e As EventArgs) Handles CtrScheduleSerramento1.FlippaIconaSelezione
        On Error Resume Next

        Dim flag As Boolean

        flag = sender
        CtrAlberoSerramenti1.FlippaIconaSelezione(flag)
    End Sub

    Private Sub CtrScheduleSerramento1_Chiudi(sender As Object, e As EventArgs) Handles CtrScheduleSerramento1.Chiudi
        RaiseEvent Chiudi(sender, New EventArgs)
    End Sub

    ''' <summary>
    ''' Pending edits are saved first, to the zone or to the room depending on GUIDLOCALE, with the
    ''' tree's lastID as the record id. Only then is the copy dialog opened on the shared collection
    ''' for the current zone.
    ''' </summary>
    Private Sub LinkCopiaSchedule_LinkClicked(sender As Object, e As System.EventArgs) Handles CtrScheduling1.CopiaSchedule
        On Error Resume Next

        Dim id As Int32

        If CtrScheduling1 Is Nothing = False Then
            If CtrScheduling1.Modificato Then
                id = CtrAlberoUI1.lastID

                If CtrScheduling1.GUIDLOCALE = "" Then
                    Call SalvaZona(id)
                Else
                    Call SalvaLocale(id)
                End If

            End If
        End If

        ' Copying needs at least one profile for the current zone; otherwise the user is warned
        ' and no dialog opens.
        If CtrScheduling1.Scheduling.FindZona(CtrScheduling1.GUIDZONA).Count = 0 Then
            MsgBox("Nessun profilo d'uso presente per la zona corrente." & vbCrLf & _
                   " Creane almeno uno.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Using disposes the modal dialog once it closes. The dialog gets the live Scheduling
        ' collection, not a copy made here.
        Using F As New frmMotoreOrario_CopiaSchedule(False)
            F.GUID_Zona = CtrScheduling1.GUIDZONA
            F.Schedulings = CtrScheduling1.Scheduling
            F.ShowDialog()
        End Using


    End Sub

End Class
End Namespace
