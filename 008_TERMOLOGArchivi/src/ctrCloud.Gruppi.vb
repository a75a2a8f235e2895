' Manages a user control's cloud groups and the cloud syncing of elements. Each group action reads
' the selected node of AdvTreeGruppi and calls the service _ws with pUserName and pPwd. Most then
' rebuild the tree through Gruppi_Mostra and reselect the node. Acceptance of the terms is read
' from a text file in the user folder, and a dialog is shown when they are not already accepted.
' Shared helpers map an element's type to a cloud type name and icon, upload one element, and run
' a two-way sync of solar panels between the local SQL CE database and the cloud, stamping the
' last-sync time when no error occurred.
Imports TERMOLOG.Archivi.Cloud
Imports System.Linq
Imports DevComponents.AdvTree
Imports System.IO
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti.it.logical.www4
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti
Imports WebServiceRalvaLin

Partial Public Class ctrCloud
    Inherits UserControl

#Region "Region Gruppi"


    ''' <summary>
    ''' Creates a group through the dialog, with the current email as author and as first
    ''' participant, flagged True. The group is created first, and participants are sent only when
    ''' the dialog's list is not empty. Service results are not shown to the user. The tree is
    ''' rebuilt and the new group selected by its text whatever the outcome. Under On Error Resume
    ''' Next, if no node is found, the error from Expand is passed over.
    ''' </summary>
    Private Sub Gruppo_Nuovo()
        On Error Resume Next

        Dim frmP As New frmCloud_Gruppo
        frmP.emailAutore = txtEmail_Text
        frmP.Partecipanti = New clPartecipanti
        frmP.Partecipanti.Add(New clPartecipante(txtEmail_Text, True))
        If frmP.ShowDialog = DialogResult.OK Then
            Dim ris As String = _ws.Gruppi_Nuovo(pUserName, pPwd, frmP.txtNome.Text)

            If ris = "" Then

                If frmP.ListaPartecipanti <> "" Then

                    ' Among the calls shown here, this one differs from the edit methods only by
                    ' the last argument: False here, True there.
                    ris = _ws.Gruppi_NuoviPartecipanti(pUserName, pPwd, frmP.txtNome.Text, frmP.ListaPartecipanti, frmP.ListaAbilitazioni, False)

                Else


                End If

            Else

            End If
            Gruppi_Mostra()
            Me.AdvTreeGruppi.SelectedNode = Me.AdvTreeGruppi.FindNodeByText(frmP.txtNome.Text)
            Me.AdvTreeGruppi.SelectedNode.Expand(eTreeAction.Code)
        End If
    End Sub


    ''' <summary>
    ''' Deletes a group only when its node Tag is 0. The participant lookup acts as the permission
    ''' check, since deletion goes ahead only if it sets ok, and the user must then answer Yes. Any
    ''' other Tag falls through with no action. The node's Name, not its Text, identifies the group
    ''' file on the service.
    ''' </summary>
    Private Sub Gruppo_Elimina()
        On Error Resume Next
        If Me.AdvTreeGruppi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_il_gruppo_che_vuoi_e, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            If Me.AdvTreeGruppi.SelectedNode.Tag = 0 Then
                'gruppo mio
                Dim nome As String = Me.AdvTreeGruppi.SelectedNode.Text
                Dim nomefile As String = Me.AdvTreeGruppi.SelectedNode.Name
                Dim lista As String()
                Dim lista2 As String()
                Dim ok As Boolean

                ' Only ok is used here; the two participant arrays filled by the call are not
                ' read.
                _ws.Gruppi_GetElencoPartecipanti(pUserName, pPwd, nomefile, lista, lista2, ok)

                If ok Then
                    ' The check comes before the question, so a user who can't delete gets the
                    ' refusal without being asked to confirm first.
                    If MsgBox(My.Resources.Elimino_il_gruppo & nome & My.Resources.res, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                        Exit Sub
                    End If

                    ' The tree is rebuilt before the closing message, so the removed group is
                    ' already gone when the message appears.
                    _ws.Gruppo_Elimina(pUserName, pPwd, nomefile)
                    Gruppi_Mostra()
                    MsgBox(My.Resources.Gli_elementi_del_gruppo_sono_d, MsgBoxStyle.Information, My.Resources.Attenzione)

                Else
                    MsgBox(My.Resources.Non_puoi_eliminare_un_gruppo_d, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            Else
                'gruppo condiviso
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same load, edit, rename and resend flow as Gruppo_Modifica. The one difference
    ''' is that the dialog's NuovoPartecipante is set True before it opens.
    ''' </summary>
    Private Sub Gruppo_NuovaEmail()
        On Error Resume Next
        If Me.AdvTreeGruppi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_il_gruppo_che_vuoi_m, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else

            If Me.AdvTreeGruppi.SelectedNode Is Nothing Then
                MsgBox(My.Resources.Non_hai_modificato_nessun_grup, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If

            Dim nomefile As String = Me.AdvTreeGruppi.SelectedNode.Name
            Dim lista As String()
            Dim lista2 As String()
            Dim ok As Boolean
            ' The service fills two parallel arrays, lista with the participants and lista2 with
            ' their enabled flag as text. It also sets ok, which gates editing: when ok is False
            ' the user gets the cannot-modify message and nothing opens.
            Dim ris As String = _ws.Gruppi_GetElencoPartecipanti(pUserName, pPwd, nomefile, lista, lista2, ok)

            If Not ok Then
                MsgBox(My.Resources.Non_puoi_modificare_un_gruppo_, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If

            Dim tmp As New clPartecipanti

            Dim i As Integer
            ' Each participant is built with False and then Abilitato is set by an exact text
            ' match. So "True" gives True, while "true" or "1" give False.
            For i = 0 To lista.Length - 1
                tmp.Add(New clPartecipante(lista(i), False))
                tmp(tmp.Count - 1).Abilitato = lista2(i) = "True"
            Next
            Dim frmP As New frmCloud_Gruppo
            frmP.Partecipanti = tmp
            frmP.emailAutore = txtEmail_Text
            frmP.txtNome.Text = Me.AdvTreeGruppi.SelectedNode.Text
            frmP.NuovoPartecipante = True

            If frmP.ShowDialog = DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                ' The control is disabled with a wait cursor while the service is called. The
                ' blank-name exit below re-enables it and restores the arrow before leaving, so
                ' the control is not left disabled.
                Enabled = False

                ' A blank or spaces-only name stops here, after the dialog has closed, so nothing
                ' is sent to the service.
                If frmP.txtNome.Text.Trim = "" Then
                    Enabled = True
                    Cursor = Cursors.Arrow

                    MsgBox(My.Resources.Il_nome_del_gruppo_è_necessari, MsgBoxStyle.Information, My.Resources.Attenzione)
                    frmP.txtNome.Focus()
                    Exit Sub
                End If

                ' The rename is keyed by the file name and carries both the old node text and the
                ' new name. Participants are then sent under the new name, and only if the rename
                ' returned an empty string.
                ris = _ws.Gruppi_Modifica(pUserName, pPwd, nomefile, Me.AdvTreeGruppi.SelectedNode.Text, frmP.txtNome.Text)

                If ris = "" Then
                    ris = _ws.Gruppi_NuoviPartecipanti(pUserName, pPwd, frmP.txtNome.Text, frmP.ListaPartecipanti, frmP.ListaAbilitazioni, True)
                End If
                pGruppoModificato = False
                Gruppi_Mostra()
                ' The node is found again by Name, the file name, because its Text may have just
                ' changed with the rename.
                Me.AdvTreeGruppi.SelectedNode = Me.AdvTreeGruppi.FindNodeByName(nomefile)
                Me.AdvTreeGruppi.SelectedNode.Expand(eTreeAction.Code)

                Enabled = True
                Cursor = Cursors.Arrow

            End If
        End If


    End Sub

    ''' <summary>
    ''' Removes one entry: the selected node's Text is sent as the participant and its Name as the
    ''' group file. Only nodes with a visible check box are treated as the user's own. After the
    ''' service call the node is removed from the tree directly, with no rebuild through
    ''' Gruppi_Mostra.
    ''' </summary>
    Private Sub Gruppo_EliminaEmail()
        On Error Resume Next
        If Me.AdvTreeGruppi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_il_gruppo_che_vuoi_m, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            If Me.AdvTreeGruppi.SelectedNode.CheckBoxVisible = False Then
                MsgBox("Non sei l'autore del gruppo", MsgBoxStyle.Information, My.Resources.Attenzione)

                Exit Sub
            Else
                Dim nomefile As String = Me.AdvTreeGruppi.SelectedNode.Name
                _ws.Gruppo_Elimina_PartecipanteNew(pUserName, pPwd, nomefile, Me.AdvTreeGruppi.SelectedNode.Text)
                Me.AdvTreeGruppi.SelectedNode.Remove()
            End If

        End If


    End Sub


    ''' <summary>
    ''' Loads the group's participants, opens the dialog with them and the current name, then
    ''' renames the group and resends the participant list. pGruppoModificato is cleared after
    ''' saving, whatever the service returned.
    ''' </summary>
    Private Sub Gruppo_Modifica()
        On Error Resume Next

        If Me.AdvTreeGruppi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Non_hai_modificato_nessun_grup, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim nomefile As String = Me.AdvTreeGruppi.SelectedNode.Name
        Dim lista As String()
        Dim lista2 As String()
        Dim ok As Boolean
        Dim ris As String = _ws.Gruppi_GetElencoPartecipanti(pUserName, pPwd, nomefile, lista, lista2, ok)

        If Not ok Then
            MsgBox(My.Resources.Non_puoi_modificare_un_gruppo_, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim tmp As New clPartecipanti

        Dim i As Integer
        For i = 0 To lista.Length - 1
            tmp.Add(New clPartecipante(lista(i), False))
            tmp(tmp.Count - 1).Abilitato = lista2(i) = "True"
        Next
        Dim frmP As New frmCloud_Gruppo
        frmP.Partecipanti = tmp
        frmP.emailAutore = txtEmail_Text
        frmP.txtNome.Text = Me.AdvTreeGruppi.SelectedNode.Text
        If frmP.ShowDialog = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            Enabled = False
            If frmP.txtNome.Text.Trim = "" Then
                Enabled = True
                Cursor = Cursors.Arrow
                MsgBox(My.Resources.Il_nome_del_gruppo_è_necessari, MsgBoxStyle.Information, My.Resources.Attenzione)
                frmP.txtNome.Focus()
                Exit Sub
            End If

            ' A rename that returns a non-empty string skips the participant update, but the tree
            ' is still rebuilt and pGruppoModificato cleared.
            ris = _ws.Gruppi_Modifica(pUserName, pPwd, nomefile, Me.AdvTreeGruppi.SelectedNode.Text, frmP.txtNome.Text)

            If ris = "" Then
                ris = _ws.Gruppi_NuoviPartecipanti(pUserName, pPwd, frmP.txtNome.Text, frmP.ListaPartecipanti, frmP.ListaAbilitazioni, True)
            End If
            pGruppoModificato = False
            Gruppi_Mostra()
            Me.AdvTreeGruppi.SelectedNode = Me.AdvTreeGruppi.FindNodeByName(nomefile)
            Me.AdvTreeGruppi.SelectedNode.Expand(eTreeAction.Code)
            Enabled = True
            Cursor = Cursors.Arrow
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Returns whether the terms and conditions are accepted, using TerminiECondizioni.txt in
    ''' Programma.Folder_My(True). With eseguicontrollo True, a file whose text is exactly "1" or
    ''' contains "accettate" in any case returns True at once. Otherwise the dialog is shown and the
    ''' file is checked again, giving False if it is still not accepted or missing. With
    ''' eseguicontrollo False the dialog is always shown and the result is always True.
    ''' </summary>
    Private Function Cloud_TerminiECondizioni(ByVal eseguicontrollo As Boolean) As Boolean
        On Error Resume Next
        Dim nf As String = Path.Combine(Programma.Folder_My(True), "TerminiECondizioni.txt")
        'controllo booleano
        If eseguicontrollo Then
            If File.Exists(nf) Then
                Dim condizione As String = File.ReadAllText(nf)
                If condizione = "1" Or condizione.ToLower.Contains("accettate") Then
                    Return True
                End If
            Else

            End If
        End If

        Dim frmNew As New frmCloud_TerminiECondizioni
        frmNew.EseguiControllo = eseguicontrollo
        ' The file is read again only after the modal dialog closes, so any change made to it
        ' while the dialog was open is counted.
        frmNew.ShowDialog()

        'controllo booleano
        If eseguicontrollo Then
            If File.Exists(nf) Then
                Dim condizione As String = File.ReadAllText(nf)
                If condizione = "1" Or condizione.ToLower.Contains("accettate") Then
                    Return True
                End If
            Else

            End If
            Return False

        Else
            Return True
        End If
    End Function



#Region "Sotto Funzioni"
    ''' <summary>
    ''' Maps an element to its cloud type name and fills icona and immagineUfficiale as ByRef
    ''' outputs; Modulo is always set to PROGETTISTA. Select Case True takes the first TypeOf that
    ''' matches, so the order of cases matters if one listed type derives from another. An unknown
    ''' object returns "" and leaves icona as the caller passed it.
    ''' </summary>
    Public Shared Function GetTipo(ByVal elemento As Object, ByRef Modulo As String, ByRef icona As Integer, ByRef immagineUfficiale As String) As String
        On Error Resume Next
        Modulo = clUtility.E_Modulo.PROGETTISTA.ToString
        immagineUfficiale = ""
        Dim nome As String = ""
        Select Case True
            Case TypeOf elemento Is Elementi.Opaca
                immagineUfficiale = CType(elemento, Elementi.Opaca).getNomeImmagine
                ' For Opaca the name is "OPACA_" plus the kind: PAVIMENTO gives "OPACA_PAVIMENTO"
                ' with icon 2. A kind not listed returns "" with icona unchanged, though the image
                ' name has already been set.
                Select Case CType(elemento, Elementi.Opaca).TipoOpaca
                    Case Elementi.Opaca.E_TIPO.CASSONETTO
                        nome = "OPACA_" + Elementi.Opaca.E_TIPO.CASSONETTO.ToString
                        icona = 1
                    Case Elementi.Opaca.E_TIPO.PAVIMENTO
                        nome = "OPACA_" + Elementi.Opaca.E_TIPO.PAVIMENTO.ToString
                        icona = 2
                    Case Elementi.Opaca.E_TIPO.COPERTURA
                        nome = "OPACA_" + Elementi.Opaca.E_TIPO.COPERTURA.ToString
                        icona = 3
                    Case Elementi.Opaca.E_TIPO.SOFFITTO
                        nome = "OPACA_" + Elementi.Opaca.E_TIPO.SOFFITTO.ToString
                        icona = 3
                    Case Elementi.Opaca.E_TIPO.VETRO
                        nome = "OPACA_" + Elementi.Opaca.E_TIPO.VETRO.ToString
                        icona = 6
                    Case Elementi.Opaca.E_TIPO.PARETE
                        nome = "OPACA_" + Elementi.Opaca.E_TIPO.PARETE.ToString
                        icona = 1
                    Case Elementi.Opaca.E_TIPO.PORTA
                        nome = "OPACA_" + Elementi.Opaca.E_TIPO.PORTA.ToString
                        icona = 12
                End Select
            Case TypeOf elemento Is Elementi.Precalcolata
                ' Precalcolata reuses the Opaca naming with the PRECALCOLATA kind, so it gets the
                ' "OPACA_" prefix and icon 1, the same icon as PARETE and CASSONETTO.
                nome = "OPACA_" + Elementi.Opaca.E_TIPO.PRECALCOLATA.ToString
                icona = 1
            Case TypeOf elemento Is clCombustibile
                nome = (TIPO_ELEMENTO_CLOUD.COMBUSTIBILE.ToString)
                icona = 9
            Case TypeOf elemento Is Elementi.Materiale
                nome = TIPO_ELEMENTO_CLOUD.MATERIALE.ToString
                icona = 11
            Case TypeOf elemento Is Elementi.PonteTermico
                nome = TIPO_ELEMENTO_CLOUD.PONTE_TERMICO.ToString
                icona = 5
                immagineUfficiale = CType(elemento, Elementi.PonteTermico).getNomeImmagine
            Case TypeOf elemento Is Elementi.clAnagrafica
                nome = TIPO_ELEMENTO_CLOUD.ANAGRAFICA.ToString
                icona = 8
            Case TypeOf elemento Is Elementi.Generatore
                nome = TIPO_ELEMENTO_CLOUD.GENERATORE.ToString
                icona = 7
            Case TypeOf elemento Is Elementi.Finestra
                nome = TIPO_ELEMENTO_CLOUD.SERRAMENTO.ToString
                icona = 6
                immagineUfficiale = CType(elemento, Elementi.Finestra).getNomeImmagine
            Case TypeOf elemento Is Elementi.clPannelloSolare
                nome = TIPO_ELEMENTO_CLOUD.PANNELLO_SOLARE.ToString
                icona = 10
            Case TypeOf elemento Is Elementi.clPannelloFotovoltaico
                nome = TIPO_ELEMENTO_CLOUD.PANNELLO_FOTOVOLTAICO.ToString
                icona = 10
            Case Else
                nome = ""
        End Select

        Return nome

    End Function

    Public Shared Sub SincronizzaElemento_Elimina(ByVal elemento As Object)
        Return
    End Sub


    Public Shared Sub SincronizzaElemento_UpLoad(ByVal elemento As Object)
        Return
        On Error Resume Next
        Dim usr As String = ""
        Dim pwd As String = ""
        Dim validita As Boolean = False
        Dim cosa As String = ""

        Dim ris As String = ""
        Dim risPrincipio As String = ""
        Dim risFine As String = ""

        Strumenti.Abilitazione.Cloud_CaricaInfoLogin(usr, pwd, validita, cosa, ris, risPrincipio, risFine, "")
        If usr = "" Then Exit Sub
        If pwd = "" Then Exit Sub
        Dim laCloud As New Strumenti.it.logical.www4.Service1
        SincronizzaElemento_UpLoad(elemento, usr, pwd, laCloud, False)


    End Sub


    ''' <summary>
    ''' Uploads one element, reading guid, Immagine, nome, note and datamodifica through late
    ''' binding, so any object with those members is accepted. The XML comes from
    ''' ElementoCloud.ToXML, the type name and Modulo from GetTipo, and the device print from
    ''' FingerPrint.Value. sincrono chooses the blocking call or its Async variant.
    ''' </summary>
    Private Shared Sub SincronizzaElemento_UpLoad(ByVal elemento As Object, ByVal usr As String, ByVal pwd As String, ByVal laCloud As Strumenti.it.logical.www4.Service1, ByVal sincrono As Boolean)
        Dim xml As String = ElementoCloud.ToXML(elemento)
        Dim Modulo As String
        Dim immagineUfficiale As String
        Dim icona As Integer
        Dim tipo As String = GetTipo(elemento, Modulo, icona, immagineUfficiale)
        Dim impronta As String = FingerPrint.Value
        Dim immagine As String = ""
        Dim guidElemento As String = elemento.guid

        ' The element's own picture comes first. The official image from GetTipo is used only when
        ' the element has no picture file on disk, and with neither the image is sent as "".
        If elemento.Immagine <> "" AndAlso File.Exists(elemento.Immagine) Then
            immagine = Strumenti.Immagini.EncodeImage(Strumenti.Immagini.CaricaImmagine(elemento.Immagine))
        Else
            If immagineUfficiale <> "" AndAlso File.Exists(immagineUfficiale) Then immagine = Strumenti.Immagini.EncodeImage(Strumenti.Immagini.CaricaImmagine(immagineUfficiale))
        End If

        If sincrono Then
            laCloud.Elementi_SincronizzaNew(usr, pwd, elemento.nome, elemento.note, xml, "SECRET", tipo, impronta, Programma.NomeProgrammaSenzaEpiX(""), Modulo, 0, guidElemento, immagine, "", "", elemento.datamodifica)
        Else
            laCloud.Elementi_SincronizzaNewAsync(usr, pwd, elemento.nome, elemento.note, xml, "SECRET", tipo, impronta, Programma.NomeProgrammaSenzaEpiX(""), Modulo, 0, guidElemento, immagine, "", "", elemento.datamodifica)
        End If

    End Sub


    ''' <summary>
    ''' Two-way sync of solar panels between the local SQL CE database and the cloud; it returns the
    ''' number of uploads, downloads and local deletions done. A first pass over the cloud list
    ''' marks each local panel through idDB: 0 means skip, negative means upload as an update, and
    ''' positive with a GUID absent from listaCloud means upload as new. Cloud ids to fetch go in
    ''' idDaEliminareUpload and local ids to delete go in idDaEliminareDownload. Uploads, downloads
    ''' and deletions then run in that order.
    ''' </summary>
    Public Shared Function Sincronizza_PannelliSolari() As Integer
        Dim errore As Boolean = False
        ' Any error sets errore and resumes with the next statement. The sync carries on, but the
        ' last-sync time is not stamped at the end.
        On Error GoTo Gestione_Errore

        Dim usr As String = ""
        Dim pwd As String = ""


        ' dataUL is the last-sync time stored under "pannellisolari". It is passed both to the
        ' cloud query and to the local read.
        Dim dataUL As Date = GetDataUltimaSincronizzazioneSqlCE("pannellisolari")
        Dim contad As Integer

        Dim validita As Boolean = False
        Dim cosa As String = ""
        Dim ris As String = ""
        Dim risPrincipio As String = ""
        Dim risFine As String = ""

        Dim laCloud As Strumenti.it.logical.www4.Service1
        Dim elenco_cloud() As ElementoCommunityLite
        Dim ep As Elementi.clCollezione_PannelliSolari
        Dim nomeDB As String
        Dim elemento_db As Elementi.clPannelloSolare
        Dim idDaEliminareDownload As List(Of Integer)
        Dim idDaEliminareUpload As List(Of Integer)
        Dim listaCloud As List(Of String)
        Dim delta As Integer
        Dim deltaSecondi As Integer
        Dim ellocal As ElementoCommunityLite


        Strumenti.Abilitazione.Cloud_CaricaInfoLogin(usr, pwd, validita, cosa, ris, risPrincipio, risFine, "")
        If usr = "" Then Exit Function
        If pwd = "" Then Exit Function
        laCloud = New Strumenti.it.logical.www4.Service1
        ' User and password are encrypted with clWS.Crittografa on every service call in this
        ' function.
        elenco_cloud = laCloud.Elementi_GetModificati(clWS.Crittografa(usr), clWS.Crittografa(pwd), dataUL, SqlCodeEnum.PANNELLO_SOLARE.ToString, True, True)


        ' A Nothing result still stamps the current time as the last sync, with a count of 0, and
        ' nothing local is read; a failed call stamps nothing.
        If elenco_cloud Is Nothing Then
            If Not laCloud Is Nothing AndAlso Not errore Then

                SetDataUltimaSincronizzazioneSqlCE(Now, "pannellisolari", contad.ToString)
            End If
            Return contad

        End If

        LogWriter.Log.WriteMessage($"Start Sync {SqlCodeEnum.PANNELLO_SOLARE.ToString}: {""}", TraceEventType.Information)

        ep = New Elementi.clCollezione_PannelliSolari
        nomeDB = Programma.Nome_db
        ep.readFromDBFastLite(Nothing, dataUL)

        idDaEliminareDownload = New List(Of Integer)
        idDaEliminareUpload = New List(Of Integer)
        listaCloud = New List(Of String)
        delta = 1
        For Each ellocal In elenco_cloud
            ' Each cloud entry is matched to a local panel by GUID; the cases below set the marks
            ' that the second loop reads.
            elemento_db = ep.Find(ellocal.GUID)


            If Not elemento_db Is Nothing Then

                'se non è attivo sul cloud allora lo eimino in locale
                If Not ellocal.Attivo Then
                    ' Setting idDB to 0 after queuing the deletion keeps the second loop from
                    ' uploading this panel.
                    idDaEliminareDownload.Add(elemento_db.idDB)
                    elemento_db.idDB = 0
                Else
                    listaCloud.Add(elemento_db.GUID)
                    'è richiesta una sincronizzazione
                    deltaSecondi = System.Math.Abs(DateDiff(DateInterval.Second, ellocal.DataModifica, elemento_db.DataModifica))
                    If deltaSecondi > delta AndAlso elemento_db.DataModifica > ellocal.DataModifica Then
                        'upload
                        If ellocal.Attivo Then 'se è attivo inviare
                            elemento_db.idDB = -elemento_db.idDB
                        End If
                    Else
                        If deltaSecondi > delta AndAlso elemento_db.DataModifica < ellocal.DataModifica Then
                            'download
                            If ellocal.Attivo Then 'se è attivo scaricare
                                ' The cloud id is queued for download. The local idDB stays
                                ' positive, but its GUID is already in listaCloud, so the second
                                ' loop does not upload it.
                                idDaEliminareUpload.Add(ellocal.id)
                            End If
                        Else
                            elemento_db.idDB = 0

                        End If
                        'up/down load
                    End If
                End If
            Else
                ' A cloud entry with no local match is downloaded when active and ignored when
                ' inactive.
                If ellocal.Attivo Then
                    idDaEliminareUpload.Add(ellocal.id)
                End If
            End If
        Next


        Dim connection_db As Data.SqlServerCe.SqlCeConnection
        Dim s_deserialiaze As String
        Dim isUpdate As Boolean

        ' Panels not matched in the cloud list keep a positive idDB and are uploaded as new.
        ' Negative ones are turned positive again and uploaded with isUpdate True.
        For Each elemento_db In ep
            If elemento_db.idDB = 0 Then
                Continue For
            End If
            isUpdate = False
            If elemento_db.idDB < 0 Then
                isUpdate = True
                elemento_db.idDB = System.Math.Abs(elemento_db.idDB)
            End If
            'controllo se deve essere uploadato
            If Not listaCloud.Contains(elemento_db.GUID) OrElse isUpdate Then


                ' The connection opens only when the first upload needs it, so a run with nothing
                ' to upload opens none here.
                If connection_db Is Nothing Then
                    connection_db = clHelperDBSqlCE.getConnection()
                End If
                ' Each panel is read again from the database by its restored idDB before it is
                ' serialized to XML.
                elemento_db.readFromDB(elemento_db.idDB, connection_db)
                s_deserialiaze = ElementoCloud.ToXML(elemento_db)

                laCloud.Elementi_AddNew(clWS.Crittografa(usr), clWS.Crittografa(pwd), elemento_db.ToString, elemento_db.Note, s_deserialiaze, SqlCodeEnum.SECRET.ToString, SqlCodeEnum.PANNELLO_SOLARE.ToString, FingerPrint.Value, Programma.NomeProgrammaSenzaEpiX(""), clUtility.E_Modulo.PROGETTISTA.ToString, 0, isUpdate, elemento_db.GUID, "", "", "", elemento_db.DataModifica)
                LogWriter.Log.WriteMessage($"   upload PANNELLO SOLARE: {elemento_db.DataModifica.ToLongDateString}, {elemento_db.ToString}", TraceEventType.Information)
                contad += 1
            End If
        Next
        If Not connection_db Is Nothing Then
            connection_db.Close()
        End If


        If idDaEliminareUpload.Count > 0 Then
            connection_db = clHelperDBSqlCE.getConnection()
            ' One call fetches the cloud elements for all queued ids. Each is rebuilt from its
            ' XML, flagged Sync and Cloud, and written to the local database.
            Dim ec() As ElementoCommunity = laCloud.Elementi_GetModificatiFromIDS(clWS.Crittografa(usr), clWS.Crittografa(pwd), idDaEliminareUpload.ToArray, False)
            Dim elemento As Elementi.clPannelloSolare
            For Each ec_element In ec
                elemento = New Elementi.clPannelloSolare
                ElementoCloud.FromXML(ec_element.Elemento, elemento)
                elemento.Sync = True
                elemento.Cloud = True
                elemento.writeOnDB(connection_db, True, True)
                LogWriter.Log.WriteMessage($"   download {SqlCodeEnum.PANNELLO_SOLARE.ToString}: {elemento.DataModifica.ToLongDateString}, {elemento.ToString}", TraceEventType.Information)
                contad += 1
            Next
            connection_db.Close()
        End If

        If idDaEliminareDownload.Count > 0 Then
            connection_db = clHelperDBSqlCE.getConnection()
            ' Deletions run last, by local id in the PannelliSolari table, and each adds to the
            ' count. So 2 uploads, 1 download and 1 deletion return 4.
            For Each iddaeliminare_download In idDaEliminareDownload
                clHelperDBSqlCE.Elimina(connection_db, "PannelliSolari", iddaeliminare_download)
                LogWriter.Log.WriteMessage($"   elimino : {iddaeliminare_download.ToString}", TraceEventType.Information)
                contad += 1
            Next
            connection_db.Close()
        End If
        LogWriter.Log.WriteMessage($"End Sync {SqlCodeEnum.PANNELLO_SOLARE.ToString}: {""}", TraceEventType.Information)

        ' The count is stored with the current time only when no error occurred during the run.
        If Not laCloud Is Nothing AndAlso Not errore Then
            SetDataUltimaSincronizzazioneSqlCE(Now, "pannellisolari", contad.ToString)
        End If
        Return contad

Gestione_Errore:
        errore = True
        Resume Next

    End Function
#End Region

End Class
