' Validates the opaque-structure editor's input and persists it as a single record, together with
' its layers, acoustic data, Glaser boundary conditions and attached documents. Struttura_Registra
' first refreshes the calculation and runs every blocking check while nothing has been written
' yet. It then opens one shared connection and fills an Archivi.Elementi.Opaca from the form
' fields, the layer grid and the calculated p_ values. After the main write, the record id is
' copied into IDStruttura, and every later write (acoustics, boundary conditions, dispersions,
' documents, thumbnail) is keyed by it. The return value is True only when the whole Try block
' finishes.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

#Region "REGISTRA / DEFAULT"

    ''' <summary>
    ''' Returns False whenever a check fails, the user declines, the program is a demo or an
    ''' exception occurs. In those cases nothing is written, or the shared connection is closed. On
    ''' True, IDStruttura holds the saved record's id and the form is marked as unmodified.
    ''' </summary>
    Private Function Struttura_Registra() As Boolean
        Dim idRecord As Integer, EngId As Integer
        ' The default return is False, so every Exit Function below that does not set a value
        ' still reports failure.
        Struttura_Registra = False 'm 27/09/2013 per comodita imposto valore di ritorno
        '********************************************************
        'DESCRIZIONE: salva i dati dello struttura in input dell'utenet sul database e ricalcola la trasmittanza complessiva
        '********************************************************

        Dim i As Short, k As Integer, lastrow As Integer

        ' Clears the lock toggle before saving, but only when the toggle is shown.
        If ButLucchetto.Visible Then ButLucchetto.Checked = False

        ' Commits a cell that is still being edited, so the grid values read below include the
        ' user's last keystrokes.
        If Not foglio.CurrentCell Is Nothing AndAlso foglio.CurrentCell.IsEditing Then
            foglio.CurrentCell.EndEdit()
        End If


        Application.DoEvents()


        '***********************************
        'CALCOLO
        'A volte capita che la trasmittanza sia zero perchè i ricalcoli non sono stati fatti kalcolo per sicurezza
        '***********************************
        Calcolo_Calcola(False)

        ' In the demo build the function stops here with False, after the calculation but before
        ' any validation or write.
        If Programma.VersioneDEMO Then Exit Function

        '***********************************
        'CONTROLLO PER LE TROMBE
        '***********************************
        'Muro trombe
        If chkMuroTrombe.Checked Then
            ' Receives any value the helper reports back for the cavity check. The value is not
            ' used afterwards in this method.
            Dim idSpessore As Integer = 0
            ' A Trombe wall is rejected when the structure has no mechanical cavity. Answering Yes
            ' only moves the user to the layers tab (index 1). Either answer returns False.
            If Not Struttura_HaIntercapedineMeccanica(idSpessore) Then
                Dim n As Integer
                n = MsgBox(My.Resources.Attenzione_per_definire_corret, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione)
                If n = MsgBoxResult.Yes Then
                    TabControlAdvMain.SelectedIndex = 1
                End If
                Struttura_Registra = False
                Exit Function
            End If

            'Controllo codice orientamento
            If Not MuroTrombe_ControlloOrientamento() Then
                Struttura_Registra = False
                Exit Function
            End If
        End If

        '***********************************
        'CONTROLLO u
        '***********************************
        If IsNumeric(lblU.Text) Then
            ' A transmittance above 10 blocks the save. For example, 10.5 is rejected and 10
            ' passes. A label that is not numeric skips this check entirely.
            If CDbl(lblU.Text) > 10 Then
                MsgBox(My.Resources.La_trasmittanza_dell_elemento_0 & vbCr & My.Resources._Verifica_la_correttezza_dei_v, vbExclamation + vbOKOnly, My.Resources.Attenzione)
                Struttura_Registra = False
                Exit Function
            End If
        End If

        '***********************************
        'CONTROLLO CAMPI FONDAMENTALI (es. nome)
        '***********************************

        'Evito i crash che si verificano qui
        Try
            'Porto a 0 alcuni parametri che non posso lasciare vuoti
            If txtArea.Text = "" Then txtArea.Text = "0"
            ' Blank fields become "0" so the later CDbl calls do not fail. For a Trombe wall,
            ' these zeros are then rejected by the <= 0 checks below.
            If txtVv_sw.Text = "" Then txtVv_sw.Text = "0"
            If txtTInt.Text = "" Then txtTInt.Text = "0"
            If txtAc.Text = "" Then txtAc.Text = "0"

            'm 23/05/2014 tolgo eventuali spazi vuoti
            txtPercorso.Text = txtPercorso.Text.Trim
            ' The trimmed name is written back to the text box, so the duplicate lookup and the
            ' saved record both use the trimmed form.
            txtNome.Text = txtNome.Text.Trim

            'm 27/07/2015
            txtNome.Text = txtNome.Text.Replace("'", "`")


            Application.DoEvents()

            '***************
            If txtNome.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_nome_2, MsgBoxStyle.Information, "TERMOLOG")

                TabControlAdvMain.SelectedIndex = 0
                txtNome.Focus()
                Struttura_Registra = False
                Exit Function
            End If

            ' A positive result is treated as the position of the first forbidden character and is
            ' shown in the message. Zero means the name passes.
            Dim proseguiControllo As Integer = ClGlobal.controllaCaratteriVietati(Trim(txtNome.Text), False)
            If proseguiControllo > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & CStr(proseguiControllo) & My.Resources._del_nome_della_struttura, vbExclamation + vbOKOnly, My.Resources.Attenzione)

                TabControlAdvMain.SelectedIndex = 0
                txtNome.Focus()
                Struttura_Registra = False
                Exit Function
            End If

            ' Grid rows 2 to lastrow are validated. For example, if Struttura_dammiLastRow returns
            ' 6, rows 2..5 are checked. When the direction is an ordinary floor, the +1 below
            ' extends the range to 2..6.
            lastrow = Struttura_dammiLastRow() - 1 'ho incrementato sopra
            If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = ClGlobal.E_VERSO.VERSO_PAV_ORDINARIO Then lastrow = lastrow + 1
            For i = 2 To lastrow
                'Controlli aggiuntivi per evitare problemi
                If foglio(i, 1).Text = "" Then
                    MsgBox(My.Resources.Attenzione_lo_strato_n & CStr(i) & My.Resources._non_è_definito_Inserisci_un_m, vbInformation + vbOKOnly, "TERMOLOG")
                    TabControlAdvMain.SelectedIndex = 1
                    Struttura_Registra = False
                    Exit Function
                End If
                ' A layer's thickness (column 2) is rejected when it is empty, DBNull or zero. The
                ' cell is reset to 0 and opened for editing on the layers tab.
                If foglio(i, 2).Text = "" OrElse IsDBNull(foglio(i, 2).CellValue) OrElse foglio(i, 2).CellValue = 0 Then
                    MsgBox(My.Resources.Attenzione_lo_spessore_dello_s & foglio(i, 1).Text & My.Resources._è_nullo_E_necessario_inserire, vbInformation + vbOKOnly, "TERMOLOG")
                    foglio(i, 2).CellValue = 0
                    foglio.CurrentCell.BeginEdit()
                    TabControlAdvMain.SelectedIndex = 1
                    Struttura_Registra = False
                    Exit Function
                End If
                ' Column 24 must hold a non-zero value for the layer's material to count as
                ' defined.
                If foglio(i, 24).Text = "" OrElse foglio(i, 24).CellValue = 0 Then
                    MsgBox(My.Resources.Attenzione_il_materiale_dello_ & foglio(i, 1).Text & My.Resources._non_è_ben_definito_E_necessar, vbInformation + vbOKOnly, "TERMOLOG")
                    foglio(i, 24).CellValue = 0
                    foglio.CurrentCell.BeginEdit()
                    TabControlAdvMain.SelectedIndex = 1
                    Struttura_Registra = False
                    Exit Function
                End If

            Next i

            'm 23/01/2010 Parametri Trombe
            'm 22/09/2010
            If chkMuroTrombe.Checked Then 'Muro trombe
                '********************************
                If txtArea.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor55, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtArea.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If
                If CDbl(txtArea.Text) <= 0 Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor55, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtArea.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If

                '********************************
                'm 22/09/2010: Controllo delle aperture
                If txtVv_sw.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor56, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtVv_sw.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If
                If CDbl(txtVv_sw.Text) <= 0 Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor56, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtVv_sw.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If

                '********************************
                'm 22/09/2010: Controllo della temperaturra interna
                If txtTInt.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor57, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtTInt.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If
                If CDbl(txtTInt.Text) <= 0 Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor57, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtTInt.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If

                '********************************
                'm 22/09/2010: Controllo della superficie
                If txtAc.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor58, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtAc.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If
                If CDbl(txtAc.Text) <= 0 Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor58, MsgBoxStyle.Information, "TERMOLOG")

                    TabControlAdvMain.SelectedIndex = 0
                    txtAc.Focus()
                    Struttura_Registra = False
                    Exit Function
                End If
            End If

            '***********************************
            'CONTROLLO PREMONTAGGIO
            '***********************************

            '***********************
            Cursor = Cursors.WaitCursor

            '***********************
            'richiedo la connessione, senza passare per accessoDB, per avere la connessione in modo che una sola procedura possa accedere al db
            'resta sempre da ricordare, quando chiudere la connessione!
            AccessoDataBase.AccessoDB.ApriConnessioneShared(nomeDb, True)

            '***********************
            'RICERCA ID DISPONIBILE
            '***********************

            Dim creazioneIn_Generale As Boolean = (IDStruttura = 0)

            ' A name match blocks a new record outright. For an existing record, it blocks only
            ' when the match is a different record. For example, editing id 12 and finding id 12
            ' passes, but finding id 15 is rejected.
            If clCollezioneOpache.EsisteElemento("", txtNome.Text, idRecord, AccessoDataBase.AccessoDB.ConnShared) Then
                If creazioneIn_Generale OrElse
                   (Not creazioneIn_Generale AndAlso Not idRecord = IDStruttura) Then
                    MsgBox(My.Resources.Esiste_già_una_struttura_con_q, MsgBoxStyle.Exclamation)

                    txtNome.Focus()
                    AccessoDataBase.AccessoDB.ChiudiDBShared()
                    Cursor = Cursors.Default
                    Struttura_Registra = False
                    Exit Function
                End If
            End If

            Dim lastId_SRL As Long = 1 'DA LAVORI UNITI
            Dim lastId_Generale As Long = 1 'DA LAVORI SEPARATI

            'controllare che l'id non esista gia nel db corrispondente
            EngId = 1

            If creazioneIn_Generale Then
                If Not LavoroSuArchivioGenerale Then
                    EngId = clCollezioneOpache.LastID(Programma.Nome_db(), Nothing, False, True)  ' devo controllare che non esista un valore 
                    If EngId > 0 Then EngId = EngId + 5000 Else EngId = 1

                    Dim engId_Generale As Integer
                    engId_Generale = clCollezioneOpache.LastID("", Nothing, False, False)

                    If engId_Generale > 0 Then
                        If engId_Generale = EngId Then
                            EngId = EngId + 1
                        ElseIf engId_Generale > EngId Then
                            EngId = engId_Generale + 1
                        End If
                    End If
                Else
                    lastId_Generale = clCollezioneOpache.LastID("", Nothing, False, False) + 1  ' devo controllare che non esista un valore
                    lastId_SRL = clCollezioneOpache.LastID("", Nothing, True, False) + 1

                    If lastId_Generale > lastId_SRL Then
                        EngId = lastId_Generale
                    Else
                        EngId = lastId_SRL
                    End If
                End If
            End If


            '***********************
            'PREPARAZIONE A INTERCETTARE LE VARIAZIONI DI UTENTE E SALVARLE NEL COPY
            '***********************

            Dim oldStruttura As New Archivi.Elementi.Opaca
            ' An existing record is loaded first, so properties not assigned below keep their
            ' stored values. A new record starts from the object's defaults.
            If Not IDStruttura = 0 Then oldStruttura.RetrieveFromId(nomeDb, IDStruttura, True, Nothing)
            '22/04/2010
            Dim idCopy As String = ""
            Dim gId As String = ""

            'm 21/01/2020 ricavo diversamente da id
            'GUID
            If IDStruttura > 0 Then
                ' For an existing record, the stored GUID is read through the shared connection.
                gId = clCollezioneOpache.LeggiGUID(nomeDb, IDStruttura, AccessoDataBase.AccessoDB.ConnShared)
            End If

            ' A fresh GUID is generated when none was stored or when saving as a copy, so a copy
            ' never shares the source's GUID.
            If gId = "" Or p_Copia Then gId = System.Guid.NewGuid.ToString()
            oldStruttura.GUID = gId
            'copy Id
            If Not oldStruttura.Codice = "" Then idCopy = oldStruttura.Codice

            If idCopy = "" Then
                ' Without a stored code, the code becomes "opac_" followed by the GUID.
                idCopy = "opac_" & gId
                oldStruttura.Codice = idCopy
            End If

            '***********************
            'SCRITTURA NEL DB
            '***********************

            oldStruttura.Autore = CStr(Abilitazione.CodiceCliente())
            ' Fixed bookkeeping values: the author is taken from the licence's customer code, and
            ' the record is always saved visible, unlocked and unprotected.
            oldStruttura.Programma = "EpiX6"
            oldStruttura.Protetto = False
            oldStruttura.Visibile = True
            oldStruttura.Bloccato = False
            oldStruttura.RicavatoDa = ""

            ' A non-numeric angle is saved as 0 instead of failing.
            If IsNumeric(txtAngolo.Text) Then
                oldStruttura.Angolo = CDbl(txtAngolo.Text)
            Else
                oldStruttura.Angolo = 0
            End If
            oldStruttura.siGlaser = chkIgro.Checked
            oldStruttura.siSfasa = chkSfasa.Checked
            oldStruttura.VerificaAutomatica = chkVerificheAutomatiche.Checked
            oldStruttura.VerificaGlaserAutomatica = chkGlaserAuto.Checked
            oldStruttura.StrutturaOggettoIntervento = chkIntervento.Checked

            '12/09/2014
            'Carico il Sistema Edilizio scelto
            oldStruttura.siCip = chkCip.Checked
            ' CipPrima is forced to 0 when the checkbox is off, whatever the field holds.
            oldStruttura.CipPrima = IIf(chkCip.Checked, txtCip.Value, 0)

            'Bonus Fiscali
            oldStruttura.siDisCAM = chkDisCAM.Checked
            oldStruttura.siTrasm = chkTrasmittanza.Checked

            'Mite
            oldStruttura.CategoriaMiTE = CategoriaMiTESelezionata
            oldStruttura.CostoMiTE = txtCostoMite.Value
            oldStruttura.CostoNonMiTE = txtCostoNonMite.Value
            oldStruttura.IVA = txtCostoIVA.Value

            Dim oldNome As String = String.Empty
            ' Keeps the previously stored name before it is replaced. It is needed later to rename
            ' the window clones from the old name to the new one.
            If Not oldStruttura.Nome Is DBNull.Value Then oldNome = oldStruttura.Nome
            oldStruttura.Nome = txtNome.Text
            ' Replaces the Codice assigned above, so the saved code is always the text of
            ' txtCodice.
            oldStruttura.Codice = txtCodice.Text
            oldStruttura.Disposizione = cmbDisposizione.Text

            ' These four coefficients are converted without a numeric test. A non-numeric entry
            ' raises an exception, which the Catch turns into a message, and nothing more is
            ' saved.
            oldStruttura.hre = CDbl(txthre.Text)
            oldStruttura.hri = CDbl(txthri.Text)
            oldStruttura.hce = CDbl(txthce.Text)
            oldStruttura.hci = CDbl(txthci.Text)

            ' The text boxes map in reverse order: txtKEli5 feeds Keli1 and txtKEli1 feeds Keli5.
            ' Non-numeric boxes leave the stored value untouched.
            If IsNumeric(txtKEli5.Text) Then oldStruttura.Keli1 = CDbl(txtKEli5.Text)
            If IsNumeric(txtKEli4.Text) Then oldStruttura.Keli2 = CDbl(txtKEli4.Text)
            If IsNumeric(txtKEli3.Text) Then oldStruttura.Keli3 = CDbl(txtKEli3.Text)
            If IsNumeric(txtKEli2.Text) Then oldStruttura.Keli4 = CDbl(txtKEli2.Text)
            If IsNumeric(txtKEli1.Text) Then oldStruttura.Keli5 = CDbl(txtKEli1.Text)

            ' Same reversed mapping for the four H values: txtHeli4 feeds Heli1.
            If IsNumeric(txtHeli4.Text) Then oldStruttura.Heli1 = CDbl(txtHeli4.Text)
            If IsNumeric(txtHeli3.Text) Then oldStruttura.Heli2 = CDbl(txtHeli3.Text)
            If IsNumeric(txtHeli2.Text) Then oldStruttura.Heli3 = CDbl(txtHeli2.Text)
            If IsNumeric(txtHeli1.Text) Then oldStruttura.Heli4 = CDbl(txtHeli1.Text)

            If IsNumeric(txtAlfaSol.Text) Then oldStruttura.AlfaSol = CDbl(txtAlfaSol.Text)
            oldStruttura.UsaAlfaSol = chkAlfaSol.Checked

            'Schemi Orari
            oldStruttura.SchemaUtente = chkOrario_SchemaUtente.Checked



            ' The displayed type is translated before saving: "Copertura" is stored as "Parete"
            ' and "Vetro" as "Elemento trasparente". Any other text is stored as is.
            If cmbTipo.Text = "Copertura" Then
                oldStruttura.Tipo = "Parete"
            Else
                'm 21/09/2010
                If cmbTipo.Text = "Vetro" Then
                    oldStruttura.Tipo = "Elemento trasparente"
                Else
                    oldStruttura.Tipo = cmbTipo.Text
                End If
            End If

            'MITE: determinata applicabilità.
            'Allo stato attuale solo le pareti sono classificate nelle tabelle dei costi MiTE (TAB.A e TAB.B)
            If ExpandablePanelComputo.Visible Then 'dipende dalla variabile
                ' When a MiTE category is set on a door or a box, the user is asked whether to
                ' clear it. Answering No keeps the category and the save continues.
                If oldStruttura.CategoriaMiTE > 0 Then
                    If oldStruttura.Tipo = "Porta" OrElse oldStruttura.Tipo = "Cassonetto" Then
                        Dim testo As String
                        testo = "Attenzione: per le porte e i cassonetti non è previsto un massimale specifico all’interno dell’Allegato A del Decreto MiTE. Modifico la scelta nei Costi massimi Decreto MiTE e salvo?"
                        Dim n As Integer
                        n = MsgBox(testo, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG")
                        If n = MsgBoxResult.Yes Then
                            oldStruttura.CategoriaMiTE = 0
                        End If
                    End If
                End If
            End If

            ' p_k is the transmittance from the calculation run at the start of the method.
            oldStruttura.U = p_k
            oldStruttura.Note = TabInfo.Text & ""

            oldStruttura.Preferito = CheckPreferita.Checked
            oldStruttura.Immagine = ""

            ' Stored as the text of txtArea, which is at least "0" after the blank replacement
            ' above.
            oldStruttura.AreaImposta = txtArea.Text

            ' Non-numeric width and height are saved as 0.
            If IsNumeric(txtB.Text) Then
                oldStruttura.L = CSng(txtB.Text)
            Else
                oldStruttura.L = 0
            End If
            If IsNumeric(txtH.Text) Then
                oldStruttura.H = CSng(txtH.Text)
            Else
                oldStruttura.H = 0
            End If

            oldStruttura.ComuneSfasamento = cmbComune.Text
            oldStruttura.SfasamentoColore = cmbColore.SelectedIndex
            oldStruttura.Esposizione = cmbOrientamento.SelectedIndex

            oldStruttura.chkSfasa = chkSfasa.Checked
            ' The time-lag and attenuation results come from the p_ fields filled by the
            ' calculation, not from the form controls.
            oldStruttura.SfasamentoTemporale = p_sfasamento
            oldStruttura.SfasamentoAttenuazione = p_attenuazione
            oldStruttura.Sfasamento_C1 = p_CapacitaTermica1
            oldStruttura.Sfasamento_C2 = p_CapacitaTermica2
            oldStruttura.Sfasamento_Y11_Modulo = p_Y11_Modulo
            oldStruttura.Sfasamento_Y11_Sfasamento = p_Y11_Sfasamento
            oldStruttura.Sfasamento_Y22_Modulo = p_Y22_Modulo
            oldStruttura.Sfasamento_Y22_Sfasamento = p_Y22_Sfasamento
            oldStruttura.Sfasamento_Y12_Modulo = p_Y12_Modulo

            oldStruttura.Immagine = txtImmagineAlternativa.Text

            'SOLO PER GLI ELEMENTI PRELEVATI DALL'ARCHIVIO GENERALE LE ZONE e l'Anno vengono salvate a livello di STRUTTURA
            If LavoroSuArchivioGenerale Then
                ' The limits, year and climate zone are saved on the structure only when working
                ' on the general archive. The year text must convert with CInt, or the Catch
                ' handles the exception.
                oldStruttura.Limiti_Archivio = cmbLimiti.Text
                oldStruttura.Anno_Struttura = CInt(cmbAnno.Text)
                oldStruttura.IndiceZona_Struttura = p_IndiceZonaComune 'm 17/03/2012

            End If

            oldStruttura.Percorso = txtPercorso.Text
            oldStruttura.UPrima = txtboxUprima.Text

            oldStruttura.Insufflaggio = CmbIsolamento.SelectedIndex

            oldStruttura.DisperdeVerso = cmbDisperdeVerso.Text
            oldStruttura.DataModifica = Now
            oldStruttura.indexBtrx = cmbAmbienteEsterno.SelectedIndex

            ' A non-numeric value defaults the correction factor to 1, not 0.
            If IsNumeric(txtBtr_x.Text) Then
                oldStruttura.Btrx = CSng(txtBtr_x.Text)
            Else
                oldStruttura.Btrx = 1
            End If


            'Colore personalizzato
            oldStruttura.ColoreFill = btnColore.BackColor.ToArgb

            ' The result of Struttura_isVetro(True) is coerced to Boolean for the Vetro673 flag.
            oldStruttura.Vetro673 = CBool(Struttura_isVetro(True))


            'Ambiente confinante
            oldStruttura.indexACvsTerreno = cmbAmbienteConfinante_11300.SelectedIndex
            'Tipo Terreno
            oldStruttura.TipoTerreno = cmbTerreno.SelectedValue


            oldStruttura.Riciclata = chkRiuso.Checked
            oldStruttura.DatiClimaticiLiberi = p_Struttura.DatiClimaticiLiberi

            '***********************
            'ACUSTICA
            '***********************
            Dim AcusticaCalcolabile As Boolean = oldStruttura.CalcolaAcustica
            If creazioneIn_Generale Then
                'creo una struttura vuota e connessioni nulle
                If ctrAcustica1 Is Nothing Then
                    oldStruttura.CalcolaAcustica = False
                    oldStruttura.Doppia = False
                    oldStruttura.Leggera = False
                Else
                    oldStruttura.CalcolaAcustica = ctrAcustica1.CalcolaAcustica
                    oldStruttura.Doppia = ctrAcustica1.Doppia
                    oldStruttura.Leggera = ctrAcustica1.Leggera
                End If
            Else
                ' For an existing record with acoustics enabled, a missing control is created and
                ' calculated before Registra, so ctrAcustica1 is non-null from here on.
                AcusticaCalcolabile = AcusticaCalcolabile OrElse (Not ctrAcustica1 Is Nothing AndAlso ctrAcustica1.CalcolaAcustica)

                If AcusticaCalcolabile Then
                    If ctrAcustica1 Is Nothing Then
                        Acustica_creaInterfaccia()
                        Acustica_Calcola()
                    End If
                    ctrAcustica1.Registra()
                    oldStruttura.CalcolaAcustica = ctrAcustica1.CalcolaAcustica
                    oldStruttura.Doppia = ctrAcustica1.Doppia
                    oldStruttura.Leggera = ctrAcustica1.Leggera
                End If

            End If


            ' 's o fattore solare 
            oldStruttura.boolMuroTrombe = chkMuroTrombe.Checked
            ' Trombe values are saved even when the checkbox is off. Non-numeric text becomes 0.
            If IsNumeric(txtVv_sw.Text) Then
                oldStruttura.Vv_sw = CDbl(txtVv_sw.Text)
            Else
                oldStruttura.Vv_sw = 0
            End If
            If IsNumeric(txtTInt.Text) Then
                oldStruttura.TInt = CDbl(txtTInt.Text)
            Else
                oldStruttura.TInt = 0
            End If
            If IsNumeric(txtAc.Text) Then
                oldStruttura.Ac = CDbl(txtAc.Text)
            Else
                oldStruttura.Ac = 0
            End If

            ' 's o fattore solare 

            oldStruttura.boolMuroTrombe_opaca = chkMuroTrombe_Opaca.Checked

            ' The layer list is rebuilt from scratch from the grid, so rows removed in the grid
            ' disappear from the record.
            oldStruttura.Materiali.Clear()

            'Leggo la prima riga con vale qualcosa
            lastrow = Struttura_dammiLastRow()

            ' This loop starts at row 1, unlike the validation loop that starts at 2. Rows with an
            ' empty name are skipped because deleted rows can leave gaps.
            For i = 1 To lastrow
                'Dato che possono esserci delle righe cancellate in mezzo, devo testare direttamente le condizioni
                If foglio(i, 1).Text <> "" Then
                    'questa sezione di codice permette di generare un record nella tabella materiali per i materiali sottili utente,
                    'che non è mai stata alimentata per i materiali sottili
                    If foglio(i, 9).CellValue = 103 Then
                        Dim nomeMaterialeUtente As String = foglio(i, 1).Text & " s=" & foglio(i, 2).Text & " mm"

                        Dim idMuU As Integer
                        If Materiale.MaterialeEsiste(nomeDb, nomeMaterialeUtente, 103, idMuU, Nothing) Then
                            '1)
                            'situazione - viene variata la conducibilità di uno strato sottile pre-esistente. e concorda con lo stesso materiale pre-esistente nella tabella materiali
                            '09/06/20014
                            'cosa fare: devo sovrascrivere il valore della conducibilità di quello sullo strato per il materiale che già esiste
                            Dim m As New Archivi.Elementi.Materiale
                            ' Existing material: its conductivity and master id are updated from
                            ' the row, and column 7 is pointed at it. IdMaster is read from column
                            ' 7 before column 7 is overwritten.
                            m.RetrieveFromId(nomeDb, idMuU, False)
                            m.Lambda = foglio(i, 8).CellValue
                            m.IdMaster = foglio(i, 7).CellValue
                            m.writeOnDB(nomeDb, False, False, Nothing)
                            foglio(i, 7).CellValue = idMuU
                        Else
                            '2)
                            'situazione - viene variata la conducibilità di uno strato sottile nuovo, cioè il materiale non esiste nella tabella materiali
                            'cosa fare:
                            '- devo creare il nuovo materiale nella tabella materai e sovrascrivere id e lambda sulla griglia
                            Dim m As New Archivi.Elementi.Materiale
                            ' New material: the row's current material is loaded as a template. Id
                            ' is set to 0 so writeOnDB creates a new record, and the new id is put
                            ' back into column 7.
                            m.RetrieveFromId(nomeDb, foglio(i, 7).CellValue, False)
                            m.Id = 0
                            m.Protetto = False
                            m.Norma = "Materiali utente"
                            m.IdMaster = foglio(i, 7).CellValue
                            m.Nome = nomeMaterialeUtente
                            m.Lambda = foglio(i, 8).CellValue
                            m.writeOnDB(nomeDb, False, False, Nothing)
                            foglio(i, 7).CellValue = m.Id
                        End If

                    End If

                    ' The row is converted after column 7 has been updated, so the saved layer
                    ' refers to the user material.
                    oldStruttura.Materiali.Add(Struttura_FromRigaToMateriale(i))
                End If
            Next

            ' Copies the hourly external temperature, surface temperatures and irradiance series,
            ' index for index, into the structure's arrays.
            If Not p_datiOra Is Nothing Then
                If p_datiOra.Count > 0 Then
                    For k = 0 To p_datiOra.Count - 1
                        oldStruttura.Sfasamento_TEsterna(k) = p_datiOra(k).TEsterna
                        oldStruttura.Sfasamento_TSupEsterna(k) = p_datiOra(k).TSupEsterna
                        oldStruttura.Sfasamento_TSupInterna(k) = p_datiOra(k).TSupInterna
                        oldStruttura.Sfasamento_Irraggiamento(k) = p_datiOra(k).Irraggiamento
                    Next
                End If
            End If

            '***********************
            oldStruttura.writeOnDB(nomeDb, True, False, False, AccessoDataBase.AccessoDB.ConnShared)
            '***********************
            'salvo id della struttura per poterla prelevare la volta successiva
            IDStruttura = oldStruttura.Id

            '***********************
            'ACUSTICA: parte conclusiva del salvataggio
            '***********************
            If creazioneIn_Generale Then
                '3 aprile - corretto baco confusione  con i tags 
                If ctrAcustica1 Is Nothing Then
                    Dim objAcu As New Archivi.Elementi.BaseAcustica
                    'Scrivo comunque il nuovo oggetto con valori di default
                    objAcu.writeOnDB(AccessoDataBase.AccessoDB.ConnShared, IIf(IsSolaio, Archivi.Elementi.BaseAcustica.ETIPO.Solaio, Archivi.Elementi.BaseAcustica.ETIPO.OPACA), IDStruttura)
                Else
                    Acustica_Calcola()
                    ctrAcustica1.Registra()
                    ctrAcustica1.DatiAcustici.writeOnDB(AccessoDataBase.AccessoDB.ConnShared, IIf(IsSolaio, Archivi.Elementi.BaseAcustica.ETIPO.Solaio, Archivi.Elementi.BaseAcustica.ETIPO.OPACA), IDStruttura)
                End If
            Else
                ' For an existing record, acoustic data is written only when acoustics are
                ' enabled. In that case the control was created above.
                If AcusticaCalcolabile Then
                    ctrAcustica1.DatiAcustici.writeOnDB(AccessoDataBase.AccessoDB.ConnShared, IIf(IsSolaio, Archivi.Elementi.BaseAcustica.ETIPO.Solaio, Archivi.Elementi.BaseAcustica.ETIPO.OPACA), IDStruttura)
                Else
                    ' Non scrivo nulla
                End If
            End If


            '****************************
            'm 20/01/2010 Salvo le informazioni in Glaser per Tempi
            '****************************
            If p_Copia Then
                'SI SONO SALVATO CON LE COPIE: devo riscrivere sul db le informazioni corrette
                Dim cc As Archivi.Glaser.CondizioniAlContorno
                If LavoroSuArchivioGenerale Then
                    cc = New Archivi.Glaser.CondizioniAlContorno()
                Else
                    cc = New Archivi.Glaser.CondizioniAlContorno(Programma.Nome_dbRelazioneCorrente(FolderTemp), progettoCorrente.Comune)
                End If

                cc.RetrieveFromId(nomeDb, p_oldIdCopia, Nothing)

                cc.WriteOnDb(nomeDb, IDStruttura)
            Else
                ' Otherwise, the boundary conditions held by the form are written under the saved
                ' id.
                p_Cc.WriteOnDb(nomeDb, IDStruttura)
            End If

            '****************************
            If Not p_Copia Then
                'cambio di nome
                If cmbTipo.Text = "Vetro" Then
                    'rinomina dei cloni finestre
                    clCollezioneFinestre.AggiornaVetriERicalcola(nomeDb, AccessoDataBase.AccessoDB.ConnShared, oldNome, txtNome.Text, LavoroSuArchivioGenerale)
                End If

                'Quando l'elemento viene salvato, controllo se in progetto era già presente un opaco con lo stesso nome...
                '...se si, devo sovrascriverlo
                If Not LavoroSuArchivioGenerale Then

                    ' Inside a project, saving a wall or a floor updates elements that referred to
                    ' the name the structure had when it was loaded. The Boolean argument is True
                    ' only for a floor.
                    If cmbTipo.Text = "Parete" Then 'm 16/02/2012
                        Archivi.Elementi.Pavimento.ModificataOpaca(nomeOpacaAlCaricamento, txtNome.Text, progettoCorrente, FolderTemp, False, IDStruttura, nomeDb)
                    ElseIf cmbTipo.Text = "Pavimento" Then
                        Archivi.Elementi.Pavimento.ModificataOpaca(nomeOpacaAlCaricamento, txtNome.Text, progettoCorrente, FolderTemp, True, IDStruttura, nomeDb)
                    End If

                End If

            End If


            '***********************
            'CHIUDO CONNESSIONE
            '***********************
            AccessoDataBase.AccessoDB.ChiudiDBShared()


            'aggiorno la tabella usa struttura i riferimenti ai cloni finestre, come è giusto che sia
            If Not creazioneIn_Generale AndAlso Not LavoroSuArchivioGenerale AndAlso Not p_Copia Then

                'If struttura è in uso nelle dispersioni
                'Controllo anche la presenza in altri elementi come ad esempio nelle perdite pavimento
                'è opportuno cancellare l'elemento dal db pdr

                If StrutturaUtilizzataNelleDispersioni Then
                    frmTermolog.DISPERSIONI_AggiornaTabellaConStrutturaModificata(oggettoDispersioni, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDStruttura, cmbTipo.Text = "Vetro")

                End If

            End If

            ' Tells the rest of the form that something was saved.
            HoRegistrato_Cancellato_Qualcosa = True 'm 17/06/2013 penso che debba essere 


            'Allego il documento+
            If Not CtrDocs1 Is Nothing Then
                CtrDocs1.NomeDB = nomeDb
                CtrDocs1.Elemento = Archivi.Elementi.Documenti.E_ELEMENTO.E_OPACHE
                CtrDocs1.IdElemento = IDStruttura
                CtrDocs1.Registra()

            End If

            '*********************
            ' rigenera anteprima dxf
            '********************
            DisegnaThumb(IDStruttura)


            Cursor = Cursors.Arrow

            Application.DoEvents()

        Catch ex As Exception

            ' Closes the shared connection on any failure. The message shows the exception text
            ' and asks the user to check the inputs.
            AccessoDataBase.AccessoDB.ChiudiDBShared()
            Application.DoEvents()
            MsgBox(ex.Message & vbCrLf & vbCrLf & "Controlla i dati inseriti.", MsgBoxStyle.Information)
            Application.DoEvents()

            Struttura_Registra = False
            Exit Function

        Finally
            ' Runs on every exit from the Try, including the validation exits, so the wait cursor
            ' never stays on. The early exits above the Try never changed the cursor.
            Cursor = Cursors.Arrow

        End Try

        '*********************************************************************
        '*********************************************************************

        Struttura_Registra = True
        Application.DoEvents()

        'm 29/08/2012
        pModificato = False
        dataListener.ResetListener()

    End Function

#End Region

End Class
