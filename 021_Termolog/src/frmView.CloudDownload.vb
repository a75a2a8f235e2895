' Imports cloud-downloaded archive elements into the local database and prepares the archive view
' when it opens. On load, the form restores its toggle and sort buttons from saved settings and
' picks the tab for the requested structure type; it can also create a new entry at once and
' close. When the cloud control raises a download, the handler dispatches on the element's type
' string to a shared Cloud_Download_* function. Each function parses the element XML, looks it up
' locally by GUID, and asks through frmCloud_Azione whether to duplicate or overwrite an existing
' match. Each returns True once something was injected, which lands in pAggiorna, and the new
' record id comes back through the ByRef idNuovo into pidNuovo.
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Cloud
Imports TERMOLOG.Strumenti.it.logical.www4

Partial Public Class frmView

    Inherits DevComponents.DotNetBar.RibbonForm


    Private Sub frmView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        ' Tag holds "A" only while Checked is restored from the saved preference, and it is
        ' cleared right after, which marks that moment as a load-time change rather than a user
        ' click.
        Me.btnPreferito.Tag = "A"
        Me.btnPreferito.Checked = My.Settings.OpachePreferite
        Me.btnPreferito.Tag = ""


        ' A saved view value of 0 checks the graphic view button; every other value leaves it
        ' unchecked.
        If My.Settings.OpacheView = 0 Then
            Me.btnGrafica.Checked = True
        Else
            Me.btnGrafica.Checked = False
        End If

        ' ButtonItem1 is cleared before one of the eight sort buttons is checked for OpacheOrdine
        ' 0 to 7. For a value outside that range no case matches, so ButtonItem1 stays unchecked
        ' and the other sort buttons keep their designer state.
        ButtonItem1.Checked = False

        Select Case My.Settings.OpacheOrdine
            Case 0
                ButtonItem1.Checked = True
            Case 1
                ButtonItem2.Checked = True
            Case 2
                ButtonItem3.Checked = True
            Case 3
                ButtonItem4.Checked = True
            Case 4
                ButtonItem5.Checked = True
            Case 5
                ButtonItem6.Checked = True
            Case 6
                ButtonItem7.Checked = True
            Case 7
                ButtonItem8.Checked = True
        End Select

        ' pCosa chooses the starting tab. CLOUD, COMUNE, GENERATORI, LIMITI, PERSONE and WEB have
        ' no tab here and leave the current selection unchanged.
        Select Case pCosa
            Case ETIPOSTRUTTURA.ADDUTTANZE
                Me.TabControlCOSA.SelectedTab = Me.TabADDUTTANZE
            Case ETIPOSTRUTTURA.CLOUD
            Case ETIPOSTRUTTURA.COMBUSTIBILI
                Me.TabControlCOSA.SelectedTab = Me.TabCOMBUSTIBILI
            Case ETIPOSTRUTTURA.COMUNE
            Case ETIPOSTRUTTURA.FINESTRA
                Me.TabControlCOSA.SelectedTab = Me.TabFINESTRE
            Case ETIPOSTRUTTURA.GENERATORI
            Case ETIPOSTRUTTURA.LIMITI
            Case ETIPOSTRUTTURA.MATERIALI
                Me.TabControlCOSA.SelectedTab = Me.TabMATERIALI
            Case ETIPOSTRUTTURA.OPACA_COPERTURA
                Me.TabControlCOSA.SelectedTab = Me.TabCOPERTURE
            Case ETIPOSTRUTTURA.OPACA_PARETE
                Me.TabControlCOSA.SelectedTab = Me.TabPARETI
            Case ETIPOSTRUTTURA.OPACA_PAVIMENTO
                Me.TabControlCOSA.SelectedTab = Me.TabPAVIMENTI
            Case ETIPOSTRUTTURA.OPACA_SOFFITTO
                Me.TabControlCOSA.SelectedTab = Me.TabSoffitti
            Case ETIPOSTRUTTURA.OPACA_PORTA
                Me.TabControlCOSA.SelectedTab = Me.TabPORTE
            Case ETIPOSTRUTTURA.OPACA_CASSONETTO
                Me.TabControlCOSA.SelectedTab = Me.TabCASSONETTI
            Case ETIPOSTRUTTURA.PERSONE
            Case ETIPOSTRUTTURA.PONTE
                Me.TabControlCOSA.SelectedTab = Me.TabPONTI
            Case ETIPOSTRUTTURA.PRECALCOLATA
                Me.TabControlCOSA.SelectedTab = Me.TabPRECALCOLATE
            Case ETIPOSTRUTTURA.VETRI
                Me.TabControlCOSA.SelectedTab = Me.TabVETRI
            Case ETIPOSTRUTTURA.WEB
        End Select

        ' NuovaSubito is reset before Nuova runs so the immediate creation happens only once. When
        ' EsciDopoNuova is set, the form closes straight after and the remaining setup below
        ' (images, ribbons, search focus) is skipped.
        If NuovaSubito Then

            NuovaSubito = False
            If Abaco Then
                Me.Nuova(True)
            Else
                Me.Nuova(False)
            End If

            If EsciDopoNuova Then
                Me.Close()
                Exit Sub
            End If

        Else
            ' The tab-change handler is called directly with Nothing for sender and e, so it runs
            ' once for the tab chosen above even though the user changed nothing.
            Me.TabControlAdv2_SelectedIndexChanged(Nothing, Nothing)
        End If

        Me.txtCercaGenerale.BackColor = Color.White
        Me.txtCercaGenerale.ButtonCustom.Image = My.Resources.Resources.chiudi_ricerca

        Me.btnduplica.Image = My.Resources.Resources.duplica_24
        Me.btnModifica.Image = My.Resources.Resources.modifica_24
        Me.btnstampa.Image = My.Resources.Resources.stampa_
        Me.btnElimina.Image = My.Resources.Resources.elimina_24
        Me.btnNuovo.Image = My.Resources.Resources.nuovo_24
        Me.btnImporta.Image = My.Resources.Resources.importa_24
        btnPreferito.Image = My.Resources.Resources.FavoriteStar_16x16
        btnGrafica.Image = My.Resources.Resources.lampadina
        btnSeleziona.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        btnFiltro.Image = My.Resources.Resources.cerca_16


        ' The same ribbon setup helper is applied to each of the four ribbon bars so they share
        ' one look.
        Call Programma.init_Form_SistemaRibbonBar(RibbonBarStrumenti)
        Call Programma.init_Form_SistemaRibbonBar(RibbonBarImporta)
        Call Programma.init_Form_SistemaRibbonBar(RibbonBarStampa)
        Call Programma.init_Form_SistemaRibbonBar(RibbonBarSeleziona)

        Me.ListView1.ShowItemToolTips = True
        Me.RibbonControl1.Padding = New System.Windows.Forms.Padding(0)
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None

        Me.txtCercaGenerale.Visible = True
        ' Focus is set last, after all controls are configured, so typing goes straight into the
        ' search box.
        Me.txtCercaGenerale.Focus()

    End Sub

    ''' <summary>
    ''' Raised by the cloud control with the chosen element, whose Tipo string selects the importer.
    ''' Every opaque kind, including OPACA_VETRO, goes to Cloud_Download_Opaca. An unknown type
    ''' matches Case Else and leaves pAggiorna untouched. Because of On Error Resume Next, the
    ''' cursor is restored and DownalodCompletato is still called even if an importer raises.
    ''' </summary>
    Private Sub CtrCloud1_DownloadElemento(Elemento As ElementoCommunity) Handles CtrCloud1.DownloadElemento

        On Error Resume Next

        Dim risMateriale As String = ""
        Dim ris As String = ""

        Me.Cursor = Cursors.WaitCursor

        Select Case Elemento.Tipo

            Case "OPACA_PARETE", "OPACA_PAVIMENTO", "OPACA_COPERTURA", "OPACA_PORTA", "OPACA_VETRO", "OPACA_SOFFITTO"

                ' pidNuovo is passed ByRef, so the id of the record the importer creates or
                ' overwrites is written back to the form.
                pAggiorna = _
                    Cloud_Download_Opaca(
                        Me.nomeDB,
                        progettoCorrente,
                        folderTemp,
                        Elemento,
                        Me.pidNuovo)

            Case "OPACA_PRECALCOLATA"

                pAggiorna = _
                    Cloud_Download_Precalcolata(
                        Me.nomeDB,
                        progettoCorrente,
                        folderTemp,
                        Elemento,
                        Me.pidNuovo)

            Case "MATERIALE"
                pAggiorna = Cloud_Download_Materiale(Me.nomeDB, Elemento, Me.pidNuovo)
            Case "PONTE_TERMICO"
                pAggiorna = _
                    Cloud_Download_PonteTermico(
                        Me.nomeDB,
                        progettoCorrente,
                        Elemento,
                        Me.pidNuovo)

            Case "COMBUSTIBILE"
                pAggiorna = Cloud_Download_Combustibile(Me.nomeDB, Elemento, Me.pidNuovo)
            Case "SERRAMENTO"
                pAggiorna = _
                    Cloud_Download_Finestra(
                        Me.nomeDB,
                        progettoCorrente,
                        folderTemp,
                        Elemento,
                        Me.pidNuovo)

            Case "PAVIMENTO"
                pAggiorna = _
                    Cloud_Download_Pavimento(
                        Me.nomeDB,
                        progettoCorrente,
                        folderTemp,
                        Elemento,
                        Me.pidNuovo)

            Case Else

        End Select

        Me.Cursor = Cursors.Arrow

        Me.CtrCloud1.DownalodCompletato()

    End Sub

    ''' <summary>
    ''' Parses a single material from the element XML and injects it into the nomeDB archive. When
    ''' the GUID already exists, the dialog shows the archive name together with both modification
    ''' dates. Choosing Duplica adds a copy (overwrite False), and choosing Sovra overwrites it
    ''' (overwrite True). Any result other than OK returns False at once; OK with neither option
    ''' checked also ends with False.
    ''' </summary>
    Public Shared Function Cloud_Download_Materiale(
    nomeDB As String,
    Elemento As ElementoCommunity,
     Optional ByRef idNuovo As Integer = 0) As Boolean

        On Error Resume Next

        Dim ris As Boolean = False
        Dim risMateriale As String = ""
        Dim risMessaggio = ""

        Dim m As New Materiale

        ' Read moves the reader onto the first node before ReadXml consumes the content.
        Dim xms As New Xml.XmlTextReader(New IO.StringReader(Elemento.Elemento))
        xms.Read() : m.ReadXml(xms)

        Dim dataModificaArchivio As Date = Nothing


        ' EsisteGUID fills risMateriale with the stored element's text and dataModificaArchivio
        ' with its modification date, and both are used only by the dialog below.
        If clCollezioneMateriali.EsisteGUID(nomeDB, m.GUID, risMateriale, dataModificaArchivio) Then

            Dim frm As New frmCloud_Azione(risMateriale.Trim(), m.dataModifica, dataModificaArchivio)

            Select Case frm.ShowDialog()

                Case Windows.Forms.DialogResult.OK

                    If frm.RadioButtonDuplica.Checked Then

                        clCollezioneMateriali.IniettaElemento(m, nomeDB, False, idNuovo)

                        MsgBox(My.Resources.Resources.Ho_aggiunto_l_elemento + m.Nome + My.Resources.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        ris = True

                    ElseIf frm.RadioButtonSovra.Checked Then

                        clCollezioneMateriali.IniettaElemento(m, nomeDB, True, idNuovo)

                        MsgBox(My.Resources.Resources.Ho_sovrascritto_l_elemento + m.Nome + My.Resources.Resources._nell_archivio, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        ris = True

                    End If

                Case Else
                    Return False
            End Select

        Else

            ' The id carried in the downloaded XML is cleared before injection, since the GUID
            ' matched nothing in this archive.
            m.id = 0
            clCollezioneMateriali.IniettaElemento(m, nomeDB, idNuovo)

            MsgBox(My.Resources.Resources.Ho_aggiunto_l_elemento + m.Nome + My.Resources.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            ris = True

        End If


        Return ris

    End Function

    ''' <summary>
    ''' Imports a precalculated structure packed as an ElementiCloud list whose entries are
    ''' processed in order. PRECALCOLATA entries go through the duplicate/overwrite dialog. OPACA
    ''' entries are injected without asking: they are overwritten when their GUID exists and added
    ''' otherwise. All messages are collected and shown in one box at the end, and the result is
    ''' True if any entry was injected.
    ''' </summary>
    Public Shared Function Cloud_Download_Precalcolata(
    nomeDB As String,
    Optional progettoCorrente As clProgetto = Nothing,
    Optional FolderTemp As String = "",
    Optional Elemento As ElementoCommunity = Nothing,
     Optional ByRef idNuovo As Integer = 0) As Boolean

        On Error Resume Next

        Dim ris As Boolean = False
        Dim risPrecalcolata As String = ""
        Dim nomeNuovo As String = ""

        Dim risMessaggio As New StringBuilder

        Dim eC As New ElementiCloud
        Dim xms = New Xml.XmlTextReader(New IO.StringReader(Elemento.Elemento))
        xms.Read() : eC.ReadXml(xms)

        ' id keeps the record id of the precalculated entry so that the opaque entries that follow
        ' can be linked to it. If an OPACA entry comes before any PRECALCOLATA entry, id is still
        ' 0 when the link is made.
        Dim id As Integer

        Dim dataModificaArchivio As Date

        ' daAggiornareID is False only for the first OPACA entry, which decides whether the second
        ' SetIDComposta call is made.
        Dim daAggiornareID As Boolean = False

        For i As Integer = 0 To eC.Count - 1

            Select Case eC(i).Elemento
                Case ElementoCloud.E_ELEMENTO.PRECALCOLATA

                    Dim p As New Precalcolata(progettoCorrente, FolderTemp)

                    xms = New Xml.XmlTextReader(New IO.StringReader(eC(i).XML))
                    xms.Read() : p.ReadXml(xms)
                    ' The target database name is stored on the object before its GUID is looked
                    ' up and it is injected.
                    p.NomeDB = nomeDB

                    If clCollezionePrecalcolate.EsisteGUID(nomeDB, p.GUID, risPrecalcolata, dataModificaArchivio) Then

                        Dim frm As New frmCloud_Azione(risPrecalcolata.Trim(), p.dataModifica, dataModificaArchivio)

                        Select Case frm.ShowDialog()

                            Case Windows.Forms.DialogResult.OK

                                If frm.RadioButtonDuplica.Checked Then
                                    clCollezionePrecalcolate.IniettaElemento(p, nomeDB, False,
                                                                             idNuovo, nomeNuovo)
                                    risMessaggio.AppendLine(My.Resources.Resources.Ho_aggiunto_la_struttura + nomeNuovo + My.Resources.Resources._all_archivio)
                                    ris = True

                                ElseIf frm.RadioButtonSovra.Checked Then

                                    clCollezionePrecalcolate.IniettaElemento(p, nomeDB, True, idNuovo, nomeNuovo)

                                    risMessaggio.AppendLine(My.Resources.Resources.Ho_sovrascritto_la_struttura + nomeNuovo + My.Resources.Resources._nell_archivio)
                                    ris = True

                                End If
                                ' In the dialog branch the link id is taken from idNuovo after
                                ' injection; in the new-record branch below it is taken from p.id
                                ' instead.
                                id = idNuovo
                            Case Else
                                ' Cancelling the dialog stops the whole loop, so later entries are
                                ' skipped, but messages already collected are still shown.
                                Exit For
                        End Select

                    Else

                        p.id = 0
                        clCollezionePrecalcolate.IniettaElemento(p, nomeDB, True, idNuovo, nomeNuovo)

                        risMessaggio.AppendLine(My.Resources.Resources.Ho_aggiunto_la_struttura + nomeNuovo + My.Resources.Resources._nell_archivio)
                        ris = True
                        id = p.id

                    End If

                Case ElementoCloud.E_ELEMENTO.OPACA

                    ' This Opaca gets an empty folder, unlike the window importer, which passes
                    ' FolderTemp.
                    Dim o As New Opaca(progettoCorrente, "")

                    xms = New Xml.XmlTextReader(New IO.StringReader(eC(i).XML))
                    xms.Read() : o.ReadXml(xms)

                    If clCollezioneOpache.EsisteGUID(nomeDB, o.GUID, risPrecalcolata, dataModificaArchivio) Then

                        clCollezioneOpache.IniettaElemento(o, nomeDB, True, idNuovo, nomeNuovo)

                        risMessaggio.AppendLine(My.Resources.Resources.Ho_sovrascritto_la_struttura + nomeNuovo + My.Resources.Resources._nell_archivio)
                        ris = True

                    Else

                        o.id = 0
                        clCollezioneOpache.IniettaElemento(o, nomeDB, True, idNuovo, nomeNuovo)

                        risMessaggio.AppendLine(My.Resources.Resources.Ho_aggiunto_la_struttura + nomeNuovo + My.Resources.Resources._nell_archivio)
                        ris = True

                    End If


                    ' idNuovo now holds the id of the opaque just injected. Example for [P, O1,
                    ' O2]: O1 triggers SetIDComposta(id, O1id, True) only, while O2 triggers both
                    ' the True call and the False call, because daAggiornareID was set after O1.
                    If idNuovo > 0 Then
                        Precalcolata.SetIDComposta(nomeDB, id, idNuovo, True)
                    End If
                    If idNuovo > 0 And daAggiornareID Then
                        Precalcolata.SetIDComposta(nomeDB, id, idNuovo, False)
                    End If


                    ' Set after the first OPACA entry, so only the first one skips the False call.
                    daAggiornareID = True


                Case Else

            End Select

        Next

        If risMessaggio.Length > 0 Then

            MsgBox(risMessaggio.ToString, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

        End If

        Return ris

    End Function

    ''' <summary>
    ''' Imports a window packed as an ElementiCloud list. FINESTRA entries go through the
    ''' duplicate/overwrite dialog, while OPACA entries are overwritten or added without asking and
    ''' without any linking step. idNuovo and nomeNuovo are overwritten by each injection, so after
    ''' the loop they describe the last injected entry. Messages are collected and shown together at
    ''' the end.
    ''' </summary>
    Public Shared Function Cloud_Download_Finestra(
    nomeDB As String,
    Optional progettoCorrente As clProgetto = Nothing,
     Optional FolderTemp As String = "",
    Optional Elemento As ElementoCommunity = Nothing,
    Optional ByRef idNuovo As Integer = 0) As Boolean

        On Error Resume Next

        Dim ris As Boolean = False
        Dim risOpaca As String = ""
        Dim nomeNuovo As String = ""

        Dim risMessaggio As New StringBuilder

        Dim eC As New ElementiCloud
        Dim xms = New Xml.XmlTextReader(New IO.StringReader(Elemento.Elemento))
        xms.Read() : eC.ReadXml(xms)

        Dim dataModificaArchivio As Date

        For i As Integer = 0 To eC.Count - 1

            Select Case eC(i).Elemento
                Case ElementoCloud.E_ELEMENTO.FINESTRA

                    Dim f As New Finestra


                    xms = New Xml.XmlTextReader(New IO.StringReader(eC(i).XML))
                    xms.Read() : f.ReadXml(xms)

                    ' The same risOpaca and dataModificaArchivio variables are reused by every
                    ' GUID lookup, so they only reflect the latest one.
                    If clCollezioneFinestre.EsisteGUID(nomeDB, f.GUID, risOpaca, dataModificaArchivio) Then

                        Dim frm As New frmCloud_Azione(risOpaca.Trim(), f.DataModifica, dataModificaArchivio)

                        Select Case frm.ShowDialog()

                            Case Windows.Forms.DialogResult.OK

                                If frm.RadioButtonDuplica.Checked Then

                                    clCollezioneFinestre.IniettaElemento(f, nomeDB, False, idNuovo, nomeNuovo)
                                    risMessaggio.AppendLine(My.Resources.Resources.Ho_aggiunto_il_serramento + nomeNuovo + My.Resources.Resources._all_archivio)
                                    ris = True

                                ElseIf frm.RadioButtonSovra.Checked Then

                                    clCollezioneFinestre.IniettaElemento(f, nomeDB, True, idNuovo, nomeNuovo)

                                    risMessaggio.AppendLine(My.Resources.Resources.Ho_sovrascritto_il_serramento + nomeNuovo + My.Resources.Resources._nell_archivio)
                                    ris = True

                                End If

                            Case Else
                                ' Any dialog result other than OK leaves the loop, skipping the
                                ' remaining entries, including any opaque parts that follow.
                                Exit For
                        End Select


                    Else

                        f.id = 0
                        clCollezioneFinestre.IniettaElemento(f, nomeDB, True, idNuovo, nomeNuovo)
                        risMessaggio.AppendLine(My.Resources.Resources.Ho_aggiunto_il_serramento + nomeNuovo + My.Resources.Resources._nell_archivio)
                        ris = True

                    End If

                Case ElementoCloud.E_ELEMENTO.OPACA
                    ' Opaque entries here are built with the project and FolderTemp before their
                    ' XML is read.
                    Dim o As New Opaca(progettoCorrente, FolderTemp)

                    xms = New Xml.XmlTextReader(New IO.StringReader(eC(i).XML))
                    xms.Read() : o.ReadXml(xms)

                    If clCollezioneOpache.EsisteGUID(nomeDB, o.GUID, risOpaca, dataModificaArchivio) Then

                        clCollezioneOpache.IniettaElemento(o, nomeDB, True, idNuovo, nomeNuovo)

                        risMessaggio.AppendLine(My.Resources.Resources.Ho_sovrascritto_l_elemento_vet + nomeNuovo + My.Resources.Resources._nell_archivio)
                        ris = True

                    Else

                        o.id = 0
                        clCollezioneOpache.IniettaElemento(o, nomeDB, True, idNuovo, nomeNuovo)

                        risMessaggio.AppendLine(My.Resources.Resources.Ho_aggiunto_l_elemento_vetrato + nomeNuovo + My.Resources.Resources._nell_archivio)
                        ris = True

                    End If

                Case Else

            End Select

        Next

        If risMessaggio.Length > 0 Then

            MsgBox(risMessaggio.ToString, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

        End If

        Return ris

    End Function

    Public Shared Function Cloud_Download_Pavimento(
    nomeDB As String,
    Optional progettoCorrente As clProgetto = Nothing,
     Optional FolderTemp As String = "",
    Optional Elemento As ElementoCommunity = Nothing,
    Optional ByRef idNuovo As Integer = 0) As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Imports a single fuel record, following the same pattern as the material importer. The name
    ''' shown in the messages is nomeNuovo, which the injection returns, rather than the name read
    ''' from the XML. A new fuel is injected with overwrite True after its id is cleared. Any dialog
    ''' result other than OK returns False immediately.
    ''' </summary>
    Public Shared Function Cloud_Download_Combustibile(
    nomeDB As String,
    Elemento As ElementoCommunity,
     Optional ByRef idNuovo As Integer = 0) As Boolean

        On Error Resume Next

        Dim ris As Boolean = False
        Dim risMateriale As String = ""
        Dim nomeNuovo As String = ""

        Dim c As New clCombustibile

        Dim xms = New Xml.XmlTextReader(New IO.StringReader(Elemento.Elemento))
        xms.Read() : c.ReadXml(xms)

        Dim dataModificaArchivio As Date

        ' A found GUID also fills risMateriale and dataModificaArchivio for the dialog, just as in
        ' the material importer.
        If clCollezioneCombustibili.EsisteGUID(Nothing, c.GUID, risMateriale, dataModificaArchivio) Then

            Dim frm As New frmCloud_Azione(risMateriale.Trim(), c.DataModifica, dataModificaArchivio)

            Select Case frm.ShowDialog()

                Case Windows.Forms.DialogResult.OK

                    If frm.RadioButtonDuplica.Checked Then

                        clCollezioneCombustibili.IniettaElemento(c, nomeDB, False, idNuovo, nomeNuovo)

                        MsgBox(My.Resources.Resources.Ho_aggiunto_l_elemento + nomeNuovo + My.Resources.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        ris = True

                    ElseIf frm.RadioButtonSovra.Checked Then

                        clCollezioneCombustibili.IniettaElemento(c, nomeDB, True, idNuovo, nomeNuovo)

                        MsgBox(My.Resources.Resources.Ho_sovrascritto_l_elemento + nomeNuovo + My.Resources.Resources._nell_archivio, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        ris = True

                    End If

                Case Else
                    Return False
            End Select

        Else

            c.Id = 0
            clCollezioneCombustibili.IniettaElemento(c, nomeDB, True, idNuovo, nomeNuovo)

            MsgBox(My.Resources.Resources.Ho_aggiunto_l_elemento + nomeNuovo + My.Resources.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            ris = True

        End If

        ' ris is True only when one of the three injection paths ran.
        Return ris

    End Function


End Class
