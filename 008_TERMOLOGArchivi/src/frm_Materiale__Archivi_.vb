' Option Compare Text makes every string comparison with = in this class case-insensitive,
' including the protected-standard check and the "OK" tag tests. Saving starts in
' Materiale_Registra, which sends new materials to Materiale_Nuovo and existing ones to
' Materiale_Modifica. Both validate the fields, reject a name already used in the same standard,
' then call Materiale_RegistraCampi, which copies the controls into a Materiale, writes it to
' pathDBSuCuiLavorare and stores the resulting Id in IDMateriale. After a modification, dependent
' structures are recalculated, and archive edits may be uploaded to the cloud; pulisciform resets
' the form for a new entry.
Option Compare Text

Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra

Partial Public Class frm_Materiale
    Inherits LogicalForm

    ''' <summary>
    ''' Switches the form between a normal material and an adduttanza material: True makes the
    ''' thermal fields editable and clears and locks the adduttanza box, False does the reverse and
    ''' clears every thermal field, so only one set of values is ever left to save.
    ''' </summary>
    Private Sub abilitaDisabilita(ByVal [bool] As Boolean)
        ' Any failing statement is skipped and execution moves to the next one, so a missing or
        ' failing control does not stop the other fields from being set.
        On Error Resume Next

        If [bool] = True Then
            txtAdduttanza.BackColor = Me.BackColor
            txtRo.BackColor = Color.White
            txtLambda.BackColor = Color.White
            txtRig.BackColor = Color.White
            txtLambdaM.BackColor = Color.White
            TXTmu.BackColor = Color.White
            txtM.BackColor = Color.White
            txtCapacita.BackColor = Color.White
            txtS.BackColor = Color.White
            txtAdduttanza.Text = ""

        Else
            txtAdduttanza.BackColor = Color.White
            txtRo.BackColor = Me.BackColor
            txtLambda.BackColor = Me.BackColor
            txtRig.BackColor = Me.BackColor
            txtLambdaM.BackColor = Me.BackColor
            TXTmu.BackColor = Me.BackColor
            txtM.BackColor = Me.BackColor
            txtCapacita.BackColor = Me.BackColor
            txtS.BackColor = Me.BackColor
            txtRo.Text = ""
            txtDeltaA.Text = ""
            txtDeltaU.Text = ""
            txtMuA.Text = ""
            txtMuU.Text = ""
            txtLambda.Text = ""
            txtRig.Text = ""
            txtLambdaM.Text = ""
            TXTmu.Text = ""
            txtM.Text = ""
            txtCapacita.Text = ""
            txtS.Text = ""
        End If
        ' The delta and mu boxes change only their ReadOnly state here, not their background
        ' colour.
        txtAdduttanza.ReadOnly = [bool]
        txtRo.ReadOnly = Not [bool]
        txtDeltaA.ReadOnly = Not [bool]
        txtDeltaU.ReadOnly = Not [bool]
        txtMuA.ReadOnly = Not [bool]
        txtMuU.ReadOnly = Not [bool]
        ComboBox1.Enabled = [bool]
        txtLambda.ReadOnly = Not [bool]
        txtRig.ReadOnly = Not [bool]
        txtLambdaM.ReadOnly = Not [bool]
        TXTmu.ReadOnly = Not [bool]
        txtM.ReadOnly = Not [bool]
        txtCapacita.ReadOnly = Not [bool]
        txtS.ReadOnly = Not [bool]
    End Sub
    ''' <summary>
    ''' Salva il materiale solo se ha dei campi compilati in modo corretto
    ''' </summary>
    ''' <returns>booleano a seconda delle due condizioni se le vuoi mettere</returns>
    Private Function Materiale_Registra() As Boolean
        ' IDMateriale 0 means a new record and a positive value means an existing one; a negative
        ' value takes neither branch and goes straight to the sync step.
        On Error Resume Next

        If IDMateriale = 0 Then
            '''NUOVO MATERIALE
            For Each nome As String In listaNormeProtette
                ' Under Option Compare Text the match ignores case, so a standard name differing
                ' only in case is still blocked.
                If nome = pNorma Then
                    MsgBox(My.Resources.Non_è_possibile_inserire_un_ma & pNorma & "'.", MsgBoxStyle.Information, "TERMOLOG")
                    '''il messaggio è 'non è possibile inserire un materiale all'interno della norma xyz; solo su una copia archivio
                    Return False
                End If
            Next

            ' resb stays False, so Materiale_Nuovo never closes the form on this path and the user
            ' keeps editing after saving.
            Dim resb As Boolean = False
            If Not Materiale_Nuovo(resb) Then
                Return False
            End If
        Else
            ''MODIFICA MATERIALE
            If IDMateriale > 0 Then
                If Not materiale_modifica(IDMateriale) Then
                    ' Exit Function without a value returns False, so the sync and the pModificato
                    ' reset below are skipped after a failed modification.
                    Exit Function

                End If
                ' Reloads the saved record into the controls, so the form shows values as stored
                ' rather than as typed.
                Call Materiale_Mostra(IDMateriale)
            End If
        End If

        If Me.LavoroSuArchivio Then
            ' The upload happens only when editing the archive, isLogical is set and the sync box
            ' is ticked; the element is looked up by the IDMateriale just written.
            If TERMOLOG.Strumenti.Programma.isLogical AndAlso Me.chkSync.Checked Then
                ctrCloud.SincronizzaElemento_UpLoad(clCollezioneMateriali.RetrieveElemento(CInt(Me.IDMateriale)))
            End If
        End If

        ' Clears the unsaved-changes flag only after a successful save.
        pModificato = False
        Return True
    End Function
    ''' <summary>
    ''' registra i campi del materiale in una istanza di Materiale
    ''' </summary>
    ''' <param name="ilmateriale"></param>
    ''' <remarks></remarks>
    Private Sub Materiale_RegistraCampi(ilmateriale As Materiale, Optional stoDuplicando As Boolean = False)
        On Error Resume Next

        ' Default author and program are filled in only when empty, so an existing record keeps
        ' its original values.
        If ilmateriale.Autore = "" Then
            ilmateriale.Autore = Strumenti.Abilitazione.CodiceCliente
        End If
        If ilmateriale.Programma = "" Then
            ilmateriale.Programma = "EpiX7"
        End If

        ' A protected material, when not being duplicated, saves only presentation,
        ' sustainability, capacity and stiffness fields; name, code, standard and most thermal
        ' values keep what RetrieveFromId loaded.
        If pMaterialeProtetto And Not stoDuplicando Then

            ilmateriale.Preferito = ChkPreferito.Checked
            ilmateriale.Immagine = txtImmagineAlternativa.Text


            ' Capacity is copied only when its box is enabled, so a disabled box leaves the stored
            ' value untouched.
            If txtCapacita.Enabled Then
                ilmateriale.Capacita = CSng(txtCapacita.Text)

            End If


            ilmateriale.TipoFill = cmbRiempimento.SelectedIndex
            ilmateriale.Simbolo = cmbSimbolo.SelectedIndex + 1 'idx = 0 per nessuno che non ci deve essere
            ilmateriale.ColoreFill = PicColore3.BackColor.ToArgb
            ilmateriale.ColoreLinea = PicColore.BackColor.ToArgb
            ilmateriale.dataModifica = Now
            ilmateriale.IndiceRiciclo = CDbl(txtRiciclo.Text)
            ilmateriale.IndiceRiciclabilità = CDbl(txtRiciclabilità.Text)

            ilmateriale.Rinnovabile = chkRinnovabile.Checked
            ilmateriale.Rivestimento = chkRivestimento.Checked
            ilmateriale.DistanzaProduzione = cmbDistanzaProduzione.SelectedIndex


            ilmateriale.RigiditàDinamica = CDbl(txtRig.Text)
            ilmateriale.CategoriaCAM = cmbCategoriaCAM.SelectedValue
            ilmateriale.Riciclato = chkRiciclato.Checked
            ilmateriale.Riciclabile = chkRiciclabile.Checked
            ilmateriale.Strutturale = chkStrutturale.Checked

            If labelFileEPD.Tag = "OK" Then
                ilmateriale.fileEPD = labelFileEPD.Text
            Else
                ilmateriale.fileEPD = ""
            End If

            ' The protected branch writes and updates the ids itself and then returns, skipping
            ' the full field copy below.
            ilmateriale.writeOnDB(pathDBSuCuiLavorare)

            IDMateriale = ilmateriale.Id

            Me.idUltimoMaterialeInserito = IDMateriale

            Documenti_Salva()
            Return
        End If

        ilmateriale.Codice = txtCodice.Text
        ilmateriale.Nome = ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text)
        ' The category combo items carry the display text and, in InfoAggiuntiva, the integer type
        ' code, so both fields come from the same selected item.
        ilmateriale.Categoria = CType(cmbCategoria.SelectedItem, clElementoComboInfoAggiuntiva).Text
        ilmateriale.Tipo = CType(CType(cmbCategoria.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva, Integer)
        ilmateriale.Note = txtNote.Text
        ilmateriale.Sync = Me.chkSync.Checked
        If Not IsDBNull(txtProduttore.Text) Then
            ilmateriale.Produttore = ControlliStringhe.controlloStringaDaRegistrare(txtProduttore.Text)
        End If

        ' A duplicate is always placed in the user standard, whatever the source standard was.
        If stoDuplicando Then
            ilmateriale.Norma = "Materiali utente"
        Else
            ilmateriale.Norma = txtAppartieneANorma.Text
        End If


        ilmateriale.Preferito = ChkPreferito.Checked
        ilmateriale.Immagine = txtImmagineAlternativa.Text

        ilmateriale.TipoFill = cmbRiempimento.SelectedIndex
        ' For example, the second symbol in the list (index 1) is stored as 2.
        ilmateriale.Simbolo = cmbSimbolo.SelectedIndex + 1 'idx = 0 per nessuno che non ci deve essere
        ilmateriale.ColoreFill = PicColore3.BackColor.ToArgb
        ilmateriale.ColoreLinea = PicColore.BackColor.ToArgb
        ilmateriale.dataModifica = Now

        'per adduttanza
        If cmbCategoria.Text.ToLower = "adduttanza" Then
            ' An adduttanza material keeps its single value in Lambda; none of the other thermal
            ' properties are set in this branch.
            ilmateriale.Lambda = CType(txtAdduttanza.Text, Double)
        Else
            ilmateriale.Ro = CType(txtRo.Text, Double)
            ' The four delta and mu values are read from each box's Tag, not its Text, so whatever
            ' the form stored in Tag is what gets saved.
            ilmateriale.DeltaA = CType(txtDeltaA.Tag, Double)
            ilmateriale.DeltaU = CType(txtDeltaU.Tag, Double)
            ilmateriale.MuA = CType(txtMuA.Tag, Double)
            ilmateriale.MuU = CType(txtMuU.Tag, Double)

            ilmateriale.Lambda = CType(txtLambda.Text, Double)
            ilmateriale.LambdaM = CType(txtLambdaM.Text, Double)
            ilmateriale.RigiditàDinamica = CType(txtRig.Text, Double)
            ilmateriale.M = CType(txtM.Text, Double)
            ilmateriale.Capacita = CType(txtCapacita.Text, Double)
            ilmateriale.Spessore = CType(txtS.Text, Double)
            ilmateriale.ViscositaDinamica = CType(TXTmu.Text, Double)


            ilmateriale.CategoriaCAM = cmbCategoriaCAM.SelectedValue
            ilmateriale.Riciclato = chkRiciclato.Checked
            ' The index is stored only when the matching box is ticked; for example, an unticked
            ' recycled box saves 0 even if the text reads 35.
            ilmateriale.IndiceRiciclo = If(ilmateriale.Riciclato, CDbl(txtRiciclo.Text), 0)
            ilmateriale.Riciclabile = chkRiciclabile.Checked
            ilmateriale.IndiceRiciclabilità = If(ilmateriale.Riciclabile, CDbl(txtRiciclabilità.Text), 0)

            If labelFileEPD.Tag = "OK" Then
                ilmateriale.fileEPD = labelFileEPD.Text
            Else
                ilmateriale.fileEPD = ""
            End If

            ilmateriale.Rinnovabile = chkRinnovabile.Checked
            ilmateriale.Rivestimento = chkRivestimento.Checked
            ilmateriale.DistanzaProduzione = cmbDistanzaProduzione.SelectedIndex


            ilmateriale.Strutturale = chkStrutturale.Checked
            ' Non-numeric or empty cost text is saved as 0.0.
            If IsNumeric(txtCosto.Text) Then
                ilmateriale.Costo = CSng(txtCosto.Text)
            Else
                ilmateriale.Costo = 0.0
            End If

        End If


        ' A duplicate gets a fresh GUID, and its code is rebuilt from it, for example "mate_"
        ' followed by the 36-character GUID, replacing the code typed in txtCodice.
        If stoDuplicando Then
            ilmateriale.GUID = System.Guid.NewGuid.ToString
            ilmateriale.Codice = "mate_" & ilmateriale.GUID
        End If

        ilmateriale.writeOnDB(pathDBSuCuiLavorare)

        ' The Id is read back after the write, so a new record's database id reaches IDMateriale;
        ' Materiale_Nuovo relies on this to detect failure.
        Me.IDMateriale = ilmateriale.Id '3 Apr 2023 inserito ... in quanto mancava l'assegnazione e quindi poi non gestiva correttamente l'update

        Me.idUltimoMaterialeInserito = IDMateriale

        Documenti_Salva()
    End Sub

    ''' <summary>
    ''' inserisco nuovo materiale, quindi occorrono a questo punto livello-norma-nome coppia di chiavi primarie
    ''' </summary>
    ''' <param name="Esci"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Materiale_Nuovo(ByRef Esci As Boolean, Optional stoDuplicando As Boolean = False) As Boolean
        On Error Resume Next


        ' controlliCampi validates the form first; if it fails, nothing is checked or written.
        If controlliCampi(stoDuplicando) = True Then


            ''controllo che la coppia LIVELLO-NOME non esista nella norma corrente

            If clCollezioneMateriali.EsisteMateriale(pathDBSuCuiLavorare, ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text)), pNorma, Nothing, "") Then
                MsgBox(My.Resources.Il_materiale_con_la_descrizion, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                '''Il materiale con la descrizione inserita esiste già; inserisci un nome diverso.
                txtCodice.Focus()
                Return False
            End If


            ' Outside the archive, a provisional id is fetched into pIdPerNuovo before writing;
            ' the real id still comes from writeOnDB.
            If Not Me.LavoroSuArchivio Then
                'carico un nuovo id tentativo solo per poter assegnare a 'ilmateriale.id' un valore... tanto non serve 
                Me.pIdPerNuovo = clCollezioneMateriali.GetNewID(pathDBSuCuiLavorare)
                'fatto il popolamento dei campi, facendo la registrazione sul db e facendo ottenere l'id esatto
            End If


            Dim ilmateriale As New Materiale
            Call Materiale_RegistraCampi(ilmateriale, stoDuplicando)
            ' Esci lets a caller save and close in one step; the form closes before the id check
            ' below.
            If Esci Then
                Me.Close()
                Return True
            End If
            ' A non-positive id after the write means the record was not stored, so the insert is
            ' reported as failed.
            If IDMateriale <= 0 Then Return False

        Else
            Return False
        End If

        ' A freshly inserted material is editable, so the protected flag is cleared along with the
        ' modified flag.
        pMaterialeProtetto = False
        pModificato = False
        Return True



    End Function
    ''' <summary>
    ''' The IDMateriale parameter shadows the form field of the same name inside this method.
    ''' </summary>
    Private Function Materiale_Modifica(ByVal IDMateriale As Long) As Boolean
        On Error Resume Next

        ''controllo se il materiale esiste già in modifica sulla tabella sdf usando la chiave primaria della coppia norma-nomemateriale
        Dim filtronorma As String = Me.pNorma
        Dim idMod As Integer
        If controlliCampi(False) Then
            'controllo che la coppia LIVELLO-NOME non esista
            If clCollezioneMateriali.EsisteMateriale(pathDBSuCuiLavorare, ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text)), filtronorma, idMod, "") Then
                ' A match with the record's own id means the name did not change, which is
                ' allowed; a different id is a real clash.
                If idMod = IDMateriale Then 'controllo se sto tentando di sovrasscrivere lo stesso messaggio con lo stesso identico nome
                    'sovrascrivo la stratigrafia corrente senza nominarla, quindi niente
                Else
                    MsgBox(My.Resources.Il_materiale_con_la_descrizion, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    '''Il materiale con la descrizione inserita esiste già; inserisci un nome diverso.
                    txtCodice.Focus()
                    Return False
                End If
            End If


            ''fin qui fatto il controllo se il materiale esiste

            Dim ilmateriale As New Materiale
            ' The existing record is loaded first, so fields the form does not write keep their
            ' stored values.
            ilmateriale.RetrieveFromId(pathDBSuCuiLavorare, IDMateriale, False)
            Materiale_RegistraCampi(ilmateriale)

            ' After the update, structures that use this material are recalculated so their
            ' results reflect the new properties.
            Call controllaRelazioniTraTabelle()

            Return True
        Else
            Return False
        End If
    End Function

    Private Sub controllaRelazioniTraTabelle()

        Dim filedb As String = ""

        ' The archive uses the main database; a project uses its relation database inside
        ' folderTemp.
        If Me.LavoroSuArchivio Then
            filedb = Strumenti.Programma.Nome_db
        Else
            filedb = Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
        End If

        PanelWait.Dock = DockStyle.Fill
        lblStatus.Text = My.Resources.Aggiornamento_delle_strutture
        PanelWait.Visible = True
        ' DoEvents lets the wait panel paint before the recalculation holds up the UI thread, and
        ' again afterwards so it disappears at once.
        Application.DoEvents()
        Call clCollezioneOpache.RicalcolaStrutture(filedb, IDMateriale)
        ' Floors are updated only when a project is open, not when editing the archive.
        If Not Me.LavoroSuArchivio Then
            Call Pavimento.ModificatoMateriale(progettoCorrente, folderTemp)
        End If
        PanelWait.Visible = False
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Svuota il form e lo reimposta in nuovo inserimento stratigrafia
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pulisciform()
        On Error Resume Next

        txtCodice.Text = ""
        txtNome.Text = My.Resources.Nuovo_materiale
        txtProduttore.Text = ""
        txtUnitaCosto.Text = ""
        txtAdduttanza.Text = ""
        txtDeltaA.Text = ""
        txtDeltaU.Text = ""
        ' The defaults below give a usable starting material, for example density 1000,
        ' conductivity 1 and capacity 1, so an unchanged save still has numeric values.
        ComboBox1.SelectedIndex = 1
        txtMuA.Text = "0"
        txtMuU.Text = "0"
        txtLambda.Text = "1"
        txtLambdaM.Text = ""
        txtRig.Text = "0"
        txtM.Text = "0"
        txtRo.Text = "1000"
        txtCapacita.Text = "1"
        txtCosto.Text = ""
        txtS.Text = "0"
        TXTmu.Text = "0"
        chkRiciclato.Checked = False
        chkRiciclabile.Checked = False
        txtRiciclabilità.Text = "0"
        labelFileEPD.Text = "Seleziona il file da allegare"
        labelFileEPD.Tag = ""
        txtRiciclo.Text = "0"
        ChkPreferito.CheckState = CheckState.Unchecked

        PicColore.BackColor = Color.Black
        PicColore3.BackColor = Color.White

        ' Printing stays disabled until a material is saved.
        butStampa.Enabled = False


        pMaterialeProtetto = False

        txtNome.Enabled = True
        txtLambda.Enabled = True
        txtDeltaU.Enabled = True
        txtDeltaA.Enabled = True

        txtCapacita.Enabled = True
        txtAdduttanza.Enabled = True


        txtM.Enabled = True
        txtMuA.Enabled = True
        txtMuU.Enabled = True
        txtRig.Enabled = True
        txtProduttore.Enabled = True
        txtRo.Enabled = True
        txtS.Enabled = True

        txtLambdaM.Enabled = True
        txtRig.Enabled = True
        TXTmu.Enabled = True
        cmbCategoria.Enabled = True
        ComboBox1.Enabled = True
        chkRinnovabile.Checked = False
        chkRivestimento.Checked = False
        ' Selects the last CAM category; an empty list gives -1, which means no selection.
        cmbCategoriaCAM.SelectedIndex = cmbCategoriaCAM.Items.Count - 1

    End Sub

End Class
