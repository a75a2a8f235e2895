' Manages the editing form for a window component (frame, glazing, solar transmission and shading)
' stored in the database named by nomeDb. MostraFinestra clears the form and builds a fresh
' istanzaFinestra filled with defaults, where -1 marks a value not yet chosen. If IDStruttura is
' positive it loads the stored record, then shows it through MostraFinestraFinale.
' ModificaFinestra runs controlliCampi, rejects a name already used by another record, then saves
' and redraws the thumbnail. Option Compare Text makes the string comparisons here
' case-insensitive, such as the test against "Valori utente".
Option Compare Text

Imports RensaTra
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi
Imports Termolog.Strumenti
Imports Termolog.Archivi.LimitiENormative
Imports RensaTra.Controlli
Imports Termolog.Calcolo

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' When True, ctrFinestreAssociazioni1 is told it is duplicating, and the
    ''' perimeter-versus-thermal-bridge prompt in controlliCampi is skipped.
    ''' </summary>
    Private inDuplicazione As Boolean
    ''' <summary>
    ''' Database passed to the Finestra constructor, to RetrieveFromId and to the duplicate-name
    ''' lookup in ModificaFinestra.
    ''' </summary>
    Public nomeDb As String
    Dim progettoCorrente As clProgetto
    ''<summary>Struttura da modificare</summary>
    Public IDStruttura As Integer
    Private mantieniValori As Boolean
    ''' <summary>
    ''' The element being edited. MostraFinestra replaces it on each call, and controlliCampi both
    ''' reads it and recalculates its frame and glazing values.
    ''' </summary>
    Public istanzaFinestra As Archivi.Elementi.Finestra
#Region "Form"
    ''<summary>Indica se si sta lavorando su un progetto oppure su archivio</summary>
    Dim LavoroSuArchivio As Boolean
    ''' <summary>
    ''' Folder handed to the Finestra constructor together with nomeDb and progettoCorrente.
    ''' </summary>
    Dim foldertemp As String

#End Region
#Region "Materiali"
    ''' <summary>
    ''' Loads every material from ClGlobal.File_DB and keeps only those whose Tipo is 3, 4, 8, 9 or
    ''' 99. Both combos receive the same item objects, each carrying Lambda in Tag1 and GUID in
    ''' Tag2.
    ''' </summary>
    Private Sub riempiComboMateriali()
        Dim desiderati As New List(Of Integer)({3, 4, 8, 9, 99})
        Dim collMateriali As New clCollezioneMateriali
        collMateriali.RetrieveFromDB(ClGlobal.File_DB, False, "", False)

        ' Redraw is suspended on both combos while items are added and resumed after the loop.
        cmbMaterialeSopra.BeginUpdate()
        cmbMaterialeSotto.BeginUpdate()
        Dim ci As comboboxCustomItem

        cmbMaterialeSopra.Items.Clear()
        cmbMaterialeSotto.Items.Clear()
        For i = 0 To collMateriali.Count - 1
            If desiderati.Contains(collMateriali(i).Tipo) Then
                ci = New comboboxCustomItem
                ci.Text = collMateriali(i).Nome
                ci.Tag1 = collMateriali(i).Lambda
                ci.Tag2 = collMateriali(i).GUID
                cmbMaterialeSopra.Items.Add(ci)
                cmbMaterialeSotto.Items.Add(ci)
            End If
        Next
        cmbMaterialeSopra.EndUpdate()
        cmbMaterialeSotto.EndUpdate()

        ' Selects the first entry in each combo, so at least one material must pass the type
        ' filter.
        cmbMaterialeSopra.SelectedIndex = 0
        cmbMaterialeSotto.SelectedIndex = 0
    End Sub
#End Region

    ''' <summary>
    ''' Acts only when ControllareComuneELimiti is set, the form works on the archive and the
    ''' serramento transmittance box is checked. If the current limits name is not among the
    ''' defaults for the chosen comune, the first default is applied; an empty or missing list
    ''' leaves it unchanged.
    ''' </summary>
    Private Sub Controllo_Comune_Limiti()
        On Error Resume Next
        If Not ControllareComuneELimiti Then Return
        If LavoroSuArchivio Then
            If chkTrasmittanzaSerramento.Checked Then
                Dim limitidefault As List(Of String) = NomeLimitiDefaultRispettoComune(Programma.Nome_db, cmbComune.Text)
                If limitidefault IsNot Nothing AndAlso limitidefault.Count > 0 Then
                    If Not limitidefault.Contains(cmbLimiti.Text) Then
                        cmbLimiti.Text = limitidefault(0)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows one message, often switches tab,
    ''' and leaves with False. Only a run that reaches the end returns True.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next
        controlliCampi = False
        Dim msgBox As LogicalMsgBox
        If Trim(txtNome.Text) = "" Then
            msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_inserire_la_descr2, 0)
            msgBox.SoloOk()
            msgBox.ShowDialog(Me)
            txtNome.Focus()
            Exit Function
        End If

        ' A positive result is the position of the forbidden character, which is placed inside the
        ' message.
        Dim nControl As Integer = ClGlobal.controllaCaratteriVietati(Trim(txtNome.Text), False)
        If nControl > 0 Then
            msgBox = New LogicalMsgBox(My.Resources.Resources.Carattere_non_valido_alla_posi & CStr(nControl) & My.Resources.Resources._della_descrizione, 0)
            msgBox.SoloOk()
            msgBox.ShowDialog(Me)
            txtNome.Focus()
            Return False
        End If
        ' Unless geometry is "Valori utente", first-part Ag, Af and lg must each be at least 0.001
        ' in absolute value; for example Af = 0.0005 fails. And/Or do not short-circuit, so all
        ' three are evaluated.
        If cmbTipoGeometria.Text <> "Valori utente" And (Math.Abs(istanzaFinestra.primoGeometria.Ag) < 0.001 Or Math.Abs(istanzaFinestra.primoGeometria.Af) < 0.001 Or Math.Abs(istanzaFinestra.primoGeometria.lg) < 0.001) Then
            mostraDati_GEOMETRIA(True)
            selezionaTab(0)
            msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_ricontrollare_i_d & vbCr & My.Resources.Resources.I_valori_di_area_e_perimetro_n, 0)
            msgBox.SoloOk()
            msgBox.ShowDialog(Me)
            Exit Function
        End If
        If istanzaFinestra.Doppio Then

            ' The second part is checked only for double elements, and only against exactly zero.
            If istanzaFinestra.secondoGeometria.Ag = 0 Or istanzaFinestra.secondoGeometria.Af = 0 Or istanzaFinestra.secondoGeometria.lg = 0 Then
                mostraDati_GEOMETRIA(False)
                selezionaTab(0)
                msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_ricontrollare_i_d & vbCr & My.Resources.Resources.I_valori_di_area_e_perimetro_n, 0)
                msgBox.SoloOk()
                msgBox.ShowDialog(Me)
                Exit Function
            End If

        End If

        ' Uw above 10 is rejected; exactly 10 passes.
        If txtUw.TextBox.Value > 10 Then
            msgBox = New LogicalMsgBox(My.Resources.Resources.La_trasmittanza_dell_elemento_ & vbCr & My.Resources.Resources._Verifica_la_correttezza_dei_v, 0)
            msgBox.SoloOk()
            msgBox.ShowDialog(Me)
            Exit Function
        End If

        ' Unless the user gives frame and glazing values, psi_g and Uf are recalculated for the
        ' first part (True) and, for double elements, the second (False). Otherwise the form
        ' values are copied into the instance. Solar coefficients are copied in both cases.
        If Not chkIndicatiDallUtente_VetroTelaio.Checked Then
            istanzaFinestra.Calcola_Psi_g(True)
            istanzaFinestra.Calcola_Uf(True)
            If istanzaFinestra.Doppio Then
                istanzaFinestra.Calcola_Psi_g(False)
                istanzaFinestra.Calcola_Uf(False)
            End If
        Else
            aggiornaIstanza_VETRO_TELAIO()
        End If
        aggiornaIstanza_COEFF_TRASM_SOLARE()

        ' The -1 placeholders set in MostraFinestra mean "not selected". They are checked only
        ' when final values are not user-given: Ug, then psiG, then Uf, first part before second.
        If Not chkIndicatiDallUtente_ValoriFinali.Checked Then
            If istanzaFinestra.primoVetro.Ug = -1 Then
                mostraDati_VETRO_TELAIO(True)
                selezionaTab(1)
                msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_la_st, 0)
                msgBox.SoloOk()
                msgBox.ShowDialog(Me)
                Exit Function
            End If

            If istanzaFinestra.Doppio Then
                If istanzaFinestra.secondoVetro.Ug = -1 Then
                    mostraDati_VETRO_TELAIO(False)
                    selezionaTab(1)
                    msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_la_st0, 0)
                    msgBox.SoloOk()
                    msgBox.ShowDialog(Me)
                    Exit Function
                End If
            End If
            If istanzaFinestra.primoVetro.psiG = -1 Then
                mostraDati_VETRO_TELAIO(True)
                selezionaTab(1)
                msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_il_ma, 0)
                msgBox.SoloOk()
                msgBox.ShowDialog(Me)
                Exit Function
            End If
            If istanzaFinestra.Doppio Then
                If istanzaFinestra.secondoVetro.psiG = -1 Then
                    mostraDati_VETRO_TELAIO(False)
                    selezionaTab(1)
                    msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_il_ma0, 0)
                    msgBox.SoloOk()
                    msgBox.ShowDialog(Me)
                    Exit Function
                End If
            End If
            If istanzaFinestra.primoTelaio.Uf = -1 Then
                mostraDati_VETRO_TELAIO(True)
                selezionaTab(1)
                msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_le_pr, 0)
                msgBox.SoloOk()
                msgBox.ShowDialog(Me)
                Exit Function
            End If

            If istanzaFinestra.Doppio Then
                If istanzaFinestra.secondoTelaio.Uf = -1 Then
                    mostraDati_VETRO_TELAIO(False)
                    selezionaTab(1)
                    msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_le_pr0, 0)
                    msgBox.SoloOk()
                    msgBox.ShowDialog(Me)
                    Exit Function
                End If
            End If
        End If


        ' Thickness limits apply only to the UNI frame choice. Material indexes 2 and 3 compare
        ' against 20 and 160, and index 4 with type 0 against 0 and 36. Index 4 with another type
        ' clears the thickness text instead of checking it.
        If cmbTelaio_UNI.SelectedIndex = 0 Then  'Telaio UNI
            Select Case cmbMaterialeTelaio_Telaio.SelectedIndex
                Case 2, 3 'Legno o metallo legno
                    If Val(CDbl(cmbSpessore_Telaio.Text) < 20) OrElse Val(CDbl(cmbSpessore_Telaio.Text) > 160) Then
                        Dim lm = New LogicalMsgBox("Per i telai in legno o metallo-legno lo spessore trasversale deve essere compreso tra 20mm e 160mm", 0)
                        lm.SoloOk()
                        lm.ShowDialog(Me)
                        Exit Function
                    End If
                Case 4 'Metallo
                    If cmbTipo_Telaio.SelectedIndex = 0 Then 'Semplice
                        If Val(CDbl(cmbSpessore_Telaio.Text) < 0) OrElse Val(CDbl(cmbSpessore_Telaio.Text) > 36) Then
                            Dim lm = New LogicalMsgBox("Per i telai in metallo lo spessore trasversale deve essere compreso tra 0mm e 36mm", 0)
                            lm.SoloOk()
                            lm.ShowDialog(Me)
                            Exit Function
                        End If
                    Else 'Utente
                        cmbSpessore_Telaio.Text = ""
                    End If
            End Select

        End If


        ' The accepted range is above 0 up to 1 inclusive; 0 and the -1 placeholder fail, and 1
        ' passes. primoSecondo is set first so the shown data belong to the failing part.
        If istanzaFinestra.primoCoeffTrasmSolare.g_gl_n <= 0 OrElse istanzaFinestra.primoCoeffTrasmSolare.g_gl_n > 1 Then
            primoSecondo = True
            mostraDati_COEFF_TRASM_SOLARE(True)
            selezionaTab(1)
            msgBox = New LogicalMsgBox("Il coefficente di trasmissione solare del componente finestrato deve essere compreso tra 0 e 1", 0)
            msgBox.SoloOk()
            msgBox.ShowDialog(Me)
            Exit Function
        End If
        If istanzaFinestra.Doppio Then
            If istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n <= 0 OrElse istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n > 1 Then
                primoSecondo = False
                mostraDati_COEFF_TRASM_SOLARE(False)
                selezionaTab(1)
                msgBox = New LogicalMsgBox("Il coefficente di trasmissione solare del componente finestrato deve essere compreso tra 0 e 1", 0)
                msgBox.SoloOk()
                msgBox.ShowDialog(Me)
                Exit Function
            End If
        End If

        ' When mobile shading is present but its description text is still empty, the message is
        ' shown and the shading form is opened, and validation still fails.
        If istanzaFinestra.boolNessunaSchermaturaMobile = False Then
            If LAST_testoSchermatureMobili = "" Then
                primoSecondo = True
                mostraDati_COEFF_TRASM_SOLARE(True)
                selezionaTab(1)


                msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_indicare_le_carat, 0)
                msgBox.SoloOk()
                msgBox.ShowDialog(Me)
                Mostra_frm_Finestra_SchermatureMobili()
                Exit Function


            End If

        End If
        If txtDR.Text = "" Then
            msgBox = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_il_ti1, 0)
            msgBox.SoloOk()
            msgBox.ShowDialog(Me)
            selezionaTab(1)
            Exit Function
        End If


        ' When the associations control exists, the first geometry is rebuilt from the form and
        ' recalculated. The control then gets the external perimeter divided by 100 (450 becomes
        ' 4.5) and decides through its own ControllaCampi.
        If ctrFinestreAssociazioni1 IsNot Nothing Then
            istanzaFinestra.primoGeometria = DaFormAIstanza_GEOMETRIA(True)
            istanzaFinestra.Calcola_Geometria(True)
            ctrFinestreAssociazioni1.Perimetro = istanzaFinestra.primoGeometria.PerimetroEsterno / 100
            ctrFinestreAssociazioni1.Duplicazione = inDuplicazione
            If ctrFinestreAssociazioni1.ControllaCampi = False Then
                selezionaTab(2)
                Return False
            End If
        Else
            ' Without the control and with more than one association, lengths of type 4 entries
            ' are summed until one marked Automatico is found. With no automatic entry and no
            ' duplication, p = 4.5 against ct = 4.3 differs by 0.2 > 0.1, so the user is asked,
            ' and any answer but Yes fails.
            If istanzaFinestra.Finestre_Associazioni IsNot Nothing AndAlso istanzaFinestra.Finestre_Associazioni.Count > 1 Then
                Dim p As Double = istanzaFinestra.primoGeometria.PerimetroEsterno / 100
                Dim ct As Double = 0.0
                Dim bol As Boolean = False
                For k = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
                    If istanzaFinestra.Finestre_Associazioni(k).Tipo = 4 Then
                        ct += istanzaFinestra.Finestre_Associazioni(k).Lunghezza
                        bol = istanzaFinestra.Finestre_Associazioni(k).Automatico
                        If bol Then Exit For

                    End If
                Next
                If bol = False Then
                    If Not inDuplicazione Then
                        If Math.Abs(p - ct) > 0.1 Then

                            Dim lm0 As New LogicalMsgBox(My.Resources.Resources.lpontifinetre, 0)

                            Dim d0 As DialogResult
                            d0 = lm0.ShowDialog(Me)
                            If d0 <> Windows.Forms.DialogResult.Yes Then
                                Exit Function
                            End If
                        End If
                    End If
                End If


            End If
        End If
        ' Shading type below index 3 with roller-shutter index other than 4 only warns. Validation
        ' still ends with True.
        If cmbTipoSchermaturaSolare.SelectedIndex < 3 Then
            If cmbTipoTapparella.SelectedIndex <> 4 Then
                Dim lm = New LogicalMsgBox("Hai indicato la presenza di una schermatura di tipo tenda ma il materiale della chiusura non è coerente: in questo caso va indicato come assente. Controlla", 0)
                lm.SoloOk()
                lm.ShowDialog(Me)

            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Returns False if the fields fail, if the name belongs to a different record, or if saving
    ''' fails. The thumbnail is drawn only after a successful save.
    ''' </summary>
    Private Function ModificaFinestra() As Boolean
        On Error Resume Next
        Dim idEsistente As Integer


        Dim msgBox As LogicalMsgBox

        If Not controlliCampi() Then Return False
        ' The name is trimmed and passed through controlloStringaDaRegistrare before the lookup.
        Dim nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)

        If Archivi.Elementi.clCollezioneFinestre.EsisteElemento(nomeDb, nome, idEsistente, Nothing) Then


            ' A match on this record's own IDStruttura is allowed, so saving an existing element
            ' under its unchanged name passes.
            If idEsistente <> Me.IDStruttura Then
                msgBox = New LogicalMsgBox(String.Format(My.Resources.Resources.Esiste_già_un_serramento_con_i, nome), 0)
                msgBox.SoloOk()
                Dim d0 = msgBox.ShowDialog(Me)


                selezionaTab(0)
                txtNome.Focus()
                Return False
            End If
        End If

        If Not RegistraFinestra() Then Return False
        DisegnaThumb()
        Return True

    End Function

    ''' <summary>
    ''' The data listener is suspended at the start and reactivated only in the branch that shows
    ''' the element. Defaults are written before any stored record is loaded, so a new element
    ''' starts with the placeholders that controlliCampi rejects.
    ''' </summary>
    Public Sub MostraFinestra()
        On Error Resume Next
        dataListener.SospendiListener()

        Dim msgbox As LogicalMsgBox
        pulisciform()


        mantieniValori = True

        istanzaFinestra = New Archivi.Elementi.Finestra(nomeDb, progettoCorrente, foldertemp)

        istanzaFinestra.Codice = calcolaCodice()

        'Geometria
        istanzaFinestra.primoGeometria.Tipo = 0
        ' Sizes are set as strings; the second width and height get 70 and 80, and the four side
        ' thicknesses get 10.
        istanzaFinestra.primoGeometria.Larghezza = "0"
        istanzaFinestra.primoGeometria.Larghezza2 = "70"
        istanzaFinestra.primoGeometria.Altezza = "0"
        istanzaFinestra.primoGeometria.Altezza2 = "80"
        istanzaFinestra.primoGeometria.SpessInf = "10"
        istanzaFinestra.primoGeometria.SpessSup = "10"
        istanzaFinestra.primoGeometria.SpessLatDestro = "10"
        istanzaFinestra.primoGeometria.SpessLatSinistro = "10"
        istanzaFinestra.secondoGeometria.Tipo = 0
        istanzaFinestra.secondoGeometria.Larghezza = "0"
        istanzaFinestra.secondoGeometria.Larghezza2 = "70"
        istanzaFinestra.secondoGeometria.Altezza = "0"
        istanzaFinestra.secondoGeometria.Altezza2 = "80"
        istanzaFinestra.secondoGeometria.SpessInf = "10"
        istanzaFinestra.secondoGeometria.SpessSup = "10"
        istanzaFinestra.secondoGeometria.SpessLatDestro = "10"
        istanzaFinestra.secondoGeometria.SpessLatSinistro = "10"
        'Telaio
        istanzaFinestra.primoTelaio.indexMateriale = 0
        istanzaFinestra.primoTelaio.indexTipo = 0
        istanzaFinestra.primoTelaio.Spessore = 0
        istanzaFinestra.primoTelaio.UNI_10077 = True
        ' Uf, Ug, psiG and g_gl_n start at -1, which controlliCampi reads as "not yet chosen".
        istanzaFinestra.primoTelaio.Uf = -1
        istanzaFinestra.secondoTelaio.indexMateriale = 0
        istanzaFinestra.secondoTelaio.indexTipo = 0
        istanzaFinestra.secondoTelaio.Spessore = 0
        istanzaFinestra.secondoTelaio.UNI_10077 = True
        istanzaFinestra.secondoTelaio.Uf = -1
        'vetro
        istanzaFinestra.primoVetro.indexMaterialeTelaio = 0
        istanzaFinestra.primoVetro.indexDistanziatore = 0
        istanzaFinestra.primoVetro.indexProprieta = 2
        istanzaFinestra.primoVetro.Ug = -1
        istanzaFinestra.primoVetro.psiG = -1
        istanzaFinestra.secondoVetro.indexMaterialeTelaio = 0
        istanzaFinestra.secondoVetro.indexDistanziatore = 0
        istanzaFinestra.secondoVetro.indexProprieta = 2
        istanzaFinestra.secondoVetro.Ug = -1
        istanzaFinestra.secondoVetro.psiG = -1


        'F Solare
        istanzaFinestra.primoCoeffTrasmSolare.indexTipoVetro = 0
        istanzaFinestra.primoCoeffTrasmSolare.g_gl_n = -1
        istanzaFinestra.secondoCoeffTrasmSolare.indexTipoVetro = 0
        istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n = -1

        istanzaFinestra.boolNessunaSchermaturaMobile = True

        ' Only a new element (IDStruttura zero or negative) turns on the comune/limits check used
        ' by Controllo_Comune_Limiti. An existing one leaves the flag as it was.
        If IDStruttura <= 0 Then
            ControllareComuneELimiti = True
        End If
        If IDStruttura > 0 Then
            istanzaFinestra.RetrieveFromId(Me.nomeDb, Me.IDStruttura, Nothing)
        End If
        ' A record with boolUNI10345 = 1 only shows the message: the form is not filled, the
        ' buttons keep their state and the listener stays suspended.
        If istanzaFinestra.boolUNI10345 = 1 Then
            msgbox = New LogicalMsgBox(My.Resources.Resources.Il_serramento_è_stato_registra, 0)
            msgbox.SoloOk()
            msgbox.ShowDialog(Me)
        Else
            MostraFinestraFinale()
            ' Duplicate, delete and print are enabled only for an element that has a positive
            ' database Id.
            butDuplica.Enabled = Me.istanzaFinestra.Id > 0
            butElimina.Enabled = Me.istanzaFinestra.Id > 0
            butStampa.Enabled = Me.istanzaFinestra.Id > 0
            dataListener.AttivaListener()
        End If
    End Sub
End Class
