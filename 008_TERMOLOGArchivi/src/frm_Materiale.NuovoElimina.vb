' Handles the new, duplicate and delete actions of the material form, and fills its category and
' fill-pattern combos. Nuovo clears the form and resets the current id to 0. Duplica renames the
' shown material and hands it to Materiale_Nuovo, putting the old name back if that fails. Elimina
' refuses protected or in-use materials, asks for confirmation, may mirror the deletion to
' ctrCloud, then deletes from pathDBSuCuiLavorare. SetcoloreFill selects cmbRiempimento entries by
' index, so it depends on the item order set by riempiComboFill.
Option Compare Text

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Partial Public Class frm_Materiale
    Inherits RensaTra.LogicalForm

    Public WithEvents Label2 As Label
    Public WithEvents Label9 As Label
    Public WithEvents Label13 As Label
    Public WithEvents Label15 As Label

    ''' <summary>
    ''' Nuovo passes 0 for a material not yet in the archive; Duplica passes the current IDMateriale
    ''' again before reloading it with Materiale_Mostra.
    ''' </summary>
    Private Sub inizializzaMateriale(i As Long)
        On Error Resume Next
        Me.IDMateriale = i
    End Sub


    ''' <summary>
    ''' Passed to GetListaCategorie, so it must be set before riempiComboCategorie runs to affect
    ''' which categories appear.
    ''' </summary>
    Public Property Adduttanza As Boolean
        Get
            Return pAdduttanza
        End Get
        Set(value As Boolean)
            pAdduttanza = value
        End Set
    End Property
    ''' <summary>
    ''' Category to preselect: Nuovo writes it into cmbCategoria after clearing the form, and only
    ''' when it is not empty.
    ''' </summary>
    Public Property Categoria As String
        Get
            Return p_categoria
        End Get
        Set(ByVal value As String)
            p_categoria = value
        End Set
    End Property
    Public Property idUltimoMaterialeInserito As Long
        Get
            Return p_idUltimoMaterialeInserito
        End Get
        Set(ByVal value As Long)
            p_idUltimoMaterialeInserito = value
        End Set
    End Property
    ''' <summary>
    ''' Duplica il materiale corrente
    ''' </summary>
    Sub Duplica()
        ' Errors in any step are skipped, so success is judged only from the Boolean that
        ' Materiale_Nuovo returns.
        On Error Resume Next
        Dim NomeNuovo As String
        Dim nomeVecchio As String
        Dim b As Boolean
        nomeVecchio = txtNome.Text
        NomeNuovo = InputBox(My.Resources.Digita_il_nome_del_materiale, My.Resources.DUPLICA, My.Resources.Copia_di & txtNome.Text)
        ' InputBox returns an empty string on Cancel as well as on an empty entry, so both leave
        ' the material untouched.
        If NomeNuovo = "" Then Exit Sub
        ' The new name is in txtNome before Materiale_Nuovo runs, which is why a failure has to
        ' put nomeVecchio back.
        txtNome.Text = NomeNuovo
        b = False
        If Materiale_Nuovo(b, True) = False Then
            txtNome.Text = nomeVecchio
            MsgBox(My.Resources.La_duplicazione_non_è_riuscita, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
        Else
            txtAppartieneANorma.Text = My.Resources.Materiali_utente
            cmdRegistra.Enabled = True
            butDuplica.Enabled = True
            butElimina.Enabled = True
            Me.inizializzaMateriale(Me.IDMateriale)
            Call Materiale_Mostra(IDMateriale)
        End If
        ' Runs on both success and failure, so the fill preview is redrawn whichever name ended up
        ' in the form.
        Call Materiale_DisegnaRiempimento(True)
    End Sub


    ''' <summary>
    ''' Crea un nuovo Materiale nell'Archivio
    ''' </summary>
    Private Sub Nuovo()
        On Error Resume Next
        Dim NomeDaUsare As String
        NomeDaUsare = txtNome.Text
        ' Only a form that has a name asks before being abandoned; answering No leaves everything
        ' as it was.
        If NomeDaUsare <> "" Then
            If MsgBox(My.Resources.Vuoi_abbandonare_il_materiale_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "TERMOLOG") = MsgBoxResult.No Then Exit Sub
        End If
        pNorma = "Materiali utente"
        txtAppartieneANorma.Text = My.Resources.Materiali_utente
        cmdRegistra.Enabled = True
        ' Clearing and resetting the id to 0 marks the form as holding a new, unsaved material;
        ' the preset Categoria is applied afterwards, to the cleared form.
        pulisciform()
        Me.inizializzaMateriale(0)
        If Categoria <> "" Then cmbCategoria.Text = Categoria
        ' Delete and print stay disabled because nothing is saved yet, and pModificato is reset so
        ' the blank form starts unmodified.
        butElimina.Enabled = False
        txtNome.Focus()
        Me.pModificato = False
        butStampa.Enabled = False
    End Sub


    ''' <summary>
    ''' Elimina il Materiale
    ''' </summary>
    Function Elimina() As Boolean
        ' Returns True only when the delete raised no error; a refusal, a No answer (the Function
        ' then ends with its default False) or a failed delete all give False.
        On Error Resume Next
        Dim temp As String
        Dim listaStrutture As List(Of String)

        ' Checks run in order: protected, then in use, then user confirmation; the first that
        ' fails ends the call.
        If clCollezioneMateriali.isProtected(pathDBSuCuiLavorare, Me.IDMateriale) = True Then
            temp = My.Resources.Questo_materiale_è_protetto_e_
            MsgBox(temp, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If
        If clCollezioneMateriali.MaterialeUsato(pathDBSuCuiLavorare, Me.IDMateriale) = True Then
            ' bisogna obbligare l'utente ad eliminare la Struttura
            Dim sb As New System.Text.StringBuilder
            ' Each structure using the material becomes one line, e.g. structures "A" and "B" give
            ' " · A" and " · B" under the message.
            listaStrutture = clCollezioneMateriali.StruttureCheUsanoUnMateriale(pathDBSuCuiLavorare, Me.IDMateriale)
            For i = 0 To listaStrutture.Count - 1
                sb.AppendLine(" · " & listaStrutture(i))
            Next
            MsgBox(My.Resources.Non_posso_eliminare_un_materia & vbNewLine + vbNewLine + sb.ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Return False
        End If
        If MsgBox(My.Resources.L_eliminazione_del_materiale_è & vbCr + My.Resources.Confermi_l_operazione, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            ' The cloud is told before the local delete, and only when Programma.isLogical and the
            ' form works on the archive, so the element can still be fetched by id.
            If Programma.isLogical AndAlso Me.LavoroSuArchivio Then
                ctrCloud.SincronizzaElemento_Elimina(clCollezioneMateriali.RetrieveElemento(Me.IDMateriale))
            End If
            ' Clearing Err here means the check below sees only an error from the delete itself,
            ' not one left by the cloud call.
            Err.Clear()
            Call clCollezioneMateriali.Elimina(pathDBSuCuiLavorare, Me.IDMateriale, Nothing)
            If Err.Number <> 0 Then Return False
            Call pulisciform()
            Return True
        End If
    End Function


    ''' <summary>
    ''' Setta il combo e il colore a seconda dell'intero passato, in genere quello estrapolato da un materiale
    ''' </summary>
    ''' <param name="i">Valore che i valori Integer dei vari Materiali</param>
    Private Sub SetcoloreFill(i As Short)
        ' Maps a fill code to a preview colour and a cmbRiempimento index from riempiComboFill's
        ' list: 0 is "Solido", 4 "Linee oblique sinistra", 5 "Linee oblique destra", 6 "Griglia
        ' trama fine". An unlisted code, such as 23, changes nothing; if the combo is still empty,
        ' the index assignment throws and the error is skipped.
        On Error Resume Next
        Select Case i

            Case 0 'SOLIDO_CHIUSO 

                Me.PicColore.BackColor = Color.White
                Me.cmbRiempimento.SelectedIndex = 0

            Case 22 'SOLIDO_ORIZZONTALE

                Me.PicColore.BackColor = Color.White
                Me.cmbRiempimento.SelectedIndex = 0

            Case 17 'SOLIDO_RADIAZIONE

                Me.PicColore.BackColor = Color.White
                Me.cmbRiempimento.SelectedIndex = 0

            Case 3 'SOLIDO_OBLIQUO

                Me.PicColore.BackColor = Color.White
                Me.cmbRiempimento.SelectedIndex = 0

            Case 7 'SOLIDO_PROSPETTIVA

                Me.PicColore.BackColor = Color.White
                Me.cmbRiempimento.SelectedIndex = 0

            Case 19 'SOLIDO_SINUSOIDALE  

                Me.PicColore.BackColor = Color.White
                Me.cmbRiempimento.SelectedIndex = 0

            Case 20 'SOLIDO_FILTRO 

                Me.PicColore.BackColor = Color.White
                Me.cmbRiempimento.SelectedIndex = 0

            Case 21 'GRIGLIA

                Me.PicColore.BackColor = ColorTranslator.FromOle(8421504)
                Me.cmbRiempimento.SelectedIndex = 0
            Case 1 'POLIESTERE_CHIUSO

                Me.PicColore.BackColor = ColorTranslator.FromOle(8421504)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 13 'POLIESTERE_RADDOPPIO_CALORE_SPECIFICO

                Me.PicColore.BackColor = ColorTranslator.FromOle(8421504)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 9 'POLIESTERE_ORIZZONTALE

                Me.PicColore.BackColor = ColorTranslator.FromOle(8421504)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 14 'POLIESTERE_RADDOPPIO_RADIAZIONE

                Me.PicColore.BackColor = ColorTranslator.FromOle(8421504)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 15 'POLIESTERE_RADDOPPIO_OBLIQUO

                Me.PicColore.BackColor = ColorTranslator.FromOle(8421504)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 10 'SEPARATORE_ORIZZONTALE

                Me.PicColore.BackColor = ColorTranslator.FromOle(15790320)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 18 'ALTRO

                Me.PicColore.BackColor = ColorTranslator.FromOle(0)
                Me.cmbRiempimento.SelectedIndex = 0

            ' Codes 6, 5 and 4 select index 6, "Griglia trama fine"; code 12 below shares their
            ' colour but keeps index 0.
            Case 6 'TEXT_CHIUSO

                Me.PicColore.BackColor = ColorTranslator.FromOle(255)
                Me.cmbRiempimento.SelectedIndex = 6

            Case 5 'TEXT_ORIZZONTALE

                Me.PicColore.BackColor = ColorTranslator.FromOle(255)
                Me.cmbRiempimento.SelectedIndex = 6

            Case 4 'TEXT_OBLIQUO

                Me.PicColore.BackColor = ColorTranslator.FromOle(255)
                Me.cmbRiempimento.SelectedIndex = 6

            Case 12 'TRANSPARENTE

                Me.PicColore.BackColor = ColorTranslator.FromOle(255)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 8 'ARIA

                ' For example code 8 selects index 5, "Linee oblique destra".
                Me.PicColore.BackColor = ColorTranslator.FromOle(939401)
                Me.cmbRiempimento.SelectedIndex = 5

            Case 16 'TERRENO

                Me.PicColore.BackColor = ColorTranslator.FromOle(1341376)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 2 'ISOLANTE_CHIUSO

                Me.PicColore.BackColor = ColorTranslator.FromOle(12632256)
                Me.cmbRiempimento.SelectedIndex = 0

            Case 11 'STAGNO

                ' Code 11 selects index 4, "Linee oblique sinistra".
                Me.PicColore.BackColor = ColorTranslator.FromOle(16645593)
                Me.cmbRiempimento.SelectedIndex = 4

        End Select

    End Sub


    ''' <summary>
    ''' Riempie il combo delle Stringhe con i possibili valori
    ''' </summary>
    Private Sub riempiComboCategorie()
        On Error Resume Next
        Dim lista As List(Of Strumenti.clElementoComboInfoAggiuntiva)
        Dim listaCAM As List(Of Strumenti.clElementoCombo)

        ' Categories are filtered by Adduttanza and appended to the existing items; a Nothing
        ' result adds nothing.
        lista = clCollezioneMateriali.GetListaCategorie(Me.pathDBSuCuiLavorare, Adduttanza)
        If lista IsNot Nothing Then
            Me.cmbCategoria.Items.AddRange(lista.ToArray)
        End If

        ' Unbinding first lets DisplayMember and ValueMember be set before the list is bound, so
        ' each item shows its Text and yields its Id as value.
        Me.cmbCategoriaCAM.DataSource = Nothing
        Me.cmbCategoriaCAM.DisplayMember = "Text"
        Me.cmbCategoriaCAM.ValueMember = "Id"

        listaCAM = clCollezioneMateriali.GetListaCategorieCAM()
        ' With no CAM list the combo stays unbound and empty.
        If listaCAM Is Nothing Then
            Exit Sub
        End If
        Me.cmbCategoriaCAM.DataSource = listaCAM

    End Sub


    ''' <summary>
    ''' Riempie il Combo del Fill
    ''' </summary>
    Private Sub riempiComboFill()
        On Error Resume Next

        ' Clearing first means repeated calls rebuild the list rather than extend it; BeginUpdate
        ' and EndUpdate hold off redrawing meanwhile.
        Me.cmbRiempimento.BeginUpdate()
        Me.cmbRiempimento.Items.Clear()
        ' This order fixes the indices SetcoloreFill assigns, so inserting or reordering an entry
        ' changes which pattern each material code selects.
        Me.cmbRiempimento.Items.Add("Solido")
        Me.cmbRiempimento.Items.Add("Trasparente")
        Me.cmbRiempimento.Items.Add("Linee orizzontali")
        Me.cmbRiempimento.Items.Add("Linee verticali")
        Me.cmbRiempimento.Items.Add("Linee oblique sinistra")
        Me.cmbRiempimento.Items.Add("Linee oblique destra")
        Me.cmbRiempimento.Items.Add("Griglia trama fine")
        Me.cmbRiempimento.Items.Add("Griglia trama larga")
        Me.cmbRiempimento.Items.Add("Simbolo")
        Me.cmbRiempimento.Items.Add("Intonaco")
        Me.cmbRiempimento.Items.Add("Pannello")
        Me.cmbRiempimento.Items.Add("Terra")
        Me.cmbRiempimento.EndUpdate()


        ' Symbols are filled the same way; their positions are the indices cmbSimbolo reports.
        Me.cmbSimbolo.BeginUpdate()
        Me.cmbSimbolo.Items.Clear()
        Me.cmbSimbolo.Items.Add("Calcestruzzo")
        Me.cmbSimbolo.Items.Add("Legno")
        Me.cmbSimbolo.Items.Add("Roccia")
        Me.cmbSimbolo.Items.Add("Ondulato")
        Me.cmbSimbolo.Items.Add("Nido d'ape")
        Me.cmbSimbolo.Items.Add("Vetro")
        Me.cmbSimbolo.Items.Add("Mattone pieno")
        Me.cmbSimbolo.Items.Add("Mattone forato")
        Me.cmbSimbolo.Items.Add("Puntini")
        Me.cmbSimbolo.Items.Add("Plastica")
        Me.cmbSimbolo.Items.Add("Mattone pieno 2")
        Me.cmbSimbolo.Items.Add("Pavimento")
        Me.cmbSimbolo.Items.Add("Solaio")
        Me.cmbSimbolo.Items.Add("Barriera al vapore")
        Me.cmbSimbolo.EndUpdate()
    End Sub

End Class
