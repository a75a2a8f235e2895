' Loads the ventilation and humidification data of a heated zone into the control, checks the
' fields of the room and zone panels before they are saved, and prepares the room panel for a new
' or existing room. Each check function tests the required fields in a fixed order. On the first
' failure it shows a message, focuses the offending control and returns False. It sets the wait
' cursor back to the default before every return. New_Load_Locale suspends the data listener,
' reads or creates the room and its zone into IlLocale and LaZonaR, and loads the sub-controls and
' room data. It then sets up the scheduling control from those objects and finally reactivates the
' listener.
Imports System.Drawing.Drawing2D
Imports RensaTra
Imports RensaTra.Controlli
Imports RensaTra.mdMisuraSTR
Imports System
Imports DevComponents.DotNetBar
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.IO
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Shared
Imports System.Resources
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.DIAGNOSI
Imports Termolog.Archivi.mdCategorieCatastaliUI
Imports Termolog.Strumenti
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports Termolog.IG
Imports Termolog.ArchiviUI.clFabbricatoUI
Imports Termolog.Archivi.mdFabbricato
Imports Termolog.ArchiviUI
Imports LibraryEvidenzia
Imports devDept.Geometry
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.DocIO.Base
Imports Termolog.Archivi.DTB_GEO
Imports Syncfusion.Windows.Forms.Chart

Partial Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

#Region "Private "
#End Region


#Region "LocaleGeneral"

#End Region

#Region "Controlli"
#End Region

#Region "Ventilazione_ZONA"

    ''' <remarks>
    ''' VERSIONE IN USO 01.09.2013
    ''' </remarks>
    Private Sub CaricaDati_Zona_Ventilazione_Nuova(ByVal zonaDaCaricare As Archivi.Edificio.clZonaRiscaldata_11300)
        ' Errors are suppressed, so a statement that fails is skipped and loading goes on with the
        ' next control.
        On Error Resume Next

        ' A fresh room object is built on every call and only carries the zone-level ventilation
        ' services; it replaces whatever pLocalePerVentilazioneDiZona held before.
        pLocalePerVentilazioneDiZona = New clLocale_11300(prog, ClGlobal.folderTemp)

        '''' RIEMPIO I DATI DI VENTILAZIONE AL LIVELLO DI LOCALI
        If zonaDaCaricare.VentilazioneGenerale <> "" Then
            ' The zone keeps its general ventilation as an XML string; when the string is empty
            ' the service collection stays as the constructor left it.
            pLocalePerVentilazioneDiZona.collVentilazione_Servizi.FromXML(zonaDaCaricare.VentilazioneGenerale)
        End If

        If CtrVentilazioneZona1 IsNot Nothing Then
            ' The ventilation control receives the zone, the heating service and the carrier room
            ' filled above, so the XML must be parsed before this call.
            CtrVentilazioneZona1.NewLoad(zonaDaCaricare, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, pLocalePerVentilazioneDiZona)

            ' Only when ventilation is handled at zone level is the air inflow temperature copied
            ' from the service at index 1 of the carrier room.
            If (zonaDaCaricare.boolVentilazione_DiZona = True) Then
                CtrVentilazioneZona1.txtT_ImmissioneFlussoAriac.Value = pLocalePerVentilazioneDiZona.collVentilazione_Servizi(1).PortataDiretta.PortataMeccanica.T_ImmissioneFlussoAria
            End If
        End If

        If chkZona_VentilazionePercentuale IsNot Nothing Then
            chkZona_VentilazionePercentuale.Checked = zonaDaCaricare.VentilazionePercentuale
        End If

        If ventilazioneZona_PannelloQuota IsNot Nothing Then
            ' The quota panel is hidden when the building is flagged as having no ventilation
            ' plant.
            ventilazioneZona_PannelloQuota.Visible = Not prog.EdificioNonDotatoDiImpianto_VENT_2013
        End If

    End Sub
#End Region

#Region "UmDeum"

    ''' <summary>
    ''' Copies the humidification and dehumidification flags, the calculation mode, the activity
    ''' type and the mass flow of the zone into the controls, then fills the dynamic grid and
    ''' refreshes panel visibility.
    ''' </summary>
    Private Sub CaricaDati_Zona_UmDeum(ByVal zonaDaCaricare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        '''' VERSIONE IN USO 04.09.2013 UMIDIFICAZIONE
        chkPresenteUmidificazione.Checked = zonaDaCaricare.boolUmidificazione_Presente
        chkPresenteDeumidificazione.Checked = zonaDaCaricare.boolDeumidificazione_Presente
        RadioUmDeum_Dettagliato.Checked = zonaDaCaricare.boolUmDeum_Dettagliata
        ' The simplified radio is derived from the detailed one, so the two always show opposite
        ' states.
        RadioUmDeum_Semplificato.Checked = Not RadioUmDeum_Dettagliato.Checked

        '''' TIPOLOGIA ATTIVITA
        cmbUmDeum_TipoAttivita.SelectedIndex = clZonaRiscaldata_11300.UmDeum_TipoAttivita_DaEnum_aIndex(zonaDaCaricare.Classificazione, zonaDaCaricare.SubClassificazione, zonaDaCaricare.UmDeum_TipoAttivita)

        '''' PORTATA MASSICA
        txtPortataMassica.Value = zonaDaCaricare.UmDeum_PortataMassica

        '' CARICO GRIGLIA UMDEUM REGIME DINAMICO
        CaricaDati_Zona_UmDeum_GridUmDeum(zonaDaCaricare)

        ' The visibility refresh runs last so that it sees the checkbox and radio states set
        ' above.
        Visibile_ExpandablePanel_ZONA_UmDeum_PermettiDettagliata_UmDeum()

    End Sub
#End Region

#Region "Pannello-LOCALE"


#Region "ControlliCampi"


    ''' <summary>
    ''' Controllo appena inizia a digitare un locale (prima del Submit)
    ''' </summary>
    Private Function ControlliCampi_Locale() As Boolean
        ' Under Resume Next, an error raised while evaluating an If condition continues into that
        ' If block. A conversion error in a check therefore shows the message and returns False
        ' instead of skipping the check.
        On Error Resume Next

        ' The wait cursor stays on while the checks run, and each exit path below puts the default
        ' cursor back.
        Me.Cursor = Cursors.WaitCursor

        '''' ANAGRAFICA LOCALE
        If Trim(txtDescrizione_Locale.Text) = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_descr1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            txtDescrizione_Locale.Focus()
            Me.Cursor = Cursors.Default
            Return False
        Else
            ' controllaCaratteriVietati returns the position of an invalid character, or zero when
            ' the text is accepted. A return of 3 produces the message with position 3 inserted
            ' between the two resource strings.
            Dim nRet As Integer = controllaCaratteriVietati(Trim(txtDescrizione_Locale.Text), False)
            If nRet > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & nRet & My.Resources._della_descrizione_del_locale, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtDescrizione_Locale.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If

        ' The room type is required only when the combo has items; an empty list lets the room
        ' pass. Plain And evaluates both operands.
        If cmbTipologiaAmbiente.Items.Count > 0 And cmbTipologiaAmbiente.SelectedIndex = -1 Then
            MsgBox(My.Resources.E_necessario_selezionare_la_ti0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            cmbTipologiaAmbiente.Focus()
            Me.Cursor = Cursors.Default
            Return False
        End If

        ' The empty text is tested first, then the numeric Value of the inner box. A value of 0 is
        ' rejected, while a negative value passes this test.
        If txtSupUtile_Locale.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor34, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtSupUtile_Locale.Focus()
            Me.Cursor = Cursors.Default
            Return False

        Else
            If CDbl(txtSupUtile_Locale.TextBox.Value) = 0.0 Then
                MsgBox(My.Resources.Il_valore_della_superficie_uti, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtSupUtile_Locale.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If

        If txtHMediaNetta_Locale.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor35, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtHMediaNetta_Locale.Focus()
            Me.Cursor = Cursors.Default
            Return False

        Else
            If CDbl(txtHMediaNetta_Locale.TextBox.Value) = 0.0 Then
                MsgBox(My.Resources.Il_valore_della_dell_altezza_m1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtHMediaNetta_Locale.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If


        ' Volume is checked on its own, with no consistency check against area times height here.
        ' An area of 20 and a height of 2.7 with a volume of 10 passes.
        If txtVNetto_Locale.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor36, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtVNetto_Locale.Focus()
            Me.Cursor = Cursors.Default
            Return False

        Else
            If CDbl(txtVNetto_Locale.TextBox.Value) = 0.0 Then
                MsgBox(My.Resources.Il_valore_del_volume_netto_del0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtVNetto_Locale.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If

        '''' CONTROLLO IGCOST
        If CtrLOCALE_CARICOESTIVO1 IsNot Nothing Then
            ' The summer load control is validated only when it exists and is visible; a hidden
            ' panel does not block saving.
            If CtrLOCALE_CARICOESTIVO1.Visible Then
                If Not CtrLOCALE_CARICOESTIVO1.ControlliCampi() Then
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If
        End If

        '''' CONTROLLO IGCO
        If CtrLOCALE_CARICOINVERNALE1 IsNot Nothing Then
            If CtrLOCALE_CARICOINVERNALE1.Visible Then
                If Not CtrLOCALE_CARICOINVERNALE1.ControlliCampi() Then
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If
        End If

        '''' CONTROLLO VENTILAZIONE INVERNALE
        If ventilazioneLocale_H IsNot Nothing AndAlso Not ventilazioneLocale_H.ControlliCampi() AndAlso ventilazioneLocale_H.Visible Then
            ' Because of the AndAlso order, the ventilation check runs whenever the control
            ' exists. Visibility is tested only after the check fails, so a hidden control that
            ' fails does not block saving.
            Me.Cursor = Cursors.Default
            Return False
        End If

        '''' CONTROLLO VENTILAZIONE ESTIVA
        If ventilazioneLocale_C IsNot Nothing AndAlso Not ventilazioneLocale_C.ControlliCampi() AndAlso ventilazioneLocale_C.Visible Then
            ' The summer ventilation control follows the same order: checked first, then blocking
            ' only if visible.
            Me.Cursor = Cursors.Default
            Return False
        End If

        '''' CONTROLLO VENTILAZIONE VENTILATIVA
        If ventilazioneLocale_V IsNot Nothing AndAlso Not ventilazioneLocale_V.ControlliCampi() AndAlso ventilazioneLocale_V.Visible Then
            ' The third ventilation control also follows the same order: checked first, then
            ' blocking only if visible.
            Me.Cursor = Cursors.Default
            Return False
        End If


        ''' CONTROLLO STAGIONALE
        If ctrScheduleLocale IsNot Nothing Then
            ' Unlike the panels above, the seasonal schedule is checked whenever the control
            ' exists, regardless of its visibility.
            If Not ctrScheduleLocale.Controlla Then
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If
        ' Reached only when every check above has passed.
        Me.Cursor = Cursors.Default
        Return True

    End Function
#End Region



#End Region

#Region "Pannello-ZONA"


#Region "ControlliCampi"

    ''' <summary>
    ''' Controllo appena inizia a digitare un locale (prima del Submit)
    ''' </summary>
    Private Function ControlliCampi_Zona() As Boolean
        ' As in the room checks, an error inside an If condition continues into the block, so the
        ' field is reported as invalid.
        On Error Resume Next

        Dim nRet As Integer


        Me.Cursor = Cursors.WaitCursor

        '''' ANAGRAFICA ZONA
        If Trim(txtDescrizione_Zona.Text) = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_descr0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtDescrizione_Zona.Focus()
            Me.Cursor = Cursors.Default
            Return False

        Else

            ' A positive return value is the position of the first invalid character in the zone
            ' description.
            Dim nRetCaratteri As Integer = controllaCaratteriVietati(Trim(txtDescrizione_Zona.Text), False)
            If nRetCaratteri > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & nRetCaratteri & My.Resources._della_descrizione_della_zona, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtDescrizione_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If


        ' Classification is always required, unlike the room type, which is skipped when its list
        ' is empty.
        If cmbClassificazione.SelectedIndex = -1 Then
            MsgBox(My.Resources.E_necessario_classificare_la_z, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            cmbClassificazione.Focus()
            Me.Cursor = Cursors.Default
            Return False
        End If


        '''' GEOMETRIA
        If chkRicavaDimensioniGrafica.Checked = False Then


            ' All geometry checks, including the area and volume comparisons below, run only when
            ' dimensions are not derived from the graphics; with that option checked they are
            ' skipped.
            If txtSupLorda_Zona.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor28, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtSupLorda_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False

            Else
                ' Here the Text itself is converted rather than the numeric Value used by the
                ' other fields.
                If CDbl(txtSupLorda_Zona.Text) = 0.0 Then
                    MsgBox(My.Resources.Il_valore_della_superficie_in_, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtSupLorda_Zona.Focus()
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If

            If txtHMediaLorda_Zona.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor27, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtHMediaLorda_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False

            Else
                If CDbl(txtHMediaLorda_Zona.TextBox.Value) = 0.0 Then
                    MsgBox(My.Resources.Il_valore_della_dell_altezza_m0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtHMediaLorda_Zona.Focus()
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If


            If txtVLordo_Zona.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor30, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtVLordo_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False

            Else
                If CDbl(txtVLordo_Zona.TextBox.Value) = 0.0 Then
                    MsgBox(My.Resources.Il_valore_del_volume_lordo_del, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtVLordo_Zona.Focus()
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If


            ' When this field is disabled, its empty and zero checks are skipped, but its value
            ' still enters the useful-versus-gross area comparison below.
            If txtSupUtile_Zona.Enabled = True Then       'Solo se non è attiva la modalità semplificata

                If txtSupUtile_Zona.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor37, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtSupUtile_Zona.Focus()
                    Me.Cursor = Cursors.Default
                    Return False

                Else
                    If CDbl(txtSupUtile_Zona.TextBox.Value) = 0.0 Then
                        MsgBox(My.Resources.Il_valore_della_superficie_uti0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        txtSupUtile_Zona.Focus()
                        Me.Cursor = Cursors.Default
                        Return False
                    End If
                End If
            End If

            If txtHMediaNetta_Zona.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor26, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtHMediaNetta_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False

            Else
                If CDbl(txtHMediaNetta_Zona.TextBox.Value) = 0.0 Then
                    MsgBox(My.Resources.Il_valore_della_dell_altezza_m, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtHMediaNetta_Zona.Focus()
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If


            ' When the net volume is disabled, its own checks are skipped, but it still takes part
            ' in the net-versus-gross comparison.
            If txtVNetto_Zona.Enabled = True Then         'Solo se non è attiva la modalità semplificata

                If txtVNetto_Zona.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor31, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtVNetto_Zona.Focus()
                    Me.Cursor = Cursors.Default
                    Return False

                Else
                    If CDbl(txtVNetto_Zona.TextBox.Value) = 0.0 Then
                        MsgBox(My.Resources.Il_valore_del_volume_netto_del, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        txtVNetto_Zona.Focus()
                        Me.Cursor = Cursors.Default
                        Return False
                    End If
                End If
            End If


            Dim val0 As Double
            Dim val1 As Double

            ' Useful area may equal but not exceed gross area. A useful area of 120 with a gross
            ' area of 100 is rejected, while 100 against 100 passes.
            val0 = txtSupUtile_Zona.TextBox.Value
            val1 = txtSupLorda_Zona.TextBox.Value
            If val0 > val1 Then
                MsgBox(My.Resources.Il_valore_della_superficie_in_1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtSupUtile_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If
            ' The same rule applies to volumes: a net volume of 310 with a gross volume of 300 is
            ' rejected.
            val0 = txtVNetto_Zona.TextBox.Value
            val1 = txtVLordo_Zona.TextBox.Value
            If val0 > val1 Then
                MsgBox(My.Resources.Il_valore_del_volume_netto_è_m, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtVNetto_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return False
            End If

        End If


        ' Domestic hot water checks apply only while the zone's hot water panel is visible.
        If PanelACS_ZONA.Visible Then

            ' When chkQwnd is unchecked and shower heat recovery is checked, the count of showers
            ' with recovery must be non-zero.
            If Not chkQwnd.Checked AndAlso chkDocce.Checked Then
                If txtDocceRecupero.Value = 0 Then
                    MsgBox("Se è attivo il recuperatore di calore dalle docce deve essere presente almeno una doccia con recupero.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtDocceRecupero.Focus()
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If


            '''''' NUOVI CONTROLLI PER Fab-ACS-Non-Residenziale
            If PanelACS_ZONA_nonRes.Visible Then
                ''' Controllo su presenza di zona con fabb-ACS-Non-Res almeno
                ''' un fabbisogno 

                If Grid_TipoAttivita_ACS.RowCount = 0 Then
                    ' A non-residential hot water panel with no rows in the activity grid is
                    ' rejected before the rows are scanned.
                    MsgBox(My.Resources.E_necessario_inserire_almeno_u1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Grid_TipoAttivita_ACS.Focus()
                    Me.Cursor = Cursors.Default
                    Return False
                End If

                ' Rows are scanned from 1 to RowCount, reading the activity text in column 1. The
                ' first row with empty text ends the scan, so rows after a blank one are not
                ' checked.
                For i = 1 To Grid_TipoAttivita_ACS.RowCount
                    If Grid_TipoAttivita_ACS(i, 1).Text <> "" Then
                        ' The activity text is turned into its enum so that the next call can tell
                        ' whether this activity needs the Nu parameter.
                        Dim V_TipoAttivita_ACS As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaString_aEnum(Grid_TipoAttivita_ACS(i, 1).Text)
                        If mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_RichiedeNu(V_TipoAttivita_ACS) Then
                            ' Nu is read from column 3. If the conversion fails, nu keeps its
                            ' initial 0 and the row is rejected by the test below.
                            Dim nu As Double = CDbl(Grid_TipoAttivita_ACS(i, 3).CellValue)
                            If nu <= 0 Then
                                MsgBox("Il parametro Nu per il calcolo del fabbisogno di ACS" & Archivi.My.Resources.Resources._non_può_essere_nullo_o_negati, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                                Grid_TipoAttivita_ACS.Focus()
                                Me.Cursor = Cursors.Default
                                Return False
                            End If
                        End If
                    Else
                        Exit For
                    End If
                Next

            End If

        End If

        ' nRet is passed here with its initial zero, since nothing above assigns it. On failure
        ' the focus goes to the annual days field.
        If controllaGGAcs(nRet) = False Then
            txtGGAnno_11300.Focus()
            Me.Cursor = Cursors.Default
            Return False
        End If

        ''' CONTROLLO STAGIONALE
        If ctrSchedule1 IsNot Nothing Then
            ' As for rooms, the zone schedule is checked whenever the control exists.
            If Not ctrSchedule1.Controlla Then
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If

        ''' CONTROLLO VENTILAZIONE
        If CtrVentilazioneZona1 IsNot Nothing AndAlso CtrVentilazioneZona1.ControlliCampi() = False AndAlso CtrVentilazioneZona1.Visible = True Then
            ' Reached only when the zone ventilation control exists, its check fails and it is
            ' visible. The check itself runs even when the control is hidden.
            Me.Cursor = Cursors.Default
            Return False
        End If

        ' Every zone check has passed.
        Me.Cursor = Cursors.Default
        Return True

    End Function

#End Region

#End Region

    ''' <summary>
    ''' IlLocale is always replaced by a new object before the read, and errors are suppressed, so a
    ''' failing read does not stop the caller.
    ''' </summary>
    Private Sub RecuperaLocaleDaDB(ByVal _idLocale_ As Integer)
        On Error Resume Next

        IlLocale = New clLocale_11300(prog, folderTemp)
        IlLocale.readFromDB(Nothing, _idLocale_)

    End Sub


    ''' <summary>
    ''' LaZonaR is replaced the same way and then read by zone id.
    ''' </summary>
    Private Sub RecuperaZonaDaDB(ByVal _IdZona_ As Integer)
        On Error Resume Next

        LaZonaR = New clZonaRiscaldata_11300(prog, folderTemp)
        LaZonaR.readFromDB(Nothing, _IdZona_, True, False)

    End Sub


    ''' <summary>
    ''' Entry point of the room panel. The order of steps matters because the zone id comes from the
    ''' loaded room, and the sub-controls and schedule use the room and zone objects set up first.
    ''' </summary>
    Public Sub New_Load_Locale(ByVal _Owner As frmTermolog,
                               ByVal folder As String,
                               ByVal Ledificio As Edificio,
                               ByVal _IdLocale As Integer,
                               ByVal _IdZona As Integer)
        On Error Resume Next

        ' The tailored option is shown only outside certification-only mode and when the dynamic
        ' engine is enabled.
        pMostraTailored = Not prog.SoloCERTIFICAZIONE AndAlso AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True)

        ' pEsci is set for the whole loading phase and cleared only after the room data have been
        ' loaded into the controls.
        pEsci = True

        ' The listener is reset and suspended here and reactivated only as the very last step, so
        ' every control update made during loading happens with it off.
        dataListener.ResetListener()
        dataListener.SospendiListener()

        Soggetto = E_SOGGETTO.LOCALE

        Owner_frmTermolog = _Owner

        foldertemp = folder

        pEdificio = Ledificio

        idLocale = _IdLocale


        ''' CONTROLLO ESISTENZA LOCALE SU DB
        ''' se locale esiste su db, si sta facendo una modifica
        If idLocale > 0 Then

            ' For an existing room the room is read first, because the zone to load comes from its
            ' IdZona rather than from the _IdZona argument.
            RecuperaLocaleDaDB(idLocale)

            RecuperaZonaDaDB(IlLocale.IdZona)

        Else

            ' For a new room a new GUID string is assigned and the zone id comes from the
            ' argument. LaZonaR is not reloaded in this branch, so it keeps whatever zone the
            ' control already holds.
            IlLocale = New clLocale_11300(prog, foldertemp)
            '' ASSEGNARE ID
            IlLocale.GUID = System.Guid.NewGuid.ToString
            IlLocale.IdZona = _IdZona

        End If

        ' Initialisation runs before the load controls receive the building and zone, and before
        ' the room data are loaded.
        Inizializza()

        ' The summer and winter load controls both receive the same building and zone objects.
        If CtrLOCALE_CARICOESTIVO1 IsNot Nothing Then CtrLOCALE_CARICOESTIVO1.NewLoad(Me, foldertemp, pEdificio, LaZonaR)
        If CtrLOCALE_CARICOINVERNALE1 IsNot Nothing Then CtrLOCALE_CARICOINVERNALE1.NewLoad(Me, foldertemp, pEdificio, LaZonaR)

        '''' CARICAMENTO DEL RILEVIO DATI DI LOCALE 
        CaricaDati_Locale()

        pEsci = False

        ' The geometry picture is shown exactly when the useful area field of the room is
        ' disabled.
        pctDatiGeoLocale.Visible = Not txtSupUtile_Locale.Enabled

        ' A new room (id 0) is passed True and an existing room is passed False.
        FlipModificato(idLocale = 0)

        If ctrScheduleLocale IsNot Nothing Then
            ' The schedule control gets the zone and room identifiers, plus their net volumes and
            ' useful areas, before its own loading runs.
            ctrScheduleLocale.GUIDZONA = LaZonaR.GUID
            ctrScheduleLocale.GUIDLOCALE = IlLocale.GUID
            ctrScheduleLocale.VolumeNettoZona = LaZonaR.VolumeNetto
            ctrScheduleLocale.VolumeNettoLocale = IlLocale.VolumeNetto
            ctrScheduleLocale.SUtileZona = LaZonaR.SupUtile
            ctrScheduleLocale.SUtileLocale = IlLocale.SUtile
            If idLocale = 0 Then
                '''' DETTIENE SEMPRE O UN VALORE DI DEFAULT O IL VALORE DELL' ULTIMO SCHEDULING DI ZONA
                Dim lstCalendari As List(Of clScheduling) = Scheduling_CreaStagionale(LaZonaR, IlLocale)
                ' pScheduling is read only after Scheduling_CreaStagionale has run, and then the
                ' calendars it returned are applied to the control.
                ctrScheduleLocale.Scheduling = pScheduling
                ctrScheduleLocale.ApplicaSchedulingSuCalendario(lstCalendari)
            Else
                ' For an existing room the schedule is read fresh from the temporary folder
                ' instead of being built from the zone.
                pScheduling = getSchedulingFresh(folderTemp)
                ctrScheduleLocale.Scheduling = pScheduling
            End If

            ' New_Load runs only after all the properties above are set, so it works with the
            ' final zone, room and schedule values.
            ctrScheduleLocale.New_Load()
        End If

        ' Reactivating the listener here means that only changes made after loading reach it.
        dataListener.AttivaListener()

    End Sub

End Class
