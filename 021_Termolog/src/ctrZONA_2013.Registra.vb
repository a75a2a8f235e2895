' Saves zones and rooms (locali) from this user control into the project database, and drives the
' ACS activity grid and a few panel toggles. Registra_Zona and Registra_Locale treat an id of 0 as
' a new record and call the Nuova/Nuovo variant, otherwise the Esistente one. After a successful
' save they recompute ventilation, clear the modified flag through FlipModificato and raise
' HoRegistrato. New records are checked for duplicate names against prog.IstanzaProprieta.gb_Zone
' and written with writeOnDB. They then get seasonal entries in the shared pScheduling collection,
' which is saved to scheduling.xml under foldertemp. Every routine runs under On Error Resume
' Next, so a failing statement is skipped and the routine carries on.
Imports RensaTra
Imports RensaTra.Controlli
Imports RensaTra.Syncfusion
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi.clProgetto
Imports Termolog.Archivi.Edificio
Imports Termolog.Strumenti
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi.clProprietaProgetto
Imports System.IO
Imports System.Data.SqlServerCe
Imports Termolog.Archivi
Imports Syncfusion.Grid
Imports System.Xml.Serialization
Imports Termolog.Archivi.DIAGNOSI

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl


    Private Sub btnTipoAttivita_ACS_Nuova_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTipoAttivita_ACS_Nuova.Click

        On Error Resume Next

        ' While dataListener reports IsSospeso the handler does nothing, so pModificato is left
        ' untouched and no row is added.
        If dataListener.IsSospeso Then Exit Sub

        pModificato = True

        Dim RigaSelezionata As Integer = 0

        ' With an empty grid, or a current RowIndex of -1, the anchor stays 0 and the new row is
        ' inserted at index 1. For example, with row 3 current, the new row is 4 and its column 1
        ' gets the default text.
        If Grid_TipoAttivita_ACS.RowCount > 0 Then
            RigaSelezionata = Grid_TipoAttivita_ACS.CurrentCell.RowIndex
            If RigaSelezionata = -1 Then RigaSelezionata = 0
        End If

        'Aggiungo la riga sotto la riga selezionata
        Grid_TipoAttivita_ACS.Rows.InsertRange(RigaSelezionata + 1, 1)
        ' The default activity depends on E_CLASSIFICAZIONE. Its display text goes in column 1,
        ' and the same enum value then sets the row's nu values.
        Dim TipoAttivita_Default As Termolog.Archivi.mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = Archivi.mdTipoAttivita_ACS_NonResidenziale.TipologiaAttivita_ACS_Default_RispettoAllaClassificazione(Me.E_CLASSIFICAZIONE)
        Grid_TipoAttivita_ACS(RigaSelezionata + 1, 1).Text = Archivi.mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aString(TipoAttivita_Default)

        TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(RigaSelezionata + 1, TipoAttivita_Default)

        Grid_TipoAttivita_ACS.Refresh()

        ' Called after the insert, so the delete button state reflects the new row count.
        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()


        ' The warning box is shown only for the sports/gym and
        ' Attivita_ospedaliera_con_penottamento defaults. Any other default hides it, even if an
        ' earlier row showed it.
        If TipoAttivita_Default = Archivi.mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013.Attivita_sportive_palestre OrElse
            TipoAttivita_Default = Archivi.mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento Then
            WarningBoxACS.Show()
        Else
            WarningBoxACS.Hide()
        End If

    End Sub

    Private Sub btnTipoAttivita_ACS_Elimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTipoAttivita_ACS_Elimina.Click

        On Error Resume Next

        ' pModificato is set to True only after the user answers Yes.
        If MsgBox(My.Resources.Si_desidera_eliminare_la_tipol0, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "TERMOLOG") = MsgBoxResult.No Then Exit Sub

        pModificato = True


        ' BeginUpdate and EndUpdate bracket the removal and the cursor move, so the grid is
        ' redrawn by the Refresh that follows.
        Grid_TipoAttivita_ACS.BeginUpdate()

        ' The removal is anchored on the current row, so the user must have a row selected before
        ' pressing delete.
        Dim RigaSelezionata As Integer = Grid_TipoAttivita_ACS.CurrentCell.RowIndex


        Grid_TipoAttivita_ACS.Rows.RemoveRange(RigaSelezionata, RigaSelezionata)


        ' When rows remain, the current cell goes back to the same index in column 1 without
        ' activating an editor. On an empty grid no position is set.
        If Grid_TipoAttivita_ACS.RowCount > 0 Then
            Grid_TipoAttivita_ACS.CurrentCell.SetPositionNoActivate(RigaSelezionata, 1)
        End If

        Grid_TipoAttivita_ACS.EndUpdate()

        Grid_TipoAttivita_ACS.Refresh()

        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()

    End Sub

    Private Sub WarningBoxACS_OptionsClick(ByVal sender As Object, ByVal e As EventArgs) Handles WarningBoxACS.OptionsClick

        tipWarningBoxACS.ShowMsgTip()

    End Sub

    ''' <summary>
    ''' A click on the txtUmDeum box does the same as the new-apparatus button.
    ''' </summary>
    Private Sub txtUmDeum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUmDeum.Click
        btnApparecchiatura_Nuova_Click(sender, e)

    End Sub

    ''' <summary>
    ''' A click on txtACS_ZONA adds an activity row exactly as the new-row button does, including
    ''' the dataListener check.
    ''' </summary>
    Private Sub txtACS_ZONA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtACS_ZONA.Click

        btnTipoAttivita_ACS_Nuova_Click(sender, e)

    End Sub

    ''' <summary>
    ''' The label, the exchanger-efficiency controls and the showers panel all follow chkDocce
    ''' together.
    ''' </summary>
    Private Sub chkDocce_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDocce.CheckedChanged

        Label17.Enabled = chkDocce.Checked
        Me.lblEffScambiatore.Enabled = chkDocce.Checked
        Me.txtEffScambiatore.Enabled = chkDocce.Checked
        PanelACS_ZONA_Docce.Enabled = chkDocce.Checked

    End Sub

    ''' <summary>
    ''' chkQwnd enables the monthly panel and disables the other two, or the reverse, so the two
    ''' groups are never enabled at the same time.
    ''' </summary>
    Private Sub chkQwnd_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkQwnd.CheckedChanged

        PanelACS_ZONA_Mensile.Enabled = chkQwnd.Checked
        PanelACS_ZONA_Tutti.Enabled = Not chkQwnd.Checked
        PanelACS_ZONA_nonRes.Enabled = Not chkQwnd.Checked

    End Sub

    Private Sub CalcolaN50()
        On Error Resume Next
        ' n50 comes from the two combo indices. If the calculation throws, the assignment is
        ' skipped and txtN50 keeps its previous value.
        txtN50.Value = clZonaRiscaldata_11300.Ventilazione_2013_n50(Me.cmbTipoCostruzione_Ventilazione.SelectedIndex, Me.cmbPermeabilitaInvolucro.SelectedIndex)
    End Sub

    Private Sub ventilazione_AggiornaMax()

        ' Pushes the room classification and net volume into each ventilation object (H, C, V)
        ' that exists, then recomputes its maximum. Objects that are Nothing are skipped.
        On Error Resume Next
        Dim classificazione As Integer = cmbTipologiaAmbiente.SelectedIndex
        ' The text is converted implicitly to Double. If the conversion fails, the line is skipped
        ' and VNetto stays 0.
        Dim VNetto As Double = txtVNetto_Locale.Text

        If Me.ventilazioneLocale_H IsNot Nothing Then
            Me.ventilazioneLocale_H.AggiornaLocale(classificazione, VNetto)
            Me.ventilazioneLocale_H.vMax()
        End If

        If Me.ventilazioneLocale_C IsNot Nothing Then
            Me.ventilazioneLocale_C.AggiornaLocale(classificazione, VNetto)
            Me.ventilazioneLocale_C.vMax()
        End If
        If Me.ventilazioneLocale_V IsNot Nothing Then
            Me.ventilazioneLocale_V.AggiornaLocale(classificazione, VNetto)
            Me.ventilazioneLocale_V.vMax()
        End If

    End Sub

    Private Sub AggiornaDatiDipendentiDa_Classificazione_Subclassificazione()
        ' Reloads the UmDeum activity combo, then updates the visibility of the UmDeum panels, in
        ' that order.
        On Error Resume Next
        CaricaCombo_cmbUmDeum_TipoAttivita_Zona()
        Visibile_ExpandablePanel_ZONA_UmDeum_PermettiDettagliata_UmDeum()
        Visibile_PanelSemplificato_Dettagliato_UmDeum()
    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////
    Public Function Registra_Locale(ByVal EsciDopo As Boolean) As Boolean

        ' An idLocale of 0 means the room is not yet stored. A new room takes the Id set during
        ' the save, while an existing one is validated and updated in place.
        On Error Resume Next

        Dim isLocaleNuovo As Boolean = (idLocale = 0)
        If isLocaleNuovo Then
            If Not Registra_Locale_Nuovo(IlLocale, txtDescrizione_Locale.Text, False, False, EsciDopo) Then
                Return False
            End If
            idLocale = IlLocale.Id
        Else
            If Registra_Locale_Esistente(idLocale) Then
                ' The dispersions table is renamed only when the room already has dispersion rows.
                If boolLocaleHaGiaDispersioni() Then
                    Owner_frmTermolog.DISPERSIONI_AggiornaTabellaConNomeLocaleModificato(idZona, IlLocale.Id, IlLocale.Descrizione)
                End If
            Else
                Return False
            End If
        End If
        ' Ventilation is recomputed for the zone and this room on both the new and the existing
        ' path, before the modified flag is cleared.
        Call clCollezione_ZoneRiscaldate.CalcolaVentilazione(LaZonaR, IlLocale)


        ' When dimensions come from the graphic input, the zone's area and volume totals are not
        ' recomputed here.
        If Not chkRicavaDimensioniGrafica.Checked Then ricalcolaSUVN()


        FlipModificato(False)

        RaiseEvent HoRegistrato()

        Return True

    End Function

    Public Function Registra_Zona(ByVal EsciDopo As Boolean) As Boolean


        On Error Resume Next

        ' The unit name is read before saving, for the dispersions rename. If no unit is selected,
        ' reading Nome throws, that line is skipped and nomeunita stays Nothing.
        Dim nomeunita As String = CType(cmbUnitaImmobiliare.SelectedItem, Archivi.Edificio.UnitàImmobiliare).Nome
        If idZona = 0 Then
            If Not Registra_Zona_Nuova(LaZonaR, txtDescrizione_Zona.Text, False, False, EsciDopo) Then
                Return False
            End If
            idZona = LaZonaR.Id
        Else
            If Registra_Zona_Esistente(idZona) Then
                If boolZonaHaGiaDispersioni() Then
                    Owner_frmTermolog.DISPERSIONI_AggiornaTabellaConNomeZonaRiscModificata(LaZonaR.Id, LaZonaR.Descrizione, nomeunita)
                End If
            Else
                Return False
            End If
        End If
        ' This overload of CalcolaVentilazione takes the database file instead of a room, so the
        ' whole zone is recomputed.
        Call clCollezione_ZoneRiscaldate.CalcolaVentilazione(LaZonaR, Archivi.ClGlobal.File_DB)

        FlipModificato(False)

        RaiseEvent HoRegistrato()
        Return True
    End Function

    Private Function Registra_Locale_Esistente(ByVal idLocale As Integer) As Boolean
        ' Validates the fields and rejects a description used by another non-graphic room of the
        ' same zone. It then updates IlLocale from the form, writes it and saves its schedule. On
        ' every exit path the cursor is restored.
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim GUIDzona As String = String.Empty

        IlLocale.schedulingDiLocale = Me.chkSchedulingDiLocale.Checked

        If ControlliCampi_Locale() = True Then

            Dim LocaleEsistente As Boolean = False

            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                Dim tz As TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(i)
                If tz.id = idZona Then

                    GUIDzona = tz.GUIDZona

                    For j As Integer = 1 To tz.numLoc

                        ' A clash needs the same cleaned name, a different room Id, and a room
                        ' that is not graphic. Renaming a room to its own name, or to the name of
                        ' a graphic room, is therefore allowed.
                        If tz.Locali_Nomi(j) = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtDescrizione_Locale.Text), False) And _
                            Not IlLocale.Id = tz.idLocale(j) And _
                            Not tz.Locali_Grafico(j) Then

                            LocaleEsistente = True
                            ' Exit For leaves only the inner loop. The outer loop keeps scanning
                            ' zones, but only the matching idZona enters the inner check.
                            Exit For
                        End If
                    Next
                End If
                tz = Nothing
            Next

            If LocaleEsistente = True Then
                MsgBox(My.Resources.Il_locale_con_la_descrizione_i, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtDescrizione_Locale.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If


            AggiornaIstanzaLocale(IlLocale)

            IlLocale.Descrizione = ControlliStringhe.controlloStringaDaRegistrare(txtDescrizione_Locale.Text, False)
            IlLocale.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(foldertemp), idZona)


            ' When the room schedule control exists, its schedule is registered under the zone and
            ' room GUIDs, and pScheduling is reloaded through getSchedulingFresh.
            If Not ctrScheduleLocale Is Nothing Then
                ctrScheduleLocale.Registra(GUIDzona, IlLocale.GUID)
                pScheduling = ClGlobal.getSchedulingFresh(foldertemp)
            End If


            Owner_frmTermolog.DISPERSIONI_AggiornaTabellaConNomeLocaleModificato(LaZonaR.Id, IlLocale.Id, IlLocale.Descrizione)

            Me.Cursor = Cursors.Default
            FlipModificato(False)
            Return True
        Else
            Me.Cursor = Cursors.Default
            Return False
        End If

    End Function



    Public Function Registra_Locale_Nuovo(ByVal LocaleDaRegistrare As clLocale_11300, _
                                             ByVal nomeLocaleDaRegistrare As String, _
                                             ByVal stoDuplicando As Boolean, _
                                             Optional ByVal silente As Boolean = False, _
                                             Optional ByVal Esci As Boolean = True) As Boolean


        ' Stores LocaleDaRegistrare under idZona. When stoDuplicando is True the room gets a fresh
        ' identity and no new scheduling is created. With silente False and Esci True it returns
        ' right after saving and skips FlipModificato, which Registra_Locale then calls itself.
        On Error Resume Next

        Dim RiuscitaRegistrazione As Boolean = True


        Me.Cursor = Cursors.WaitCursor

        Dim GUIDzona As String = String.Empty


        LocaleDaRegistrare.schedulingDiLocale = Me.chkSchedulingDiLocale.Checked

        ' For a non-graphic room, a zone marked GeometriaAutomatica refuses the save with a
        ' message and returns False before any field checks.
        If Not LocaleDaRegistrare.Grafico Then
            Dim tz As TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.Zone(idZona)
            If tz.GeometriaAutomatica Then
                Dim messaggio As String = String.Format("Hai scelto di utilizzare l´input grafico per la zona [{0}]." & vbCrLf & "I suoi locali devono essere disegnati direttamente nel menù Involucro.", tz.Nome)
                MsgBox(messaggio, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Me.Cursor = Cursors.Default
                RiuscitaRegistrazione = False
                Return RiuscitaRegistrazione
            End If
            tz = Nothing
        End If

        If ControlliCampi_Locale() = True Then


            Dim LocaleEsistente As Boolean = False

            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                Dim tz As TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(i)
                If tz.id = idZona Then

                    GUIDzona = tz.GUIDZona

                    For j As Integer = 1 To tz.numLoc
                        ' Unlike the update path, any room of the zone with the same cleaned name
                        ' counts as a duplicate, whatever its Id or graphic flag.
                        If tz.Locali_Nomi(j) = ControlliStringhe.controlloStringaDaRegistrare(Trim(nomeLocaleDaRegistrare), False) Then

                            LocaleEsistente = True
                            Exit For
                        End If
                    Next
                End If
                tz = Nothing
            Next

            If LocaleEsistente = True Then
                Dim messaggio As String
                If stoDuplicando Then
                    messaggio = My.Resources.Esiste_già_un_locale_con_quest
                Else
                    messaggio = My.Resources.Esiste_già_un_locale_con_quest0
                End If
                MsgBox(messaggio, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtDescrizione_Locale.Focus()
                Me.Cursor = Cursors.Default
                RiuscitaRegistrazione = False
                Return RiuscitaRegistrazione
            End If


            ' A duplicate gets Id 0 and a new GUID, so it does not take the source room's identity
            ' or its scheduling entries.
            If stoDuplicando Then
                LocaleDaRegistrare.Id = 0
                LocaleDaRegistrare.GUID = System.Guid.NewGuid.ToString
            End If


            AggiornaIstanzaLocale(LocaleDaRegistrare)

            ' Here the name is stored as passed, without the cleaning used in the duplicate check.
            LocaleDaRegistrare.Descrizione = nomeLocaleDaRegistrare
            LocaleDaRegistrare.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(foldertemp), idZona)
            ' idLocale is taken from the object after writeOnDB, so later saves from this control
            ' go down the existing-room path.
            Me.idLocale = LocaleDaRegistrare.Id

            ' A duplicated room adds area and volume to the zone, so the totals are recomputed at
            ' once.
            If stoDuplicando Then ricalcolaSUVN()

            If Not ctrScheduleLocale Is Nothing Then
                If Not stoDuplicando Then '  quando si sta duplicando non è necessario creare 
                    ctrScheduleLocale.Registra(GUIDzona, LocaleDaRegistrare.GUID)
                End If
            End If

            ' Only a genuinely new room gets seasonal scheduling. The entries are created in
            ' pScheduling, saved to scheduling.xml, and then applied to the calendar and reloaded
            ' when the control exists.
            If Not stoDuplicando Then ' quando si sta duplicando non è necessario creare 
                Dim scheduling_lista_nuovi As List(Of clScheduling) = Scheduling_CreaStagionale(LaZonaR, LocaleDaRegistrare)
                Dim path As String = System.IO.Path.Combine(foldertemp, "scheduling.xml")
                pScheduling.Save(path)

                If Not ctrScheduleLocale Is Nothing Then
                    ctrScheduleLocale.ApplicaSchedulingSuCalendario(scheduling_lista_nuovi)
                    ctrScheduleLocale.New_Load()
                End If

            End If

            Me.Cursor = Cursors.Default

            ' Example: Registra_Locale passes silente False and Esci set to EsciDopo. With
            ' EsciDopo True the method returns here. With EsciDopo False it falls through to
            ' FlipModificato.
            If silente = False Then
                If Esci = True Then Return RiuscitaRegistrazione
            End If
        Else
            RiuscitaRegistrazione = False
            Me.Cursor = Cursors.Default
            Return False
        End If

        FlipModificato(False)

        Return RiuscitaRegistrazione
    End Function

    Public Sub ricalcolaSUVN()
        ' Reads the zone and its rooms again from the database and sums SUtile and VolumeNetto.
        ' The totals are then written for idZona. For example, rooms of 20 and 15 area with 54 and
        ' 40.5 volume give 35 and 94.5.
        On Error Resume Next

        Dim sut As Double
        Dim vut As Double

        ' The zone is read through IlLocale.IdZona, but the totals are written under the control's
        ' idZona.
        Dim ZonaR As New clZonaRiscaldata_11300(Archivi.ClGlobal.prog, foldertemp)
        ZonaR.readFromDB(Nothing, Me.IlLocale.IdZona, True, False)
        For Each locale As clLocale_11300 In ZonaR.collLocali
            sut += locale.SUtile
            vut += locale.VolumeNetto
        Next

        clZonaRiscaldata_11300.AggiornaSuVn(sut, vut, idZona, Programma.Nome_dbRelazioneCorrente(foldertemp), Nothing)
    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////
    Public Function Registra_Zona_Nuova(ByVal ZonaDaRegistrare As clZonaRiscaldata_11300, _
                                        ByVal nomeZonaDaRegistrare As String, _
                                        ByVal stoDuplicando As Boolean, _
                                        Optional ByVal silente As Boolean = False, _
                                        Optional ByVal Esci As Boolean = True) As Boolean


        ' Validates the zone fields and rejects a name that is already used. It then stores
        ' ZonaDaRegistrare and, for a new zone, registers its schedule and creates seasonal
        ' scheduling. The early-return rules for silente and Esci are the same as in
        ' Registra_Locale_Nuovo.
        On Error Resume Next

        Dim RiuscitaRegistrazione As Boolean = True

        Me.Cursor = Cursors.WaitCursor


        If ControlliCampi_Zona() = True Then

            Dim ZonaEsistente As Boolean = False

            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                ' The cleaned name is compared against every zone in the project, including the
                ' zone being duplicated.
                If prog.IstanzaProprieta.gb_Zone(i).Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(nomeZonaDaRegistrare), False) Then
                    ZonaEsistente = True
                    Exit For
                End If
            Next

            If ZonaEsistente = True Then
                Dim messaggio As String
                If stoDuplicando Then
                    messaggio = My.Resources.Esiste_già_una_zona_con_questo
                Else
                    messaggio = My.Resources.Esiste_già_una_zona_con_questo0
                End If

                MsgBox(messaggio, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtDescrizione_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' Duplicating resets the zone Id and every room Id to 0 and gives the zone a new GUID.
            ' Scheduling is then copied under that new GUID, before AggiornaIstanzaZonaR and the
            ' write.
            If stoDuplicando Then
                ZonaDaRegistrare.Id = 0
                Dim vecchioGUID As String = ZonaDaRegistrare.GUID
                ZonaDaRegistrare.GUID = System.Guid.NewGuid.ToString

                For Each loc As clLocale_11300 In ZonaDaRegistrare.collLocali
                    loc.Id = 0
                Next

                Scheduling_Duplica(ZonaDaRegistrare.GUID)

            End If
            AggiornaIstanzaZonaR(ZonaDaRegistrare, stoDuplicando)

            ' The stored description is only trimmed, unlike the cleaned form used in the
            ' duplicate check.
            ZonaDaRegistrare.Descrizione = Trim(nomeZonaDaRegistrare)
            ZonaDaRegistrare.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(foldertemp))
            ' Setting idZona here makes later saves from this control take the existing-zone path.
            idZona = ZonaDaRegistrare.Id

            If Not ctrSchedule1 Is Nothing Then
                If Not stoDuplicando Then '  quando si sta duplicando non è necessario creare 
                    ctrSchedule1.Registra(ZonaDaRegistrare.GUID, "")
                End If
            End If


            'SOLO IN CASO DI NUOVA ZONA
            'prendo la classificazione della zona, le temperature interne e creo lo scheduling stagionale

            If Not stoDuplicando Then ' quando si sta duplicando non è necessario creare 
                ' Seasonal scheduling is created, and pScheduling saved, only for a new zone and
                ' not for a duplicate.
                Dim scheduling_lista_nuovi As List(Of clScheduling) = Scheduling_CreaStagionale(ZonaDaRegistrare)
                Dim path As String = System.IO.Path.Combine(foldertemp, "scheduling.xml")
                pScheduling.Save(path)

                If Not ctrSchedule1 Is Nothing Then
                    ctrSchedule1.ApplicaSchedulingSuCalendario(scheduling_lista_nuovi)
                    ctrSchedule1.New_Load()

                End If
            End If

            Me.Cursor = Cursors.Default
            If silente = False Then
                If Esci = True Then Return RiuscitaRegistrazione
            End If
        Else
            Me.Cursor = Cursors.Default
            Return False
        End If
        FlipModificato(False)

        Return RiuscitaRegistrazione
    End Function


    Private Function Scheduling_CreaStagionale(ByVal ZonaDaRegistrare As clZonaRiscaldata_11300) As List(Of clScheduling)
        ' Reloads pScheduling and creates seasonal entries only if none exist yet for the zone
        ' GUID. It returns the last three items of the collection, newest first. For example, with
        ' Count 10 it returns items 9, 8 and 7. If the zone already has entries, the list is
        ' empty.
        On Error Resume Next
        Dim lista_risultato As New List(Of clScheduling)

        ' A Nothing zone yields an empty list, and the calendar then receives nothing to apply.
        If ZonaDaRegistrare Is Nothing Then Return lista_risultato

        pScheduling = ClGlobal.getSchedulingFresh(foldertemp)
        If pScheduling.FindZona(ZonaDaRegistrare.GUID).Count = 0 Then

            pScheduling.CreaStagionale(2010, ZonaDaRegistrare.GUID, "", ZonaDaRegistrare.Classificazione, ZonaDaRegistrare.TempIntRiscaldamento, ZonaDaRegistrare.TempIntRaffrescamento, "")

            lista_risultato.Add(pScheduling.Item(pScheduling.Count - 1))
            lista_risultato.Add(pScheduling.Item(pScheduling.Count - 2))
            lista_risultato.Add(pScheduling.Item(pScheduling.Count - 3))
        End If

        Return lista_risultato
    End Function

    Private Function Scheduling_CreaStagionale(ByVal ZonaDaRegistrare As clZonaRiscaldata_11300, ByVal localeDaRegistrare As clLocale_11300) As List(Of clScheduling)
        ' This overload is keyed on the room GUID and passes it as the last argument to
        ' CreaStagionale, with the zone's classification and temperatures. It returns the last
        ' three items newest first, or an empty list if the room already has entries.
        On Error Resume Next
        Dim lista_risultato As New List(Of clScheduling)

        ' Only the room is checked for Nothing. A Nothing zone fails inside CreaStagionale, and
        ' that line is skipped.
        If localeDaRegistrare Is Nothing Then Return lista_risultato

        pScheduling = ClGlobal.getSchedulingFresh(foldertemp)

        If pScheduling.FindLocale(localeDaRegistrare.GUID).Count = 0 Then

            pScheduling.CreaStagionale(2010, ZonaDaRegistrare.GUID, "", ZonaDaRegistrare.Classificazione, ZonaDaRegistrare.TempIntRiscaldamento, ZonaDaRegistrare.TempIntRaffrescamento, localeDaRegistrare.GUID)

            lista_risultato.Add(pScheduling.Item(pScheduling.Count - 1))
            lista_risultato.Add(pScheduling.Item(pScheduling.Count - 2))
            lista_risultato.Add(pScheduling.Item(pScheduling.Count - 3))
        End If

        Return lista_risultato
    End Function

End Class
