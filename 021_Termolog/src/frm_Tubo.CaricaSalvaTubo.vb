' Lets the user edit one pipe (`tubo`) in a dialog, copying its fields into the controls and back.
' `CaricaTubo` fills the controls from `tubo`. Change handlers recompute U through `CalcolaU`, set
' `pModificato` and show or hide panels and the climatised-zones tab as the disposition changes.
' `OK_Button_Click` checks the inputs, then calls `SalvaTubo`, which writes every control back
' into the same `tubo` object before the dialog closes with OK. Under `On Error Resume Next`, a
' statement that fails is skipped and the method continues with the next line.
Imports Syncfusion.Windows.Forms
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ClGlobal.Costanti
Imports TERMOLOG.Archivi.clTubazione
Imports TERMOLOG.Strumenti
Imports DevComponents.AdvTree

Imports System.Windows.Forms.DataVisualization.Charting
Imports TXTextControl.DocumentServer.PDF
Imports RensaTra

Partial Public Class frm_Tubo
    Inherits LogicalForm


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next

        ' The three locals start at 0 by default, so text that is not numeric is rejected by the
        ' `<= 0` checks below. For example, "abc" or "-3" in the length box both end up at
        ' `lunghezza <= 0`.
        Dim lunghezza As Single
        Dim scan As Single
        Dim uutente As Single


        If txtDescrizione.Text.Trim = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_descr, vbExclamation, My.Resources.Attenzione)
            TabControl1.SelectedIndex = 0
            txtDescrizione.Focus()
            Exit Sub
        End If

        ' `IsNumeric` and `CSng` accept group separators, so text produced by the "#,##0.00"
        ' format, such as "1,234.50", reads back as 1234.5.
        If IsNumeric(txtL.Text) Then
            lunghezza = CSng(txtL.Text)
        End If

        If lunghezza <= 0 Then
            MsgBox(My.Resources.E_necessario_controllare_il_va, vbExclamation, My.Resources.Attenzione)
            TabControl1.SelectedIndex = 1
            txtL.Focus()
            Exit Sub
        End If

        scan = 0
        If IsNumeric(txtd.Text) Then
            scan = CSng(txtd.Text)
        End If

        If scan <= 0 Then
            MsgBox(My.Resources.E_necessario_controllare_il_di, vbExclamation, My.Resources.Attenzione)
            TabControl1.SelectedIndex = 1
            txtd.Focus()
            Exit Sub
        End If


        'controlli trasmittanza
        If PanelPSI.Visible = True Then
            ' When `txtU` holds "variabile" or "calcolata", `IsNumeric` fails and `uutente` stays
            ' 0. The next test still lets those two words pass, so the error appears only for
            ' other non-numeric text, zero or negative values.
            If IsNumeric(txtU.Text) Then
                uutente = CSng(txtU.Text)
            End If
            If txtU.Text <> "variabile" AndAlso txtU.Text <> "calcolata" AndAlso uutente <= 0 Then
                MsgBox(My.Resources.La_trasmittanza_U_non_può_esse, vbExclamation, My.Resources.Attenzione)
                TabControl1.SelectedIndex = 1
                txtU.Focus()
                Exit Sub
            End If
        End If

        ' Lambda, diameter, layer count and imposed U fields that can be edited must be numeric,
        ' otherwise their assignment in SalvaTubo would fail silently.
        For Each campo As Control In New Control() {txtLambdaG, txtLambda1, txtLambda2, txtLambda3, txtLambda4, txtLambda5, txtLambda6, _
            txtD1, txtD2, txtD3, txtD4, txtD5, txtD6, cmbNStratiIsolanti, txtUiImposta, txtUeImposta}
            ' Disabled fields are skipped, so a layer the current settings do not use may hold any
            ' text. The first enabled field that fails selects the data tab and takes the focus.
            If campo.Enabled AndAlso Not IsNumeric(campo.Text) Then
                MsgBox(My.Resources.E_necessario_controllare_il_va, vbExclamation, My.Resources.Attenzione)
                TabControl1.SelectedIndex = 1
                campo.Focus()
                Exit Sub
            End If
        Next

        ' `SalvaTubo` runs only after every check above has passed, so `tubo` is modified only
        ' when the dialog is confirmed.
        SalvaTubo()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Confirmation is asked only when some handler has set `pModificato`. Answering No leaves
        ' the dialog open and the result unchanged.
        If pModificato = True Then
            If MsgBox(Programma.Msgbox_Abbandonare(), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmbDisposizione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDisposizione.SelectedIndexChanged

        On Error Resume Next

        pModificato = True

        ' The disposition decides three things: whether the zone panel is usable, whether the
        ' opaque-structure panel is enabled (and, with `nascondiCampiInattivi`, visible), and
        ' whether the climatised-zones tab is present.
        PanelZonaCompetenza_Enabled()
        PanelOpaca.Enabled = clTubazione.E_Disposizione_2013_Richiede_Struttura_di_alloggiamento(clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))
        If nascondiCampiInattivi Then
            PanelOpaca.Visible = clTubazione.E_Disposizione_2013_Richiede_Struttura_di_alloggiamento(clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))
        End If

        Visualizza_Rimuovi_TabZoneClimatizzate()

    End Sub
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLambdaG.TextChanged, _
        txtLambda1.TextChanged, txtLambda2.TextChanged, txtLambda3.TextChanged, txtLambda4.TextChanged, txtLambda5.TextChanged, txtLambda6.TextChanged, _
        txtd.TextChanged, _
        txtD1.TextChanged, txtD2.TextChanged, txtD3.TextChanged, txtD4.TextChanged, txtD5.TextChanged, txtD6.TextChanged, _
        txtz.TextChanged, txtE.TextChanged

        ' Recomputes U on every edit of a lambda, diameter, `z` or `E` field. This handler does
        ' not set `pModificato`.
        CalcolaU()

    End Sub
    Private Sub cmbPrecalcolate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPrecalcolate.SelectedIndexChanged

        CalcolaU()
        pModificato = True

    End Sub
    Private Sub chkUAutomatica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUAutomatica.CheckedChanged

        pModificato = True

        ' In automatic mode `txtU` becomes read-only with the form's background colour and is
        ' refilled by `CalcolaU`. In manual mode it turns white and keeps whatever the user types.
        If chkUAutomatica.Checked = True Then
            txtU.ReadOnly = True
            txtU.BackColor = BackColor
            CalcolaU()
        Else
            txtU.ReadOnly = False
            txtU.BackColor = Color.White
        End If

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        On Error Resume Next

        ' Cycles through the pipe types and wraps at the end. With 3 items, index 2 goes back to
        ' 0.
        If cmbTipo.SelectedIndex < cmbTipo.Items.Count - 1 Then
            cmbTipo.SelectedIndex += 1
        Else
            cmbTipo.SelectedIndex = 0
        End If

    End Sub

    Private Sub cmbZonaCompetenza_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZonaCompetenza.SelectedIndexChanged

        pModificato = True

    End Sub

    Private Sub chkStaffaggiLinea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStaffaggiLinea.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkValvolaMiscelatrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkValvolaMiscelatrice.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkPompaCircolazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPompaCircolazione.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkFlangiaBocchettone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlangiaBocchettone.CheckedChanged
        pModificato = True
    End Sub

    Private Sub PictureBoxD1_2_Click(sender As Object, e As EventArgs) Handles PictureBoxD1.Click, PictureBoxD2.Click
        MsgBox(My.Resources.Diametro_esterno_del_tubo_comp, vbInformation, "TERMOLOG")
    End Sub

    Private Sub PictureBox_d_piccola_Click(sender As Object, e As EventArgs) Handles PictureBox_d_piccola.Click

        Dim testo As String

        testo = My.Resources.Diametro_esterno_della_sola_tu

        ' For hot-water pipes the help text is changed to refer to the internal diameter instead of
        ' the external one.
        If tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W Then
            testo = testo.Replace(My.Resources.esterno1, My.Resources.interno1)
        End If

        MsgBox(testo, vbInformation, "TERMOLOG")
    End Sub

    Private Sub cmdAiuto_Click(sender As Object, e As EventArgs) Handles cmdAiuto.Click
        ' Each click toggles the suggestion list between shown and hidden.
        ListView_Suggerisci.Visible = Not ListView_Suggerisci.Visible
    End Sub

    Private Sub chkUiUeImposte_CheckedChanged(sender As Object, e As EventArgs) Handles chkUiUeImposte.CheckedChanged

        On Error Resume Next

        ' The imposed Ui/Ue fields and the opaque-structure choice are mutually exclusive on
        ' screen. Checking the box shows the first and hides the second.
        lblUiImposto.Visible = chkUiUeImposte.Checked
        txtUiImposta.Visible = chkUiUeImposte.Checked
        lblUMUiImposta.Visible = chkUiUeImposte.Checked
        lblUeImposto.Visible = chkUiUeImposte.Checked
        txtUeImposta.Visible = chkUiUeImposte.Checked
        lblUMUeImposta.Visible = chkUiUeImposte.Checked

        lblOpaca.Visible = Not chkUiUeImposte.Checked
        cmbOpaca.Visible = Not chkUiUeImposte.Checked

    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint


        On Error Resume Next

        Dim pic As PictureBox = CType(sender, PictureBox)

        ' One is subtracted from width and height because `DrawRectangle` paints the right and
        ' bottom edges at x+width and y+height. This keeps the 1-pixel silver border inside the
        ' picture.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pic.Width - 1, pic.Height - 1)

    End Sub

    Public Sub Mostra(ByVal nome As Boolean, ByVal lunghezza As Boolean, ByVal diametro As Boolean)

        ' This method only stores the three flags in fields and touches no control.
        _nome = nome
        _lunghezza = lunghezza
        _diametro = diametro

    End Sub
    Private Sub CaricaTubo()

        On Error Resume Next

        ' Setting the text boxes below can raise their `TextChanged` handlers, so `CalcolaU` may
        ' run several times while loading.
        txtDescrizione.Text = ControlliStringhe.controlloStringaDaVisualizzare(tubo.Descrizione)
        cmbTipo.SelectedIndex = tubo.Tipo
        txtL.Text = Format(tubo.Lunghezza, "#,##0.00")

        cmbDisposizione.Text = clTubazione.E_Disposizione_2013_DaEnum_aString(tubo.Disposizione_2013)

        ' The zone combo items carry an ID in `InfoAggiuntiva`. For heated zones, a positive value
        ' is a heated zone (`IDZR`) and a negative value is an adjoining zone. For example,
        ' `ID_ZonaConfinante_2013` = 7 selects the item whose value is -7, and `SalvaTubo` turns
        ' that back into 7 with `Math.Abs`.
        Select Case clTubazione.E_Disposizione_2013_ComeCalcoloTa(tubo.Disposizione_2013)

            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                If tubo.IDZR > 0 Then
                    'a centrale
                    For Each re As clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                        If re.InfoAggiuntiva = tubo.IDZR Then
                            cmbZonaCompetenza.SelectedItem = re
                            Exit For
                        End If
                    Next
                Else
                    If tubo.ID_ZonaConfinante_2013 > 0 Then 'locale che fa parte di una zona continua definita su piu locali
                        For Each re As clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                            If re.InfoAggiuntiva = -tubo.ID_ZonaConfinante_2013 Then
                                cmbZonaCompetenza.SelectedItem = re
                                Exit For
                            End If
                        Next
                    End If
                End If
            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre
                For Each re As clElementoComboInfoAggiuntiva In cmbZonaCompetenza.Items
                    If re.InfoAggiuntiva = tubo.ID_ZonaConfinante_2013 Then
                        cmbZonaCompetenza.SelectedItem = re
                        Exit For
                    End If
                Next
        End Select

        ' When no item matches `ID_Opaca_2013` (for example 0), the combo selection is left
        ' unchanged.
        For Each re As clElementoComboInfoAggiuntiva In cmbOpaca.Items
            If re.InfoAggiuntiva = tubo.ID_Opaca_2013 Then
                cmbOpaca.SelectedItem = re
                Exit For
            End If
        Next

        If tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W Or tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W Then
            Select Case tubo.Appartenenza_2013
                Case clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario
                    ' For a secondary-circuit pipe, the combo works as a two-way switch: index 0
                    ' means the pipe is not upstream of the valve and index 1 means it is.
                    ' `SalvaTubo` maps it back the same way.
                    If tubo.boolAMonteValvola_sc_2013 = False Then
                        cmbSecondarioTerziario_2013.SelectedIndex = 0
                    Else
                        cmbSecondarioTerziario_2013.SelectedIndex = 1
                    End If
                Case clTubazione.E_APPARTENENZA_2013.Di_Terziario
                    ' Tertiary pipes pick their emission terminal by GUID among the combo's items.
                    ' With no match, the selection is left as it is.
                    For Each utilizzatore As Archivi.cl_Ramificazione_TerminaleEmissione In cmbSecondarioTerziario_2013.Items
                        If utilizzatore.GUID = tubo.GUID_TerminaleEmissione_tr_2013 Then
                            cmbSecondarioTerziario_2013.SelectedItem = utilizzatore
                            Exit For
                        End If
                    Next
            End Select
        End If

        chkEscludiRecupero_2013.Checked = tubo.boolEscludiRecupero_2013

        chkUiUeImposte.Checked = tubo.boolUiUeImposte_2013
        ' The textbox named Ui holds Ui_Imposta_2013 and the one named Ue holds Ue_Imposta_2013.
        ' SalvaTubo writes them back the same way, so change both places together.
        txtUiImposta.Text = Format(tubo.Ui_Imposta_2013, "#,##0.000")
        txtUeImposta.Text = Format(tubo.Ue_Imposta_2013, "#,##0.000")

        ' Called before the remaining fields, so the zone list is filled and its checks are
        ' restored from `tubo.listaID_ZoneClimatizzate_2013`.
        Mostra_ZoneClimatizzate()

        chkStaffaggiLinea.Checked = tubo.chkStaffaggiLinea
        chkPompaCircolazione.Checked = tubo.chkPompaCircolazione
        chkValvolaMiscelatrice.Checked = tubo.chkValvolaMiscelatrice
        chkFlangiaBocchettone.Checked = tubo.chkFlangiaBocchettone

        ' `cmbNStratiIsolanti.Text` is set from the stored count. `SalvaTubo` reads it back with
        ' `CInt`.
        cmbNStratiIsolanti.Text = tubo.NStratiIsolanti
        txtLambdaG.Text = Format(tubo.Lambda_G, "#,##0.000")
        txtd.Text = CStr(tubo.Diametro_est)
        txtLambda1.Text = Format(tubo.Lambda(1), "#,##0.000")
        txtD1.Text = CStr(tubo.Diametro(1))
        txtLambda2.Text = Format(tubo.Lambda(2), "#,##0.000")
        txtD2.Text = CStr(tubo.Diametro(2))
        txtLambda3.Text = Format(tubo.Lambda(3), "#,##0.000")
        txtD3.Text = CStr(tubo.Diametro(3))
        txtLambda4.Text = Format(tubo.Lambda(4), "#,##0.000")
        txtD4.Text = CStr(tubo.Diametro(4))
        txtLambda5.Text = Format(tubo.Lambda(5), "#,##0.000")
        txtD5.Text = CStr(tubo.Diametro(5))
        txtLambda6.Text = Format(tubo.Lambda(6), "#,##0.000")
        txtD6.Text = CStr(tubo.Diametro(6))

        lblAlfa.Text = Format(tubo.Alfa, "#,##0.00")
        txtz.Text = Format(tubo.Z, "#,##0.00")
        txtE.Text = Format(tubo.E, "#,##0.00")

        ' `chkUAutomatica` is set before `txtU`. Its handler runs only if the checked state
        ' changes; it sets `pModificato` and, when automatic, fills `txtU` through `CalcolaU`.
        ' Only a manual U is written back into `txtU`, with four decimals.
        chkUAutomatica.Checked = tubo.calcoloUAutomatico
        If tubo.calcoloUAutomatico = False Then txtU.Text = Format(tubo.Uutente, "#,##0.0000")
        ' Setting the precalculated index last raises `cmbPrecalcolate_SelectedIndexChanged`,
        ' which recalculates U once more and sets `pModificato`.
        cmbPrecalcolate.SelectedIndex = tubo.cmbPrecalcolateIndex

    End Sub
    ''' <summary>
    ''' Fills the list only for the hot-water system's own pipes (the zones that system serves). For other pipes the list is left as it is.
    ''' </summary>
    Private Sub Mostra_ZoneClimatizzate()

        On Error Resume Next

        If Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_SI) Then
            Exit Sub
        End If

        ' The list is rebuilt from scratch on each call, so repeated loads do not duplicate rows.
        ListViewZoneClimatizzate.Items.Clear()

        Dim zr As New clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
        ' All heated zones of the current building are read without a filter, then narrowed in the
        ' loop below.
        zr.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Me.Edificio, "", False, False, False)

        For Each zona As clZonaRiscaldata_11300 In zr

            ' A zone is listed only when it reports using the system identified by
            ' `tubo.GUID_appartenenza`. Its `Id` is kept in `Tag` so it can be matched later.
            Dim utilizzaImpianti As Boolean = zona.Get_Utilizza_Un_SI_W(tubo.GUID_appartenenza, "STATODIFATTO")

            If utilizzaImpianti = True Then
                Dim c1 As New ListViewItem(zona.Descrizione)
                c1.Tag = zona.Id

                ListViewZoneClimatizzate.Items.Add(c1)
                c1 = Nothing
            End If

        Next

        zr = Nothing

        ' Restores the saved choice by checking the rows whose `Tag` equals a stored ID. Stored
        ' IDs with no matching row are ignored.
        For Each id_selezionato As Integer In tubo.listaID_ZoneClimatizzate_2013
            For Each item As ListViewItem In ListViewZoneClimatizzate.Items
                If CInt(item.Tag) = id_selezionato Then
                    item.Checked = True
                    Exit For
                End If
            Next

        Next
    End Sub
    Private Sub Registra_ZoneClimatizzate()

        On Error Resume Next

        ' The stored list is replaced, not merged, so unchecking a zone removes it. If the list
        ' view was never filled (pipes of other systems), the pipe ends up with an empty list.
        tubo.listaID_ZoneClimatizzate_2013 = New List(Of Integer)

        ' Reads the zone IDs back from the `Tag` values written by `Mostra_ZoneClimatizzate`.
        For Each item As ListViewItem In ListViewZoneClimatizzate.Items
            If item.Checked = True Then
                tubo.listaID_ZoneClimatizzate_2013.Add(CInt(item.Tag))
            End If
        Next

    End Sub
    ''' <summary>
    ''' The zones tab is needed only for the hot-water system's own pipes whose disposition computes the
    ''' temperature through the adjoining zone's transmittance.
    ''' </summary>
    Private Function Richiede_Tab_ZoneClimatizzate() As Boolean

        On Error Resume Next

        Dim res As Boolean = False

        If tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_SI And tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W Then

            ' Uses the disposition currently shown in `cmbDisposizione`, not the one stored in
            ' `tubo`, so the tab follows the user's unsaved choice. Any other way of computing the
            ' temperature leaves `res` False.
            Select Case clTubazione.E_Disposizione_2013_ComeCalcoloTa(clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))

                Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre

                    res = True

                Case Else

            End Select

        End If

        Return res

    End Function
    Private Sub Visualizza_Rimuovi_TabZoneClimatizzate()

        On Error Resume Next

        If Richiede_Tab_ZoneClimatizzate() = True Then
            ' The `Contains` checks keep the page from being added twice. A removed page object is
            ' kept, so it can be re-added later, at the end of the tab strip.
            If TabControl1.Contains(TabPageZoneClimatizzate) = False Then TabControl1.TabPages.Add(TabPageZoneClimatizzate)
        Else
            If TabControl1.Contains(TabPageZoneClimatizzate) = True Then TabControl1.TabPages.Remove(TabPageZoneClimatizzate)
        End If
    End Sub
    Private Sub Inizializza_ListView(ByRef lst As ListView)

        On Error Resume Next

        lst.View = View.Details
        lst.LabelEdit = False
        lst.AllowColumnReorder = True
        ' Checkboxes are how zones are selected. `Registra_ZoneClimatizzate` saves only the
        ' checked rows.
        lst.CheckBoxes = True
        lst.FullRowSelect = True
        lst.GridLines = True
        lst.Sorting = SortOrder.Ascending
        lst.HeaderStyle = ColumnHeaderStyle.None

        lst.Columns.Clear()
        ' A single column, as wide as the list minus a vertical scrollbar, so long lists do not
        ' also need a horizontal scrollbar.
        lst.Columns.Add("", lst.Width - SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)

    End Sub

    Private Sub SalvaTubo()

        On Error Resume Next

        tubo.Descrizione = ControlliStringhe.controlloStringaDaRegistrare(txtDescrizione.Text, False)

        tubo.Tipo = cmbTipo.SelectedIndex

        tubo.Lunghezza = CDbl(txtL.Text)

        ' All three IDs are cleared first, so only the ID matching the current disposition keeps a
        ' value. For example, choosing combo item 12 sets `IDZR` = 12, while item -7 sets
        ' `ID_ZonaConfinante_2013` = 7 and leaves `IDZR` at 0.
        tubo.IDZR = 0 : tubo.ID_ZonaConfinante_2013 = 0 : tubo.ID_Opaca_2013 = 0

        tubo.Disposizione_2013 = clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text)
        Select Case clTubazione.E_Disposizione_2013_ComeCalcoloTa(tubo.Disposizione_2013)
            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                If CDbl(CType(cmbZonaCompetenza.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva) > 0 Then
                    tubo.IDZR = CInt(CType(cmbZonaCompetenza.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
                Else
                    tubo.ID_ZonaConfinante_2013 = Math.Abs(CInt(CType(cmbZonaCompetenza.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva))
                End If
            Case clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre
                ' With no zone selected, this assignment fails and is skipped, so
                ' `ID_ZonaConfinante_2013` stays at the 0 set above.
                tubo.ID_ZonaConfinante_2013 = CInt(CType(cmbZonaCompetenza.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        End Select

        ' With no opaque structure selected, the ID is 0, matching the cleared value.
        If cmbOpaca.SelectedItem IsNot Nothing Then
            tubo.ID_Opaca_2013 = CInt(CType(cmbOpaca.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        Else
            tubo.ID_Opaca_2013 = 0
        End If

        If tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W Or tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W Then
            Select Case tubo.Appartenenza_2013
                Case clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario
                    If cmbSecondarioTerziario_2013.SelectedIndex = 0 Then
                        tubo.boolAMonteValvola_sc_2013 = False
                    Else
                        tubo.boolAMonteValvola_sc_2013 = True
                    End If
                Case clTubazione.E_APPARTENENZA_2013.Di_Terziario
                    ' The emission terminal is stored by GUID, which `CaricaTubo` uses to find it
                    ' again.
                    tubo.GUID_TerminaleEmissione_tr_2013 = CType(cmbSecondarioTerziario_2013.SelectedItem, Archivi.cl_Ramificazione_TerminaleEmissione).GUID
            End Select
        End If

        tubo.boolEscludiRecupero_2013 = chkEscludiRecupero_2013.Checked

        tubo.boolUiUeImposte_2013 = chkUiUeImposte.Checked
        ' Same pairing as CaricaTubo.
        tubo.Ui_Imposta_2013 = CDbl(txtUiImposta.Text)
        tubo.Ue_Imposta_2013 = CDbl(txtUeImposta.Text)

        ' Runs for every pipe. For pipes whose zone list is empty, it stores an empty list.
        Registra_ZoneClimatizzate()

        tubo.chkStaffaggiLinea = chkStaffaggiLinea.Checked
        tubo.chkPompaCircolazione = chkPompaCircolazione.Checked
        tubo.chkValvolaMiscelatrice = chkValvolaMiscelatrice.Checked
        tubo.chkFlangiaBocchettone = chkFlangiaBocchettone.Checked

        ' The layer fields that were disabled are converted too. If one holds text that cannot be
        ' converted, that field keeps its earlier value in `tubo`.
        tubo.NStratiIsolanti = CInt(cmbNStratiIsolanti.Text)
        tubo.Lambda_G = CDbl(txtLambdaG.Text)
        tubo.Diametro_est = CDbl(txtd.Text)
        tubo.Lambda(1) = CDbl(txtLambda1.Text)
        tubo.Diametro(1) = CDbl(txtD1.Text)
        tubo.Lambda(2) = CDbl(txtLambda2.Text)
        tubo.Diametro(2) = CDbl(txtD2.Text)
        tubo.Lambda(3) = CDbl(txtLambda3.Text)
        tubo.Diametro(3) = CDbl(txtD3.Text)
        tubo.Lambda(4) = CDbl(txtLambda4.Text)
        tubo.Diametro(4) = CDbl(txtD4.Text)
        tubo.Lambda(5) = CDbl(txtLambda5.Text)
        tubo.Diametro(5) = CDbl(txtD5.Text)
        tubo.Lambda(6) = CDbl(txtLambda6.Text)
        tubo.Diametro(6) = CDbl(txtD6.Text)
        ' Alfa is read back from a label, so it is whatever was last displayed in `lblAlfa`,
        ' including its number formatting.
        tubo.Alfa = CDbl(lblAlfa.Text)
        tubo.Z = CDbl(txtz.Text)
        tubo.E = CDbl(txtE.Text)

        tubo.calcoloUAutomatico = chkUAutomatica.Checked
        ' `Uutente` is written only when `txtU` holds a number. With "variabile", "calcolata" or
        ' empty text, the previous `Uutente` is kept.
        If IsNumeric(txtU.Text) = True Then
            tubo.Uutente = CDbl(txtU.Text)
        End If

        ' Storing the index lets `CaricaTubo` reselect the same precalculated entry when the pipe
        ' is opened again.
        tubo.cmbPrecalcolateIndex = cmbPrecalcolate.SelectedIndex

    End Sub


End Class
