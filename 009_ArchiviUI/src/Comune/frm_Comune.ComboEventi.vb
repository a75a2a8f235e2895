' Partial code-behind for the municipality form that fills its combo boxes and reacts to user
' input. CaricaCombo fills each list once, and provinces are reloaded whenever the region changes.
' Most change handlers exit early while dataListener is missing or suspended, so only user edits
' set p_RicalcolaMotoreOrario or trigger recalculations. The hourly climate tab recomputes lazily
' when selected, a background worker imports hourly data and then shows it, and the import and
' delete events of the two hourly controls keep the comune object, MotoreOrario and the XML files
' in step. Closing asks for confirmation when any climate control or the data listener reports
' changes.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports ArchiviUI.MotoreOrario
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti
Imports System.ComponentModel
Imports System.IO
Namespace Comune
Partial Public Class frm_Comune
    Inherits LogicalForm
    '*******************************DEFINIZIONE VARIABILI*************************

    Private Sub CaricaCombo()

        ' Provinces start filtered on LOMBARDIA. They are refilled later by
        ' cmbRegione_SelectedIndexChanged once a region is chosen with the listener active.
        CaricaComboNazioni()
        CaricaComboRegioni()
        CaricaComboProvince(Elementi.Comune.E_ID_REGIONE.LOMBARDIA)
        CaricaComboZonaGeografica()
        CaricaComboCoordinate()
        CaricaComboStazioni()
        CaricaComboZonaClimatica()
        CaricaComboZonaVento()
        CaricaComboDirezioneVento()


    End Sub

    ''' <summary>
    ''' Fills the nation box's autocomplete list with suggestions only. The text box still accepts
    ''' any value, which txtNazione_Validated then passes to AbilitazioneStraniero.
    ''' </summary>
    Private Sub CaricaComboNazioni()
        On Error Resume Next
        Dim strl As New AutoCompleteStringCollection()
        strl.AddRange(Elementi.Comune.GetCountries().ToArray())
        txtNazione.AutoCompleteCustomSource = strl
        txtNazione.AutoCompleteMode = AutoCompleteMode.Suggest
        txtNazione.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub

    Private Sub CaricaComboProvince(idRegione As Elementi.Comune.E_ID_REGIONE)
        ' Same pattern as the other table-bound combos: unbind, clear the member names, fetch the
        ' table, then rebind. Clearing DataSource first stops the old binding from applying the
        ' new member names to the previous table. When the table is Nothing the combo is left
        ' unbound and empty.
        On Error Resume Next
        cmbProvincia.DataSource = Nothing
        cmbProvincia.ValueMember = String.Empty
        cmbProvincia.DisplayMember = String.Empty
        Dim tbl As DataTable = Elementi.Comune.GetTabellaProvince(idRegione)
        If tbl Is Nothing Then Exit Sub
        cmbProvincia.DropDownStyle = ComboBoxStyle.DropDownList : cmbProvincia.DataSource = tbl
        cmbProvincia.ValueMember = "IDProvincia" : cmbProvincia.DisplayMember = "Sigla"
    End Sub
    ''' <summary>
    ''' Regions come from the archive database named by nomeDB_Archivio. ValueMember IDRegione is
    ''' what cmbRegione_SelectedIndexChanged casts to the region enum.
    ''' </summary>
    Private Sub CaricaComboRegioni()
        On Error Resume Next
        cmbRegione.DataSource = Nothing
        cmbRegione.ValueMember = String.Empty
        cmbRegione.DisplayMember = String.Empty
        Dim tbl As DataTable = DAComune.GetRegioni(nomeDB_Archivio)
        If tbl Is Nothing Then Exit Sub
        cmbRegione.DropDownStyle = ComboBoxStyle.DropDownList : cmbRegione.DataSource = tbl
        cmbRegione.ValueMember = "IDRegione" : cmbRegione.DisplayMember = "Regione"
    End Sub
    ''' <summary>
    ''' Weather stations are read from the archive database. Under On Error Resume Next, a failed
    ''' query leaves the combo unbound rather than interrupting the other loads.
    ''' </summary>
    Private Sub CaricaComboStazioni()
        On Error Resume Next
        cmbStazione.DataSource = Nothing
        cmbStazione.ValueMember = String.Empty
        cmbStazione.DisplayMember = String.Empty
        Dim tbl As DataTable = DAStazione.GetStazioni(nomeDB_Archivio)
        If tbl Is Nothing Then Exit Sub
        cmbStazione.DropDownStyle = ComboBoxStyle.DropDownList : cmbStazione.DataSource = tbl
        cmbStazione.ValueMember = "IDStazione" : cmbStazione.DisplayMember = "Stazione"
    End Sub
    ''' <summary>
    ''' Table row order matters: cmbZonaClimatica_SelectedIndexChanged maps each SelectedIndex, not
    ''' ValueMember, to a heating period.
    ''' </summary>
    Private Sub CaricaComboZonaClimatica()
        On Error Resume Next
        cmbZonaClimatica.DataSource = Nothing
        cmbZonaClimatica.ValueMember = String.Empty
        cmbZonaClimatica.DisplayMember = String.Empty
        Dim tbl As DataTable = Elementi.Comune.GetTabellaZonaClimatica
        If tbl Is Nothing Then Exit Sub
        cmbZonaClimatica.DropDownStyle = ComboBoxStyle.DropDownList : cmbZonaClimatica.DataSource = tbl
        cmbZonaClimatica.ValueMember = "ID" : cmbZonaClimatica.DisplayMember = "Zona"
    End Sub
    Private Sub CaricaComboZonaVento()
        On Error Resume Next
        ' Items are the integers 1 to 4, so SelectedIndex is always the zone number minus one. For
        ' example, zone 3 is index 2, which is how btnZonaVento stores the dialog's result.
        cmbZonaVento.DropDownStyle = ComboBoxStyle.DropDownList : cmbZonaVento.Items.Clear()
        For i As Integer = 1 To 4 Step 1
            cmbZonaVento.Items.Add(i)
        Next
    End Sub
    Private Sub CaricaComboDirezioneVento()
        On Error Resume Next
        cmbDirezioneVento.DataSource = Nothing
        cmbDirezioneVento.ValueMember = String.Empty
        cmbDirezioneVento.DisplayMember = String.Empty
        Dim tbl As DataTable = Elementi.Comune.GetTabellaDirezioneVento
        If tbl Is Nothing Then Exit Sub
        cmbDirezioneVento.DropDownStyle = ComboBoxStyle.DropDownList : cmbDirezioneVento.DataSource = tbl
        cmbDirezioneVento.ValueMember = "ID" : cmbDirezioneVento.DisplayMember = "Direzione"
    End Sub
    ''' <summary>
    ''' Items are appended without clearing, in a fixed order, so positions 0 to 5 are the
    ''' meaningful values. The last entry, "-", is index 5.
    ''' </summary>
    Private Sub CaricaComboZonaGeografica()
        On Error Resume Next
        cmbZonaGeo.DropDownStyle = ComboBoxStyle.DropDownList
        cmbZonaGeo.Items.Add("ITALIA SETTENTRIONALE TRANSPADANA")
        cmbZonaGeo.Items.Add("ITALIA SETTENTRIONALE CISPADANA")
        cmbZonaGeo.Items.Add("ITALIA CENTRALE E MERIDIONALE")
        cmbZonaGeo.Items.Add("SICILIA")
        cmbZonaGeo.Items.Add("SARDEGNA")
        cmbZonaGeo.Items.Add("-")
    End Sub
    ''' <summary>
    ''' Index 0 shows the degrees-minutes-seconds panel and index 1 the decimal one. Starting at -1
    ''' leaves both panels as they are until cmbCoord_SelectedIndexChanged runs.
    ''' </summary>
    Private Sub CaricaComboCoordinate()
        On Error Resume Next
        cmbCoord.DropDownStyle = ComboBoxStyle.DropDownList
        cmbCoord.Items.Add("Sessagesimali")
        cmbCoord.Items.Add("Decimali")
        cmbCoord.SelectedIndex = -1
    End Sub

    Private Sub frm_Comune_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Mostra()
    End Sub
    ''' <summary>
    ''' Always opens on the first tab. This keeps the lazy climate-tab handlers in
    ''' TabControlMAIN_SelectedIndexChanged from running until the user picks those tabs.
    ''' </summary>
    Private Sub frm_Comune_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        TabControlMAIN.SelectedIndex = 0
        Focus()
    End Sub
    ''' <summary>
    ''' The change flag combines four optional climate controls with dataListener. Any null control
    ''' is ignored, and one modified source is enough to ask. Answering No cancels the close.
    ''' </summary>
    Private Sub frm_Comune_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        Dim modificato As Boolean

        If CtrComune_DatiClimatici1 IsNot Nothing AndAlso _
            CtrComune_DatiClimatici1.Modificato = True Then modificato = True

        If CtrMotoreOrario_DatiClimatici1 IsNot Nothing AndAlso CtrMotoreOrario_DatiClimatici1.Modificato = True Then modificato = True

        If CtrComune_DatiClimatici2 IsNot Nothing AndAlso _
            CtrComune_DatiClimatici2.Modificato = True Then modificato = True

        If CtrMotoreOrario_DatiClimatici2 IsNot Nothing AndAlso CtrMotoreOrario_DatiClimatici2.Modificato = True Then modificato = True


        If modificato = True OrElse dataListener.IsDataChanged Then
            If MsgBox(Programma.Msgbox_Abbandonare(), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = vbNo Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Printing works from comune.ID rather than the form fields, so the form is validated and
    ''' saved first. If validation fails, nothing is saved or printed.
    ''' </summary>
    Private Sub cmdStampa_Click(sender As Object, e As System.EventArgs) Handles cmdStampa.Click
        On Error Resume Next
        If controlliCampi() = False Then Exit Sub

        Registra()
        Elementi.Comune.Stampa(comune.ID, False, foldertemp)
    End Sub

    ''' <summary>
    ''' Saves only after controlliCampi succeeds, then closes with OK so the caller can tell a save
    ''' from a cancel.
    ''' </summary>
    Private Sub cmdRegistra_Click(sender As Object, e As System.EventArgs) Handles cmdRegistra.Click
        On Error Resume Next
        If controlliCampi() = False Then Exit Sub

        Registra()
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' AggiornaComune runs only after the user confirms the warning; answering No leaves the form
    ''' untouched.
    ''' </summary>
    Private Sub btnAggiorna_Click(sender As Object, e As EventArgs) Handles btnAggiorna.Click
        If MsgBox(My.Resources.Resources.Attenzione_i_dati_che_hai_modi, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        AggiornaComune()

    End Sub

    ''' <summary>
    ''' Maps the zone row position to a heating period as start day/month and end day/month. For
    ''' example, index 2 gives 15/11 to 31/3 and index 5 gives 5/10 to 22/4. With no selection (-1),
    ''' every value stays 0 and SettaPeriodoRiscaldamento receives zeros.
    ''' </summary>
    Private Sub cmbZonaClimatica_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbZonaClimatica.SelectedIndexChanged
        On Error Resume Next
        Dim gi_mese As Integer, gi_giorno As Integer, gf_mese As Integer, gf_giorno As Integer
        Select Case cmbZonaClimatica.SelectedIndex
            Case 0
                gi_giorno = 1 : gi_mese = 12 : gf_giorno = 15 : gf_mese = 3
            Case 1
                gi_giorno = 1 : gi_mese = 12 : gf_giorno = 31 : gf_mese = 3
            Case 2
                gi_giorno = 15 : gi_mese = 11 : gf_giorno = 31 : gf_mese = 3
            Case 3
                gi_giorno = 1 : gi_mese = 11 : gf_giorno = 15 : gf_mese = 4
            Case 4
                gi_giorno = 15 : gi_mese = 10 : gf_giorno = 15 : gf_mese = 4
            Case 5
                gi_giorno = 5 : gi_mese = 10 : gf_giorno = 22 : gf_mese = 4
        End Select

        SettaPeriodoRiscaldamento(gi_mese, gi_giorno, gf_mese, gf_giorno)
    End Sub

    ''' <summary>
    ''' The helper dialog returns a combo index directly, which relies on the 1-to-4 item order.
    ''' Wind speed is recalculated only when the dialog ends with OK.
    ''' </summary>
    Private Sub ButZonaVento_2013_Click(sender As Object, e As System.EventArgs) Handles btnZonaVento.Click
        On Error Resume Next
        Using f As New frm_Calcola_Zona_Vento
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                cmbZonaVento.SelectedIndex = f.ZonaVentoSelectedIndex
                CalcolaVelVento_2016(Nothing)
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Needs either a name or non-zero coordinates, and an internet connection. Coordinates are
    ''' built from the DMS fields even when the decimal panel is visible. The map searches by name,
    ''' and switches to coordinates only when the name is empty.
    ''' </summary>
    Private Sub txtComune_ButtonCustomClick(sender As Object, e As System.EventArgs) Handles txtComune.ButtonCustomClick
        On Error Resume Next
        Dim nome As String = txtComune.Text
        Dim lat As Double = Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLat_g.Value), CInt(txtLat_m.Value), CDbl(txtLat_s.Value))
        Dim lon As Double = Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLon_g.Value), CInt(txtLon_m.Value), CDbl(txtLon_s.Value))
        If String.IsNullOrEmpty(nome) AndAlso lat = 0 AndAlso lon = 0 Then MsgBox(My.Resources.Resources.E_necessario_specificare_le_co, MsgBoxStyle.Information, My.Resources.Resources.Attenzione) : Exit Sub

        Dim connesso As Boolean, errore As String = String.Empty
        connesso = Programma.ConnessoInternet(True, errore)
        If connesso = False Then Exit Sub

        Using f As New frmMaps("")
            f.CaptureMaps = False
            f.Comune = nome
            If String.IsNullOrEmpty(nome) Then
                f.UtilizzaCoordinate = True
                f.Latitudine = lat
                f.Longitudine = lon
            End If
            f.ShowDialog(Me)
        End Using

    End Sub

    ''' <summary>
    ''' Keeps the window title as the resource prefix followed by the current municipality name.
    ''' </summary>
    Private Sub txtComune_TextChanged(sender As Object, e As System.EventArgs)
        On Error Resume Next
        Text = My.Resources.Resources.Archivio_della_relazione_Dati_ & txtComune.Text
    End Sub
    Private Sub txtComune_DoubleClick(sender As Object, e As EventArgs) Handles txtComune.DoubleClick
        txtComune.SelectAll()
    End Sub
    ''' <summary>
    ''' Selecting everything on focus lets a typed value replace the old one instead of being
    ''' inserted into it.
    ''' </summary>
    Private Sub txt_GotFocus(sender As Object, e As System.EventArgs) Handles txtIstat.GotFocus, txtAltezza.GotFocus, _
        txtLat_g.GotFocus, txtLat_m.GotFocus, txtLat_s.GotFocus, _
        txtLon_g.GotFocus, txtLon_m.GotFocus, txtLon_s.GotFocus, txtCAP.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' The nation panel appears only for non-Italian places, and AbilitazioneStraniero re-evaluates
    ''' which fields apply. This part runs even during loading. The recalculation flag is set only
    ''' for user changes.
    ''' </summary>
    Private Sub chkItalia_CheckedChanged(sender As Object, e As EventArgs) Handles chkItalia.CheckedChanged
        pnlNazione.Visible = Not chkItalia.Checked
        AbilitazioneStraniero(IsItaliano, IsLombardia)
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        p_RicalcolaMotoreOrario = True
    End Sub
    Private Sub txtNazione_Validated(sender As Object, e As System.EventArgs) Handles txtNazione.Validated
        On Error Resume Next

        AbilitazioneStraniero(IsItaliano, IsLombardia)

    End Sub
    ''' <summary>
    ''' Geographic zone feeds both the monthly 2013 values and the hourly engine. The first is
    ''' recalculated at once, while the second is only flagged.
    ''' </summary>
    Private Sub cmbZonaGeo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZonaGeo.SelectedIndexChanged
        On Error Resume Next
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        ControllaERicalcolaValori_2013()
        p_RicalcolaMotoreOrario = True
    End Sub
    ''' <summary>
    ''' Station choice is manual only when the province-station box is unchecked and the place is
    ''' Italian. Setta_Stazione then picks the station only for user changes.
    ''' </summary>
    Private Sub chkStazioneProvincia_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkStazioneProvincia.CheckedChanged
        On Error Resume Next

        cmbStazione.Enabled = Not chkStazioneProvincia.Checked AndAlso IsItaliano
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        Setta_Stazione()
    End Sub
    Private Sub cmbStazione_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbStazione.SelectedIndexChanged
        On Error Resume Next
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        ControllaERicalcolaValori_2013()
        p_RicalcolaMotoreOrario = True
    End Sub
    ''' <summary>
    ''' Skips an empty region text so a cleared selection does not reload provinces with an invalid
    ''' id. After reloading, no province is selected, forcing the user to choose one in the new
    ''' region.
    ''' </summary>
    Private Sub cmbRegione_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbRegione.SelectedIndexChanged
        On Error Resume Next
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        If String.IsNullOrEmpty(cmbRegione.Text) Then Exit Sub
        CaricaComboProvince(CInt(cmbRegione.SelectedValue))
        cmbProvincia.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Uses SelectionChangeCommitted, so only user picks recalculate wind speed. Programmatic
    ''' SelectedIndex changes, such as the one in btnZonaVento, call CalcolaVelVento_2016
    ''' themselves.
    ''' </summary>
    Private Sub cmbZonaVento_2013_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbZonaVento.SelectionChangeCommitted
        CalcolaVelVento_2016(Nothing)
    End Sub

    ''' <summary>
    ''' Switching to decimal converts the current DMS fields into txtLat and txtLon. Those
    ''' assignments raise txtLat_ValueChanged and txtLon_ValueChanged, which write the DMS fields
    ''' back unless the listener is suspended.
    ''' </summary>
    Private Sub cmbCoord_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbCoord.SelectedIndexChanged
        On Error Resume Next
        pnlCoordSess.Visible = cmbCoord.SelectedIndex = 0
        pnlCoordDec.Visible = cmbCoord.SelectedIndex = 1
        If cmbCoord.SelectedIndex = 1 Then
            txtLat.Value = Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLat_g.Value), CInt(txtLat_m.Value), CDbl(txtLat_s.Value))
            txtLon.Value = Elementi.Comune.Calcola_Coordinate_sessagesimali(CInt(txtLon_g.Value), CInt(txtLon_m.Value), CDbl(txtLon_s.Value))
        End If
    End Sub
    ''' <summary>
    ''' Splits the decimal latitude into degrees, minutes and seconds through Item1 to Item3.
    ''' Setting those fields also raises txtMotoreOrario_ValueChanged, which sets the same flag.
    ''' </summary>
    Private Sub txtLat_ValueChanged(sender As Object, e As System.EventArgs) Handles txtLat.ValueChanged
        On Error Resume Next
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        Dim dms As Tuple(Of Integer, Integer, Double) = Elementi.Comune.Calcola_Coordinate_decimali(CDbl(txtLat.Value))
        txtLat_g.Value = dms.Item1
        txtLat_m.Value = dms.Item2
        txtLat_s.Value = dms.Item3

        p_RicalcolaMotoreOrario = True
    End Sub
    Private Sub txtLon_ValueChanged(sender As Object, e As System.EventArgs) Handles txtLon.ValueChanged
        On Error Resume Next
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        Dim dms As Tuple(Of Integer, Integer, Double) = Elementi.Comune.Calcola_Coordinate_decimali(CDbl(txtLon.Value))
        txtLon_g.Value = dms.Item1
        txtLon_m.Value = dms.Item2
        txtLon_s.Value = dms.Item3
        p_RicalcolaMotoreOrario = True
    End Sub
    ''' <summary>
    ''' Unlike the other handlers, this one sets the flag even while the listener is suspended. Any
    ''' coordinate or altitude change marks the hourly engine for recalculation.
    ''' </summary>
    Private Sub txtMotoreOrario_ValueChanged(sender As Object, e As EventArgs) Handles txtLat_g.ValueChanged, _
            txtLat_s.ValueChanged, txtLat_m.ValueChanged, _
            txtLon_g.ValueChanged, txtLon_s.ValueChanged, txtLon_m.ValueChanged, _
            txtAltezza.ValueChanged
        p_RicalcolaMotoreOrario = True
    End Sub

    ''' <summary>
    ''' The dialog starts from the stored period. Only the day and month of the chosen dates are
    ''' passed on, so the year is ignored.
    ''' </summary>
    Private Sub LinkLabelPeriodoRisc_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPeriodoRisc.LinkClicked
        On Error Resume Next
        Using f As New frm_Comune_PeriodoH
            f.Dal = comune.DataInizio
            f.Al = comune.DataFine
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim gi_mese As Integer = f.Dal.Month
                Dim gf_mese As Integer = f.Al.Month
                Dim gi_giorno As Integer = f.Dal.Day
                Dim gf_giorno As Integer = f.Al.Day
                SettaPeriodoRiscaldamento(gi_mese, gi_giorno, gf_mese, gf_giorno)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Climate data is prepared only when its tab is opened. The hourly standard tab checks and
    ''' recalculates. The tailored tabs build their controls, with the first argument False for
    ''' monthly and True for hourly, matching the reset links below.
    ''' </summary>
    Private Sub TabControlMAIN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlMAIN.SelectedIndexChanged
        On Error Resume Next

        Select Case True
            Case TabControlMAIN.SelectedTab Is TabPageDatiClimaticiStandard

            Case TabControlMAIN.SelectedTab Is TabPageDatiClimaticiOrariStandard
                ControllaERicalcolaOrario()

            Case TabControlMAIN.SelectedTab Is TabPageDatiClimaticiTailored
                DatiClimatici_CreaControlli(False, True)

            Case TabControlMAIN.SelectedTab Is TabPageDatiClimaticiOrariTailored
                DatiClimatici_CreaControlli(True, True)
        End Select

    End Sub

    ''' <summary>
    ''' The dialog receives the current altitude and a value looked up for the project's
    ''' municipality in the program database. txtTrif changes only on OK.
    ''' </summary>
    Private Sub btnTempProgetto_Click(sender As Object, e As EventArgs) Handles btnTrif.Click
        On Error Resume Next
        Using f As New frmTrif(txtAltezza.Value, Elementi.Comune.dammi_TRif_Comune_SqlCE(progettoCorrente.Comune, Programma.Nome_db()))
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtTrif.Value = f.TRif_Nuova
            End If
        End Using


    End Sub
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PicTrif.Click
        MsgBox(My.Resources.Resources.temperatura_esterna_minima_di_, MsgBoxStyle.Information, My.Resources.Resources.Comune)
    End Sub
    ''' <summary>
    ''' Both tailored check boxes share DatiClimaticiTailored_Mostra, which also runs when the
    ''' hourly box is cleared by CtrMotoreOrario_DatiClimatici2_EliminaDatiImportati.
    ''' </summary>
    Private Sub chkTailoredMensili_CheckedChanged(sender As Object, e As EventArgs) Handles chkTailoredMensili.CheckedChanged
        DatiClimaticiTailored_Mostra()
    End Sub
    Private Sub chkTailoredOrario_CheckedChanged(sender As Object, e As EventArgs) Handles chkTailoredOrario.CheckedChanged
        DatiClimaticiTailored_Mostra()
    End Sub
    ''' <summary>
    ''' Resets monthly tailored data to the standard values, but only when the tailored control
    ''' exists and the user confirms losing current data.
    ''' </summary>
    Private Sub LinkTailoredMensili_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkTailoredMensili.LinkClicked
        On Error Resume Next
        If CtrComune_DatiClimatici2 Is Nothing Then Exit Sub
        If MsgBox(My.Resources.Resources.I_dati_correnti_saranno_cancel, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        DatiClimaticiTailored_ResettaStandard(False, True)
    End Sub

    ''' <summary>
    ''' Hourly counterpart of the link above: it passes True as the first argument and needs the
    ''' hourly tailored control.
    ''' </summary>
    Private Sub LinkTailoredOrario_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkTailoredOrario.LinkClicked
        On Error Resume Next
        If CtrMotoreOrario_DatiClimatici2 Is Nothing Then Exit Sub
        If MsgBox(My.Resources.Resources.I_dati_correnti_saranno_cancel, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        DatiClimaticiTailored_ResettaStandard(True, True)

    End Sub

    Private Sub WorkerOrario_DoWork(sender As Object, e As DoWorkEventArgs) Handles WorkerOrario.DoWork
        On Error Resume Next
        ' This runs on a background thread, so ImportaDatiOrari must not touch controls. Errors
        ' are rethrown here, so RunWorkerCompleted receives them in e.Error.
        ImportaDatiOrari()
        ' Err.GetException captures the error skipped by Resume Next. Error handling is switched
        ' off first, because otherwise Resume Next would swallow the Throw as well.
        Dim ex As Exception = Err.GetException()
        On Error GoTo 0
        If ex IsNot Nothing Then Throw ex
    End Sub
    ''' <summary>
    ''' A cancelled run shows nothing. After an error the message is shown, yet MostraDatiOrari
    ''' still runs and displays whatever data is available.
    ''' </summary>
    Private Sub WorkerOrario_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WorkerOrario.RunWorkerCompleted
        On Error Resume Next
        If e.Cancelled Then Exit Sub
        If e.Error IsNot Nothing Then MsgBox(e.Error.Message, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
        MostraDatiOrari()
    End Sub

    ''' <summary>
    ''' Marks the hourly data as imported before ImportatiDatiOrari processes the file for the given
    ''' comune.
    ''' </summary>
    Private Sub CtrMotoreOrario_DatiClimatici1_DatiImportati(comune As Elementi.Comune, tipoFile As frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI) Handles CtrMotoreOrario_DatiClimatici1.DatiImportati
        On Error Resume Next
        p_DatiOrariImportati = True
        ImportatiDatiOrari(comune, tipoFile)
    End Sub
    ''' <summary>
    ''' Undoes an import: clears the flag and the comune's hourly data, deletes the standard XML
    ''' file if present, and recomputes hourly data from the calculation.
    ''' </summary>
    Private Sub CtrMotoreOrario_DatiClimatici1_EliminaDatiImportati(sender As Object, e As EventArgs) Handles CtrMotoreOrario_DatiClimatici1.EliminaDatiImportati
        On Error Resume Next
        p_DatiOrariImportati = False
        comune.DatiClimaticiOrariDaFile = False
        comune.DatiClimaticiOrari = Nothing
        If File.Exists(XML_DatiClimaticiStandard) Then File.Delete(XML_DatiClimaticiStandard)
        CalcolatiDatiOrari()
    End Sub

    ''' <summary>
    ''' Copies the imported hourly climate into the engine's tailored slot and saves it to the
    ''' tailored XML file. Nothing happens when no engine exists yet.
    ''' </summary>
    Private Sub CtrMotoreOrario_DatiClimatici2_DatiImportati(comune As Elementi.Comune, tipoFile As frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI) Handles CtrMotoreOrario_DatiClimatici2.DatiImportati
        On Error Resume Next
        If MotoreOrario Is Nothing = True Then Exit Sub
        MotoreOrario.climateTailored = comune.DatiClimaticiOrari.Clone
        MotoreOrario.SalvaClima(XML_DatiClimaticiTailored, False, True)

    End Sub
    ''' <summary>
    ''' Deleting tailored hourly data unchecks the tailored hourly option, which refreshes the
    ''' tailored view through chkTailoredOrario_CheckedChanged.
    ''' </summary>
    Private Sub CtrMotoreOrario_DatiClimatici2_EliminaDatiImportati(sender As Object, e As EventArgs) Handles CtrMotoreOrario_DatiClimatici2.EliminaDatiImportati
        On Error Resume Next
        chkTailoredOrario.Checked = False
    End Sub

End Class
End Namespace
