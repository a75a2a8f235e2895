' Copies one replacement intervention (the Sostituzione object) into the form controls and back
' again. Mostra loads its fields into the combos, check boxes, text boxes and the embedded cost
' control, and positions the panels. Registra reads the controls back into Sostituzione, returns
' False when the before/after structure pair is incomplete, and can expand the entry into one
' clone per pair in listaSostituzioni. SimulaCmbTipo turns the cmbTipo index into an E_CMBTIPO
' value, using one of three index layouts chosen by skipREN and TipoREN, and shows or hides
' radios, a button and panels as it does so. Mostra's type-to-index tables must stay in step with
' SimulaCmbTipo's index-to-type tables, or a saved structure type reloads as a different one.
Partial Public Class ctrConfronta_Intervento
    Inherits System.Windows.Forms.UserControl

    Private Sub Mostra()

        Mostra_StruttureNeiCombo("")
        Me.chkColore.Checked = Sostituzione.CambiaColore
        ' The colour check box and combo are shown only for REN1, but their values are loaded in
        ' every case.
        Me.chkColore.Visible = Me.TipoREN = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
        Me.cmbColore.SelectedIndex = Sostituzione.NuovoColore
        Me.cmbColore.Visible = Me.TipoREN = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
        Me.chkColore.Checked = Sostituzione.CambiaColore
        Me.chkCalcolaArea.Checked = Sostituzione.CambiaArea
        Me.txtVarAreaDisperdente.Text = Sostituzione.NuovaArea
        Me.chkCappottoInterno.Checked = Sostituzione.CappottoInterno
        Me.txtVarAreaLocali.Text = Sostituzione.VariazioneSupUtile
        ' Puts the cost control in window mode for window replacements and for every REN2
        ' intervention. Registra later reads NumeroFinestre only when this flag is set.
        Me.CtrConfronta_Costi1.Serramento = Me.Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento OrElse Me.TipoREN = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
        Me.CtrConfronta_Costi1.TipoStruttura = Sostituzione.TipoStruttura
        Me.CtrConfronta_Costi1.Tipo = Sostituzione.Tipo
        Me.CtrConfronta_Costi1.Sostituzione = Sostituzione
        ' The cost control gets the result of Clone rather than Sostituzione's own cost object.
        ' Registra writes the control's cost back, again through Clone, only after the control's
        ' own Registra has run.
        Me.CtrConfronta_Costi1.CostoIntervento = Sostituzione.CostoIntervento.Clone
        Me.CtrConfronta_Costi1.Dettagliato = Sostituzione.computoDettagliato
        Me.CtrConfronta_Costi1.TipoREN = TipoREN
        ' New_Load is called only after every property above has been assigned.
        Me.CtrConfronta_Costi1.New_Load()

        Me.txtDescrizioneSostituzione.Text = Sostituzione.Descrizione
        ' Three layouts of cmbTipo are in use. With skipREN, indices 0–7 map directly to the
        ' E_CMBTIPO cases. Without skipREN, REN2 has only window (0) and thermal bridge (1). Other
        ' REN types use a list with thermal bridge at 4, box at 5 and ceiling at 6. Each table
        ' must match the one in SimulaCmbTipo. For example, a REN1 E_SOFFITTO is loaded as index
        ' 6. SimulaCmbTipo shifts that to 7 and reads it back as Soffitto.
        If skipREN = False Then
            If TipoREN = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2 Then
                Select Case Sostituzione.TipoStruttura
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento
                        Me.cmbTipo.SelectedIndex = 0
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                        Me.cmbTipo.SelectedIndex = 1
                End Select
            Else
                Select Case Sostituzione.TipoStruttura
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                        Me.cmbTipo.SelectedIndex = 4
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_OPACA_nonusare
                        Me.cmbTipo.SelectedIndex = 4
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                        Me.cmbTipo.SelectedIndex = 0
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                        Me.cmbTipo.SelectedIndex = 1
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                        Me.cmbTipo.SelectedIndex = 2
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                        Me.cmbTipo.SelectedIndex = 3
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                        Me.cmbTipo.SelectedIndex = 6
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                        Me.cmbTipo.SelectedIndex = 5
                End Select
            End If
        Else
            Select Case Sostituzione.TipoStruttura
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento
                    Me.cmbTipo.SelectedIndex = 4
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                    Me.cmbTipo.SelectedIndex = 5
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_OPACA_nonusare
                    Me.cmbTipo.SelectedIndex = 4
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                    Me.cmbTipo.SelectedIndex = 0
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                    Me.cmbTipo.SelectedIndex = 1
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                    Me.cmbTipo.SelectedIndex = 2
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                    Me.cmbTipo.SelectedIndex = 3
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                    Me.cmbTipo.SelectedIndex = 7
                Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                    Me.cmbTipo.SelectedIndex = 6
            End Select
        End If

        ' An IdDopo of 0 means the structure is removed rather than replaced; Registra stores 0
        ' whenever the delete radio is checked.
        Me.RadioEliminaStruttura.Enabled = True
        If Sostituzione.IdDopo = 0 Then
            Me.RadioEliminaStruttura.Checked = True

            ' In Lombardia, deletion is not offered: the delete radio is disabled and replace is
            ' forced, even for an entry saved with IdDopo 0. Registra also unchecks delete in this
            ' case.
            If Archivi.ClGlobal.prog.IsLombardia Then
                Me.RadioEliminaStruttura.Checked = False
                Me.RadioEliminaStruttura.Enabled = False
                Me.RadioSostituisciStruttura.Checked = True

            End If
        Else
            Me.RadioSostituisciStruttura.Checked = True
            ' Finds the saved IdDopo by a linear search of ListaStruttureCombo and uses that
            ' position as the cmbDopo index. This relies on the combo holding the structures in
            ' list order. If no ID matches, the combo selection is left unchanged.
            For i As Integer = 0 To Me.ListaStruttureCombo.Count - 1
                If Me.ListaStruttureCombo(i).ID = Sostituzione.IdDopo Then
                    Me.cmbDopo.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' The same position lookup is used for IdPrima in cmbPrima. Whether a match is found also
        ' decides the panel layout at the end of this method.
        For i As Integer = 0 To Me.ListaStruttureCombo.Count - 1
            If Me.ListaStruttureCombo(i).ID = Sostituzione.IdPrima Then
                Me.cmbPrima.SelectedIndex = i
                Exit For
            End If
        Next

        ' The combo index is the E_AZIONE_INTERVENTO value itself. Registra converts the index
        ' back in the same way, so the combo items must follow the enum order.
        Me.cmbEstensione.SelectedIndex = Sostituzione.EstensioneIntervento
        Me.listaEstensione.Items.Clear()
        ' Registra stores Nothing for Tutto and for any empty selection, so in that case nothing
        ' is ticked. When a list exists, listaEstensione is refilled for the intervention kind
        ' before its items are checked.
        If Sostituzione.Estensione IsNot Nothing Then
            RiempiComboEstensione(Sostituzione.EstensioneIntervento)

            If Sostituzione.EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Esposizione Then
                ' Contains on the string list matches whole elements. For example, a list holding
                ' only "NE" ticks NE but not N or E.
                Me.chkEsposizioneN.Checked = Sostituzione.Estensione.Contains("N")
                Me.chkEsposizioneNE.Checked = Sostituzione.Estensione.Contains("NE")
                Me.chkEsposizioneE.Checked = Sostituzione.Estensione.Contains("E")
                Me.chkEsposizioneSE.Checked = Sostituzione.Estensione.Contains("SE")
                Me.chkEsposizioneS.Checked = Sostituzione.Estensione.Contains("S")
                Me.chkEsposizioneSW.Checked = Sostituzione.Estensione.Contains("SW")
                Me.chkEsposizioneW.Checked = Sostituzione.Estensione.Contains("W")
                Me.chkEsposizioneNW.Checked = Sostituzione.Estensione.Contains("NW")
            Else
                ' Each saved string ticks the first list item whose text equals it. Strings with
                ' no matching item are ignored.
                For Each s As String In Sostituzione.Estensione
                    For i As Integer = 0 To Me.listaEstensione.Items.Count - 1
                        If Me.listaEstensione.Items(i).ToString = s Then
                            Me.listaEstensione.SetItemChecked(i, True)
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        ' For a thermal bridge, the extension combo is forced to its first item. This overrides
        ' the saved EstensioneIntervento shown on screen.
        If Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
            cmbEstensione.SelectedIndex = 0
        End If
        ' Once a "before" structure is selected, the type panel shrinks to a 30-pixel strip at the
        ' top and the tiles are hidden. Otherwise the tiles fill the control so a type can be
        ' picked first.
        If cmbPrima.SelectedIndex <> -1 Then
            PanelTipoStru.Height = 30
            PanelTipoStru.Dock = DockStyle.Top
            PanelTipoStru.SendToBack()
            PanelTiles.Visible = False
            PanelTiles.SendToBack()
        Else
            PanelTipoStru.Dock = DockStyle.Fill
            PanelTiles.Dock = DockStyle.Fill
            PanelTiles.Visible = True
            PanelTiles.BringToFront()
        End If
    End Sub

    Public Function Registra() As Boolean
        ' Any runtime error skips only the failing statement. A property whose expression fails
        ' therefore keeps its previous value, and the method still returns bret.
        On Error Resume Next
        Dim bret As Boolean = True
        Sostituzione.Descrizione = Me.txtDescrizioneSostituzione.Text
        If Archivi.ClGlobal.prog.IsLombardia Then

            Me.RadioEliminaStruttura.Checked = False

        End If
        Sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
        ' Validation runs only when the structure list has items. With an empty list, IdPrima and
        ' IdDopo are left as they were and the result stays True.
        If Me.ListaStruttureCombo.Count > 0 Then
            Sostituzione.IdPrima = IDPrima

            ' IdDopo becomes 0 when deleting, otherwise IDDopo. The result is False when there is
            ' no "before" structure, or when replacing with no "after" structure. For example,
            ' IDPrima 12 with delete checked passes. IDPrima 12 with replace chosen and IDDopo 0
            ' fails.
            Sostituzione.IdDopo = IIf(Me.RadioEliminaStruttura.Checked, 0, IDDopo)
            If Sostituzione.IdPrima = 0 OrElse (Sostituzione.IdDopo = 0 AndAlso Not Me.RadioEliminaStruttura.Checked) Then
                bret = False
            End If
        End If

        ' IIf evaluates both of its arguments. The text of cmbDopo's selected node is therefore
        ' read even when the delete radio is checked.
        Sostituzione.DescDopo = IIf(Me.RadioEliminaStruttura.Checked, "struttura eliminata dal computo delle dispersioni", Me.cmbDopo.SelectedNode.Text)

        Sostituzione.DescPrima = Me.cmbPrima.SelectedNode.Text

        Sostituzione.CambiaColore = Me.chkColore.Checked
        Sostituzione.NuovoColore = Me.cmbColore.SelectedIndex

        Sostituzione.CambiaArea = Me.chkCalcolaArea.Checked
        Sostituzione.NuovaArea = Me.txtVarAreaDisperdente.Text
        Sostituzione.CappottoInterno = Me.chkCappottoInterno.Checked
        Sostituzione.VariazioneSupUtile = Me.txtVarAreaLocali.Text

        ' Besides returning the type, SimulaCmbTipo resets and shows the radios, the cmbPrima
        ' button and the option panels. TipoStruttura is assigned only when the returned value
        ' matches one of the listed cases.
        Select Case SimulaCmbTipo()
            Case E_CMBTIPO.Parete
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
            Case E_CMBTIPO.Copertura
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
            Case E_CMBTIPO.Porta
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
            Case E_CMBTIPO.Pavimento
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
            Case E_CMBTIPO.Soffitto
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
            Case E_CMBTIPO.Struttura_verso_terreno
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_OPACA_nonusare
            Case E_CMBTIPO.Serramento
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento
            Case E_CMBTIPO.Ponte_termico
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
            Case E_CMBTIPO.Cassonetto
                Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
        End Select

        ' The cost control must commit its own fields before its CostoIntervento is copied back.
        Me.CtrConfronta_Costi1.Registra()
        Sostituzione.CostoIntervento = Me.CtrConfronta_Costi1.CostoIntervento.Clone()
        If Me.CtrConfronta_Costi1.Serramento Then
            Sostituzione.NumeroFinestre = Me.CtrConfronta_Costi1.CostoIntervento.NrElementi
        End If
        Sostituzione.computoDettagliato = Me.CtrConfronta_Costi1.Dettagliato

        Sostituzione.EstensioneIntervento = Me.cmbEstensione.SelectedIndex

        ' Tutto is stored with a Nothing list. Mostra relies on this when it tests for Nothing.
        If Sostituzione.EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
            Sostituzione.Estensione = Nothing
        Else

            If Sostituzione.EstensioneIntervento <> Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                Sostituzione.Estensione = New List(Of String)
                If Sostituzione.EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Esposizione Then
                    If Me.chkEsposizioneN.Checked Then Sostituzione.Estensione.Add("N")
                    If Me.chkEsposizioneNE.Checked Then Sostituzione.Estensione.Add("NE")
                    If Me.chkEsposizioneE.Checked Then Sostituzione.Estensione.Add("E")
                    If Me.chkEsposizioneSE.Checked Then Sostituzione.Estensione.Add("SE")
                    If Me.chkEsposizioneS.Checked Then Sostituzione.Estensione.Add("S")
                    If Me.chkEsposizioneSW.Checked Then Sostituzione.Estensione.Add("SW")
                    If Me.chkEsposizioneW.Checked Then Sostituzione.Estensione.Add("W")
                    If Me.chkEsposizioneNW.Checked Then Sostituzione.Estensione.Add("NW")
                Else
                    For i As Integer = 0 To Me.listaEstensione.Items.Count - 1
                        If Me.listaEstensione.GetItemChecked(i) Then
                            Sostituzione.Estensione.Add(Me.listaEstensione.Items(i).ToString)
                        End If
                    Next
                End If
                ' An empty selection collapses to Tutto. For example, Esposizione with no
                ' direction ticked is saved as Tutto with Nothing, the same as "all".
                If Sostituzione.Estensione.Count = 0 Then
                    Sostituzione.EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto
                    Sostituzione.Estensione = Nothing
                End If
            End If
        End If
        ' When several before/after pairs are pending and validation passed, one clone of
        ' Sostituzione is added per pair and the original is then removed. For example, three
        ' pairs add three entries and remove one, a net gain of two. ListaIdDopo2, ListaDescPrima
        ' and ListaDescDopo are read with the same index as ListaIdPrima2, so they need at least
        ' as many entries. With a single pair, Sostituzione itself is kept with IDPrima.
        If Not IsNothing(Me.listaSostituzioni) AndAlso Me.ListaIdPrima2.Count > 1 AndAlso bret = True Then

            For i As Integer = 0 To Me.ListaIdPrima2.Count - 1
                Dim s As Archivi.Certificazione.Sostituzione = Sostituzione.Clone

                s.IdPrima = Me.ListaIdPrima2(i)
                s.IdDopo = Me.ListaIdDopo2(i)
                s.DescPrima = Me.ListaDescPrima(i)
                s.DescDopo = Me.ListaDescDopo(i)
                Me.listaSostituzioni.Add(s)
                s = Nothing
            Next
            Me.listaSostituzioni.Remove(Sostituzione)

        End If
        Return bret
    End Function


    Private Function SimulaCmbTipo() As E_CMBTIPO
        On Error Resume Next
        ' Each call starts from a default state: the custom button visible and both radios hidden.
        ' Only the thermal-bridge and ground-structure cases change this.
        Me.cmbPrima.ButtonCustom.Visible = True

        Me.RadioEliminaStruttura.Visible = False
        Me.RadioSostituisciStruttura.Visible = False
        If Me.skipREN = False Then

            If Me.TipoREN = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2 Then
                Select Case Me.cmbTipo.SelectedIndex
                    Case 0 'Serramento
                        Return E_CMBTIPO.Serramento
                    Case 1 'Ponte termico
                        Me.RadioEliminaStruttura.Visible = True
                        Me.RadioSostituisciStruttura.Visible = True
                        Me.cmbPrima.ButtonCustom.Visible = False
                        Return E_CMBTIPO.Ponte_termico
                    ' Reached only when no REN2 item matches, for example when nothing is selected
                    ' (index −1). The method then falls through to return Nothing.
                    Case Else
                        Me.PanelOpzioni_Finestre.Visible = True
                        Me.PanelOpzioni_Colore.Visible = False
                        Me.PanelOpzioni_CalcoloArea.Visible = False
                End Select
            Else
                ' This list (InitForm) has no structure toward the ground: from index 4 on it holds the
                ' thermal bridge, the roller-shutter box and the ceiling, one place before their Cases.
                Select Case If(Me.cmbTipo.SelectedIndex < 4, Me.cmbTipo.SelectedIndex, Me.cmbTipo.SelectedIndex + 1)
                    Case 0 'Parete
                        Return E_CMBTIPO.Parete

                    Case 1 'Copertura
                        Return E_CMBTIPO.Copertura

                    Case 2 'Porta
                        Return E_CMBTIPO.Porta

                    Case 3 'Pavimento
                        Return E_CMBTIPO.Pavimento
                    Case 4
                        Me.cmbPrima.ButtonCustom.Visible = False
                        Return E_CMBTIPO.Struttura_verso_terreno
                    Case 5
                        Me.RadioEliminaStruttura.Visible = True
                        Me.RadioSostituisciStruttura.Visible = True
                        Me.cmbPrima.ButtonCustom.Visible = False
                        Return E_CMBTIPO.Ponte_termico
                    Case 6 'Cassonetto
                        Return E_CMBTIPO.Cassonetto

                    Case 7 'Soffitto
                        Return E_CMBTIPO.Soffitto

                    ' Indices at or above 4 are shifted up by one, so this branch is reached only
                    ' for an index of −1 or one beyond the list. The enum's zero value is then
                    ' returned.
                    Case Else

                        Me.PanelOpzioni_Finestre.Visible = False
                        Me.PanelOpzioni_Colore.Visible = True
                        Me.PanelOpzioni_CalcoloArea.Visible = True
                End Select
            End If
        Else
            ' In this layout the colour and area panels are shown by default, and a window swaps
            ' the colour panel for the window panel.
            Me.PanelOpzioni_Colore.Visible = True
            Me.PanelOpzioni_Finestre.Visible = False
            Me.PanelOpzioni_CalcoloArea.Visible = True
            Select Case Me.cmbTipo.SelectedIndex
                Case 0 'Parete
                    Return E_CMBTIPO.Parete
                Case 1 'Copertura
                    Return E_CMBTIPO.Copertura
                Case 2 'Porta
                    Return E_CMBTIPO.Porta
                Case 3 'Pavimento
                    Return E_CMBTIPO.Pavimento
                Case 4 'Serramento
                    Me.PanelOpzioni_Finestre.Visible = True
                    Me.PanelOpzioni_Colore.Visible = False
                    Return E_CMBTIPO.Serramento
                Case 5 'Ponte termico
                    Me.RadioEliminaStruttura.Visible = True
                    Me.RadioSostituisciStruttura.Visible = True
                    Return E_CMBTIPO.Ponte_termico
                Case 6 'Cassonetto
                    Return E_CMBTIPO.Cassonetto
                Case 7 'Soffitto
                    Return E_CMBTIPO.Soffitto
                Case Else
            End Select
        End If
        ' Nothing converts to the enum's zero value. Registra assigns TipoStruttura only if that
        ' value matches one of its cases.
        Return Nothing

    End Function

End Class
