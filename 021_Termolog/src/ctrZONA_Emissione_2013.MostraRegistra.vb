' Loads one heating branch (cl_Ramificazione_H) of a heated zone into this emission-editing
' control and writes the edited values back. Mostra suspends the data listener, then stores the
' zone, the branch and the plant-system type in fields. It shows the panels and tables for that
' type, fills the controls and then reactivates the listener. Registra runs controlliCampi first,
' then copies control values into the passed branch one section at a time and clears the modified
' flag. Registra_PortateAria also removes each checked air flow from the zone's other branches.
' Registra reads pTipologiaSI and pCollTerminaliEmissione, which only Mostra sets, so Mostra must
' run first.
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrZONA_Emissione_2013
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Under On Error Resume Next any failing statement is skipped and loading goes on with the
    ''' next one. FlipModificato(False) runs before the listener is suspended, so the modified flag
    ''' is really cleared even when the branch is Nothing.
    ''' </summary>
    Public Sub Mostra(ZonaConLocali As clZonaRiscaldata_11300, _RamificazioneH As cl_Ramificazione_H)
        On Error Resume Next
        FlipModificato(False)
        If _RamificazioneH Is Nothing Then Exit Sub
        ' While the listener is suspended, FlipModificato and
        ' Idronico_Suggerisci_TMandata_TRitorno_Minore4 return at once, so filling the controls
        ' below neither marks the control modified nor triggers temperature suggestions.
        dataListener.SospendiListener()
        pZonaConLocali = ZonaConLocali
        pRamificazioneH = _RamificazioneH


        ' The plant system is looked up by the branch's GUID_SI. If Find returns Nothing, the
        ' error skips this whole statement and pTipologiaSI keeps its value from the previous
        ' call.
        pTipologiaSI = ClGlobal.edificio.SistemiImpiantistici_H.Find(pRamificazioneH.GUID_SI).Tipologia
        PannelliTerminale()
        ExpandablePanel_TerminaliEmissione.Visible = (pTipologiaSI <> cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        ExpandablePanel_PortateAria.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)

        ' Combos are filled before the selected indices below are set, otherwise those assignments
        ' would have no items to select.
        CaricaCombo()
        ' Aeraulico needs no grid setup, Idronico sets up both the terminals grid and the
        ' structures grid, and Solare only the structures grid.
        Select Case pTipologiaSI
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                InizializzaTabella_TerminaliEmissione()
                InizializzaTabella_Strutture()
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Solare
                InizializzaTabella_Strutture()
        End Select
        ' Index 0 means rooms lower than 4 m. Otherwise the stored cmbHLocale value 0..2 maps to
        ' index value+1, so a stored 2 selects index 3. Any other stored value leaves the
        ' selection unchanged. Registra applies the inverse mapping.
        If pRamificazioneH IsNot Nothing Then
            If pRamificazioneH.LocaliHMinore4m Then

                cmbHLocale_11300.SelectedIndex = 0
            Else
                Select Case pRamificazioneH.cmbHLocale
                    Case 0
                        cmbHLocale_11300.SelectedIndex = 1
                    Case 1
                        cmbHLocale_11300.SelectedIndex = 2
                    Case 2
                        cmbHLocale_11300.SelectedIndex = 3
                End Select
            End If
        End If
        cmbDescrizione_Minore4.Text = cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(pRamificazioneH.enum_Descrizione_Minore4)
        cmbDescrizione_Maggiore4.Text = cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(pRamificazioneH.enum_Descrizione_Maggiore4)
        Check1_11300.Checked = pRamificazioneH.check1
        Check2_11300.Checked = pRamificazioneH.check2
        If cmbPortataAria_11300.Items.Count > 0 Then
            ' A stored -1 (no selection) is replaced by 0 in the branch object itself, so loading
            ' with a non-empty list also changes the model.
            If pRamificazioneH.indexPortataAria = -1 Then pRamificazioneH.indexPortataAria = 0
            cmbPortataAria_11300.SelectedIndex = pRamificazioneH.indexPortataAria
        End If
        txtPotenzaAusiliari_11300.Value = pRamificazioneH.Wvn
        cmbVentilatore_11300.SelectedIndex = pRamificazioneH.indexCmbVentilatore

        txtGH2O.Value = pRamificazioneH.GH2O
        txtWdir.Value = pRamificazioneH.Wdir
        txtWind.Value = pRamificazioneH.Wind


        ' Keeps a reference to the branch's own terminals collection; Registra assigns it back in
        ' the TerminaliEmissione section.
        pCollTerminaliEmissione = pRamificazioneH.coll_TerminaliEmissione

        ' BeginUpdate/EndUpdate keep the list from redrawing while it is cleared and refilled.
        ListViewPortate.BeginUpdate()

        ListViewPortate.Items.Clear()

        Select Case pTipologiaSI
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                Mostra_PortateAria()
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                MostraTabella_TerminaliEmissione()
                MostraTabella_Strutture()
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Solare
                MostraTabella_Strutture()
        End Select

        ' Runs for every system type, unlike the type-specific calls just above.
        Mostra_TerminaliEmissione()
        ListViewPortate.EndUpdate()


        chkEmissione_Tutte.Checked = False
        ' The listener is reactivated only after every control is filled, so only edits the user
        ' makes afterwards count as changes.
        dataListener.AttivaListener()

        Pannelli()
    End Sub
    ''' <summary>
    ''' Lists the mechanical air flows of the zone's rooms. Only the Raffrescamento ventilation
    ''' service with mechanical ventilation is read, and a direct or indirect flow is listed only
    ''' when its mixed air-water flag equals the plant system's. Each item's Tag holds the flow
    ''' GUID, which Registra_PortateAria saves.
    ''' </summary>
    Private Sub Mostra_PortateAria()
        On Error Resume Next

        ListViewPortate.Items.Clear()

        Dim ListaItems As New List(Of System.Windows.Forms.ListViewItem)

        For Each Locale In pZonaConLocali.collLocali
            Dim Ventilazione_Servizio = Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            If Ventilazione_Servizio.boolVentilazioneMeccanica Then
                If Ventilazione_Servizio.boolHoPortataDiretta Then
                    If Ventilazione_Servizio.PortataDiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = ClGlobal.edificio.SistemiImpiantistici_H.Find(pRamificazioneH.GUID_SI).Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                        Dim ListViewItemPortata As New Windows.Forms.ListViewItem(Ventilazione_Servizio.PortataDiretta.Nome)
                        ListViewItemPortata.SubItems.Add(My.Resources.Resources.Flusso_d_aria_prelevato_dall_e)
                        ListViewItemPortata.SubItems.Add(Locale.Descrizione)
                        ListViewItemPortata.Tag = Ventilazione_Servizio.PortataDiretta.GUID
                        ListaItems.Add(ListViewItemPortata)
                    End If
                End If


                If Ventilazione_Servizio.boolHoPortateIndirette Then
                    For Each PortataIndiretta In Ventilazione_Servizio.collPortateIndirette
                        If PortataIndiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = ClGlobal.edificio.SistemiImpiantistici_H.Find(pRamificazioneH.GUID_SI).Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                            Dim ListViewItemPortata As New Windows.Forms.ListViewItem(PortataIndiretta.Nome)
                            ListViewItemPortata.SubItems.Add(My.Resources.Resources.Flusso_d_aria_proveniente_da_a)
                            ListViewItemPortata.SubItems.Add(Locale.Descrizione)
                            ListViewItemPortata.Tag = PortataIndiretta.GUID
                            ListaItems.Add(ListViewItemPortata)
                        End If
                    Next
                End If
            End If
        Next

        ' Ticks the items whose GUID is stored on the branch. Exit For stops at the first match,
        ' and stored GUIDs with no listed item are ignored.
        For Each Portata In pRamificazioneH.listaGUID_PortateAriaMeccaniche
            For Each item In ListaItems
                If item.Tag = Portata Then
                    item.Checked = True
                    Exit For
                End If
            Next
        Next


        ' Select/deselect-all links are useful only with two or more flows, so one item or none
        ' disables them.
        LinkSeleziona.Enabled = ListaItems.Count > 1
        LinkDeseleziona.Enabled = ListaItems.Count > 1

        ' Items are added in one call after their check state is set, inside Mostra's BeginUpdate
        ' block.
        ListViewPortate.Items.AddRange(ListaItems.ToArray)
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. Each failed check shows a message, moves focus to
    ''' the field at fault and exits, leaving the result False.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next
        controlliCampi = False

        If PanelTemperature_Idronico.Visible Then
            If txtTeta_f_des.Text = "" Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe4, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                txtTeta_f_des.Focus()
                Exit Function
            End If
            ' Supply and return temperatures must each be at least 18.
            If txtTeta_f_des.Value < 18 Then
                MsgBox(My.Resources.Resources.La_temperatura_di_mandata_al_t, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                txtTeta_f_des.Focus()
                Exit Function
            End If

            If txtTeta_r_des.Text = "" Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe5, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If
            If txtTeta_r_des.Value < 18 Then
                MsgBox(My.Resources.Resources.La_temperatura_di_ritorno_dal_, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If
            ' Return may not exceed supply, and the two must differ by at least 1. For example,
            ' supply 45 with return 44.5 gives a difference of 0.5 and is rejected, while 45/40
            ' passes.
            If txtTeta_r_des.Value > txtTeta_f_des.Value Then
                MsgBox(My.Resources.Resources.La_temperatura_di_ritorno_dal_0, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If
            If Math.Abs(txtTeta_r_des.Value - txtTeta_f_des.Value) < 1 Then
                MsgBox(My.Resources.Resources.La_temperatura_di_ritorno_dal_1, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If
        End If

        If PanelPannelli_Visible And GridStrutture.RowCount > 0 Then
            ' Ends a pending cell edit so the values read below include what the user is still
            ' typing.
            If GridStrutture.CurrentCell IsNot Nothing AndAlso GridStrutture.CurrentCell.IsEditing Then
                GridStrutture.CurrentCell.EndEdit()
            End If
            Dim sommaPercentuali As Double = 0

            ' Rows are read from 1 to RowCount. For each row, column 3 (depth) and column 4
            ' (percentage) must be non-empty and non-zero; the message names the row using column
            ' 1.
            For i As Integer = 1 To GridStrutture.RowCount
                If GridStrutture.Item(i, 3).Text = "" Then
                    MsgBox(My.Resources.Resources.E_necessario_inserire_la_profo & GridStrutture.Item(i, 1).Text & My.Resources.Resources._alla_riga & i & ".", MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                    GridStrutture.CurrentCell.SetCurrentCellNoActivate(i, 3)
                    Exit Function
                End If
                If GridStrutture.Item(i, 3).CellValue = 0 Then
                    MsgBox(My.Resources.Resources.E_necessario_inserire_la_profo & GridStrutture.Item(i, 1).Text & My.Resources.Resources._alla_riga & i & ".", MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                    GridStrutture.CurrentCell.SetCurrentCellNoActivate(i, 3)
                    Exit Function
                End If
                If GridStrutture.Item(i, 4).Text = "" Then
                    MsgBox(My.Resources.Resources.E_necessario_inserire_la_perce & GridStrutture.Item(i, 1).Text & My.Resources.Resources._alla_riga & i & ".", MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                    GridStrutture.CurrentCell.SetCurrentCellNoActivate(i, 4)
                    Exit Function
                End If
                If GridStrutture.Item(i, 4).CellValue = 0 Then
                    MsgBox(My.Resources.Resources.E_necessario_inserire_la_perce & GridStrutture.Item(i, 1).Text & My.Resources.Resources._alla_riga & i & ".", MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                    GridStrutture.CurrentCell.SetCurrentCellNoActivate(i, 4)
                    Exit Function
                End If
                sommaPercentuali += GridStrutture.Item(i, 4).CellValue
            Next

            ' The percentages must total 100 within 0.01. For example, 60 + 40 passes and 60 +
            ' 39.5 fails.
            If Math.Abs(sommaPercentuali - 100) > 0.01 Then
                MsgBox(My.Resources.Resources.La_somma_delle_percentuali_di_, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                GridStrutture.Focus()
                Exit Function
            End If
        Else 'TABELLA STRUTTURE NON VISIBILE
            ' Reached when the panel is hidden or the grid has no rows, and empties the grid in
            ' both cases.
            GridStrutture.RowCount = 0
        End If
        ' When the air-flow panel is enabled and visible, at least one flow must be checked.
        If ExpandablePanel_PortateAria.Enabled AndAlso ExpandablePanel_PortateAria.Visible Then
            Dim PortateSelezionate As Boolean = False
            For Each ItemList As ListViewItem In ListViewPortate.Items
                If ItemList.Checked Then PortateSelezionate = True
            Next
            If Not PortateSelezionate Then
                MsgBox(My.Resources.Resources.E_necessario_selezionare_le_po, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                ListViewPortate.Focus()
                Exit Function
            End If
        End If


        controlliCampi = True
    End Function
    ''' <summary>
    ''' Writes into the Ramificazione_H passed in, not into pRamificazioneH. sezioneDaSalvare limits
    ''' which groups are copied, and Tutto copies them all. If validation fails the function returns
    ''' False and writes nothing. Under On Error Resume Next it still returns True when single
    ''' statements fail.
    ''' </summary>
    Function Registra(ZR As clZonaRiscaldata_11300, Ramificazione_H As cl_Ramificazione_H, Optional sezioneDaSalvare As ESEZIONE = ctrZONA_Emissione_2013.ESEZIONE.Tutto) As Boolean
        On Error Resume Next

        Registra = False 'inizializzazione del valore di uscita

        If Not controlliCampi() Then Exit Function

        If sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.Tutto OrElse sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.SistemaEmissione Then
            If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then
                ' In the Lombardia case the option to derive values from the terminals is forced
                ' on and locked before the terminal totals are computed.
                If ClGlobal.prog.IsLombardia Then
                    ChkRicavaDaTerminaliEmissione_Idronico.Checked = True
                    ChkRicavaDaTerminaliEmissione_Idronico.Enabled = False
                End If
                CalcolaSommaTerminali_Fi_e_Des()
            End If
            ' Inverse of the mapping in Mostra: index 0 sets LocaliHMinore4m, and index 1..3
            ' stores cmbHLocale 0..2.
            Ramificazione_H.LocaliHMinore4m = cmbHLocale_11300.SelectedIndex = 0
            Select Case cmbHLocale_11300.SelectedIndex
                Case 1
                    Ramificazione_H.cmbHLocale = 0
                Case 2
                    Ramificazione_H.cmbHLocale = 1
                Case 3
                    Ramificazione_H.cmbHLocale = 2
            End Select
            Ramificazione_H.enum_Descrizione_Minore4 = cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaStringAEnum(cmbDescrizione_Minore4.Text)
            Ramificazione_H.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaStringAEnum(cmbDescrizione_Maggiore4.Text)
            Ramificazione_H.check1 = Check1_11300.Checked
            Ramificazione_H.check2 = Check2_11300.Checked
        End If
        If sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.Tutto OrElse sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.Aux Then
            Ramificazione_H.indexPortataAria = cmbPortataAria_11300.SelectedIndex
            Ramificazione_H.Wvn = txtPotenzaAusiliari_11300.Value
            Ramificazione_H.indexCmbVentilatore = cmbVentilatore_11300.SelectedIndex
            Ramificazione_H.GH2O = txtGH2O.Value
            Ramificazione_H.Wdir = txtWdir.Value
            Ramificazione_H.Wind = txtWind.Value
        End If
        If sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.Tutto OrElse sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.TerminaliEmissione Then
            ' Stored as the negation of the "derive from terminals" option: unchecked means the
            ' value is entered by hand.
            Ramificazione_H.conoscoDato_Fi_des = Not ChkRicavaDaTerminaliEmissione_Idronico.Checked
            Ramificazione_H.Teta_f_des = txtTeta_f_des.Value
            Ramificazione_H.Teta_r_des = txtTeta_r_des.Value
            Ramificazione_H.DeltaTeta_des = lblDeltaTeta_des.Value
            Ramificazione_H.Fi_des = txtFi_des_Zona.TextBox.Value
            ' Combo index 1 means the terminals are in parallel; any other index stores False.
            Ramificazione_H.boolTerminaliEmissione_InParallelo = cmbSerieParallelo.SelectedIndex = 1
            Ramificazione_H.coll_TerminaliEmissione = pCollTerminaliEmissione
        End If

        ' The structures table is saved with the SistemaEmissione section, after the other groups.
        If sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.Tutto OrElse sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.SistemaEmissione Then
            RegistraTabella_Strutture(Ramificazione_H)
        End If

        If sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.Tutto OrElse sezioneDaSalvare = ctrZONA_Emissione_2013.ESEZIONE.PortateAria Then
            Registra_PortateAria(Ramificazione_H, ZR)
        End If
        ' Clears the modified flag and resets the listener, because the listener is active here.
        FlipModificato(False)


        Registra = True
    End Function

    ''' <summary>
    ''' Replaces the branch's flow list with the GUIDs of the checked items. PortateAll is used as a
    ''' set: ContainsKey guards against a duplicate-key exception on Add.
    ''' </summary>
    Private Sub Registra_PortateAria(Ram_H As cl_Ramificazione_H, ZR As clZonaRiscaldata_11300)
        On Error Resume Next
        Dim PortateAll As New Dictionary(Of String, String)
        Ram_H.listaGUID_PortateAriaMeccaniche = New List(Of String)
        For Each item As ListViewItem In ListViewPortate.Items
            If item.Checked Then
                Ram_H.listaGUID_PortateAriaMeccaniche.Add(item.Tag)
                If PortateAll.ContainsKey(item.Tag) = False Then PortateAll.Add(item.Tag, item.Tag)
            End If
        Next
        ' Rebuilds each other branch's list without the GUIDs claimed here, so after a save a flow
        ' belongs to only one branch of the zone. For example, if this branch checks A and a
        ' sibling held A and B, the sibling keeps only B. The current branch is matched by GUID
        ' and skipped.
        For Each Ramificazione_H In ZR.Ramificazioni_H
            If Ramificazione_H.GUID = Ram_H.GUID Then Continue For
            Dim listPortate As New List(Of String)
            For Each Portata In Ramificazione_H.listaGUID_PortateAriaMeccaniche
                If PortateAll.ContainsKey(Portata) = False Then listPortate.Add(Portata)
            Next
            Ramificazione_H.listaGUID_PortateAriaMeccaniche = listPortate
        Next
    End Sub

    ''' <summary>
    ''' Does nothing while the listener is suspended. Setting False also resets the listener so
    ''' later edits are tracked from the current state.
    ''' </summary>
    Public Sub FlipModificato(Valore As Boolean)
        On Error Resume Next
        If dataListener.IsSospeso Then Exit Sub
        pModificato = Valore
        If Valore = False Then dataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' Suggests supply and return temperatures for the selected below-4 m emission type. The
    ''' listener check keeps this from running while Mostra is loading.
    ''' </summary>
    Private Sub Idronico_Suggerisci_TMandata_TRitorno_Minore4()
        On Error Resume Next
        If dataListener.IsSospeso Then Exit Sub
        Dim _TMand As Double
        Dim _TRit As Double
        cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(pSelezione_Hminore4, _TMand, _TRit)
        ' A field is overwritten unless the user enters the data by hand (option unchecked) and
        ' the field is non-empty; a value of 0 is always overwritten. For example, with the option
        ' unchecked and supply 55, the supply field keeps 55.
        Dim ModificaMand As Boolean = Not (Not ChkRicavaDaTerminaliEmissione_Idronico.Checked AndAlso txtTeta_f_des.Text <> "") OrElse txtTeta_f_des.Value = 0
        Dim ModificaRit As Boolean = Not (Not ChkRicavaDaTerminaliEmissione_Idronico.Checked AndAlso txtTeta_r_des.Text <> "") OrElse txtTeta_r_des.Value = 0
        Dim setta_TMandata_TRitorno_Terminali As Boolean = False
        ' When values come from existing terminals and differ from the suggestion, the user is
        ' asked. Yes overwrites both fields and pushes the temperatures to the terminals; No keeps
        ' both fields unchanged.
        If ChkRicavaDaTerminaliEmissione_Idronico.Checked AndAlso pCollTerminaliEmissione.Count > 0 Then
            If txtTeta_f_des.Value <> _TMand OrElse txtTeta_r_des.Value <> _TRit Then
                If MsgBox($"Per la tipologia [{cmbDescrizione_Minore4.Text}] la norma suggerisce una temperatura di mandata di {_TMand}°C e una temperatura di ritorno di {_TRit}°C.{vbNewLine}Vuoi modificare le temperatura come suggerito?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Resources.Attenzione) = MsgBoxResult.Yes Then
                    ModificaMand = True
                    ModificaRit = True
                    setta_TMandata_TRitorno_Terminali = True
                Else
                    ModificaMand = False
                    ModificaRit = False
                End If
            End If
        End If

        If ModificaMand Then txtTeta_f_des.Value = _TMand
        If ModificaRit Then txtTeta_r_des.Value = _TRit

        ' Passes the current delta label value along with the suggested supply and return
        ' temperatures.
        If setta_TMandata_TRitorno_Terminali Then Idronico_Setta_TMandata_TRitorno_Terminali(_TMand, _TRit, lblDeltaTeta_des.Value)
    End Sub

End Class
