' Loads a zone or a room into this user control for duplication, decides which panels and fields
' are shown from the project classification and the user's choices, and fills the thermal capacity
' field from a lookup table. Both loaders set pEsci to True and suspend dataListener while
' controls are filled, and FlipModificato does nothing while pEsci is True, so loading never marks
' the data as modified. The capacity combos work in cascade: a plaster or insulation change
' rebuilds the external wall list, a wall change refills the floor list, and only a floor or
' storey change recomputes the capacity. The constructor registers the data panels with the
' listener before InitForm runs.
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports RensaTra
Imports Syncfusion.Windows.Forms
Imports Termolog.ArchiviUI
Imports Termolog.Archivi.mdTipoAttivita_ACS_NonResidenziale
Imports System.Drawing
Imports Termolog.Archivi.clProgetto
Imports TXTextControl.DocumentServer.Pdf
Imports Termolog.Archivi.clCadastroCOMPONENTI

Imports Termolog.IG
Imports System.Web.Services.Description
Imports WW.Cad.Drawing.Units.Moved
Imports System.CodeDom.Compiler

Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grid
Imports Termolog.WW
Imports Termolog.Moduli.AppViewModels
Imports System.Windows.Forms

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Defaults to ZONA; FlipModificato resets the room sub-controls only when it is LOCALE, and
    ''' the ACS panel can be visible only when it is ZONA.
    ''' </summary>
    Public Soggetto As ctrZONA_2013.E_SOGGETTO = ctrZONA_2013.E_SOGGETTO.ZONA
    ''' <summary>
    ''' Passed unchanged to the constructors of both the zone object and the room object created by
    ''' the duplication loaders.
    ''' </summary>
    Private foldertemp As String = ""


    ''' <summary>
    ''' Reshapes columns 2 and 3 of one ACS activity row to match the chosen type. If the type
    ''' requires a Nu value, column 2 gets the type's text and column 3 becomes an editable Double
    ''' starting at 0 with the cursor on it; otherwise both cells show "-" and column 3 holds text.
    ''' Under On Error Resume Next a failing step is skipped, so EndUpdate is still reached.
    ''' </summary>
    Private Sub TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(ByVal riga As Integer, ByVal E_TIPO_ATTIVITA_ACS_2013 As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013)
        On Error Resume Next
        Grid_TipoAttivita_ACS.BeginUpdate()
        ' Horizontal scrolling is switched on only while the row is rewritten and switched off
        ' again before EndUpdate.
        Grid_TipoAttivita_ACS.HScrollBehavior = GridScrollbarMode.Automatic
        Grid_TipoAttivita_ACS.HScroll = True

        If TipoAttivita_ACS_2013_DaEnum_RichiedeNu(E_TIPO_ATTIVITA_ACS_2013) = True Then
            Grid_TipoAttivita_ACS(riga, 2).Text = TipoAttivita_ACS_2013_DaEnum_aStringaNu(E_TIPO_ATTIVITA_ACS_2013)
            ' The value type is set before the value, so the 0 is stored as a Double and shown
            ' with digit grouping and one decimal.
            Grid_TipoAttivita_ACS(riga, 3).CellValueType = GetType(Double)
            Grid_TipoAttivita_ACS(riga, 3).Format = "#,##0.0"
            Grid_TipoAttivita_ACS(riga, 3).CellValue = 0
            ' Puts the user straight on the new numeric cell so the Nu value can be typed at once.
            Grid_TipoAttivita_ACS.CurrentCell.MoveTo(riga, 3)
        Else
            Grid_TipoAttivita_ACS(riga, 2).Text = "-"
            Grid_TipoAttivita_ACS(riga, 3).CellValueType = GetType(String)
            Grid_TipoAttivita_ACS(riga, 3).Text = "-"
        End If
        ' Long type descriptions in column 2 are cut with an ellipsis instead of widening the
        ' column.
        Grid_TipoAttivita_ACS(riga, 2).Trimming = StringTrimming.EllipsisCharacter
        Grid_TipoAttivita_ACS.Refresh()
        Grid_TipoAttivita_ACS.HScrollBehavior = GridScrollbarMode.Disabled
        Grid_TipoAttivita_ACS.HScroll = False

        Grid_TipoAttivita_ACS.EndUpdate()
    End Sub

    ''' <summary>
    ''' Shows the simplified mass-flow fields or the detailed activity grid for the
    ''' humidification/dehumidification section, then lets Sistema_UmDeum_ZONA adjust the section.
    ''' The four mass-flow controls need the simplified radio and classification E_5 or E_7. For
    ''' example, E_5 with the detailed radio checked hides those four controls and shows the
    ''' activity combo, the grid header and the grid.
    ''' </summary>
    Private Sub Visibile_PanelSemplificato_Dettagliato_UmDeum()
        On Error Resume Next
        lblPortataMassica.Visible = RadioUmDeum_Semplificato.Checked AndAlso (E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_5 _
            OrElse E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_7)
        txtPortataMassica.Visible = RadioUmDeum_Semplificato.Checked AndAlso (E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_5 _
            OrElse E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_7)
        lblUMPortataMassica.Visible = RadioUmDeum_Semplificato.Checked AndAlso (E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_5 _
            OrElse E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_7)
        Label18.Visible = RadioUmDeum_Semplificato.Checked AndAlso (E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_5 _
            OrElse E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_7)

        Label62.Visible = RadioUmDeum_Dettagliato.Checked
        cmbUmDeum_TipoAttivita.Visible = RadioUmDeum_Dettagliato.Checked

        Panel_TestataGridUmDeum.Visible = RadioUmDeum_Dettagliato.Checked
        GridUmDeum.Visible = RadioUmDeum_Dettagliato.Checked

        Sistema_UmDeum_ZONA()
    End Sub

    ''' <summary>
    ''' Rebuilds LaZonaR from scratch and fills the form with it without raising modification. pEsci
    ''' is saved and forced to True, and the listener is suspended, for the whole load. An idZona of
    ''' 0 or less skips the database read and shows a freshly constructed zone.
    ''' </summary>
    Public Sub Mostra_Zona_Per_Duplicare(ByVal idZona As Integer)
        On Error Resume Next
        Dim Vecchio = pEsci
        pEsci = True

        dataListener.SospendiListener()

        ' Each call replaces the previous zone object, so no values from an earlier load survive.
        LaZonaR = New clZonaRiscaldata_11300(ClGlobal.prog, foldertemp)
        If idZona > 0 Then RecuperaZonaDaDB(idZona)

        CaricaDati_Zona()

        dataListener.AttivaListener()

        ' The saved value is restored rather than False, so a caller that had already set pEsci
        ' keeps it after this load.
        pEsci = Vecchio
    End Sub


    ''' <summary>
    ''' Same sequence as Mostra_Zona_Per_Duplicare, applied to IlLocale, RecuperaLocaleDaDB and
    ''' CaricaDati_Locale; an idLocale of 0 or less leaves a new, unread room.
    ''' </summary>
    Public Sub Mostra_Locale_Per_Duplicare(ByVal idLocale As Integer)
        On Error Resume Next
        Dim Vecchio = pEsci
        pEsci = True

        dataListener.SospendiListener()

        IlLocale = New clLocale_11300(ClGlobal.prog, foldertemp)
        If idLocale > 0 Then RecuperaLocaleDaDB(idLocale)

        CaricaDati_Locale()

        dataListener.AttivaListener()

        pEsci = Vecchio
    End Sub

    ''' <summary>
    ''' Sets the modified flag unless a load is in progress (pEsci True), in which case the call is
    ''' ignored entirely. Setting it to False also clears the listener state and, for a room, the
    ''' Modificato flags of the ventilation and summer/winter load sub-controls that exist; setting
    ''' it to True touches nothing else.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If pEsci = True Then Exit Sub
        Dim Vecchio As Boolean = pModificato
        pModificato = Valore
        If Valore = False Then
            ' Per the constructor's notes, this puts every registered panel back to unmodified so
            ' later edits are detected again.
            dataListener.ResetListener()
            If Soggetto = E_SOGGETTO.LOCALE Then
                If ventilazioneLocale_H IsNot Nothing Then ventilazioneLocale_H.Modificato = False
                If ventilazioneLocale_C IsNot Nothing Then ventilazioneLocale_C.Modificato = False
                If ventilazioneLocale_V IsNot Nothing Then ventilazioneLocale_V.Modificato = False

                If CtrLOCALE_CARICOESTIVO1 IsNot Nothing Then CtrLOCALE_CARICOESTIVO1.Modificato = False
                If CtrLOCALE_CARICOINVERNALE1 IsNot Nothing Then CtrLOCALE_CARICOINVERNALE1.Modificato = False
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the zone ACS section and its sub-panels show. With no ACS plant in the
    ''' building the section is hidden and visibileNR stays False. Otherwise the section needs a
    ''' zone and a checked ACS box; the non-residential sub-panel needs the same, plus residenziale
    ''' False unless the classification is non-residential or E0 with the named sub-classification.
    ''' Example: a residential zone with ACS ticked in a non-dynamic project is made visible, then
    ''' hidden again because visibileNR is False.
    ''' </summary>
    Private Sub Visibile_ExpandablePanel_ZONA_ACS()
        On Error Resume Next
        Dim visibileNR As Boolean

        If ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = True Then
            ExpandablePanel_ZONA_ACS.Visible = False
        Else
            If E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_NON_RESIDENZIALI OrElse (E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_E0 AndAlso E_SUBCLASSIFICAZIONE = clProgetto.E_SUBCLASSIFICAZIONE.E_SOTTORETTANGOLARITA_EDILEa207) Then
                ExpandablePanel_ZONA_ACS.Visible = ((Soggetto = E_SOGGETTO.ZONA) AndAlso chkPresenteACS.Checked)
                visibileNR = ((Soggetto = E_SOGGETTO.ZONA) AndAlso chkPresenteACS.Checked)
                PanelACS_ZONA_nonRes.Visible = visibileNR
            Else
                ExpandablePanel_ZONA_ACS.Visible = ((Soggetto = E_SOGGETTO.ZONA) AndAlso chkPresenteACS.Checked)
                visibileNR = ((Soggetto = E_SOGGETTO.ZONA) AndAlso chkPresenteACS.Checked AndAlso (residenziale = False))
                PanelACS_ZONA_nonRes.Visible = visibileNR
            End If
        End If
        ' Set regardless of the plant check, so the dynamic sub-panel follows only the project's
        ' dynamic hourly setting.
        PanelACS_ZONA_Dinamico.Visible = ClGlobal.prog.IsDinamicoOrario

        PanelACS_ZONA_Tutti.Visible = True

        ' Without the dynamic calculation, the non-residential sub-panel is the only content left,
        ' so the section is hidden when that sub-panel is.
        If (ClGlobal.prog.IsDinamicoOrario = False AndAlso Not visibileNR) Then
            Me.ExpandablePanel_ZONA_ACS.Visible = False
        End If


        If ExpandablePanel_ZONA_ACS.Visible Then
            Sistema_ACS_Zona()

            ' Clicking the new-row button guarantees the visible non-residential grid has at least
            ' one activity row to edit.
            If visibileNR AndAlso Grid_TipoAttivita_ACS.RowCount = 0 Then btnTipoAttivita_ACS_Nuova.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' Adjusts the CONSIP fields to the intervention type and classification. Classification E_2
    ''' fixes the hours at 168 and disables the field; the day-count controls appear only for
    ''' extraordinary maintenance on part of the envelope or new construction/rebuilding, and never
    ''' for E_2.
    ''' </summary>
    Private Sub Visibile_ExpandablePanel_ZONA_CONSIP()
        On Error Resume Next
        lblhsettConsip.Text = IIf(ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, "Ore di funzionamento", "Ore di confort")
        Dim Consip_SN As Boolean = (E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_2)

        txthsettConsip.Enabled = Not Consip_SN
        If Consip_SN Then
            txthsettConsip.Value = 168
        End If

        Dim ConsipNew As Boolean = ((ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro OrElse ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione))
        lblngiorniConsip.Visible = ConsipNew AndAlso Not Consip_SN
        txtngiorniConsip.Visible = ConsipNew AndAlso Not Consip_SN
        lbl2ngiorniConsip.Visible = ConsipNew AndAlso Not Consip_SN
    End Sub

    ''' <summary>
    ''' Returns in nGG the ACS days per year and checks it against the project's total heating days.
    ''' A whole year gives 365; otherwise an empty or non-numeric entry is first rewritten as 365.
    ''' The count must be strictly greater: with 183 heating days, 183 or 180 show the message,
    ''' focus the field and return False, while 200 returns True.
    ''' </summary>
    Private Function controllaGGAcs(ByRef nGG As Integer) As Boolean
        On Error Resume Next

        If RadioAnnoIntero_11300.Checked Then
            nGG = 365
        Else
            ' The Integer 365 is converted to the text "365" by the assignment.
            If txtGGAnno_11300.Text = "" Then txtGGAnno_11300.Text = 365
            If Not IsNumeric(txtGGAnno_11300.Text) Then txtGGAnno_11300.Text = 365
            ' IsNumeric also accepts decimals, and CInt rounds them, so an entry of 200.6 gives
            ' 201.
            nGG = CInt(txtGGAnno_11300.Text)
        End If
        If nGG <= ClGlobal.prog.ggTotaliRiscaldamento Then
            MsgBox(My.Resources.Resources.Attenzione_Il_numero_dei_giorn & ClGlobal.prog.ggTotaliRiscaldamento & "]", MsgBoxStyle.Information, "TERMOLOG")
            txtGGAnno_11300.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Writes the thermal capacity for the current combination of plaster, insulation, external
    ''' walls, floor type and storeys. The wall combo is consulted only when insulation is present,
    ''' since without insulation it holds a single any-wall item. Any combination not in the table,
    ''' including an unselected combo (index -1), leaves the previous value untouched. Example:
    ''' plastered (1), insulated (1), wall index 2, wood floor (1), any storey count gives 165.
    ''' </summary>
    Private Sub CalcoloCapacitaTermica()
        On Error Resume Next

        Select Case cmbIntonaco_11300.SelectedIndex
            Case 0 'non intonacate
                Select Case cmbIsolamento_11300.SelectedIndex
                    Case 0 'assente
                        Select Case cmbPavimenti_11300.SelectedIndex
                            Case 0 'mon. tessile
                                ' The storey selection is read through the inner ComboBox of
                                ' cmbNPiani_11300.
                                Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                    Case 0 '1 piano
                                        txtCapacitaTermica_11300.Value = 75
                                    Case 1 '2 piani
                                        txtCapacitaTermica_11300.Value = 75
                                    Case 2 '3 piani
                                        txtCapacitaTermica_11300.Value = 85
                                End Select
                            Case 1 'legno
                                Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                    Case 0 '1 piano
                                        txtCapacitaTermica_11300.Value = 85
                                    Case 1 '2 piani
                                        txtCapacitaTermica_11300.Value = 95
                                    Case 2 '3 piani
                                        txtCapacitaTermica_11300.Value = 105
                                End Select
                            Case 2 'piastrelle, cotto
                                Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                    Case 0 '1 piano
                                        txtCapacitaTermica_11300.Value = 95
                                    Case 1 '2 piani
                                        txtCapacitaTermica_11300.Value = 105
                                    Case 2 '3 piani
                                        txtCapacitaTermica_11300.Value = 115
                                End Select
                        End Select
                    Case 1 'presente

                        ' Only indices 0 and 1 exist here, matching the two wall items listed for
                        ' unplastered, insulated walls.
                        Select Case cmbParetiEsterne_11300.SelectedIndex
                            Case 0 'non ventilate di blocchi leggeri o laterizi misti a calcestruzzo
                                Select Case cmbPavimenti_11300.SelectedIndex
                                    Case 0 'mon. tessile
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 95
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 95
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 95
                                        End Select
                                    Case 1 'legno
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 115
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 115 'sostituisce 105 su slide
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 115 'sostituisce 105 su slide
                                        End Select
                                    Case 2 'piastrelle, cotto
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 115
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 125
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 135
                                        End Select
                                End Select
                            Case 1 'ventilate di blocchi leggeri o laterizi misti calcestruzzo o leggeri
                                Select Case cmbPavimenti_11300.SelectedIndex
                                    Case 0 'mon. tessile
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 105
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 95
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 95
                                        End Select
                                    Case 1 'legno
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 115
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 125
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 125
                                        End Select
                                    Case 2 'piastrelle, cotto
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 125
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 135
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 135
                                        End Select
                                End Select
                        End Select
                End Select
            Case 1 'intonacate

                Select Case cmbIsolamento_11300.SelectedIndex

                    Case 0 'assente

                        Select Case cmbPavimenti_11300.SelectedIndex
                            Case 0 'mon. tessile
                                Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                    Case 0 '1 piano
                                        txtCapacitaTermica_11300.Value = 105
                                    Case 1 '2 piani
                                        txtCapacitaTermica_11300.Value = 105
                                    Case 2 '3 piani
                                        txtCapacitaTermica_11300.Value = 105
                                End Select
                            Case 1 'legno
                                Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                    Case 0 '1 piano
                                        txtCapacitaTermica_11300.Value = 115
                                    Case 1 '2 piani
                                        txtCapacitaTermica_11300.Value = 125
                                    Case 2 '3 piani
                                        txtCapacitaTermica_11300.Value = 135
                                End Select
                            Case 2 'piastrelle, cotto
                                Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                    Case 0 '1 piano
                                        txtCapacitaTermica_11300.Value = 125
                                    Case 1 '2 piani
                                        txtCapacitaTermica_11300.Value = 135
                                    Case 2 '3 piani
                                        txtCapacitaTermica_11300.Value = 135
                                End Select
                        End Select

                    Case 1 'presente

                        Select Case cmbParetiEsterne_11300.SelectedIndex
                            Case 0 'non ventilate di blocchi leggeri o laterizi misti a calcestruzzo
                                Select Case cmbPavimenti_11300.SelectedIndex
                                    Case 0 'mon. tessile
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 125
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 125
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 115
                                        End Select
                                    Case 1 'legno
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 145
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 145
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 145
                                        End Select
                                    Case 2 'piastrelle, cotto
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 145
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 155
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 155
                                        End Select
                                End Select
                            Case 1 'ventilate di blocchi leggeri o laterizi misti calcestruzzo o leggeri
                                Select Case cmbPavimenti_11300.SelectedIndex
                                    Case 0 'mon. tessile
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 135
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 135
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 125
                                        End Select
                                    Case 1 'legno
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 155
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 155
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 155
                                        End Select
                                    Case 2 'piastrelle, cotto
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 155
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 165
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 165
                                        End Select
                                End Select

                            ' Reachable only with plastered, insulated walls, the one case where
                            ' the wall list has a third item.
                            Case 2 'ventilate con guscio in cls di spessore minore di 25 cm in combinazione al calcestruzzo

                                Select Case cmbPavimenti_11300.SelectedIndex

                                    Case 0 'mon. tessile
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 145
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 135
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 125
                                        End Select
                                    Case 1 'legno
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 165
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 165
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 165
                                        End Select
                                    Case 2 'piastrelle, cotto
                                        Select Case cmbNPiani_11300.ComboBox.SelectedIndex
                                            Case 0 '1 piano
                                                txtCapacitaTermica_11300.Value = 165
                                            Case 1 '2 piani
                                                txtCapacitaTermica_11300.Value = 165
                                            Case 2 '3 piani
                                                txtCapacitaTermica_11300.Value = 165
                                        End Select

                                End Select
                        End Select
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Runs on both plaster and insulation changes and rebuilds the wall list for the new pair: one
    ''' any-wall item when insulation is absent, two items when present and unplastered, three when
    ''' present and plastered. With insulation present but no plaster selected, the list stays
    ''' empty. Clearing the list drops the wall selection, so a later recomputation with insulation
    ''' present matches no wall case until a wall is chosen again.
    ''' </summary>
    Private Sub cmbIsolamento_11300_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIntonaco_11300.SelectedIndexChanged, cmbIsolamento_11300.SelectedIndexChanged
        On Error Resume Next

        cmbParetiEsterne_11300.Items.Clear()
        Select Case cmbIsolamento_11300.SelectedIndex

            Case 0 'assente
                cmbParetiEsterne_11300.Items.Add(My.Resources.Resources.Qualsiasi)
            Case 1 'presente
                Select Case cmbIntonaco_11300.SelectedIndex

                    Case 0
                        cmbParetiEsterne_11300.Items.Add(My.Resources.Resources.Parete_leggera_Blocchi)
                        cmbParetiEsterne_11300.Items.Add(My.Resources.Resources.Parete_di_peso_medio_pesante)
                    Case 1
                        cmbParetiEsterne_11300.Items.Add(My.Resources.Resources.Parete_leggera_Blocchi)
                        cmbParetiEsterne_11300.Items.Add(My.Resources.Resources.Parete_di_peso_medio)
                        cmbParetiEsterne_11300.Items.Add(My.Resources.Resources.Parete_pesante)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Every wall choice refills the same three floor items; clearing them drops the current floor
    ''' selection, so the floor has to be picked again before capacity is recalculated.
    ''' </summary>
    Private Sub cmbParetiEsterne_11300_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParetiEsterne_11300.SelectedIndexChanged
        On Error Resume Next

        cmbPavimenti_11300.Items.Clear()
        cmbPavimenti_11300.Items.Add(My.Resources.Resources.Tessile)
        cmbPavimenti_11300.Items.Add(My.Resources.Resources.Legno)
        cmbPavimenti_11300.Items.Add(My.Resources.Resources.Piastrelle)

    End Sub

    ''' <summary>
    ''' Capacity is recomputed only from floor or storey changes; plaster, insulation and wall
    ''' changes take effect once one of these is changed afterwards.
    ''' </summary>
    Private Sub cmbPavimenti_11300_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPavimenti_11300.SelectedIndexChanged, cmbNPiani_11300.Changed
        CalcoloCapacitaTermica()
    End Sub



    ''' <summary>
    ''' pEsci is set to True before InitializeComponent, so change events raised while the designer
    ''' fills the controls cannot flip the modified state. The two panel titles are captured
    ''' straight after initialization, before other code can change them.
    ''' </summary>
    Public Sub New()

        On Error Resume Next
        pEsci = True
        InitializeComponent()
        stringaZonaIll = ExpandablePanel_LOCALE_Illuminazione.TitleText
        stringaZonaVent = ExpandablePanel_LOCALE_Ventilazione.TitleText

        'Creo il listener e gli inserisco gli oggetti che lo compongono. 
        'Solo gli oggetti che verranno inseriti saranno messi in ascolto e successivamente buttati fuori
        'dal listener non appena dovesse avvenire per essi un cambiamento dello stato (modificato) a true
        'viene fatto inoltre il reset dello stato (cioè messo a false) per tutti gli oggetti registrati
        'quando lo converrà di fare (ctrZona lo fa ogni volta che si verifica un cambiamento di tipo Modificato a false
        dataListener = New RensaTra.Controlli.DataChangeListener

        ' Only these nine panels are watched; a control placed outside them does not mark the zone
        ' or room as modified through the listener.
        dataListener.RegistraControllo(PanelDatiGenerali_ZONA)
        dataListener.RegistraControllo(PanelCapacitàTermica_ZONA)
        dataListener.RegistraControllo(Panel_ZONA_Consip)
        dataListener.RegistraControllo(PanelServizi_ZONA)
        dataListener.RegistraControllo(PanelACS_ZONA)
        dataListener.RegistraControllo(PanelVentilazione_ZONA)
        dataListener.RegistraControllo(PanelUmDeum_ZONA)
        dataListener.RegistraControllo(PanelProgettoInvernale_ZONA)
        dataListener.RegistraControllo(PanelDatiGenerali_LOCALE)

        'fine inizializzazione IC
        InitForm()

    End Sub

End Class
