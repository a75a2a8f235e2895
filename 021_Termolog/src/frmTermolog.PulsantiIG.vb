' Members of the main window that the pieces call or the designer declares and no piece holds: the building the pieces read,
' the ribbon-button maker they call, handlers of ribbon and menu buttons; written from their callers and names and from the
' neighbouring code that does the same for sibling buttons.
Partial Public Class frmTermolog

    ''' <summary>
    ''' The project's building, read by the pieces as pEdificio and never assigned by them: the one 008 keeps in
    ''' ClGlobal.edificio, which opening or creating a project sets.
    ''' </summary>
    Private ReadOnly Property pEdificio As TERMOLOG.Archivi.Edificio.Edificio
        Get
            Return TERMOLOG.Archivi.ClGlobal.edificio
        End Get
    End Property

#Region "PULSANTI"

    ''' <summary>A ribbon button made as 029's clStrumenti.creaPulsante makes it, its tooltip on the form's SuperTooltip1.</summary>
    Private Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String) As DevComponents.DotNetBar.ButtonItem
        Return TERMOLOG.Strumenti.clStrumenti.creaPulsante(testo, name, img, autocheck, begingroup, tooltip, SuperTooltip1)
    End Function

    ''' <summary>The same button, put into the ribbon bar at the given place (-1: at the end).</summary>
    Private Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String, ribbonBar As DevComponents.DotNetBar.RibbonBar, posizione As Integer) As DevComponents.DotNetBar.ButtonItem
        Dim b = creaPulsante(testo, name, img, autocheck, begingroup, tooltip)
        Inserisci(ribbonBar.Items, b, posizione)
        Return b
    End Function

    ''' <summary>The same button, put among the sub-items of a button at the given place (-1: at the end).</summary>
    Private Function creaPulsante(testo As String, name As String, img As Image, autocheck As Boolean, begingroup As Boolean, tooltip As String, bottone As DevComponents.DotNetBar.ButtonItem, posizione As Integer) As DevComponents.DotNetBar.ButtonItem
        Dim b = creaPulsante(testo, name, img, autocheck, begingroup, tooltip)
        Inserisci(bottone.SubItems, b, posizione)
        Return b
    End Function

    Private Shared Sub Inserisci(elementi As DevComponents.DotNetBar.SubItemsCollection, b As DevComponents.DotNetBar.BaseItem, posizione As Integer)
        If posizione < 0 OrElse posizione > elementi.Count Then
            elementi.Add(b)
        Else
            elementi.Insert(posizione, b)
        End If
    End Sub

#End Region

#Region "BARRA APPLICATION"

    Private Sub btnSuperTab_Esci_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_Esci.Click
        ApplicationButton1.Expanded = False
        ' Closing the main window ends the program (ShutdownMode AfterMainFormCloses); the form's own closing code asks
        ' about unsaved work.
        Me.Close()
    End Sub

    Private Sub btnSuperTab_Opzioni_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_Opzioni.Click
        ApplicationButton1.Expanded = False
        btnHome_Opzioni_Click(sender, e)
    End Sub

#End Region

#Region "HOME"

    ''' <summary>The general options, on their first tab (the quick bar's autosave label opens them too).</summary>
    Private Sub btnHome_Opzioni_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Using form As New frmImpostazioniGenerali()
            form.ShowDialog()
        End Using
    End Sub

    ''' <summary>Opens a project chosen by the user, as the application menu's Apri.</summary>
    Private Sub btnHome_Apri_Click(ByVal sender As Object, ByVal e As EventArgs)
        IO_ApriFile("")
    End Sub

#End Region

#Region "STRUTTURE"
    ' The structure tab's buttons act on the structure selection (ctrSELEZIONE_Strutture) of its page: "Gen" ones on the
    ' general archive, "Rel" ones on the project's (report's) structures.

    Private ReadOnly Property SelezioneStrutture As ctrSELEZIONE_Strutture
        Get
            Return CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1
        End Get
    End Property

    Private Sub btnStrutture_Gen_Nuova_Click(sender As Object, e As EventArgs) Handles btnStrutture_Gen_Parete.Click, btnStrutture_Gen_Pavimento.Click, btnStrutture_Gen_Copertura.Click, btnStrutture_Gen_Porta.Click, btnStrutture_Gen_Serramento.Click, btnStrutture_Gen_Vetro.Click, btnStrutture_Gen_Cassonetto.Click
        On Error Resume Next
        SelezioneStrutture.NuovaStruttura(True, StrutturaDelPulsante(sender))
    End Sub

    Private Sub btnStrutture_Rel_Nuova_Click(sender As Object, e As EventArgs) Handles btnStrutture_Rel_Parete.Click, btnStrutture_Rel_Pavimento.Click, btnStrutture_Rel_Copertura.Click, btnStrutture_Rel_Porta.Click, btnStrutture_Rel_Serramento.Click, btnStrutture_Rel_Vetro.Click, btnStrutture_Rel_Cassonetto.Click, btnStrutture_Rel_SuTerreno.Click
        On Error Resume Next
        SelezioneStrutture.NuovaStruttura(False, StrutturaDelPulsante(sender))
    End Sub

    ''' <summary>The kind of structure a "new" button of the tab makes, from the end of its name.</summary>
    Private Shared Function StrutturaDelPulsante(sender As Object) As E_QUALE_STRUTTURA
        Dim nome As String = CType(sender, DevComponents.DotNetBar.BaseItem).Name
        Select Case nome.Substring(nome.LastIndexOf("_"c) + 1)
            Case "Pavimento" : Return E_QUALE_STRUTTURA.E_PAVIMENTO
            Case "Copertura" : Return E_QUALE_STRUTTURA.E_COPERTURA
            Case "Porta" : Return E_QUALE_STRUTTURA.E_PORTA
            Case "Serramento" : Return E_QUALE_STRUTTURA.E_FINESTRA
            Case "Vetro" : Return E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
            Case "Cassonetto" : Return E_QUALE_STRUTTURA.E_CASSONETTO
            Case "SuTerreno" : Return E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
            Case Else : Return E_QUALE_STRUTTURA.E_PARETE
        End Select
    End Function

    Private Sub btnStrutture_Gen_Modifica_Click(sender As Object, e As EventArgs) Handles btnStrutture_Gen_Modifica.Click
        On Error Resume Next
        SelezioneStrutture.Modifica_Elemento_Archivio()
    End Sub

    Private Sub btnStrutture_Rel_Modifica_Click(sender As Object, e As EventArgs) Handles btnStrutture_Rel_Modifica.Click
        On Error Resume Next
        SelezioneStrutture.Modifica_Elemento_Relazione()
    End Sub

    Private Sub btnStrutture_Gen_Elimina_Click(sender As Object, e As EventArgs) Handles btnStrutture_Gen_Elimina.Click
        On Error Resume Next
        SelezioneStrutture.Elimina_Elementi_ArchivioGenerale()
    End Sub

    Private Sub btnStrutture_Rel_Elimina_Click(sender As Object, e As EventArgs) Handles btnStrutture_Rel_Elimina.Click
        On Error Resume Next
        SelezioneStrutture.Elimina_Elementi_Relazione()
    End Sub

    Private Sub btnStrutture_Gen_Duplica_Click(sender As Object, e As EventArgs) Handles btnStrutture_Gen_Duplica.Click
        On Error Resume Next
        Dim id As Integer
        Dim cosa As E_QUALE_STRUTTURA
        SelezioneStrutture.GetInfoSelezione_Archivio(id, cosa)
        If id > 0 Then SelezioneStrutture.DuplicaStruttura(True, cosa, id)
    End Sub

    Private Sub btnStrutture_Rel_Duplica_Click(sender As Object, e As EventArgs) Handles btnStrutture_Rel_Duplica.Click
        On Error Resume Next
        Dim id As Integer
        Dim cosa As E_QUALE_STRUTTURA
        SelezioneStrutture.GetInfoSelezione_Relazione(id, cosa)
        If id > 0 Then SelezioneStrutture.DuplicaStruttura(False, cosa, id)
    End Sub

    Private Sub btnStrutture_Rel_Importa_Click(sender As Object, e As EventArgs) Handles btnStrutture_Rel_Importa.Click
        On Error Resume Next
        SelezioneStrutture.Importa()
    End Sub

    ''' <summary>The general archive's structures in the archive viewer, as the materials button opens it on the materials; the
    ''' tab's archive tree is read again when the viewer closes.</summary>
    Private Sub btnStrutture_Gen_Archivio_Click(sender As Object, e As EventArgs) Handles btnStrutture_Gen_Archivio.Click
        On Error Resume Next
        Using f As New frmView(Strumenti.Programma.Nome_db, pEdificio, progettoCorrente, frmView.ETIPOSTRUTTURA.OPACA_PARETE, Me, FolderTemp)
            f.ShowDialog()
        End Using
        SelezioneStrutture.AggiornaArchivioGenerale()
    End Sub

    ''' <summary>The button checks itself on click: checked, the general archive shows only the favourite structures.</summary>
    Private Sub btnStrutture_Gen_Preferite_Click(sender As Object, e As EventArgs) Handles btnStrutture_Gen_Preferite.Click
        On Error Resume Next
        SelezioneStrutture.Preferite(btnStrutture_Gen_Preferite.Checked)
    End Sub

#End Region

#Region "CENTRALI"

    ''' <summary>A new mini wind turbine in the selected plant, as the photovoltaic and solar thermal buttons make their panels.</summary>
    Private Sub btnCentrali_Pannelli_Nuovo_MiniEolico_Click(sender As Object, e As EventArgs) Handles btnCentrali_Pannelli_Nuovo_MiniEolico.Click
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        CtrHOME_Centrali1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Centrali1.CtrLeZone1.PannelloNuovo(False, False, True)
    End Sub

#End Region

#Region "DISEGNO (IG)"
    ' Handlers that the envelope tab's drawing buttons are given (frmTermolog.InitTabInvolucro), and the codes' recount .48 calls: each runs
    ' the drawing control's command of the same name.

    Private Sub IG_Falda_SpostaPunto(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Falda_SpostaPunto()
    End Sub

    Private Sub IG_Falda_Allinea(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Falda_Allinea()
    End Sub

    Private Sub IG_Falda_Trasla(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Falda_Trasla()
    End Sub

    Private Sub IG_Falda_TraslaTutte(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Coperture_TraslaTutte()
    End Sub

    Private Sub IG_Falda_Inclina(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Falda_Inclina()
    End Sub

    Private Sub IG_Falda_TagliaPareti(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Falda_TagliaPareti()
    End Sub

    Private Sub IG_SpostaSfondoOrigine(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Sfondo_SpostaNellOrigine(False)
    End Sub

    Private Sub IG_SpostaSfondoOrigineCorrente(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Sfondo_SpostaNellOrigine(True)
    End Sub

    Private Sub IG_EliminaSfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Sfondo_Elimina()
    End Sub

    ''' <summary>The "Elimina sfondo" sub-buttons: Tag "V" the vector background, "I" the image one.</summary>
    Private Sub IG_EliminasfondoSottobottone(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim tipo As String = CStr(CType(sender, DevComponents.DotNetBar.BaseItem).Tag)
        CtrDispersioni1.Ig1.Sfondo_Elimina(tipo = "V", tipo = "I")
    End Sub

    Private Sub IG_raccordaPareti(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_Pareti_Raccorda_FromSelezione()
    End Sub

    Private Sub IG_UnisciPareti(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_UnisciParetiFromSelezione()
    End Sub

    Private Sub IG_Pareti_H(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_AllineaParetiSelezionateInOrizzontale()
    End Sub

    Private Sub IG_Pareti_V(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_AllineaParetiSelezionateInVerticale()
    End Sub

    Private Sub IG_Pareti_Alfa(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_AllineaParetiSelezionate()
    End Sub

    Private Sub IG_Pareti_TrasformaInAggettoV(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_Trasforma_Parete_In_Aggetto_Verticale()
    End Sub

    Private Sub IG_Slab_TrasformaInAggettoH(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_Trasforma_Slab_In_Aggetto_Orizzontale()
    End Sub

    Private Sub IG_UnisciPoligono(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_Poligono_UnisciPoligoniStruttureSuperficiali()
    End Sub

    Private Sub IG_RicalcolaCodici()
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_Ricalcola_Codici_Strutture()
    End Sub

    ' The drawing buttons that put the drawing control in a mode (the user then clicks in the drawing), as 014's window, on
    ' the same control, does for its menu.

    Private Sub IG_Pan(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_PAN)
    End Sub

    ''' <summary>"Copia selezione (Ctrl+C)", the notes copy: the selection written to the notes file, as the drawing's Ctrl+C does.</summary>
    Private Sub IG_Copia(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Selezione_SalvaStruttureSelezionate()
    End Sub

    ''' <summary>Cut, which is also the "move selection" command.</summary>
    Private Sub IG_Taglia(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_TAGLIA)
    End Sub

    Private Sub IG_Ruota(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_RUOTA)
    End Sub

    Private Sub IG_Specchia(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SPECCHIA)
    End Sub

    Private Sub IG_SpostaLivelloSup(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Selezione_SpostaCopia_Oggetti_In_Su_Giu(True)
    End Sub

    Private Sub IG_SpostaLivelloInf(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Selezione_SpostaCopia_Oggetti_In_Su_Giu(False)
    End Sub

    Private Sub IG_LineaGUIDa(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_GUIDA_G)
    End Sub

    ''' <summary>The measure button: a length measured on the plan (the drawing control's measure mode, as 014's menu sets it).</summary>
    Private Sub btnInvolucro_Misura_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Misura.Click
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_MISURA_L)
    End Sub

    ''' <summary>A probe placed on the plan (the drawing control's probe mode).</summary>
    Private Sub btnInvolucro_Disegna_UnaSonda_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegna_UnaSonda.Click
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERISCI_SONDA)
    End Sub

    ''' <summary>A comment (callout) drawn on the plan, as 014's window draws it on the same control.</summary>
    Private Sub IG_Commento(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_CALLOUT)
    End Sub

    Private Sub IG_SpezzaMuro(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SPEZZA_MURO)
    End Sub

    Private Sub IG_AggiungiPuntoPoligono(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_POLIGONO_INSERT_PUNTO)
    End Sub

    Private Sub IG_EliminaPuntoPoligono(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_POLIGONO_ERASE_PUNTO)
    End Sub

    Private Sub IG_EliminaAreaPoligono(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_POLIGONO_ERASE_AREA)
    End Sub

    Private Sub IG_DividiPoligono(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_DIVIDI_AREA)
    End Sub

    Private Sub IG_ImportaSfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Sfondo_ImportaGenerico()
    End Sub

    Private Sub IG_SpostaSfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Sfondo_Sposta()
    End Sub

    Private Sub IG_SpostaSfondo2(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Sfondo_Sposta2()
    End Sub

    Private Sub IG_AllineaSfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Sfondo_Allinea()
    End Sub

    ''' <summary>Copying works on vector backgrounds only; with an image background the user is told so.</summary>
    Private Sub IG_CopiaSfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        If CtrDispersioni1.Ig1.Sfondo_CanCopy Then
            CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_COPIA_SFONDODXF)
        ElseIf CtrDispersioni1.Ig1.Sfondo_HaSfondo Then
            MsgBox("Il comando copia sfondo è attivo solo per gli sfondi vettoriali (dxf, dwg)", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub IG_RuotaSfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_RUOTA_SFONDODXF)
    End Sub

    Private Sub IG_Specchiasfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SPECCHIA_SFONDODXF)
    End Sub

    Private Sub IG_TraslaSfondo(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_TRASLA_SFONDODXF)
    End Sub

    ' The background sub-buttons: Tag "V" acts on the vector background, "I" on the image one.

    Private Sub IG_RuotaSfondoSottobottone(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(If(CStr(CType(sender, DevComponents.DotNetBar.BaseItem).Tag) = "I", TERMOLOG.IG.IG.E_MODO.E_RUOTA_SFONDODXFIMG, TERMOLOG.IG.IG.E_MODO.E_RUOTA_SFONDODXFVETT))
    End Sub

    Private Sub IG_SpecchiasfondoSottobottone(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(If(CStr(CType(sender, DevComponents.DotNetBar.BaseItem).Tag) = "I", TERMOLOG.IG.IG.E_MODO.E_SPECCHIA_SFONDODXFIMG, TERMOLOG.IG.IG.E_MODO.E_SPECCHIA_SFONDODXFVETT))
    End Sub

    Private Sub IG_TraslaSfondoSottobottone(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(If(CStr(CType(sender, DevComponents.DotNetBar.BaseItem).Tag) = "I", TERMOLOG.IG.IG.E_MODO.E_TRASLA_SFONDODXFIMG, TERMOLOG.IG.IG.E_MODO.E_TRASLA_SFONDODXFVETT))
    End Sub

    ' The 3D tab's photo button: share the current picture of the drawing, or save it among the project's attachments.

    Private Sub Tred_Condividi(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Immagine_Condividi()
    End Sub

    Private Sub Tred_SalvaFoto(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Immagine_Salva()
    End Sub

#End Region

#Region "AIUTO"

    ''' <summary>The help panel's video-course button: 029's support opens the video courses page (or says a connection is needed).</summary>
    Private Sub AvviaVideoCORSO(sender As Object, e As EventArgs)
        On Error Resume Next
        Strumenti.Supporto.AvviaVideoCorso()
    End Sub

#End Region

#Region "TRASPORTO"

    Private Sub btnTrasporto_Nuovo_Ascen_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Nuovo_Ascen.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Nuovo_Ascensore()
    End Sub

    Private Sub btnTrasporto_Nuovo_MontaC_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Nuovo_MontaC.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Nuovo_Montacarico()
    End Sub

    Private Sub btnTrasporto_Nuovo_MontaS_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Nuovo_MontaS.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Nuovo_Montascale()
    End Sub

    ''' <summary>Deletes the lift, goods lift, escalator or stair lift selected in the transport tree (or all of a group).</summary>
    Private Sub btnTrasporto_Elimina_Click(sender As Object, e As EventArgs) Handles btnTrasporto_Elimina.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Elimina()
    End Sub

#End Region

#Region "BACS"

    ''' <summary>Saves the transport/BACS data and, when saved, shows and runs the BACS calculation.</summary>
    Private Sub btnBACS_Calcolo_Click(sender As Object, e As EventArgs) Handles btnBACS_Calcolo.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.Calcola_BACS()
    End Sub

#End Region

#Region "ZONE NON RISCALDATE"

    ''' <summary>
    ''' A new unheated (bordering) zone of the kind the button names: the zone tree opens its editor for a new one
    ''' (ctrLeZone.Nuova_ZonaNON) and the editor is preset by its own SettaComeSerra/SettaComeAPPCONF/SettaComeZNR.
    ''' </summary>
    Private Sub btnZonaConf_Nuova_Click(sender As Object, e As EventArgs) Handles btnZonaConf_Nuova_SerraSolare.Click, btnZonaConf_Nuova_AppConf.Click, btnZonaConf_Nuova_Cantina.Click, btnZonaConf_Nuova_Garage.Click, btnZonaConf_Nuova_VanoScale.Click, btnZonaConf_Nuova_Sottotetto.Click, btnZonaConf_Nuova_Altro.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Zone1.CtrLeZone1.Nuova_ZonaNON()

        Dim editor As ctrZONENON = CtrHOME_Zone1.CtrLeZone1.CtrZONENON1
        If sender Is btnZonaConf_Nuova_SerraSolare Then
            editor.SettaComeSerra()
        ElseIf sender Is btnZonaConf_Nuova_AppConf Then
            editor.SettaComeAPPCONF()
        ElseIf sender Is btnZonaConf_Nuova_Cantina Then
            editor.SettaComeZNR(My.Resources.Cantina)
        ElseIf sender Is btnZonaConf_Nuova_Garage Then
            editor.SettaComeZNR(My.Resources.Garage)
        ElseIf sender Is btnZonaConf_Nuova_VanoScale Then
            editor.SettaComeZNR(My.Resources.VanoScale)
        ElseIf sender Is btnZonaConf_Nuova_Sottotetto Then
            editor.SettaComeZNR(My.Resources.Sottotetto)
        Else
            editor.SettaComeZNR(My.Resources.Zona_non_riscaldata0)
        End If
    End Sub

#End Region

#Region "ZONA RISCALDATA (nuova)"

    ''' <summary>
    ''' The "new zone" menu's tabular zones with one or two rooms, made as the zones' table import makes a zone
    ''' (ctrLeZone.Importa: named, not graphic): the zone written with its rooms, the zone tree brought up to date on it.
    ''' </summary>
    Private Sub btnZone_Nuova_Tabellare_1_2_Click(sender As Object, e As EventArgs) Handles btnZone_Nuova_Tabellare_1.Click, btnZone_Nuova_Tabellare_2.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub
        Dim r As Integer = Archivi.Edificio.clCollezione_ZoneRiscaldate.CreaZona(My.Resources.Zona & " " & (progettoCorrente.IstanzaProprieta.gb_numZone + 1), 0, 0, 0, 0, 2.7, 3, False, pEdificio.UnitàImmobiliari(0).GUID, 0, "", Nothing)
        For i As Integer = 1 To If(sender Is btnZone_Nuova_Tabellare_2, 2, 1)
            Archivi.Edificio.clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale " & i, 0, 0, 0)
        Next
        CtrHOME_Zone1_Aggiorna()
    End Sub

    ''' <summary>
    ''' A new zone of the graphic input: made as the drawing makes one (ctrDispersioni.CreaZona, its geometry from the
    ''' drawing, no rooms), the zone tree brought up to date on it, then the envelope's drawing, where its rooms are drawn.
    ''' </summary>
    Private Sub btnZone_Nuova_Grafica_Click(sender As Object, e As EventArgs) Handles btnZone_Nuova_Grafica.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub
        CtrDispersioni1.CreaZona()
        CtrHOME_Zone1_Aggiorna()
        GotoIG()
    End Sub

#End Region

#Region "BACS (classi e stampa)"

    ''' <summary>
    ''' Sets the chosen BACS class on every subsystem of the project (as the result panel's own class buttons do) and
    ''' shows the BACS calculation again with it.
    ''' </summary>
    Private Sub btnBACS_Classe_Click(sender As Object, e As EventArgs) Handles btnBACS_ClasseA.Click, btnBACS_ClasseB.Click, btnBACS_ClasseC.Click, btnBACS_ClasseD.Click
        On Error Resume Next
        Dim classe As Archivi.BACS.BACS.E_CLASSE_BACS
        If sender Is btnBACS_ClasseA Then
            classe = Archivi.BACS.BACS.E_CLASSE_BACS.A
        ElseIf sender Is btnBACS_ClasseB Then
            classe = Archivi.BACS.BACS.E_CLASSE_BACS.B
        ElseIf sender Is btnBACS_ClasseC Then
            classe = Archivi.BACS.BACS.E_CLASSE_BACS.C
        Else
            classe = Archivi.BACS.BACS.E_CLASSE_BACS.D
        End If
        ClGlobal.prog.BACS.ImpostaClasse(classe)
        CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Mostra_BACS_Calcolo_E_Calcola()
    End Sub

    ''' <summary>Prints the BACS result grid (the result panel's own print).</summary>
    Private Sub btnBACS_Stampa_Click(sender As Object, e As EventArgs) Handles btnBACS_Stampa.Click
        On Error Resume Next
        CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.CtrBACS_Calcolo1.Stampa()
    End Sub

#End Region

#Region "BARRA APPLICATION (sistema, licenza, ripristino)"

    ''' <summary>The program's information window (version, system), as 029's home button opens it.</summary>
    Private Sub btnSuperTAB_Sistema_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_Sistema.Click
        ApplicationButton1.Expanded = False
        Strumenti.Programma.Home_LanciaInfoProgramma(Strumenti.Programma.VersioneDEMO)
    End Sub

    ''' <summary>The licence program beside the program, started with the key's serial and code as the start-up starts it.</summary>
    Private Sub btnSuperTAB_Licenza_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_Licenza.Click
        ApplicationButton1.Expanded = False
        Strumenti.Abilitazione.AvviaLicenza(True, True)
    End Sub

    Private Sub btnSuperTAB_VideoCorso_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_VideoCorso.Click
        ApplicationButton1.Expanded = False
        AvviaVideoCORSO(sender, e)
    End Sub

    ''' <summary>Restores the current project's database (frmTermolog.Involucro3D's RipristinaRelazione, which nothing else calls).</summary>
    Private Sub btnSuperTAB_RipristinaFile_File_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_RipristinaFile_File.Click
        RipristinaRelazione()
    End Sub

#End Region

#Region "STAMPA (pagina)"

    ''' <summary>
    ''' The print tab's page, made once as the diagnosis window makes its own (frmDiagnosi's interfaccia_CreaStampa) and added
    ''' to the window's body, hidden until the tab shows it; the tab reads it as ctrHOME_Stampa1, its buttons and events as
    ''' ctrHOME_Stampa2.
    ''' </summary>
    Private Sub Controlli_Istanzia_STAMPA()
        If ctrHOME_Stampa1 IsNot Nothing Then Exit Sub
        ctrHOME_Stampa1 = New ctrHOME_Stampa With {.Visible = False, .Dock = DockStyle.Fill}
        ctrHOME_Stampa2 = ctrHOME_Stampa1
        Controls.Add(ctrHOME_Stampa1)
    End Sub

#End Region

#Region "STAMPA (documento)"
    ' The print tab's buttons act on the document shown in its viewer (ctrHOME_Stampa2, the one the edit toggle
    ' btnStampa_Modifica switches), through the viewer's own commands.

    ''' <summary>Saves the edited document over its file (the button is enabled only while editing).</summary>
    Private Sub btnStampa_Salva_Click(sender As Object, e As EventArgs) Handles btnStampa_Salva.Click
        On Error Resume Next
        ctrHOME_Stampa2.SalvaDocumento(ctrHOME_Stampa2.nomeFileCorrente)
    End Sub

    Private Sub btnStampa_Elimina_Click(sender As Object, e As EventArgs) Handles btnStampa_Elimina.Click
        On Error Resume Next
        ctrHOME_Stampa2.EliminaFileSelezionato()
    End Sub

    Private Sub btnStampa_Stampa_Click(sender As Object, e As EventArgs) Handles btnStampa_Stampa.Click
        On Error Resume Next
        ctrHOME_Stampa2.StampaDocumento()
    End Sub

    ''' <summary>Exports the document as a Word file the user names (the viewer's save with its Word filter).</summary>
    Private Sub btnStampa_Esporta_DOC_Click(sender As Object, e As EventArgs) Handles btnStampa_Esporta_DOC.Click
        On Error Resume Next
        ctrHOME_Stampa2.SalvaDocumento()
    End Sub

    ''' <summary>Exports the document as a PDF the user names (the viewer's export).</summary>
    Private Sub btnStampa_Esporta_PDF_Click(sender As Object, e As EventArgs) Handles btnStampa_Esporta_PDF.Click
        On Error Resume Next
        ctrHOME_Stampa2.EsportaDocumento()
    End Sub

#End Region

#Region "STRUTTURE (opzioni e materiali)"

    ''' <summary>Checked, the project's structures that nothing uses show in blue in the structure list.</summary>
    Private Sub chkStrutture_Blu_CheckedChanged(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles chkStrutture_Blu.CheckedChanged
        On Error Resume Next
        SelezioneStrutture.EvidenziaInutilizzate(chkStrutture_Blu.Checked)
    End Sub

    ''' <summary>Checked, every structure is included (the selection tree's "---" node checked).</summary>
    Private Sub chkStrutture_Copia_CheckedChanged(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles chkStrutture_Copia.CheckedChanged
        On Error Resume Next
        SelezioneStrutture.IncludiTutteStrutture(chkStrutture_Copia.Checked)
    End Sub

    ''' <summary>The materials archive, as the other windows open the archive viewer on one kind of element.</summary>
    Private Sub btnStrutture_Materiali_Materiali_Click(sender As Object, e As EventArgs) Handles btnStrutture_Materiali_Materiali.Click
        On Error Resume Next
        Using f As New frmView(Strumenti.Programma.Nome_db, pEdificio, progettoCorrente, frmView.ETIPOSTRUTTURA.MATERIALI, Me, FolderTemp)
            f.ShowDialog()
        End Using
    End Sub

#End Region

#Region "ZONARISCNONRISCALDATA (duplica)"

    ''' <summary>
    ''' Duplicates the selected unheated zone under a name the user gives (as the heated zone's duplicate asks it): the
    ''' copy (the zone's own Clone) is written as a new row with a new GUID, the project data are brought up to date and
    ''' the zone tree is reloaded on the copy. An empty or cancelled name leaves everything as it was.
    ''' </summary>
    Public Sub ZNR_Duplica()
        On Error Resume Next

        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        Dim ZNR As New Archivi.Edificio.clZonaConfinante(progettoCorrente, FolderTemp)
        ZNR.readFromDB(Nothing, CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato, False, False)
        If ZNR.Id <= 0 Then Exit Sub

        Dim nome_nuova_zona As String = InputBox(My.Resources.Digita_il_nome_della_nuova_zon, My.Resources.Duplica_la_zona & ZNR.Descrizione & "]", ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZonaNon(ZNR.Descrizione), -1, -1).Trim
        If nome_nuova_zona = "" Then Exit Sub

        '''salvo la TabellaDispersioni
        CtrDispersioni1.TabellaDispersioni_Salva(True)

        Dim ZNR_nuova As Archivi.Edificio.clZonaConfinante = CType(ZNR.Clone, Archivi.Edificio.clZonaConfinante)
        ZNR_nuova.Id = 0
        ZNR_nuova.GUID = Guid.NewGuid.ToString
        ZNR_nuova.Descrizione = nome_nuova_zona
        ZNR_nuova.WriteOnDB(Nothing, ClGlobal.File_DB)
        If ZNR_nuova.Id <= 0 Then Exit Sub

        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False)

        ' the copy's node, found by its GUID as the zone tree names unheated zones
        Dim alberoZone As DevComponents.AdvTree.AdvTree = CtrHOME_Zone1.CtrLeZone1.AdvTree1
        Dim trovati As DevComponents.AdvTree.Node() = alberoZone.Nodes.Find(String.Format("ZN|{0}|{1}|{2}|", "", "", ZNR_nuova.GUID), True)
        If trovati IsNot Nothing AndAlso trovati.Length > 0 Then
            alberoZone.SelectedNode = trovati(0)
            alberoZone.SelectedNode.EnsureVisible()
        End If
    End Sub

#End Region

#Region "IO (salva)"

    ''' <summary>
    ''' The application menu's save: the project saved and packed by the user (named first when it has no name yet).
    ''' The demo version saves nothing: past IO_PuòSalvare the save would pack the report without its building
    ''' (ignew.xml), and the file opened again would lose its zones.
    ''' </summary>
    Public Function IO_Salva() As Boolean
        If Not IO_PuòSalvare(True) Then Return False
        Return IO_SalvaEComprimi_Relazione(True)
    End Function

    ''' <summary>The application menu's save as: the project saved and packed under a name the user chooses (not in the demo version).</summary>
    Public Function IO_SalvaConNome() As Boolean
        If Not IO_PuòSalvare(True) Then Return False
        Return IO_SalvaEComprimi_Relazione(True, True)
    End Function

    ''' <summary>Whether the project still has no file of its own (a new project, never saved: no path yet).</summary>
    Private Function IO_IlNomeDiDefault_Relazione() As Boolean
        Return Strumenti.Programma.PathRelXCorrente = ""
    End Function

    ''' <summary>
    ''' Asks the file the project is saved as, of the project's kind (as the open dialog lists them), in the projects'
    ''' folder; the chosen file becomes the current project's path. False when the user cancels.
    ''' </summary>
    Private Function IO_CambiaNomeProgetto_Relazione() As Boolean
        Using dlgSalva As New SaveFileDialog
            dlgSalva.Title = My.Resources.Salva_il_documento_selezionato
            If progettoCorrente IsNot Nothing AndAlso progettoCorrente.SoloCERTIFICAZIONE Then
                dlgSalva.Filter = "CERTIFICAZIONE (*.CerX)|*.CerX"
                dlgSalva.DefaultExt = ".CerX"
            ElseIf progettoCorrente IsNot Nothing AndAlso progettoCorrente.SoloBonusFiscali Then
                dlgSalva.Filter = "BONUS FISCALI (*.BonX)|*.BonX"
                dlgSalva.DefaultExt = ".BonX"
            ElseIf progettoCorrente IsNot Nothing AndAlso progettoCorrente.SoloProgettoPDC Then
                dlgSalva.Filter = "POMPA DI CALORE (*.PdcY)|*.PdcY"
                dlgSalva.DefaultExt = ".PdcY"
            Else
                dlgSalva.Filter = "PROGETTO (*.RelX)|*.RelX"
                dlgSalva.DefaultExt = ".RelX"
            End If
            If Strumenti.Programma.PathRelXCorrente <> "" Then
                dlgSalva.InitialDirectory = IO.Path.GetDirectoryName(Strumenti.Programma.PathRelXCorrente)
                dlgSalva.FileName = IO.Path.GetFileName(Strumenti.Programma.PathRelXCorrente)
            Else
                dlgSalva.InitialDirectory = Folder_Progetti()
            End If
            If dlgSalva.ShowDialog() <> DialogResult.OK Then Return False
            Strumenti.Programma.PathRelXCorrente = dlgSalva.FileName
        End Using
        Return True
    End Function

#End Region

#Region "CALCOLO AUTOMATICO"

    ''' <summary>
    ''' The status strip's automatic-calculation button and the calculation tab's switch show one setting: a change of
    ''' the button is copied to the switch, its Tag "A" meanwhile so that the switch's handler does not copy it back.
    ''' </summary>
    Private Sub btnStatusStrip_CalcoloAutomatico_CheckedChanged(sender As Object, e As EventArgs) Handles btnStatusStrip_CalcoloAutomatico.CheckedChanged
        On Error Resume Next
        SwitchButtonItem2.Tag = "A"
        SwitchButtonItem2.Value = btnStatusStrip_CalcoloAutomatico.Checked
        SwitchButtonItem2.Tag = ""
    End Sub

    ''' <summary>The calculation tab's automatic-calculation button turns the setting on or off.</summary>
    Private Sub butCalcoloAutomatico_Click(sender As Object, e As EventArgs) Handles butCalcoloAutomatico.Click
        On Error Resume Next
        btnStatusStrip_CalcoloAutomatico.Checked = Not btnStatusStrip_CalcoloAutomatico.Checked
    End Sub

#End Region

#Region "CAM"

    ''' <summary>
    ''' A criterion button of the CAM tab computes its criterion on the CAM page: each button carries its criterion in
    ''' its Tag (InitTAB_CAM_BtnCalcolo sets it by the project's decree).
    ''' </summary>
    Private Sub btnCAM_Criterio_Click(sender As Object, e As EventArgs) Handles btnCAM_232.Click, btnCAM_232_Top.Click, btnCAM_233.Click, btnCAM_2351.Click, btnCAM_2352.Click, btnCAM_2353.Click, btnCAM_2356.Click, btnCAM_2357.Click, btnCAM_241.Click, btnCAM_263.Click
        On Error Resume Next
        ctrCAM.Calcola(CType(CType(sender, DevComponents.DotNetBar.BaseItem).Tag, Termolog.CAM.clCAM.CRITERI_CAM))
    End Sub

    Private Sub btnCAM_CalcolaTutto_Click(sender As Object, e As EventArgs) Handles btnCAM_CalcolaTutto.Click
        On Error Resume Next
        ctrCAM.CalcolaTutto()
    End Sub

    ''' <summary>The decree's text (the CAM page shows its PDF).</summary>
    Private Sub btnCAM_Decreto_Click(sender As Object, e As EventArgs) Handles btnCAM_Decreto.Click
        On Error Resume Next
        ctrCAM.VisualizzaPDFDecretoCAM()
    End Sub

    ''' <summary>The materials' recyclability (the CAM page's view of it).</summary>
    Private Sub btnCAM_Riciclabilita_Click(sender As Object, e As EventArgs) Handles btnCAM_Riciclabilita.Click
        On Error Resume Next
        ctrCAM.VisualizzaRiciclabilitàMateriali()
    End Sub

#End Region

#Region "CAM (tab)"

    ''' <summary>The CAM tab's criterion buttons: their criteria and titles (InitTAB_CAM_BtnCalcolo, which only this calls).</summary>
    Private Sub InitTAB_CAM()
        On Error Resume Next
        InitTAB_CAM_BtnCalcolo()
    End Sub

    ''' <summary>
    ''' The CAM tab, as the other tabs open their page: the current tab's data registered first (refused: the tab
    ''' stays), the other pages hidden, the CAM page made once and shown over the window's body and loaded; the
    ''' criterion buttons take again the codes of the project's decree.
    ''' </summary>
    Private Sub newTABCam_Click(sender As Object, e As EventArgs) Handles newTABCam.Click
        On Error Resume Next

        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        SpegniPagine()
        help_NascondiPannelloADestra()

        Controlli_Istanzia_CAM()

        RibbonControl1.Enabled = False
        InitTAB_CAM_BtnCalcolo()
        Wizard_SistemaPulsanti(newTABCam)

        ctrCAM.Location = New System.Drawing.Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        ctrCAM.BringToFront()
        ctrCAM.Dock = DockStyle.Fill
        ctrCAM.Visible = True
        Application.DoEvents()
        ctrCAM.New_Load()

        RibbonControl1.Enabled = True
    End Sub

#End Region

#Region "CONFRONTA (tab)"

    ''' <summary>
    ''' The compare tab, as the other tabs open their page: the current tab's data registered first (refused: the tab
    ''' stays), the other pages hidden, the compare page made once (and loaded then, as the dynamic diagnosis print
    ''' makes it) and shown over the window's body.
    ''' </summary>
    Private Sub newTABConfronta_Click(sender As Object, e As EventArgs) Handles newTABConfronta.Click
        On Error Resume Next

        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        SpegniPagine()
        help_NascondiPannelloADestra()

        RibbonControl1.Enabled = False
        If ctrConfronta1 Is Nothing Then
            Controlli_Istanzia_CONFRONTA("")
            ctrConfronta1.New_Load()
        End If
        Wizard_SistemaPulsanti(newTABConfronta)

        ctrConfronta1.Location = New System.Drawing.Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        ctrConfronta1.BringToFront()
        ctrConfronta1.Dock = DockStyle.Fill
        ctrConfronta1.Visible = True
        Application.DoEvents()

        RibbonControl1.Enabled = True
    End Sub

#End Region

#Region "CONFRONTA (scenario d'insieme)"

    ''' <summary>"Collettivo": a new scenario summing the others, made by the compare page as the diagnosis window's "Raccolta" makes it.</summary>
    Private Sub btnConfronta_NuovoInsieme_Click(sender As Object, e As EventArgs) Handles btnConfronta_NuovoInsieme.Click
        On Error Resume Next
        ctrConfronta1.Scenari_NuovoScenarioInsieme()
    End Sub

#End Region

#Region "CALCOLO (stato)"

    ''' <summary>
    ''' Whether the unit (or building) with this GUID has been calculated already: its results file (the standard
    ''' calculation's output XML, as the results pages read it) is in the project's folder.
    ''' </summary>
    Private Function HoGiaCalcolato_Legge90(ByVal guid As String) As Boolean
        Return IO.File.Exists(Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(Archivi.ClGlobal.folderTemp, guid, False, False, False, False, String.Empty, Archivi.ClGlobal.E_COSA_CALCOLO.STANDARD))
    End Function

#End Region

#Region "INVOLUCRO (vista)"

    ''' <summary>
    ''' The envelope's drawing area (the graphic input). From another tab (the zones' "go to the drawing", the quick
    ''' bar's button) the envelope tab is opened with the drawing chosen: its click ends by coming back here.
    ''' </summary>
    Private Sub GotoIG()
        On Error Resume Next
        Static inCorso As Boolean
        If TABAttuale IsNot newTabInvolucro AndAlso Not inCorso Then
            inCorso = True
            pInvolucroGraficoScelto = True
            newTabInvolucro.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
            inCorso = False
            Exit Sub
        End If
        btnInvolucro_Disegno_checked = True
        btnInvolucro_Disegno_CheckedChanged()
    End Sub

    ''' <summary>The envelope's table of structures instead of the drawing, as the drawing button's second state.</summary>
    Private Sub GotoTabellare()
        On Error Resume Next
        btnInvolucro_Disegno_checked = False
        btnInvolucro_Disegno_CheckedChanged()
    End Sub

    Private Sub btnQuick_IG_Click(sender As Object, e As EventArgs) Handles btnQuick_IG.Click
        ' The quick bar's "Passa all'input grafico".
        GotoIG()
    End Sub

    Private Sub btnInvolucro_3D2D_CheckedChanged(sender As Object, e As EventArgs) Handles btnInvolucro_3D2D.CheckedChanged
        On Error Resume Next
        ' The drawing shown in 3D while the button is checked, in 2D otherwise, as the 3D view buttons redraw it.
        CtrDispersioni1.Ig1.TRED_Visualizza_3D(btnInvolucro_3D2D.Checked)
        CtrDispersioni1.Ig1.Layers_Mostra()
    End Sub

    ''' <summary>
    ''' The "Sfondo vettoriale" / "Sfondo immagine" sub-buttons (Tag "V" / "I") under the background buttons: they are
    ''' there to choose which of the two backgrounds a command acts on, so they show only when the current level's
    ''' background holds both an image and vector lines; mostra False hides them (as the ribbon is built).
    ''' </summary>
    Private Sub mostraNascondiSottobottoniSfondo(Optional ByVal mostra As Boolean = True)
        On Error Resume Next
        Dim entrambi As Boolean = False
        If mostra AndAlso CtrDispersioni1 IsNot Nothing AndAlso pEdificio IsNot Nothing Then
            Dim sfondo As TERMOLOG.Archivi.DXF.SfondoDXF = pEdificio.Livelli.Item(CtrDispersioni1.Ig1.Livelli_LivelloCorrente).SfondoDXF
            entrambi = sfondo IsNot Nothing AndAlso sfondo.IsBMP AndAlso sfondo.ListaLinee IsNot Nothing AndAlso sfondo.ListaLinee.Length > 0
        End If
        For Each b As DevComponents.DotNetBar.BaseItem In btnInvolucro_SpezzaMuro.SubItems
            Dim sotto As Integer = 0
            For Each s As DevComponents.DotNetBar.BaseItem In b.SubItems
                If CStr(s.Tag) = "V" OrElse CStr(s.Tag) = "I" Then
                    s.Visible = entrambi
                    sotto += 1
                End If
            Next
            If sotto > 0 AndAlso sotto = b.SubItems.Count AndAlso TypeOf b Is DevComponents.DotNetBar.ButtonItem Then
                CType(b, DevComponents.DotNetBar.ButtonItem).ShowSubItems = entrambi
            End If
        Next
    End Sub

#End Region

#Region "INVOLUCRO (calcoli)"

    Private Sub btnInvolucro_EliminaOmbre_Click(sender As Object, e As EventArgs) Handles btnInvolucro_EliminaOmbre.Click
        On Error Resume Next
        ' "Elimina tutti gli aggetti calcolati": the overhangs the automatic calculation made go, the manual ones stay.
        CtrDispersioni1.Ig1.Aggetti_EliminaAutomatici()
        CtrDispersioni1.Ig1.Aggiorna(True)
    End Sub

    ' The envelope's check windows, opened as the verification pages open them (modal, owned by the main window, the
    ' autosave held while they are up); given no zones, each reads the building's heated zones itself.

    Private Sub btnInvolucro_Calcolo_HPrimoT_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Calcolo_HPrimoT.Click
        On Error Resume Next
        ' a new building's (or a first-level renovation's) structures all count in H'T, as the calculation counts them (their
        ' "oggetto di intervento" cannot be ticked for these works): the H'T alert first, whose Abilita ticks them all (read
        ' again here) and whose Strutture goes to the structures instead
        If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione OrElse progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello Then
            Using a As New frmAlertHprimoT(File_DB)
                Select Case a.ShowDialog(Me)
                    Case DialogResult.No
                        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
                    Case DialogResult.Yes
                        newTabStrutture.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                        Exit Sub
                End Select
            End Using
        End If
        IO_AutoSave_InibisciTemporaneo(True)
        Using f As New FrmHprimoT(Nothing, Nothing)
            f.Owner = Me
            f.ShowDialog()
        End Using
        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

    Private Sub btnInvolucro_Calcolo_Sdisp_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Calcolo_Sdisp.Click
        On Error Resume Next
        IO_AutoSave_InibisciTemporaneo(True)
        Using f As New frmSupDisp
            f.Owner = Me
            f.ShowDialog()
        End Using
        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

    Private Sub btnInvolucro_Calcolo_AssPonti_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Calcolo_AssPonti.Click
        On Error Resume Next
        IO_AutoSave_InibisciTemporaneo(True)
        Using f As New frmAssociazioniPonti
            f.Owner = Me
            f.ShowDialog()
        End Using
        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

    ''' <summary>The mean daylight factor: the needs window on its FLDm page, as the envelope menu's other results open theirs.</summary>
    Private Sub btnInvolucro_Calcolo_FLDm_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Calcolo_FLDm.Click
        On Error Resume Next
        VisualizzaRisultati_frmFabbisogno(frmFabbisogni.E_TAB.FLDM)
    End Sub

#End Region

#Region "PULSANTI IG (strumenti)"

    ''' <summary>Copy with a base point: the drawing's copy mode, the selection placed again from a picked point.</summary>
    Private Sub IG_CopiaRif(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_COPIA)
    End Sub

    ''' <summary>"Incolla (Ctrl+V)": the structures the copy wrote to the notes file added to the drawing, as the drawing's Ctrl+V does.</summary>
    Private Sub IG_Incolla(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.incolla_DaEsterno()
    End Sub

    ''' <summary>Splits the selected wall where the other selected wall meets it (with fewer than two selected: the split mode).</summary>
    Private Sub IG_SpezzaMuro2(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Modifica_Pareti_SpezzaMuroFromSelezione()
    End Sub

    ' Floors and ceilings evened out (matching floor/ceiling pairs added between levels): the current level, or every level.

    Private Sub IG_Slab_PareggiaPavSof1(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Aggiungi_Involucro_PareggiaPavimentiSoffittiLivello()
    End Sub

    Private Sub IG_Slab_PareggiaPavSof2(sender As Object, e As EventArgs)
        On Error Resume Next
        CtrDispersioni1.Ig1.Aggiungi_Involucro_PareggiaPavimentiSoffitti(-1, False)
    End Sub

#End Region

#Region "BOLLETTE (tab)"

    ''' <summary>
    ''' The bills tab, as the other tabs open their page: the current tab's data registered first (refused: the tab
    ''' stays), the other pages hidden, the bills page made once, shown over the window's body and loaded (leaving the
    ''' tab registers it, SpegniPagine hides it).
    ''' </summary>
    Private Sub NewTABBolletteN_Click(sender As Object, e As EventArgs) Handles NewTABBolletteN.Click
        On Error Resume Next

        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        SpegniPagine()
        help_NascondiPannelloADestra()

        RibbonControl1.Enabled = False
        If ctrBollette1 Is Nothing Then
            ctrBollette1 = New ctrCentraliBollette
            ctrBollette1.Visible = False
            ctrBollette1.Name = "ctrBollette1"
            ctrBollette1.TabIndex = 0
            Controls.Add(ctrBollette1)
        End If
        Wizard_SistemaPulsanti(NewTABBolletteN)

        ctrBollette1.Location = New System.Drawing.Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        ctrBollette1.BringToFront()
        ctrBollette1.Dock = DockStyle.Fill
        ctrBollette1.Visible = True
        Application.DoEvents()
        ' the bills of the unit the energy gap reads them for (frmEnergyGap_Bollette: the building's when heating is centralised)
        ctrBollette1.guidUI = If(pEdificio.CENTRALIZZATO_Riscaldamento, "", pEdificio.UnitàImmobiliari(0).GUID)
        ctrBollette1.New_Load()

        RibbonControl1.Enabled = True
    End Sub

#End Region

#Region "IO (cartella temporanea)"

    ''' <summary>
    ''' Empties the project's temp folder (its files and subfolders: input, attachments, scenarios ...) and keeps the
    ''' folder, as the other modules' IO_SvuotaTemp do; a file that cannot go (locked) is skipped.
    ''' </summary>
    Private Sub IO_SvuotaTemp()
        On Error Resume Next
        If FolderTemp = "" OrElse Not IO.Directory.Exists(FolderTemp) Then Exit Sub
        For Each f As String In IO.Directory.GetFiles(FolderTemp)
            IO.File.Delete(f)
        Next
        For Each d As String In IO.Directory.GetDirectories(FolderTemp)
            IO.Directory.Delete(d, True)
        Next
    End Sub

#End Region

#Region "GENERALE (titolo)"

    ''' <summary>
    ''' The window's title: the program's name, the demo marker while the program runs as a demo, and the open
    ''' project's file name once it has one, as the other modules' main windows write their caption.
    ''' </summary>
    Private Sub Generale_AggiornaCaptionMDI_ConRelazione()
        On Error Resume Next
        Dim titolo As String = TERMOLOG.Strumenti.Programma.NomeProgrammaLite("") & If(pVersioneDEMO, " (VERSIONE DIMOSTRATIVA)", "")
        If TERMOLOG.Strumenti.Programma.PathRelXCorrente <> "" Then
            titolo &= " - " & IO.Path.GetFileName(TERMOLOG.Strumenti.Programma.PathRelXCorrente)
        End If
        Me.Text = titolo
        RibbonControl1.TitleText = titolo
    End Sub

#End Region

#Region "CALCOLO (esportazioni XML)"

    ' The certificate's XML for the national land registry and for Emilia-Romagna's SACE: the export windows, the unit
    ' picked beforehand when the caller hands its GUID as sender (the print's APE export does so).

    Private Sub btnCalcolo_Esportare_Catasto_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Esportare_Catasto.Click
        On Error Resume Next
        Using frm As New frmAPE2015_EsportaXML(False, False)
            If TypeOf sender Is String Then frm.preselezionaUI(CStr(sender))
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnCalcolo_Esportare_SACE_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Esportare_SACE.Click
        On Error Resume Next
        Using frm As New frmSACE_ER_2016()
            If TypeOf sender Is String Then frm.preselezionaUI(CStr(sender))
            frm.ShowDialog()
        End Using
    End Sub

#End Region

#Region "STAMPA (estivo)"

    ''' <summary>The summer-load report: written, then loaded and selected on the print page as the print list's documents are.</summary>
    Private Sub btnStampeEstivo_Relazione_Click(sender As Object, e As EventArgs) Handles btnStampeEstivo_Relazione.Click
        On Error Resume Next
        Dim nomeFile As String = Stampa_CarichiEstivi()
        If nomeFile <> "" AndAlso IO.File.Exists(nomeFile) Then
            ctrHOME_Stampa1.CaricaDocumento(nomeFile)
            ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(nomeFile))
        End If
    End Sub

    ''' <summary>
    ''' The summer load's detail print (the print page's "Dettagli di calcolo" asks for it too): the spreadsheet of the
    ''' sections the user ticks (frmStampa_CarichiEstivi), refused in the demo as the summer report is.
    ''' </summary>
    Private Sub btnStampeEstivo_Dettagli_Click(sender As Object, e As EventArgs) Handles btnStampeEstivo_Dettagli.Click
        On Error Resume Next
        If Strumenti.Programma.VersioneDEMO Then
            Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Using f As New frmStampa_CarichiEstivi
            f.ShowDialog()
        End Using
    End Sub

#End Region

#Region "CALCOLO (schema impianto)"

    ''' <summary>The plant schema: the plants tab opened on its schema page, which loads the diagram when selected.</summary>
    Private Sub btnCalcolo_SchemaImpianto_Click(sender As Object, e As EventArgs) Handles btnCalcolo_SchemaImpianto.Click
        On Error Resume Next
        NewTABImpianti.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        TabControlImpianti.SelectedTab = TabS
    End Sub

#End Region

#Region "STRUTTURE (reset)"

    ''' <summary>
    ''' A project opened or made: the structure page's tree of the project's structures emptied, so the page builds it
    ''' again from the new project when shown (the general archive's tree stays, as closing the project leaves it).
    ''' </summary>
    Private Sub Strutture_Reset(Optional ByVal generale As Boolean = False)
        On Error Resume Next
        If CtrHOME_DatiGenerali_Strutture1 IsNot Nothing Then SelezioneStrutture.Reset(generale)
    End Sub

#End Region

#Region "HOME (apri file)"

    ''' <summary>
    ''' Opens the given project file as the open dialog's path of IO_ApriFile opens the file picked: autosave held,
    ''' the write check, the current project closed (refused: nothing opens), the file opened, its contacts and
    ''' beneficiaries read. daHome: the user picked it from the home page or a file list; the application menu folds,
    ''' and with Shift held the file is shown in Explorer instead, as the other modules' home lists do.
    ''' </summary>
    Private Sub homeApriFile(ByVal nomeFile As String, Optional ByVal daHome As Boolean = False)
        On Error Resume Next

        If daHome Then
            ApplicationButton1.Expanded = False
            If My.Computer.Keyboard.ShiftKeyDown Then
                Process.Start("Explorer.exe", String.Format("/select,{0}", nomeFile))
                Exit Sub
            End If
            Application.DoEvents()
        End If

        IO_AutoSave_InibisciTemporaneo(True)

        If Not IO_CheckPermessiIniziale() OrElse Not IO_Chiudi(False, True) Then
            IO_AutoSave_InibisciTemporaneo(False)
            Exit Sub
        End If

        IO_ApriRelazione(nomeFile, False, "")
        If TERMOLOG.Strumenti.Programma.ImportaAnagraficheinDB Then
            leggiAnagraficheRelazione()
        End If
        leggiBeneficiari()

        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

#End Region

#Region "IO (chiudi)"

    ''' <summary>
    ''' Closes the open project; True when the caller may go on (open another, make a new one, quit). Nothing open:
    ''' True. Unless saltaDomanda, pending changes (ClGlobal.ProgettoModificato) are offered for saving as
    ''' IO_SalvaEComprimi_Relazione offers them when the program saves on its own (No: closed unsaved; Cancel or a
    ''' failed save: False, the project stays open); the demo version saves nothing (as IO_Salva refuses: its pack
    ''' would lack the building, and a new project has no file to pack to), so it closes unsaved. liberaFile: the lock
    ''' this program holds on the project file is removed (one found there at opening stays), so others may open it.
    ''' </summary>
    Private Function IO_Chiudi(Optional ByVal saltaDomanda As Boolean = False, Optional ByVal liberaFile As Boolean = False) As Boolean
        On Error Resume Next

        If Not IO_QualcosaAperto() Then Return True

        If Not saltaDomanda AndAlso IO_PuòSalvare(False) AndAlso TERMOLOG.Archivi.ClGlobal.ProgettoModificato Then
            If Not IO_SalvaEComprimi_Relazione(False) Then Return False
        End If

        If liberaFile Then TERMOLOG.Strumenti.Programma.GestioneFileReadOnly.EliminaFileLock()

        Return True
    End Function

#End Region

#Region "STRUTTURE (sincronizza materiali)"

    ''' <summary>
    ''' The structure tab's "sync materials": the materials archive synchronised with the online archive as the archive
    ''' window's sync does it, the general archive's tree rebuilt when anything came or went.
    ''' </summary>
    Private Sub btnStrutture_SincroMateriali_Click(sender As Object, e As EventArgs) Handles btnStrutture_SincroMateriali.Click
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        If TERMOLOG.Archivi.ctrCloud.Sincronizza_Materiali() > 0 Then SelezioneStrutture.AggiornaArchivioGenerale()
        Cursor = Cursors.Default
    End Sub

#End Region

#Region "BARRA APPLICATION (ripristina archivio)"

    ''' <summary>
    ''' "Ripristina archivio": the general archive's database brought up again from its first version (008's
    ''' AggiornaDBPartendoDaVersione1, which updates the archives), as the file's restore does for the project's database.
    ''' </summary>
    Private Sub btnSuperTAB_RipristinaFile_Archivio_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_RipristinaFile_Archivio.Click
        On Error Resume Next
        Using f As New TERMOLOG.Strumenti.frmStatus
            f.Text = My.Resources.Aggiornamento_database_in_cors
            f.lblStato.Visible = True
            f.lblStato.Text = "Archivio generale"
            f.Refresh()
            Application.DoEvents()
            TERMOLOG.Archivi.AggiornaDB.AggiornaDBPartendoDaVersione1()
            f.Close()
        End Using
        MsgBox(My.Resources.Database_ripristinato_corretta, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
        ApplicationButton1.Expanded = False
    End Sub

#End Region

#Region "INVOLUCRO (esporta IFC)"

    Private Sub btnInvolucro_EsportaDisegno_IFC_Click(sender As Object, e As EventArgs) Handles btnInvolucro_EsportaDisegno_IFC.Click
        esportaIFC("")
    End Sub

    ''' <summary>
    ''' The building drawn written as an IFC model (015's cl_creaIFC) to a file the user names; the diagnosis window
    ''' asks for it with its certificate's GUID.
    ''' </summary>
    Private Sub esportaIFC(ByVal GUID_CERTIFICAZIONE As String)
        On Error Resume Next
        Using dlg As New SaveFileDialog
            dlg.Filter = "IFC (*.ifc)|*.ifc"
            dlg.DefaultExt = ".ifc"
            dlg.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti()
            dlg.FileName = progettoCorrente.NomeProgetto & ".ifc"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            Cursor = Cursors.WaitCursor
            Dim ifc As New IFC_Export.cl_creaIFC(progettoCorrente.NomeProgetto, progettoCorrente.NomeProgetto, progettoCorrente, pEdificio, FolderTemp, GUID_CERTIFICAZIONE, 0, 0)
            ifc.NomeDBRelazione = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp)
            ifc.FileName = dlg.FileName
            ifc.creaIFC(pEdificio, False)
            Cursor = Cursors.Default
        End Using
    End Sub

#End Region

#Region "INVOLUCRO (stampa / esporta disegno)"

    ''' <summary>"Stampa il disegno corrente": the drawing's own print (its preview; the 3D view prints directly).</summary>
    Private Sub btnInvolucro_Stampa_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Stampa.Click
        On Error Resume Next
        CtrDispersioni1.Ig1.Stampa()
    End Sub

    ''' <summary>The drawing exported as DWG/DXF through the drawing's own export (its preview, then the file).</summary>
    Private Sub btnInvolucro_EsportaDisegno_DWG_Click(sender As Object, e As EventArgs) Handles btnInvolucro_EsportaDisegno_DWG.Click
        On Error Resume Next
        CtrDispersioni1.Ig1.DXF_EsportaDXF()
    End Sub

#End Region

#Region "INVOLUCRO (verifica U)"

    ''' <summary>"Calcola e verifica di U": the structures' transmittance check, opened as the law checks' structures detail opens it.</summary>
    Private Sub btnInvolucro_Calcolo_U_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Calcolo_U.Click
        On Error Resume Next
        IO_AutoSave_InibisciTemporaneo(True)
        Using f As New frmUmedia(Nothing)
            f.Owner = Me
            f.VerificaPerDetrazioni = False
            f.ShowDialog()
        End Using
        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

#End Region

#Region "CALCOLO (energy gap)"

    ''' <summary>The calculation tab's Energy Gap: the bills against the calculated need, in its own window (frmEnergyGap_Bollette).</summary>
    Private Sub btnCalcolo_EnergyGap_Click(sender As Object, e As EventArgs) Handles btnCalcolo_EnergyGap.Click
        On Error Resume Next
        IO_AutoSave_InibisciTemporaneo(True)
        Using f As New frmEnergyGap_Bollette
            f.Owner = Me
            f.ShowDialog()
        End Using
        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

#End Region

#Region "CALCOLO (dinamico)"

    ''' <summary>The hourly dynamic calculation (001's engine), as the calculation tab runs it for hourly projects.</summary>
    Private Sub btnCalcoloDinamico_Calcolo_Click(sender As Object, e As EventArgs) Handles btnCalcoloDinamico_Calcolo.Click
        Orario_Calcolo()
    End Sub

    ' The hourly results' commands, on the results page's hourly view (which does nothing while it has none).

    Private Sub btnCalcoloDinamico_Stampa_Click(sender As Object, e As EventArgs) Handles btnCalcoloDinamico_Stampa.Click
        On Error Resume Next
        CtrHOME_Risultati1.Stampa()
    End Sub

    Private Sub btnCalcoloDinamico_Esporta_Click(sender As Object, e As EventArgs) Handles btnCalcoloDinamico_Esporta.Click
        On Error Resume Next
        CtrHOME_Risultati1.Esporta()
    End Sub

    Private Sub btnCalcoloDinamico_Relazione_Click(sender As Object, e As EventArgs) Handles btnCalcoloDinamico_Relazione.Click
        On Error Resume Next
        CtrHOME_Risultati1.Relazione()
    End Sub

    Private Sub btnCalcoloDinamico_Risultati_Click(sender As Object, e As EventArgs) Handles btnCalcoloDinamico_Risultati.Click
        On Error Resume Next
        CtrHOME_Risultati1.Risultati()
    End Sub

    ''' <summary>The zones' usage profiles, edited as the hourly calculation window's own button opens them (a zone first).</summary>
    Private Sub btnCalcoloDinamico_ProfiliUso_Click(sender As Object, e As EventArgs) Handles btnCalcoloDinamico_ProfiliUso.Click
        On Error Resume Next
        If ClGlobal.prog.IstanzaProprieta.gb_numZone <= 0 Then
            MsgBox("Per definire un profilo d'uso è necessario modellare almeno una zona riscaldata.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Using f As New frmMotoreOrario_Zone
            f.GuidDiagnosi = ""
            f.New_Load()
            f.ShowDialog()
        End Using
    End Sub

#End Region

#Region "BARRA QUICK (dati studio)"

    ''' <summary>The quick bar's studio data: the studio's contact edited (008's AnagraficaStudio), the button's text renewed.</summary>
    Private Sub btnQuickDatiStudio_Click(sender As Object, e As EventArgs) Handles btnQuickDatiStudio.Click
        On Error Resume Next
        TERMOLOG.Archivi.AnagraficaStudio.ModificaDati()
        AggiornaDatiStudio()
    End Sub

#End Region

#Region "STAMPA (3D)"

    ''' <summary>
    ''' "Visualizza edificio in 3D" (dynamic projects): the building's 3D model in the 3D window where the report's
    ''' snapshots are taken, its entity list compiled first when the drawing has none yet (as the diagnosis window gets it).
    ''' </summary>
    Private Sub btnStampa_3D_Click(sender As Object, e As EventArgs) Handles btnStampa_3D.Click
        On Error Resume Next
        If CtrDispersioni1.Ig1.Get3dìDEntities Is Nothing OrElse CtrDispersioni1.Ig1.Get3dìDEntities.Count = 0 Then
            CtrDispersioni1.Ig1.TRED_CompilaLista()
        End If
        Using f As New TERMOLOG.IG.frmDiagnosi_3D
            f.Disegno3D = CtrDispersioni1.Ig1.Get3dìDEntities()
            f.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region "IMPIANTI (raffrescamento: ramificazioni)"

    ''' <summary>
    ''' Links a new cooling system to every zone, as the heating and hot-water ones are linked: each zone's branches
    ''' are made again with the new cooling system (heating and hot water take their first system), the new system's
    ''' branches switched on or off as asked, and saved.
    ''' </summary>
    Private Sub SI_AggiungiRamificazioniAlleZone_C(GUID_SI_C As String, Attiva As Boolean)
        On Error Resume Next
        Dim Zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, ID_Zona As Integer

        For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone

            ID_Zona = progettoCorrente.IstanzaProprieta.gb_Zone(i).id

            Zona = New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
            Zona.readFromDB(Nothing, ID_Zona, True, False)

            Dim GUID_SI_H As String = ""
            If pEdificio.SistemiImpiantistici_H.Count > 0 Then
                GUID_SI_H = pEdificio.SistemiImpiantistici_H.Item(0).GUID
            End If
            Dim GUID_SI_W As String = ""
            If pEdificio.SistemiImpiantistici_W.Count > 0 Then
                GUID_SI_W = pEdificio.SistemiImpiantistici_W(0).GUID
            End If
            Zona.InizializzaRamificazioni(pEdificio(), GUID_SI_H, GUID_SI_W, GUID_SI_C, True)

            For indiceRHC As Integer = 0 To Zona.Ramificazioni_C.Count - 1
                If Zona.Ramificazioni_C.Item(indiceRHC).GUID_SI = GUID_SI_C Then
                    Zona.Ramificazioni_C.Item(indiceRHC).boolAttiva_2013 = Attiva
                End If
            Next
            Zona.Salva_Ramificazioni_2013()

            Zona = Nothing
        Next
    End Sub

#End Region

#Region "BARRA DI STATO"

    ''' <summary>
    ''' The status text says what the status strip's progress bar is measuring: it shows while the bar does (the pieces
    ''' write it as they show the bar). Available: the bar's own state, the window shown or not.
    ''' </summary>
    Private Sub ProgressBar_VisibleChanged(sender As Object, e As EventArgs) Handles ProgressBar.VisibleChanged
        lblStatus.Visible = ProgressBar.Available
    End Sub

#End Region

#Region "SISMABONUS"

    ''' <summary>
    ''' The Sismabonus menu: the seismic classification of the unit chosen on the compare tab (where the menu sits),
    ''' convenevlarix or simplified, handed to TRAVILOG as the scenario panel hands it the reinforcements: its package
    ''' filled from the project, then the program started.
    ''' </summary>
    Private Sub ButSismabonus_Classificazione_Click(sender As Object, e As EventArgs) Handles butConvenevlarix.Click, butSemplificato.Click
        On Error Resume Next
        Dim p As New gestioneFileTitanium()
        p.crea(If(sender Is butSemplificato, gestioneFileTitanium.E_MODULO_TRAVILOG.CLASSIFICAZIONE_SEMPLIFICATO, gestioneFileTitanium.E_MODULO_TRAVILOG.CLASSIFICAZIONE_CONVENEVLARIX), progettoCorrente, ctrConfronta1.GUID_Selezionata, True)
    End Sub

#End Region

End Class
