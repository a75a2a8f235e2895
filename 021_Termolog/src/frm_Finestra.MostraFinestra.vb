' Loads a window (Finestra) into the editing form, validates the form and saves it. MostraFinestra
' suspends the data listener, clears the form and builds a new Finestra whose glass, frame and
' solar values start at -1. It reads the stored record when IDStruttura is positive, then calls
' MostraFinestraFinale and reactivates the listener. ModificaFinestra runs controlliCampi, checks
' that the name is unique, then calls RegistraFinestra and DisegnaThumb. controlliCampi treats the
' -1 defaults as missing data, so loading must run before validation. Option Compare Text makes
' string comparisons here case-insensitive, such as the test against "Valori utente".
Option Compare Text

Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

#Region "CONTROLLI"

#End Region

#Region "DEFINIZIONI"

    ''' <summary> Se si sta eseguendo il comando duplica </summary>
    Private inDuplicazione As Boolean

    ''' <summary>  Variabile che determina se bisogna controllare in comune e limiti in fase di registrazione </summary>
    Dim ControllareComuneELimiti As Boolean

    ''' <summary>
    ''' Only read in this file: when mobile shading is not switched off and this text is empty,
    ''' controlliCampi refuses to save and opens the shading dialog.
    ''' </summary>
    Private LAST_testoSchermatureMobili As String

#End Region

#Region "OGGETTI XREF_Struttura"

#End Region

#Region "CLASSI"

    ''' <summary>
    ''' Returns True only when every check passes; the result is set to False first and becomes True
    ''' only near the end. At the first failing check it shows the matching tab and data, shows a
    ''' message and returns False. Because of On Error Resume Next, a runtime error inside a check
    ''' moves on to the next statement instead of leaving the function.
    ''' </summary>
    Private Function controlliCampi() As Boolean

        'Restituisce TRUE o FALSE a seconda che trova nella schermata non corrispondenze tra
        'quanto seleziato dall'utente e quanto rilevato internamente.
        'Se riscontra incongruenze lo comunica e si predispone per una correzione da parte dell'utente.

        On Error Resume Next

        '*** CONTROLLI PER ABILITARE REGISTRAZIONE *************************************************

        controlliCampi = False '*** FALSO per default

        '*** DESCRIZIONE ***
        If Trim(txtNome.Text) = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_descr2, vbExclamation, My.Resources.Attenzione)
            TabControl1.SelectedIndex = 0
            txtNome.Focus()
            Exit Function
        Else
            ' A positive return is taken as the position of a forbidden character in the trimmed
            ' name and is shown in the message; zero or less lets the name pass.
            Dim posizioneCarattere As Integer = controllaCaratteriVietati(Trim(txtNome.Text), False)
            If posizioneCarattere > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & posizioneCarattere & My.Resources._della_descrizione, vbExclamation, My.Resources.Attenzione)
                TabControl1.SelectedIndex = 0
                txtNome.Focus()
                Exit Function
            End If

            '*** Per decidere quando mostrare i valori geometrici in automatico: ***********
            If cmbTipoGeometria.Text <> "Valori utente" And (Math.Abs(istanzaFinestra.primoGeometria.Ag) < 0.001 Or
                           Math.Abs(istanzaFinestra.primoGeometria.Af) < 0.001 Or
                           Math.Abs(istanzaFinestra.primoGeometria.lg) < 0.001) Then
                ' Unless the geometry type is "Valori utente", the first element needs non-zero
                ' Ag, Af and lg, and any absolute value below 0.001 counts as zero. The first
                ' element's geometry is shown on tab 1 so the user can correct it.
                mostraDati_GEOMETRIA(True)
                TabControl1.SelectedIndex = 1
                MsgBox(My.Resources.E_necessario_ricontrollare_i_d & vbCr & My.Resources.I_valori_di_area_e_perimetro_n, vbExclamation, My.Resources.Attenzione)
                Exit Function
            Else

                ' The second element is checked only for a double window. It uses exact equality
                ' with zero instead of the 0.001 tolerance used for the first element.
                If istanzaFinestra.Doppio Then
                    If (istanzaFinestra.secondoGeometria.Ag = 0 Or
                        istanzaFinestra.secondoGeometria.Af = 0 Or
                        istanzaFinestra.secondoGeometria.lg = 0) Then
                        mostraDati_GEOMETRIA(False)
                        TabControl1.SelectedIndex = 1
                        MsgBox(My.Resources.E_necessario_ricontrollare_i_d & vbCr & My.Resources.I_valori_di_area_e_perimetro_n, vbExclamation, My.Resources.Attenzione)
                        Exit Function
                    End If
                End If

                ' A Uw above 10 only shows a warning, but all later checks sit in the Else branch,
                ' so the function returns False. For example, Uw = 12 blocks saving and Uw = 3.5
                ' continues.
                If txtUw.TextBox.Value > 10 Then
                    MsgBox(My.Resources.La_trasmittanza_dell_elemento_ & vbCr & My.Resources._Verifica_la_correttezza_dei_v, vbExclamation, My.Resources.Attenzione)
                Else

                    '*** Se non li ha indicati all'utente, calcola Psi_g Uf  ***********************************
                    If chkIndicatiDallUtente_VetroTelaio.Checked = False Then

                        ' PRIMO PSI_G

                        ' In caso la geometria sia stata cambiata correggo le dimensioni del vetro (molto importante!)
                        istanzaFinestra.Calcola_Psi_g(True)

                        'calcolo Uf
                        istanzaFinestra.Calcola_Uf(True)

                        ' SECONDO PSI_G

                        If istanzaFinestra.Doppio Then

                            ' In caso la geometria sia stata cambiata correggo le dimensioni del vetro (molto importante!)
                            istanzaFinestra.Calcola_Psi_g(False)

                            'calcolo Uf
                            istanzaFinestra.Calcola_Uf(False)

                        End If
                    Else
                        ' When the user entered frame and glass values, they are copied from the
                        ' form into the instance instead of being calculated by Calcola_Psi_g and
                        ' Calcola_Uf.
                        aggiornaIstanza_VETRO_TELAIO()
                    End If

                    ' The solar values are copied into the instance here because the g_gl_n range
                    ' check further down reads the instance, not the form.
                    aggiornaIstanza_COEFF_TRASM_SOLARE()

                    ' The -1 checks run only when final values are not user-entered, in the order
                    ' Ug, psiG, Uf, first element before second each time.
                    If chkIndicatiDallUtente_ValoriFinali.Checked = False Then

                        '***** CHECK VETRO/TELAIOS *********************************************
                        If istanzaFinestra.primoVetro.Ug = -1 Then
                            ' A Ug of -1 is the load default set in MostraFinestra, so it means no
                            ' glass was chosen or calculated.
                            mostraDati_VETRO_TELAIO(True)
                            TabControl1.SelectedIndex = 2
                            MsgBox(My.Resources.E_necessario_selezionare_la_st, vbExclamation, My.Resources.Attenzione)
                            Exit Function
                        End If

                        If istanzaFinestra.Doppio Then
                            If istanzaFinestra.secondoVetro.Ug = -1 Then
                                mostraDati_VETRO_TELAIO(False)
                                TabControl1.SelectedIndex = 2
                                MsgBox(My.Resources.E_necessario_selezionare_la_st0, vbExclamation, My.Resources.Attenzione)
                                Exit Function
                            End If
                        End If

                        If istanzaFinestra.primoVetro.psiG = -1 Then
                            mostraDati_VETRO_TELAIO(True)
                            TabControl1.SelectedIndex = 2
                            MsgBox(My.Resources.E_necessario_selezionare_il_ma, vbExclamation, My.Resources.Attenzione)
                            Exit Function
                        End If

                        If istanzaFinestra.Doppio Then
                            If istanzaFinestra.secondoVetro.psiG = -1 Then
                                mostraDati_VETRO_TELAIO(False)
                                TabControl1.SelectedIndex = 2
                                MsgBox(My.Resources.E_necessario_selezionare_il_ma0, vbExclamation, My.Resources.Attenzione)
                                Exit Function
                            End If
                        End If

                        If istanzaFinestra.primoTelaio.Uf = -1 Then
                            mostraDati_VETRO_TELAIO(True)
                            TabControl1.SelectedIndex = 2
                            MsgBox(My.Resources.E_necessario_selezionare_le_pr, vbExclamation, My.Resources.Attenzione)
                            Exit Function
                        End If

                        If istanzaFinestra.Doppio Then
                            If istanzaFinestra.secondoTelaio.Uf = -1 Then
                                mostraDati_VETRO_TELAIO(False)
                                TabControl1.SelectedIndex = 2
                                MsgBox(My.Resources.E_necessario_selezionare_le_pr0, vbExclamation, My.Resources.Attenzione)
                                Exit Function
                            End If
                        End If

                    End If

                    ' Frame thickness limits apply only when the first frame option is selected.
                    ' Index 2 or 3 needs 20 to 160 mm, and index 4 with the first frame type needs
                    ' 0 to 36 mm.
                    If cmbTelaio_UNI.SelectedIndex = 0 Then
                        Select Case cmbMaterialeTelaio_Telaio.SelectedIndex
                            Case 2, 3 'legno o metallo-legno
                                If Val(cmbSpessore_Telaio.Text < 20) OrElse Val(cmbSpessore_Telaio.Text > 160) Then
                                    MsgBox("Per i telai in legno o metallo-legno lo spessore trasversale deve essere compreso tra 20mm e 160mm")
                                    Exit Function
                                End If
                            Case 4 'metallo
                                If cmbTipo_Telaio.SelectedIndex = 0 Then
                                    If Val(cmbSpessore_Telaio.Text < 0) OrElse Val(cmbSpessore_Telaio.Text > 36) Then
                                        MsgBox("Per i telai in metallo lo spessore trasversale deve essere compreso tra 0mm e 36mm")
                                        Exit Function
                                    End If
                                Else
                                    ' For a metal frame of any other type, the thickness text is
                                    ' cleared and validation continues instead of failing.
                                    cmbSpessore_Telaio.Text = ""
                                End If
                        End Select
                    End If


                    '********** CONTROLLO COEFF. TRASMISSIONE SOLARE ********************************
                    If istanzaFinestra.primoCoeffTrasmSolare.g_gl_n <= 0 OrElse istanzaFinestra.primoCoeffTrasmSolare.g_gl_n > 1 Then
                        ' The Tag records which element (1 or 2) is shown before the solar data is
                        ' displayed. g_gl_n must lie in (0, 1]: the load default -1 and 0 fail,
                        ' while 0.6 and 1 pass. This branch has no Exit Function, but the result
                        ' stays False because True is set only in the Else branch.
                        LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1
                        mostraDati_COEFF_TRASM_SOLARE(True)
                        TabControl1.SelectedIndex = 3
                        MsgBox("Il coefficente di trasmissione solare del componente finestrato deve essere compreso tra 0 e 1", vbExclamation, My.Resources.Attenzione)

                    Else

                        If istanzaFinestra.Doppio Then
                            If istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n <= 0 OrElse istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n > 1 Then
                                LinkLabelPrimoSecondo_GEOMETRIA.Tag = 2
                                mostraDati_COEFF_TRASM_SOLARE(False)
                                TabControl1.SelectedIndex = 3
                                MsgBox("Il coefficente di trasmissione solare del componente finestrato deve essere compreso tra 0 e 1", vbExclamation, My.Resources.Attenzione)
                                Exit Function
                            End If
                        End If

                        'Control Check che controlla se l'utente ha selezionato la non presenza di schermature mobili
                        If Not istanzaFinestra.boolNessunaSchermaturaMobile Then
                            '********** CONTROLLO SCHERMATURE MOBILI ****************************************
                            If LAST_testoSchermatureMobili = "" Then
                                ' With mobile shading enabled and no stored shading text, the
                                ' function shows the first element's solar data and opens the
                                ' shading dialog right after the message.
                                LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1
                                mostraDati_COEFF_TRASM_SOLARE(True)
                                TabControl1.SelectedIndex = 3
                                MsgBox(My.Resources.E_necessario_indicare_le_carat, vbExclamation, My.Resources.Attenzione)
                                Mostra_frm_Finestra_SchermatureMobili()
                                Exit Function
                            End If
                        End If
                        '********** CONTROLLO TIPO DI VETRO *********************************************
                        If txtDR.Text = "" Then
                            ' An empty txtDR stops the save at tab 3 with the result still False.
                            MsgBox(My.Resources.E_necessario_selezionare_il_ti1, vbExclamation, My.Resources.Attenzione)
                            TabControl1.SelectedIndex = 3
                        Else

                            ' With the association control present, that control validates the
                            ' thermal bridges itself. Without it, the stored associations are
                            ' checked against the perimeter in the Else branch.
                            If ctrFinestreAssociazioni1 IsNot Nothing Then

                                ' Calcolo la misura dell'elemento

                                'rileggo valori dal form
                                istanzaFinestra.primoGeometria = DaFormAIstanza_GEOMETRIA(True)
                                ' Geometry is read again from the form and recalculated so the
                                ' perimeter passed on reflects the latest edits. PerimetroEsterno
                                ' is divided by 100, so 480 becomes 4.8.
                                istanzaFinestra.Calcola_Geometria(True)
                                ctrFinestreAssociazioni1.Perimetro = istanzaFinestra.primoGeometria.PerimetroEsterno / 100

                                ' The duplication flag must be set before ControllaCampi so the
                                ' control validates with the current mode.
                                ctrFinestreAssociazioni1.Duplicazione = inDuplicazione

                                If Not ctrFinestreAssociazioni1.ControllaCampi() Then
                                    TabControl1.SelectedTab = TabPageDispersioniAssociate
                                    ' Returns at once with the associations tab selected.
                                    Return False
                                End If
                            Else
                                If istanzaFinestra.Finestre_Associazioni IsNot Nothing Then
                                    ' The perimeter comparison runs only when more than one
                                    ' association is stored.
                                    If istanzaFinestra.Finestre_Associazioni.Count > 1 Then

                                        Dim finche As Boolean  'varibile che mi dice se ho trovato link automatici

                                        Dim currPerim As Double = istanzaFinestra.primoGeometria.PerimetroEsterno / 100
                                        Dim lunghezzaTot As Double


                                        ' Adds up the lengths of Struttura-type associations in
                                        ' list order and stops at the first automatic one. finche
                                        ' ends True only if such an automatic entry was reached,
                                        ' and then no prompt is shown.
                                        For i As Integer = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
                                            If istanzaFinestra.Finestre_Associazioni(i).Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura Then
                                                lunghezzaTot += istanzaFinestra.Finestre_Associazioni(i).Lunghezza

                                                finche = istanzaFinestra.Finestre_Associazioni(i).Automatico
                                                If finche = True Then Exit For

                                            End If
                                        Next

                                        ' Example: a perimeter of 480 gives 4.8, and Struttura
                                        ' lengths of 2.0 plus 2.5 give 4.5. The gap of 0.3 exceeds
                                        ' 0.1, so the user is asked: No returns False, while Yes
                                        ' lets the checks finish with True. No prompt appears
                                        ' during duplication.
                                        If Not finche AndAlso inDuplicazione = False AndAlso Math.Abs(currPerim - lunghezzaTot) > 0.1 Then
                                            Dim resp As MsgBoxResult = MsgBox(My.Resources.lpontifinetre, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione)
                                            If resp = Microsoft.VisualBasic.MsgBoxResult.No Then Return False
                                        End If

                                    End If
                                End If
                            End If

                            ' Reached only after every earlier check passed or the user confirmed
                            ' the perimeter prompt.
                            controlliCampi = True
                        End If
                    End If

                End If

            End If
        End If

        '********************************************************************************

    End Function


    ''' <summary>
    ''' Saves only after controlliCampi succeeds and the name is unique. False is returned when
    ''' RegistraFinestra does not write the window; an error inside DisegnaThumb does not stop
    ''' execution.
    ''' </summary>
    Private Function ModificaFinestra() As Boolean

        On Error Resume Next

        ' Passed to EsisteElemento and then compared with IDStruttura to tell the record being
        ' edited apart from another record with the same name.
        Dim idval As Integer

        '*** controllo i campi inseriti dall'utente prima di ENTER ****************************
        If controlliCampi() = True Then

            ' The name is normalised by controlloStringaDaRegistrare before the lookup, and the
            ' same normalised string appears in the duplicate-name message.
            Dim chk As String = controlloStringaDaRegistrare(Trim(txtNome.Text), False)
            If clCollezioneFinestre.EsisteElemento(nomeDb, chk, idval, Nothing) Then
                ' A match whose id equals IDStruttura is the window being edited, so saving it
                ' under its own name is allowed.
                If idval <> IDStruttura Then
                    MsgBox(String.Format(My.Resources.Esiste_già_un_serramento_con_i, chk), vbExclamation, My.Resources.Attenzione)
                    TabControl1.SelectedIndex = 0
                    txtNome.Focus()
                    Return False
                End If
            End If

            'Effettua effettivamente la registrazione della struttura
            Dim registrata As Boolean = RegistraFinestra()
            ' The thumbnail is drawn only after the record has been written.
            If Not registrata Then Return False

            ' Disegna thumbnail su DB
            DisegnaThumb()

            '*** FINE REGISTRAZIONE *********************************************

            Return True
        Else
            Return False 'registrazione fallita per mancanza di dati o altro
        End If
    End Function

    ''' <summary>
    ''' Prepares the form for a new window when IDStruttura is 0 or less, or loads the window with
    ''' that id. The data listener stays suspended while defaults and stored values are written, so
    ''' those writes are not collected as user edits.
    ''' </summary>
    Public Sub MostraFinestra()

        ' A failing step, such as the retrieve, does not stop loading; execution moves on to the
        ' next statement.
        On Error Resume Next

        ' indica a controlli di non raccogliere dati
        dataListener.SospendiListener()

        ' The form is cleared before the new instance is created, so no values from a previous
        ' window remain on screen.
        pulisciform()

        mantieniValori = True

        ' Inizializza istanza corrente
        istanzaFinestra = New Finestra(nomeDb, progettoCorrente, foldertemp)

        ' Assegna un numero identificativo temporaneo alla finestra
        istanzaFinestra.Codice = calcolaCodice()

        'ripristina valori di default ********************************************
        'Geometria
        istanzaFinestra.primoGeometria.Tipo = 0
        ' The geometry defaults are strings. Both elements get identical values: width and height
        ' "0", second width "70", second height "80" and all four sides "10".
        istanzaFinestra.primoGeometria.Larghezza = "0"
        istanzaFinestra.primoGeometria.Larghezza2 = "70"
        istanzaFinestra.primoGeometria.Altezza = "0"
        istanzaFinestra.primoGeometria.Altezza2 = "80"
        istanzaFinestra.primoGeometria.SpessInf = "10"
        istanzaFinestra.primoGeometria.SpessSup = "10"
        istanzaFinestra.primoGeometria.SpessLatDestro = "10"
        istanzaFinestra.primoGeometria.SpessLatSinistro = "10"
        'Geometria
        istanzaFinestra.secondoGeometria.Tipo = 0
        istanzaFinestra.secondoGeometria.Larghezza = "0"
        istanzaFinestra.secondoGeometria.Larghezza2 = "70"
        istanzaFinestra.secondoGeometria.Altezza = "0"
        istanzaFinestra.secondoGeometria.Altezza2 = "80"
        istanzaFinestra.secondoGeometria.SpessInf = "10"
        istanzaFinestra.secondoGeometria.SpessSup = "10"
        istanzaFinestra.secondoGeometria.SpessLatDestro = "10"
        istanzaFinestra.secondoGeometria.SpessLatSinistro = "10"
        'TELAIO
        istanzaFinestra.primoTelaio.indexMateriale = 0
        istanzaFinestra.primoTelaio.indexTipo = 0
        istanzaFinestra.primoTelaio.Spessore = 0
        istanzaFinestra.primoTelaio.UNI_10077 = True
        ' Uf, Ug, psiG and g_gl_n start at -1, which controlliCampi reports as missing data until
        ' it is calculated or chosen.
        istanzaFinestra.primoTelaio.Uf = -1
        'TELAIO
        istanzaFinestra.secondoTelaio.indexMateriale = 0
        istanzaFinestra.secondoTelaio.indexTipo = 0
        istanzaFinestra.secondoTelaio.Spessore = 0
        istanzaFinestra.secondoTelaio.UNI_10077 = True
        istanzaFinestra.secondoTelaio.Uf = -1
        'VETRO
        istanzaFinestra.primoVetro.indexMaterialeTelaio = 0
        istanzaFinestra.primoVetro.indexDistanziatore = 0
        istanzaFinestra.primoVetro.indexProprieta = 2
        istanzaFinestra.primoVetro.Ug = -1
        istanzaFinestra.primoVetro.psiG = -1
        'VETRO
        istanzaFinestra.secondoVetro.indexMaterialeTelaio = 0
        istanzaFinestra.secondoVetro.indexDistanziatore = 0
        istanzaFinestra.secondoVetro.indexProprieta = 2
        istanzaFinestra.secondoVetro.Ug = -1
        istanzaFinestra.secondoVetro.psiG = -1
        'COEFF_TRASM_SOLARE
        istanzaFinestra.primoCoeffTrasmSolare.indexTipoVetro = 0
        istanzaFinestra.primoCoeffTrasmSolare.g_gl_n = -1
        'COEFF_TRASM_SOLARE
        istanzaFinestra.secondoCoeffTrasmSolare.indexTipoVetro = 0
        istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n = -1
        'nessuna Schermatura Mobile
        istanzaFinestra.boolNessunaSchermaturaMobile = True
        'FINE ripristina valori di default ********************************************

        If IDStruttura <= 0 Then
            ' Set only for a new window; for an existing id this method leaves the flag unchanged.
            ControllareComuneELimiti = True
        End If

        ' For an existing window, the stored data replaces the defaults written above.
        If IDStruttura > 0 Then
            ' Effettua un retrieve dati della finestra
            istanzaFinestra.RetrieveFromId(nomeDb, IDStruttura, Nothing)
        End If


        ' A window marked boolUNI10345 only shows an information message and is not loaded into
        ' the form.
        If istanzaFinestra.boolUNI10345 = True Then
            MsgBox(My.Resources.Il_serramento_è_stato_registra, vbInformation, "TERMOLOG")
            Exit Sub
        End If

        'se è finestra provvedo a eseguire tutti i calcoli INIZIALI che servono e aggiorno l'istanza in memoria
        MostraFinestraFinale()

        ' Duplicate, delete and print need a saved record, so they are enabled only when the
        ' instance has a positive Id.
        butDuplica.Enabled = (istanzaFinestra.Id > 0)
        butElimina.Enabled = (istanzaFinestra.Id > 0)
        butStampa.Enabled = (istanzaFinestra.Id > 0)


        ' Consenti la registrazione dati
        dataListener.AttivaListener()

    End Sub

#End Region

End Class
