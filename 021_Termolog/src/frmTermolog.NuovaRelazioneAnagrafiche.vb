' Members of the main window that the pieces call and no piece holds: written from their callers, their
' names and the neighbouring code that does the same for sibling jobs (IO_ApriRelazione, IO_Chiudi, InitTAB_Zone,
' SI_Elimina, the contact import of the plant program).
Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class frmTermolog

#Region "IO (nuova relazione)"

    ''' <summary>
    ''' Starts a new empty report in the temp folder: the open one is closed first (asking to save unless saltaDomanda),
    ''' the empty report's database copied in, a new project made, the envelope table and the drawing emptied.
    ''' vaiAllaHome (the user's "new") shows the general data to fill in. False when the user keeps the open report.
    ''' </summary>
    Private Function IO_Nuova_Relazione(Optional ByVal vaiAllaHome As Boolean = False, Optional ByVal saltaDomanda As Boolean = False) As Boolean
        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        If Not IO_Chiudi(saltaDomanda, True) Then Return False

        pbloccatoPerNuovaRelazione = True
        Me.Cursor = Cursors.WaitCursor

        Call SpegniPagine()

        'VARIABILI DI STATO
        pDatiGeneraliSalvati = False
        pMiniCorsoVisto = False
        pCalcolato = False
        pVerificato = False
        pStampato = False
        pStampatoACE = False
        pImportato = False

        ' a new report has no file until it is saved
        PathRelXCorrente = ""

        If Directory.Exists(FolderTemp) Then
            IO_SvuotaTemp()
        Else
            Directory.CreateDirectory(FolderTemp)
        End If
        ClGlobal.IO_CreaSubDirectories(FolderTemp)
        ' the zones' plant branches and rooms' ventilation are kept in input (ZR_Ramificazioni_*.xml, the name the code writes them under)
        Directory.CreateDirectory(Path.Combine(FolderTemp, "input"))
        File.Copy(Programma.Nome_dbRelazioneVuota, Path.Combine(FolderTemp, "relazione.rel"), True)
        AggiornaDB.AggiornaRelazioneSDF(Programma.Nome_dbRelazioneCorrente(FolderTemp), False)

        progettoCorrente = New clProgetto(FolderTemp, True)
        progettoCorrente.NuovaRelazione = True
        progettoCorrente.SoloCERTIFICAZIONE = pFileConEstensione_CerX
        progettoCorrente.SoloBonusFiscali = pBonusFiscali
        progettoCorrente.SoloProgettoPDC = pSoloPDC
        progettoCorrente.AvviatoDIAGNOSI = pDiagnosi
        ClGlobal.prog = progettoCorrente
        ClGlobal.folderTemp = FolderTemp
        progettoCorrente.Salva(True)
        ' read back as opening reads a project (its BACS made there)
        progettoCorrente.Carica()
        ' the report's structures are made of the report's own materials (its editors list them, the surface resistances
        ' are looked up there by name): the new report (its database made anew by the project) takes the archive's
        Archivi.Elementi.clCollezioneMateriali.AggiornaRelazioneConMateriali(True, FolderTemp, False, 0)

        Generale_AggiornaCaptionMDI_ConRelazione()

        Me.CtrDispersioni1.InitTabella(progettoCorrente, FolderTemp)
        Me.CtrDispersioni1.Ig1.pFolderTemp = FolderTemp
        Call Me.CtrDispersioni1.Ig1.IO_PulisciEFormatta()
        Me.CtrDispersioni1.MeccanismoPrimaVolta(True)
        Me.CtrDispersioni1.Ricarica()

        Me.ctrConfronta1 = Nothing
        p_Stato = E_STATO.E_LEGGE10
        Generale_AbilitaDisabilitaAmbiente()

        Me.ctrHOME_datiGenerali1.FlipModificato(False)

        pbloccatoPerNuovaRelazione = False
        Me.Cursor = Cursors.Default

        If vaiAllaHome Then
            Me.newTabRelazione.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        End If

        Return True
    End Function

    ''' <summary>
    ''' The project of the temp folder read again (its ProgettoCorrente.xml) and made the one every part reads.
    ''' </summary>
    Private Sub Relazione_AggiornaIstanzaProgetto()
        On Error Resume Next
        progettoCorrente = New clProgetto(FolderTemp, False)
        progettoCorrente.Carica()
        ClGlobal.prog = progettoCorrente
        ClGlobal.folderTemp = FolderTemp
    End Sub

    ''' <summary>
    ''' After the project's options changed elsewhere: the project written (salva) and read back, then the window
    ''' (caption, tabs, general data) shown again from it.
    ''' </summary>
    Private Sub Relazione_aggiornaTuttoCon_ProgettoCorrente(Optional ByVal salva As Boolean = True)
        On Error Resume Next
        If salva Then progettoCorrente.Salva(False)
        Relazione_AggiornaIstanzaProgetto()
        ' the new instance reads zones, structures and climate again from the report, as the open does
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        ctrHOME_datiGenerali1.New_Load()
        ctrHOME_datiGenerali1.FlipModificato(False)
        Generale_AggiornaCaptionMDI_ConRelazione()
        Generale_AbilitaDisabilitaAmbiente()
    End Sub

    ''' <summary>
    ''' Whether the report may be written to its file: not in the demo version (the licence decides).
    ''' </summary>
    Private Function IO_PuòSalvare(ByVal avvisa As Boolean) As Boolean
        On Error Resume Next
        If pVersioneDEMO OrElse Programma.VersioneDEMO Then
            If avvisa Then Programma.MessaggioDEMO("")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The time spent on the report (since it was opened) written to the usage statistics.
    ''' </summary>
    Private Sub RegistraStatTempo()
        On Error Resume Next
        If pTempoTrascorso Is Nothing Then Exit Sub
        Statistica.Stat_Funzione(prog.moduloStat(), Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong(), "TEMPO|" & pTempoTrascorso.ElapsedMilliseconds.ToString)
    End Sub

    ''' <summary>
    ''' The time spent loading a tab (its Tag) written to the usage statistics.
    ''' </summary>
    Private Sub RegistraStatTempo2(ByVal tab As String, ByVal millisecondi As String)
        On Error Resume Next
        Statistica.Stat_Funzione(prog.moduloStat(), Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong(), "TAB|" & tab & "|" & millisecondi)
    End Sub

#End Region

#Region "ANAGRAFICHE"

    ' the project's roles: ID<ruolo>/GUID<ruolo> on clProgetto, "G<ruolo>" in Anagrafiche.xml
    Private Shared ReadOnly RuoliAnagrafiche As String() = {"Amministratore", "Proprietario", "Proprietario2", "Proprietario3", "Proprietario4",
        "Committente", "Costruttore", "ProgettistaImpiantiTermici", "ProgettistaArchitettonico", "ProgettistaIlluminazione",
        "DirettoreLavoriIsolamentoEdificio", "DirettoreLavoriImpiantiTermici", "DirettoreLavoriIlluminazione",
        "DirettoreLavoriSistemaRicambioAria", "ProgettistaStrutture", "ProgettistaIsolamentoTermico",
        "ProgettistaSistemaRicambioAria", "TecnicoCertificatore", "TerzoResponsabile", "Notaio"}

    Private ReadOnly Property FileAnagrafiche As String
        Get
            Return Path.Combine(Path.Combine(FolderTemp, "temp"), "Anagrafiche.xml")
        End Get
    End Property

    ''' <summary>
    ''' Reports before version 8 name their contacts by the old archive's ID: the contact is looked up by that ID
    ''' (IDAccess) in the local archive and its ID now returned; one not found keeps its ID.
    ''' </summary>
    Private Function Anagrafica_GetNuovoID(ByVal vecchioID As Integer) As Integer
        On Error Resume Next
        Dim anag As New TERMOLOG.Archivi.Elementi.clAnagrafica
        If anag.RetrieveFromIDAccess(vecchioID) AndAlso anag.ID > 0 Then Return anag.ID
        Return vecchioID
    End Function

    ''' <summary>
    ''' The contacts of the project's roles written to temp\Anagrafiche.xml, saved with the report, so another computer
    ''' (leggiAnagraficheRelazione) can bring them into its archive.
    ''' </summary>
    Private Sub creaXMLAnagrafiche()
        On Error Resume Next
        Directory.CreateDirectory(Path.GetDirectoryName(FileAnagrafiche))
        Using writer As New XmlTextWriter(FileAnagrafiche, System.Text.Encoding.UTF8)
            writer.Formatting = Formatting.Indented
            writer.WriteStartDocument()
            writer.WriteStartElement("Anagrafiche")
            For Each ruolo As String In RuoliAnagrafiche
                Dim id As Integer = CInt(CallByName(progettoCorrente, "ID" & ruolo, CallType.Get))
                If id > 0 Then
                    Dim anag As New TERMOLOG.Archivi.Elementi.clAnagrafica
                    If anag.RetrieveFromDbSqlce(id) Then
                        writer.WriteStartElement("Tipo")
                        writer.WriteAttributeString("value", "G" & ruolo)
                        anag.WriteXml(writer)
                        writer.WriteEndElement()
                    End If
                End If
            Next
            writer.WriteEndElement()
            writer.WriteEndDocument()
        End Using
    End Sub

    ''' <summary>
    ''' The contacts of the opened report (temp\Anagrafiche.xml): those the local archive lacks (by GUID) are written to
    ''' it, and each role of the project points at the local contact.
    ''' </summary>
    Private Sub leggiAnagraficheRelazione()
        On Error Resume Next
        If Not File.Exists(FileAnagrafiche) Then Exit Sub

        Dim archivio As New TERMOLOG.Archivi.Elementi.clCollezione_Anagrafica
        archivio.RetrieveFromDbSqlce(True)
        Dim tipo As String = ""

        Using sr As New StreamReader(FileAnagrafiche)
            Dim reader As New XmlTextReader(sr)
            reader.XmlResolver = Nothing
            reader.MoveToContent()
            While reader.Read()
                If reader.Name = "Tipo" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.MoveToAttribute("value")
                    tipo = reader.Value
                End If
                If reader.Name = "Anagrafica" AndAlso reader.NodeType = XmlNodeType.Element Then
                    Dim anag As New TERMOLOG.Archivi.Elementi.clAnagrafica
                    anag.ReadXml(reader)
                    Dim locale As TERMOLOG.Archivi.Elementi.clAnagrafica = Nothing
                    For Each a As TERMOLOG.Archivi.Elementi.clAnagrafica In archivio
                        If a.GUID = anag.GUID Then locale = a : Exit For
                    Next
                    If locale Is Nothing Then
                        anag.ID = 0
                        anag.WriteOnDBSqlce()
                        archivio.Add(anag)
                        locale = anag
                    End If
                    If tipo.StartsWith("G") AndAlso Array.IndexOf(RuoliAnagrafiche, tipo.Substring(1)) >= 0 Then
                        CallByName(progettoCorrente, "ID" & tipo.Substring(1), CallType.Let, locale.ID)
                        CallByName(progettoCorrente, "GUID" & tipo.Substring(1), CallType.Let, locale.GUID)
                    End If
                End If
            End While
            reader.Close()
        End Using

        progettoCorrente.Salva(False)
    End Sub

#End Region

#Region "AMBIENTE / RIBBON"

    ''' <summary>
    ''' The tabs follow the report: with none open only the general data can be reached; the law checks and the CAM tab
    ''' show where the project allows them, the others (hidden by the designer) are shown.
    ''' </summary>
    Private Sub Generale_AbilitaDisabilitaAmbiente()
        On Error Resume Next
        Dim aperto As Boolean = IO_QualcosaAperto()
        For Each item As DevComponents.DotNetBar.BaseItem In RibbonControl1.Items
            If TypeOf item Is DevComponents.DotNetBar.RibbonTabItem AndAlso item IsNot newTabVerifiche AndAlso item IsNot newTABCam Then item.Visible = True
            If TypeOf item Is DevComponents.DotNetBar.RibbonTabItem AndAlso item IsNot newTabRelazione Then
                item.Enabled = aperto
            End If
        Next
        If aperto Then
            newTabVerifiche.Visible = progettoCorrente.Permetto_Verifiche
            newTABCam.Visible = progettoCorrente.Permetto_Verifiche_CAM
        End If
        RibbonControl1.RecalcLayout()
    End Sub

    ''' <summary>The ribbon laid out again (after a tab change or a tab's bars changed).</summary>
    Private Sub initRibbon()
        On Error Resume Next
        RibbonControl1.RecalcLayout()
    End Sub

    ''' <summary>
    ''' The envelope tab's bars laid out again after the drawing/table switch shows or hides some of them.
    ''' </summary>
    Private Sub Ribbons_Sistema()
        On Error Resume Next
        For Each c As Control In RibbonPanelInvolucro.Controls
            If TypeOf c Is DevComponents.DotNetBar.RibbonBar Then CType(c, DevComponents.DotNetBar.RibbonBar).RecalcLayout()
        Next
        RibbonPanelInvolucro.PerformLayout()
        RibbonPanelInvolucro.Refresh()
    End Sub

    ''' <summary>The general data registered: the caption and the tabs follow the project.</summary>
    Private Sub ctrHOME_datiGenerali1_HoRegistrato()
        On Error Resume Next
        Generale_AggiornaCaptionMDI_ConRelazione()
        Generale_AbilitaDisabilitaAmbiente()
    End Sub

    ' the tabs' bars styled as InitTAB_Zone styles its own
    Private Sub InitTAB_SistemaBarre(ByVal pannello As DevComponents.DotNetBar.RibbonPanel, ParamArray barre As DevComponents.DotNetBar.RibbonBar())
        On Error Resume Next
        pannello.Padding = Nothing
        pannello.Margin = Nothing
        For Each barra In barre
            Programma.init_Form_SistemaRibbonBar(barra)
        Next
    End Sub

    Private Sub InitTAB_Strutture()
        InitTAB_SistemaBarre(RibbonPanelStrutture, RibbonBarStrutture_ArchivioGenerale, RibbonBarStrutture_ArchivioRelazione, RibbonBarStrutture_Last)
    End Sub

    Private Sub InitTAB_Invernale()
        InitTAB_SistemaBarre(RibbonPanelImpianti, RibbonBarClimaInvernale_ImpostazioniImpianto, RibbonBarClimaInvernale_SI_H, RibbonBarClimaInvernale_Last, RibbonBarSchemaImpianto)
    End Sub

    Private Sub InitTAB_Estiva()
        InitTAB_SistemaBarre(RibbonPanelImpianti, RibbonBarClimaEstivo_Strumenti)
    End Sub

    Private Sub InitTAB_ACS()
        InitTAB_SistemaBarre(RibbonPanelImpianti, RibbonBarACS_SI_W)
    End Sub

    Private Sub InitTAB_Centrali()
        InitTAB_SistemaBarre(RibbonPanelImpianti, RibbonBarCentrali_Centrali, RibbonBarCentrali_PrimarioRISC, RibbonBarCentrali_Accumulo, RibbonBarCentrali_Pannelli, RibbonBarCentrali_UTA)
    End Sub

    Private Sub InitTAB_LT()
        InitTAB_SistemaBarre(RibbonPanelImpianti, RibbonBarLT_Illuminazione, RibbonBarLT_Trasporto, RibbonBarLT_Bacs)
    End Sub

    Private Sub InitTAB_Bollette()
        InitTAB_SistemaBarre(RibbonPanelBollette, RibbonBarBollette_Strumenti, RibbonBarBollette_Strumenti2, RibbonBarBollette_Last)
    End Sub

    Private Sub InitTAB_Calcolo()
        InitTAB_SistemaBarre(RibbonPanelCalcolo, RibbonBarCalcolo_Calcolo, RibbonBarCalcolo_CalcoloOrario, RibbonBarCalcolo_Diagnosi, RibbonBarCalcolo_Esportazioni, RibbonBarCalcolo_Last)
    End Sub

    Private Sub InitTAB_Verifiche()
        InitTAB_SistemaBarre(RibbonPanelVerifiche, RibbonBarVerifiche_Verifica, RibbonBarVerifiche_Strumenti, RibbonBarVerifiche_Last)
    End Sub

#End Region

#Region "SISTEMI IMPIANTISTICI"

    ''' <summary>
    ''' Every plant system of the service deleted (each as SI_Elimina2 deletes one, with its checks); the first stays,
    ''' as a service keeps at least one system.
    ''' </summary>
    Private Sub SI_EliminaTutti(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        Dim sistemi As IEnumerable = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H : sistemi = pEdificio.SistemiImpiantistici_H
            Case clDati.E_SINGOLO_SERVIZIO.W : sistemi = pEdificio.SistemiImpiantistici_W
            Case clDati.E_SINGOLO_SERVIZIO.C : sistemi = pEdificio.SistemiImpiantistici_C
        End Select
        If sistemi Is Nothing Then Exit Sub
        Dim guids As New List(Of String)
        For Each si As Object In sistemi
            guids.Add(si.GUID)
        Next
        For i As Integer = guids.Count - 1 To 1 Step -1
            SI_Elimina2(guids(i), singoloServizio)
        Next
    End Sub

    ''' <summary>The plant room (by GUID) taken out of the building, with its plant systems left to the caller.</summary>
    Private Sub SI_EliminaCentrali(ByVal GUID_CT As String)
        On Error Resume Next
        Dim CT = pEdificio.CentraliTermiche.Find(GUID_CT)
        If CT IsNot Nothing Then pEdificio.CentraliTermiche.Remove(CT)
    End Sub

#End Region

#Region "STAMPA / INVOLUCRO (pulsanti)"

    ''' <summary>
    ''' The fee button's menu: one entry per unit (its name, which the fee form reads) opening the fee form.
    ''' </summary>
    Private Sub creaButtonCompensiUI(ByVal buttonStampa As DevComponents.DotNetBar.ButtonItem)
        On Error Resume Next
        buttonStampa.SubItems.Clear()
        For Each UI As Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
            Dim btnST As New DevComponents.DotNetBar.ButtonItem
            btnST.Text = UI.Nome
            btnST.Image = My.Resources.compensi_24
            btnST.Tag = "UI_" & UI.GUID
            buttonStampa.SubItems.Add(btnST)
            AddHandler btnST.Click, AddressOf apriPreformCompensi
        Next
        buttonStampa.AutoExpandOnClick = buttonStampa.SubItems.Count > 0
    End Sub

    ''' <summary>The envelope table's "import": the dispersions read from a spreadsheet, then the table shown again.</summary>
    Private Sub btnInvolucro_ImportaExcel_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        Using f As New frmImportaDispersioniExcel(FolderTemp, progettoCorrente)
            If f.ShowDialog(Me) = DialogResult.OK Then CtrDispersioni1.Ricarica()
        End Using
    End Sub

    ''' <summary>
    ''' "Automatic overhangs": the building keeps whether overhanging roofs shade its walls (Tag "A": the state is being
    ''' loaded from the building, nothing to do).
    ''' </summary>
    Private Sub btnInvolucro_AggettiAuto_CheckedChanged(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim b = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If b.Tag = "A" Then Exit Sub
        pEdificio.AggettiAutomatici_CopertureAggettanti = b.Checked
        CtrDispersioni1.Ig1.Refresh()
    End Sub

    ''' <summary>"Automatic shading calculation": kept by the building (Tag "A": loading, nothing to do).</summary>
    Private Sub btnInvolucro_CalcoloAggettiAutomatico_CheckedChanged(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim b = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If b.Tag = "A" Then Exit Sub
        pEdificio.AggettiAutomatici = b.Checked
        CtrDispersioni1.Ig1.Refresh()
    End Sub

#End Region

#Region "STAMPA (menu APE) / HELP"

    ''' <summary>
    ''' The certificate button's menu: one entry per unit (with centralised heating only where the project lets a unit have
    ''' its own certificate, then the whole building), each with the formats Crea_ButtonMenu_APE_Annuncio_Immobiliare_2014_
    ''' Legge90_2 adds; tags "UI_"/"EI_" and the GUID, as the 2023 menu makes them.
    ''' </summary>
    Private Sub Crea_ButtonMenu_APE_Annuncio_Immobiliare_2014_Legge90_1(buttonStampa As DevComponents.DotNetBar.ButtonItem)
        On Error Resume Next
        buttonStampa.SubItems.Clear()
        buttonStampa.AutoExpandOnClick = True
        Dim voci As New List(Of DevComponents.DotNetBar.ButtonItem)
        If pEdificio.CENTRALIZZATO_Riscaldamento Then
            If StampaGenerica.Permesso_ACE_PerUnitaimmobiliare(progettoCorrente) AndAlso pEdificio.UnitàImmobiliari.Count > 1 Then
                For Each UI As Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
                    voci.Add(New DevComponents.DotNetBar.ButtonItem("", UI.Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A0) With {.Tag = "UI_" & UI.GUID})
                Next
            End If
            Dim intero As New DevComponents.DotNetBar.ButtonItem With {.Tag = "EI_" & pEdificio.GUID}
            If pEdificio.UnitàImmobiliari.Count = 1 Then
                intero.Text = pEdificio.UnitàImmobiliari(0).Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A0
            Else
                intero.BeginGroup = True
                intero.Text = My.Resources.Resources.Intero_edificio_br_font_color_0
            End If
            voci.Add(intero)
        Else
            For Each UI As Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
                voci.Add(New DevComponents.DotNetBar.ButtonItem("", UI.Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A0) With {.Tag = "EI_" & UI.GUID})
            Next
        End If
        For Each voce In voci
            voce.Image = My.Resources.Document
            voce.AutoExpandOnClick = True
            Crea_ButtonMenu_APE_Annuncio_Immobiliare_2014_Legge90_2(voce)
            buttonStampa.SubItems.Add(voce)
        Next
    End Sub

    ''' <summary>
    ''' The certificate XML button: outside Lombardy a click exports the national XML (as the calculation tab's export
    ''' does); in Lombardy it opens its CEER/CENED 2.0 entries.
    ''' </summary>
    Private Sub Crea_ButtonMenu_APE_2023(buttonStampa As DevComponents.DotNetBar.ButtonItem)
        On Error Resume Next
        RemoveHandler buttonStampa.Click, AddressOf btnCalcolo_Esportare_Catasto_Click
        If Not progettoCorrente.IsLombardia Then AddHandler buttonStampa.Click, AddressOf btnCalcolo_Esportare_Catasto_Click
    End Sub

    ''' <summary>The module the help names for the open report (its statistics module), or the program's.</summary>
    Private Function modulo() As String
        On Error Resume Next
        If progettoCorrente Is Nothing Then Return "TERMOLOG"
        Return progettoCorrente.moduloStat().ToString()
    End Function

    ''' <summary>
    ''' The help's "ticket": the ticket form; when the ticket asks for the file, the report is saved and sent zipped with a
    ''' picture of the screen (as the plant program's ticket does).
    ''' </summary>
    Private Sub btnHelp_UpLoad_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        Using f As New frmTicketNew
            f.Modulo = modulo()
            f.Note = ""
            If f.ShowDialog() <> DialogResult.OK OrElse f.IDTicket <= 0 OrElse Not f.FileRichiesto Then Exit Sub
            Dim pathDomanda As String = Path.Combine(Programma.Folder_Assistenza, "domanda.txt")
            If File.Exists(pathDomanda) Then File.Delete(pathDomanda)
            File.WriteAllText(pathDomanda, f.TestoCompleto)
            Supporto.FotografaSchermo(Me.Handle, modulo(), True, "")
            IO_SalvaEComprimi_Relazione(False)
            If File.Exists(PathRelXCorrente) Then
                Dim screenshot = My.Computer.FileSystem.GetFiles(FolderTemp, FileIO.SearchOption.SearchAllSubDirectories, "screenshot_*.jpg")
                Supporto.CreaFileZIPPerAssistenza(PathRelXCorrente, True, True, f.IDTicket, f.Archivi, screenshot)
            Else
                MsgBox(My.Resources.Per_inviare_il_file_all_assist, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End Using
    End Sub

#End Region

End Class
