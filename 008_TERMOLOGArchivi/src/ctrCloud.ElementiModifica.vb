' Lets a signed-in user edit, delete and download elements stored in the cloud service, log in to
' that service, and switch the list's view mode. The public Elementi_Modifica and Elementi_Elimina
' start from the node selected in AdvTreeElementi, whose Name holds the element GUID, and fetch
' that element from _ws before acting on it. Edits pass through the private Elementi_Modifica
' overload, which fills frmCloud_Elemento, compares dates through GetData and sends the result
' back with Elementi_Add. All service calls depend on pUserName and pPwd, which EseguiLogIN stores
' only after the service accepts the credentials. Most methods run under On Error Resume Next and
' test Err.Number only where a failure changes the outcome.
Imports System.Xml
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti

Partial Public Class ctrCloud
    Inherits UserControl

    ''' <summary>
    ''' Private overload behind the public Elementi_Modifica, which passes elemento.Elemento as both
    ''' xml and xmlCloud and DataElemento as datamodifica, so the dialog compares that date with the
    ''' one stored inside the cloud payload.
    ''' </summary>
    Private Sub Elementi_Modifica(ByVal tipo As String, ByVal percorso As String, ByVal nome As String, ByVal xml As String, ByVal guid As String, ByVal Descrizione As String, ByVal distribuzione As String, ByVal immagine As String, ByVal chiavi As String, ByVal datamodifica As Date, ByVal xmlCloud As String)
        On Error Resume Next
        ' Empty credentials mean EseguiLogIN never succeeded; the EseguiAccesso event is raised
        ' before the message so the host can react to the missing login.
        If pUserName = "" Or pPwd = "" Then
            RaiseEvent EseguiAccesso()
            MsgBox(My.Resources.Esegui_il_login, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If Not ConnessoInternet(True, "") Then
            RaiseEvent InternetNonConnesso()
            Exit Sub
        End If

        Dim fElemento As New frmCloud_Elemento(tipo, immagine)
        ' Gruppi starts as Nothing and is read only after each service call, so the loops show
        ' whatever list the call leaves in it.
        Dim Gruppi() As Strumenti.it.logical.www4.Gruppo = Nothing
        _ws.Gruppi_GetElencoCreatiDaMe(pUserName, pPwd, Gruppi)
        For n As Integer = 0 To Gruppi.Length - 1
            Dim Voce As New ListViewItem
            Voce.Text = Gruppi(n).Gruppo1
            Voce.Name = Gruppi(n).GUID
            fElemento.cmbGruppo.Items.Add(Voce)
        Next
        _ws.Gruppi_GetElencoACuiSonoIscritto(pUserName, pPwd, Gruppi)
        For n As Integer = 0 To Gruppi.Length - 1
            Dim Voce As New ListViewItem
            Voce.Text = Gruppi(n).Gruppo1
            Voce.Name = Gruppi(n).GUID
            fElemento.cmbGruppo.Items.Add(Voce)
        Next

        ' The combo holds ListViewItem objects, so DisplayMember "Text" makes it show the group
        ' name rather than the object's type text.
        fElemento.cmbGruppo.DisplayMember = "Text"

        fElemento.txtnome.Text = nome
        fElemento.txtDescrizione.Text = Descrizione
        fElemento.immagine = immagine
        fElemento.txtChiavi.Text = chiavi
        fElemento.Distribuzione_Set(distribuzione)

        Dim DataCloud As Date
        ' GetData returns Date's default value (1 January 0001) when the payload cannot be read or
        ' tipo is not one it handles.
        DataCloud = GetData(xmlCloud, tipo)

        fElemento.lblDataTermolog.Text = "Archivio TERMOLOG: " & Format(datamodifica, "dd/MM/yyyy HH:mm:ss")
        fElemento.lblDataCloud.Text = "Cloud: " & Format(DataCloud, "dd/MM/yyyy HH:mm:ss")
        ' Only the newer side is tagged: with local 10:00 and cloud 09:00 the local label gets "
        ' (più recente)"; equal times tag neither, and a default cloud date makes the local side
        ' look newer.
        If DataCloud < datamodifica Then
            fElemento.lblDataTermolog.Text &= " (più recente)"
        ElseIf DataCloud > datamodifica Then
            fElemento.lblDataCloud.Text &= " (più recente)"
        Else
        End If
        fElemento.lblDataTermolog.Visible = True
        fElemento.lblDataCloud.Visible = True

        ' Cancelling disposes the dialog and returns before the wait cursor is set, so nothing is
        ' uploaded and the cursor needs no reset.
        If fElemento.ShowDialog() <> DialogResult.OK Then
            fElemento.Dispose()
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        ' Every apostrophe in the payload becomes an acute accent before upload, e.g. "l'isolante"
        ' is sent as "l´isolante".
        xml = xml.Replace("'", "´")

        Dim esito As String
        ' Err is cleared so the test below sees only a failure of Elementi_Add; an empty esito
        ' means success, while any raised error turns esito into the error number as text.
        Err.Clear()
        ' The element's original guid and percorso go back with the edited name, description,
        ' keys, image and distribution, along with the fixed values "PROGETTISTA", 0 and True.
        esito = _ws.Elementi_Add(pUserName, pPwd, fElemento.txtnome.Text, fElemento.txtDescrizione.Text, xml, fElemento.Distribuzione_Get, tipo, fElemento.TimeStamp(), Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, True, guid, fElemento.immagine, fElemento.txtChiavi.Text, percorso)
        If Err.Number <> 0 Then esito = Err.Number.ToString()
        fElemento.Dispose()

        If esito <> "" Then
            MsgBox(My.Resources.Errore_durante_la_creazione_de, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        Else
            MsgBox(My.Resources.Elemento_modificato, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        ' After the lists are rebuilt, the edited element is selected again by its GUID and
        ' redisplayed, but only when the detail panel was open.
        AggiornaTutto()
        If PanelElemento.Visible Then
            AdvTreeElementi.SelectedNode = AdvTreeElementi.FindNodeByName(guid)
            Elemento_Mostra("")
        End If
        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Root-level formats (OPACA_PARETE, OPACA_VETRO, OPACA_PAVIMENTO, OPACA_PORTA,
    ''' OPACA_COPERTURA, MATERIALE and the panels) keep the date in a dataModifica attribute,
    ''' COMBUSTIBILE and ANAGRAFICA in a DataModifica child element; a failed CDate skips the
    ''' assignment and the function returns the default Date.
    ''' </summary>
    Public Function GetData(ByVal info As String, ByVal tipo As String) As Date
        On Error Resume Next
        Dim docElemento As New XmlDocument
        docElemento.LoadXml(info)
        Select Case tipo
            Case "OPACA_PARETE", "OPACA_VETRO", "OPACA_PAVIMENTO", "OPACA_PORTA", "OPACA_COPERTURA"
                GetData = CDate(docElemento("Opaca").GetAttribute("dataModifica"))
            Case "SERRAMENTO"
                ' These types arrive wrapped in ElementiCloud/ElementoCloud/Dati, whose text is
                ' itself XML; loading it into the same document replaces the wrapper so the next
                ' line reads the inner root.
                docElemento.LoadXml(docElemento("ElementiCloud")("ElementoCloud")("Dati").InnerText)
                GetData = CDate(docElemento("Serramento").GetAttribute("dataModifica"))
            Case "PONTE_TERMICO"
                docElemento.LoadXml(docElemento("ElementiCloud")("ElementoCloud")("Dati").InnerText)
                GetData = CDate(docElemento("PonteTermico").GetAttribute("dataModifica"))
            Case "OPACA_PRECALCOLATA"
                docElemento.LoadXml(docElemento("ElementiCloud")("ElementoCloud")("Dati").InnerText)
                GetData = CDate(docElemento("Precalcolata").GetAttribute("dataModifica"))
            Case "COMBUSTIBILE"
                GetData = CDate(docElemento("ArchivioCombustibili")("DataModifica").InnerText)
            Case "MATERIALE"
                GetData = CDate(docElemento("Materiale").GetAttribute("dataModifica"))
            Case "PANNELLO_SOLARE"
                GetData = CDate(docElemento("PannelloSolare").GetAttribute("dataModifica"))
            Case "PANNELLO_FOTOVOLTAICO"
                GetData = CDate(docElemento("PannelloFotovoltaico").GetAttribute("dataModifica"))
            Case "ANAGRAFICA"
                GetData = CDate(docElemento("Anagrafica")("DataModifica").InnerText)
        End Select
    End Function
    ''' <summary>
    ''' Fills marca and modello from the Generatore root; if a lookup fails, that assignment is
    ''' skipped and the caller's variable keeps the value it had.
    ''' </summary>
    Public Sub GetMarcaModello(ByVal info As String, ByRef marca As String, ByRef modello As String)
        On Error Resume Next
        Dim docGeneratore As New XmlDocument()
        docGeneratore.LoadXml(info)
        marca = docGeneratore("Generatore")("marca").InnerText
        modello = docGeneratore("Generatore")("modello").InnerText
    End Sub
    ''' <summary>
    ''' Deletion is allowed only when the freshly fetched element reports Autore, and only after the
    ''' user answers Yes.
    ''' </summary>
    Public Sub Elementi_Elimina()
        On Error Resume Next
        If AdvTreeElementi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim GUIDElemento As String = AdvTreeElementi.SelectedNode.Name

        Dim elemento As Strumenti.it.logical.www4.ElementoCommunity = _ws.Elemento_GetElemento(pUserName, pPwd, GUIDElemento, False)
        If elemento Is Nothing Then
            MsgBox(My.Resources.Errore_durante_la_comunicazion, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If elemento.Autore Then
            If MsgBox(My.Resources.Elimino & elemento.Nome & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            Err.Clear()
            ' The tree node is removed only when the service call raises no error, so a failed
            ' delete leaves the list as it was.
            _ws.Elementi_Elimina(pUserName, pPwd, GUIDElemento)
            If Err.Number <> 0 Then
                MsgBox(My.Resources.Errore_durante_la_comunicazion, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
            AdvTreeElementi.SelectedNode.Remove()
            Aggiorna(True)
            ' After refreshing, clicking btnIndietro returns the view from the deleted element's
            ' details to the list.
            btnIndietro.PerformClick()
        Else
            MsgBox(My.Resources.L_oggetto_selezionato_può_esse, MsgBoxStyle.Information, My.Resources.Modifica_non_permessa)
        End If
    End Sub
    ''' <summary>
    ''' Entry point for editing the selected node; the element is fetched again from the service so
    ''' the authorship check and the values shown reflect the server copy.
    ''' </summary>
    Public Sub Elementi_Modifica()
        On Error Resume Next
        If AdvTreeElementi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim GUIDElemento As String = AdvTreeElementi.SelectedNode.Name
        Dim elemento As Strumenti.it.logical.www4.ElementoCommunity = _ws.Elemento_GetElemento(pUserName, pPwd, GUIDElemento, False)
        If elemento Is Nothing Then
            MsgBox(My.Resources.Errore_durante_la_comunicazion, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If elemento.Autore Then
            Elementi_Modifica(elemento.Tipo, elemento.Percorso, elemento.Nome, elemento.Elemento, elemento.GUID, elemento.Descrizione, elemento.Distribuzione, elemento.Immagine, elemento.Chiavi, DataElemento, elemento.Elemento)
        Else
            MsgBox(My.Resources.L_oggetto_selezionato_può_esse0, MsgBoxStyle.Information, My.Resources.Modifica_non_permessa)
        End If
    End Sub
#Region "Metodi Pubblici"
    ''' <summary>
    ''' With aggiornalista True, Indice() chooses the refresh: 0 or 1 rebuilds everything, 2 reloads
    ''' only the groups, and any other value does nothing.
    ''' </summary>
    Public Sub Aggiorna(ByVal aggiornalista As Boolean)
        On Error Resume Next
        If aggiornalista = True Then
            Select Case Indice()
                Case 0, 1
                    AggiornaTutto()
                Case 2
                    Gruppi_Mostra()
            End Select
        End If
    End Sub
    Public Sub Esponi(ByVal GUIDElemento As Object)
        Elemento_Mostra(GUIDElemento)
    End Sub


#End Region

    ''' <summary>
    ''' Connection state is reset first, so every early exit below leaves pConnesso False and
    ''' ButtonX1 showing "Personali" instead of the nickname.
    ''' </summary>
    Public Sub EseguiLogIN(ByVal silente As Boolean)
        pConnesso = False
        ButtonX1.Text = "Personali"
        If IsProva() Then
            MsgBox(pStringaCloud, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If Not Credenziali_CiSono() Then
            RaiseEvent CredenzialiNonPresenti()
            If Not silente Then MsgBox(My.Resources.Attenzione_devi_digitare_la_tu, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Credentials are checked only if Cloud_TerminiECondizioni returns True.
        If Cloud_TerminiECondizioni(True) = False Then Exit Sub
        Dim Uname As String = txtEmail_Text
        Dim Upwd As String = txtPwd_Text

        Dim c As New TERMOLOG.Strumenti.it.logical.www2.ServiceLogical
        Abilitazione.Cloud_AggiungiProxy(c)
        Try
            If WebServiceRalvaLin.clWS.SonoConnesso() = False Then
                RaiseEvent InternetNonConnesso()
                If Not silente Then MsgBox(My.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, My.Resources.Connessiona_ad_internet_mancan)
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If


            ' Username and password are encrypted with Crittografa before verification; on
            ' rejection connectivity is tested again to tell a dropped connection from wrong
            ' credentials.
            If Not c.Esistono_Username_PW_REGISTRATI(WebServiceRalvaLin.clWS.Crittografa(Uname), WebServiceRalvaLin.clWS.Crittografa(Upwd)) Then
                If WebServiceRalvaLin.clWS.SonoConnesso() = False Then
                    If Not silente Then MsgBox(My.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, My.Resources.Connessiona_ad_internet_mancan)
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If
                RaiseEvent CredenzialiNonPresenti()
                If Not silente Then MsgBox(My.Resources.L_email_o_la_password_sono_err, MsgBoxStyle.Information, My.Resources.Attenzione)
            Else
                ' Only here are pUserName, pPwd and pConnesso set, which is what lets the other
                ' methods call the service; BackgroundWorker2 starts before the lists are rebuilt.
                PanelCloud.Visible = True
                System.Windows.Forms.Application.DoEvents()
                pPwd = txtPwd_Text
                pUserName = txtEmail_Text
                pConnesso = True
                BackgroundWorker2.RunWorkerAsync()
                AggiornaTutto()
            End If

        Catch ex As Exception
            ' silente hides message boxes but the event is still raised, so the host learns of the
            ' failure either way.
            RaiseEvent ErroreRete()
            If Not silente Then MsgBox(My.Resources.Si_è_verificato_un_problema_du & vbCr &
                            My.Resources.Ci_scusiamo_per_il_disagio_e_t & vbCr &
                            My.Resources.Se_il_problema_persiste_contat & vbCrLf & vbCrLf & Err.Description,
                            MsgBoxStyle.Information, "RalvaLin")
        End Try
        ' Reached after success, rejected credentials or a caught exception, so the nickname is
        ' shown in all three cases.
        ButtonX1.Text = pNickName
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Public Sub DownLoad()
        On Error Resume Next
        If AdvTreeElementi.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' Download needs the ABB_ARCHCLOUD_DOWNLOAD package, checked before any service call is
        ' made.
        If Abilitazione.Abbonamento_HaAccessoCloud(Abilitazione.ABBONAMENTO_PACCHETTI.ABB_ARCHCLOUD_DOWNLOAD) = False Then
            home_MessaggioNO_ABBONAMENTO()
            Exit Sub
        End If

        Dim GUIDElemento As String = AdvTreeElementi.SelectedNode.Name

        Dim Messaggio As String = ""
        Dim elemento As Strumenti.it.logical.www4.ElementoCommunity = _ws.Elemento_GetElemento(pUserName, pPwd, GUIDElemento, False)
        If elemento Is Nothing Then
            MsgBox(My.Resources.Attenzione_non_riesco_ad_otten, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If
        WarningBox1.Visible = True
        WarningBox1.BringToFront()
        System.Windows.Forms.Application.DoEvents()
        ' The download counter is incremented before the type is checked, so it also grows for
        ' unhandled types and for blocked thermal bridges.
        _ws.Elementi_IncrementoDownload(pUserName, pPwd, elemento.GUID)
        ' Tipo is upper-cased so the match ignores case; every handled type raises the same
        ' DownloadElemento event with the full element and leaves the import to the host.
        Select Case elemento.Tipo.ToUpper
            Case "ANAGRAFICA"
                RaiseEvent DownloadElemento(elemento)
            Case "MATERIALE"
                RaiseEvent DownloadElemento(elemento)
            Case "PONTE_TERMICO"
                ' A thermal bridge by another author needs the AbilitatoPontiTermici permission;
                ' the author can download their own without it.
                If Not elemento.Autore Then
                    If Not Abilitazione.AbilitatoPontiTermici(True) Then
                        MsgBox(My.Resources.Attenzione_non_puoi_scaricare_, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Exit Sub
                    End If
                End If
                RaiseEvent DownloadElemento(elemento)
            Case "COMBUSTIBILE"
                RaiseEvent DownloadElemento(elemento)
            Case "SERRAMENTO"
                RaiseEvent DownloadElemento(elemento)
            Case "OPACA_PARETE", "OPACA_PAVIMENTO", "OPACA_COPERTURA", "OPACA_PORTA", "OPACA_VETRO", "OPACA_PRECALCOLATA", "OPACA_CASSONETTO"
                RaiseEvent DownloadElemento(elemento)
            Case "PAVIMENTO"
                RaiseEvent DownloadElemento(elemento)
            Case "GENERATORE"
                RaiseEvent DownloadElemento(elemento)
            Case "PANNELLO_FOTOVOLTAICO", "BATTERIA_ACCUMULO"
                RaiseEvent DownloadElemento(elemento)
            Case "PANNELLO_SOLARE"
                RaiseEvent DownloadElemento(elemento)
            Case "OPACA_"
                RaiseEvent DownloadElemento(elemento)
            Case "SCADENZIARIO"
                RaiseEvent DownloadElemento(elemento)
            Case Else
                MsgBox(My.Resources.Attenzione_non_riesco_ad_otten, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' All three buttons are cleared first so at most one stays checked; a value outside the three
    ''' cases leaves none checked.
    ''' </summary>
    Public Sub View(ByVal come As E_VIEWMODE)
        ButtonX1.Checked = False
        ButtonX2.Checked = False
        ButtonX3.Checked = False
        Select Case come
            Case E_VIEWMODE.E_TUTTI
                ButtonX1.Checked = True
            Case E_VIEWMODE.E_CREATI_DA_ME
                ButtonX2.Checked = True
            Case E_VIEWMODE.E_CREATI_PER_ME
                ButtonX3.Checked = True
        End Select
    End Sub
#Region "Procedure Private"
    ''' <summary>
    ''' Centres WarningBox1 in the control and txtCerca in PanelFindOrdina, skipped in design mode;
    ''' e.g. width 800 and box width 300 give Left = 400 - 150 = 250.
    ''' </summary>
    Private Sub SistemaForm()
        On Error Resume Next
        If Not DesignMode Then
            WarningBox1.Left = CInt((Me.Width / 2) - (WarningBox1.Width / 2))
            WarningBox1.Top = CInt((Me.Height / 2) - (WarningBox1.Height / 2))

            txtCerca.Left = CInt((PanelFindOrdina.Width / 2) - (txtCerca.Width / 2))
        End If
    End Sub
    ''' <summary>
    ''' Hides the element detail and back panels and shows the search panel and box again.
    ''' </summary>
    Private Sub Elemento_TornaIndietro()
        On Error Resume Next
        PanelElemento.Visible = False
        txtCerca.Visible = True
        PanelIndietro.Visible = False
        PanelFindOrdina.Visible = True
    End Sub
#End Region

End Class
