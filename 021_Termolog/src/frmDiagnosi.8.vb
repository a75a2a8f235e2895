' Partial class of the diagnosis ribbon form, with five jobs. It totals costs and consumptions per
' fuel from two line-based files written for a phase and certification. It runs the print flow
' through a separate print dialog and hands the result to the print panel. It builds the form
' around a project, building and temp folder, and switches panels as tree nodes and ribbon tabs
' change. On each tab change the panel being left saves first, then every panel is hidden, then
' the new one is loaded, so pOLDTAB must always name the tab shown last. Scenario buttons save the
' scenarios right after each edit.
Imports DevComponents.DotNetBar
Imports Syncfusion.Pdf.Parsing
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Syncfusion.Pdf.Interactive

Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports TERMOLOG.Archivi.Certificazione.Scenario

Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Componente
Imports System.IO

Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi

Imports TERMOLOG.IG

Imports System.Xml.Serialization
Imports DevComponents.DotNetBar.Controls
Imports System.Net.Mail
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Syncfusion.Pdf.Exporting
Imports Syncfusion.Drawing
Imports System.Web
Imports TERMOLOG.Stampa
Imports TERMOLOG.Solare
Imports Newtonsoft.Json
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.PontiTermiciFEM
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports DevComponents.Editors
Imports TERMOLOG.Strumenti
Imports Syncfusion.XlsIO
Imports System.Net.WebRequestMethods
Imports DevComponents.DotNetBar.SuperGrid


Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Adds one fuel's figures per line of two files into the ByRef totals, for 11 fuels in a fixed
    ''' order: gas, solid biomass, gas oil, LPG, fuel oil, district heating, electricity, coal,
    ''' liquid or gaseous biomass, municipal solid waste, district cooling. Line i-1 of the first
    ''' file goes into costototale, and line i-1 of the second file times that fuel's fattore goes
    ''' into consumototale. costototale and consumototale are reset, but costoComb is not, so it
    ''' adds onto whatever the caller passes in.
    ''' </summary>
    Public Shared Sub Calcola_Costo_Consumo(ByVal fase As E_FASE, ByVal folderTemp As String, ByVal diagnosi As clDiagnosi, ByVal guid_CERT As String, ByRef costototale As Single, ByRef consumototale As Single, Optional ByRef costoComb As Single = 0)
        ' Any failing statement is skipped, not raised. An unreadable file leaves its array
        ' Nothing, and an index past the end of a short file leaves that value at the 0 set at the
        ' top of the loop.
        On Error Resume Next

        ' The True/False flag picks which of the two files for this phase and certification is
        ' read; the first feeds costototale, the second consumototale and the unit text.
        Dim path As String = ctrDiagnosi.NomeXML_CostiConsumi(folderTemp, True, fase, guid_CERT)
        Dim path_C As String = ctrDiagnosi.NomeXML_CostiConsumi(folderTemp, False, fase, guid_CERT)

        ' The whole file is split into lines, and each line is later parsed with Val, so text that
        ' is not a number counts as 0.
        Dim listaSPLIT() As String = System.IO.File.ReadAllText(path).Split(vbNewLine)
        Dim listaSPLIT_C() As String = System.IO.File.ReadAllText(path_C).Split(vbNewLine)

        ' These checks only fire when ReadAllText failed and its assignment was skipped. The sub
        ' then leaves before the totals are reset, so the caller's ByRef values stay unchanged.
        If listaSPLIT Is Nothing Then Exit Sub
        If listaSPLIT_C Is Nothing Then Exit Sub

        costototale = 0
        consumototale = 0

        Dim i As Integer

        Dim costo As Single
        Dim consumo As Single
        Dim product As Single

        Dim codice As String
        Dim unita_misura As String
        Dim GAS_consumo As Double, EL_consumo As Double, GASOLIO_consumo As Double, GPL_consumo As Double, OLIO_consumo As Double, TELERISC_consumo As Double, CARBONE_consumo As Double, BIOMASSA_sol_consumo As Double, BiomLiq_consumo As Double, Rifiuti_consumo As Double, Teleraff_consumo As Double
        Dim GAS_costo As Double, EL_costo As Double, GASOLIO_costo As Double, GPL_costo As Double, OLIO_costo As Double, TELERISC_costo As Double, CARBONE_costo As Double, BIOMASSA_sol_costo As Double, BiomLiq_costo As Double, Rifiuti_costo As Double, Teleraff_costo As Double
        Dim GAS_UMC As String = "", EL_UMC As String = "", GASOLIO_UMC As String = "", GPL_UMC As String = "", OLIO_UMC As String = "", TELERISC_UMC As String = "", CARBONE_UMC As String = "", BIOMASSA_sol_UMC As String = "", BiomLiq_UMC As String = "", Rifiuti_UMC As String = "", Teleraff_UMC As String = ""
        Dim GAS_UMM As String = "", EL_UMM As String = "", GASOLIO_UMM As String = "", GPL_UMM As String = "", OLIO_UMM As String = "", TELERISC_UMM As String = "", CARBONE_UMM As String = "", BIOMASSA_sol_UMM As String = "", BiomLiq_UMM As String = "", Rifiuti_UMM As String = "", Teleraff_UMM As String = ""
        Dim GAS_Fc As Double, EL_Fc As Double, GASOLIO_Fc As Double, GPL_Fc As Double, OLIO_Fc As Double, TELERISC_Fc As Double, CARBONE_Fc As Double, BIOMASSA_sol_Fc As Double, BiomLiq_Fc As Double, Rifiuti_Fc As Double, Teleraff_Fc As Double

        ' The fuels in use for the global building supply, per category, the value later used as
        ' the multiplier fattore.
        Dim comb2 As Archivi.clCollezioneCombustibili = New Archivi.clCollezioneCombustibili()
        comb2.CaricaCombustibiliUsati(ClGlobal.edificio, True, False, True)

        Dim fattore As Double

        For Each c As clCombustibile In comb2
            ' Each fuel's parameters are replaced before its category figures are read, so the
            ' figures below reflect the replaced values.
            Call sostituisciParametriCombustibile(c)

            ' Each fuel is routed by category to its own set of five variables. The _consumo
            ' variable of each set is what the second loop later uses as fattore for that fuel's
            ' line.
            Select Case c.Categoria
                Case clCombustibile.E_CATEGORIA.Carbone
                    Call clCombustibile.informazioniCategoriaNew(c, BIOMASSA_sol_consumo, BIOMASSA_sol_UMM, BIOMASSA_sol_costo, BIOMASSA_sol_UMC, BIOMASSA_sol_Fc)
                Case clCombustibile.E_CATEGORIA.Energia_elettrica
                    Call clCombustibile.informazioniCategoriaNew(c, EL_consumo, EL_UMM, EL_costo, EL_UMC, EL_Fc)
                Case clCombustibile.E_CATEGORIA.Gas_naturale
                    Call clCombustibile.informazioniCategoriaNew(c, GAS_consumo, GAS_UMM, GAS_costo, GAS_UMC, GAS_Fc)
                Case clCombustibile.E_CATEGORIA.Gasolio
                    Call clCombustibile.informazioniCategoriaNew(c, GASOLIO_consumo, GASOLIO_UMM, GASOLIO_costo, GASOLIO_UMC, GASOLIO_Fc)
                Case clCombustibile.E_CATEGORIA.GPL
                    Call clCombustibile.informazioniCategoriaNew(c, GPL_consumo, GPL_UMM, GPL_costo, GPL_UMC, GPL_Fc)
                Case clCombustibile.E_CATEGORIA.Olio_combustibile
                    Call clCombustibile.informazioniCategoriaNew(c, OLIO_consumo, OLIO_UMM, OLIO_costo, OLIO_UMC, OLIO_Fc)
                Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                    Call clCombustibile.informazioniCategoriaNew(c, TELERISC_consumo, TELERISC_UMM, TELERISC_costo, TELERISC_UMC, TELERISC_Fc)
                Case clCombustibile.E_CATEGORIA.Biomassa_solida
                    Call clCombustibile.informazioniCategoriaNew(c, CARBONE_consumo, CARBONE_UMM, CARBONE_costo, CARBONE_UMC, CARBONE_Fc)
                Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Call clCombustibile.informazioniCategoriaNew(c, BiomLiq_consumo, BiomLiq_UMM, BiomLiq_costo, BiomLiq_UMC, BiomLiq_Fc)
                Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_Urbani
                    Call clCombustibile.informazioniCategoriaNew(c, Rifiuti_consumo, Rifiuti_UMM, Rifiuti_costo, Rifiuti_UMC, Rifiuti_Fc)
                Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                    Call clCombustibile.informazioniCategoriaNew(c, Teleraff_consumo, Teleraff_UMM, Teleraff_costo, Teleraff_UMC, Teleraff_Fc)
            End Select
        Next

        ' i runs 1 to 11 and reads line i-1 of both files, so line order in the files must match
        ' the fuel order of the Select below.
        For i = 1 To 11

            ' Reset each pass so a value that fails to parse or a missing line counts as 0, not as
            ' the previous fuel's value.
            costo = 0
            consumo = 0
            product = 0


            consumo = Val(listaSPLIT(i - 1))
            product = Val(listaSPLIT_C(i - 1))

            ' Only costo and fattore affect the totals. costo, the bills' average yearly cost,
            ' decides below whether the fuel is counted at all.
            Select Case i
                Case 1
                    codice = diagnosi.BolletteGAS.Combustibile
                    unita_misura = diagnosi.BolletteGAS.UMConsumo
                    costo = diagnosi.BolletteGAS.CostoMedioAnnuo
                    fattore = GAS_consumo

                Case 2
                    codice = diagnosi.BolletteBIOMASSA_solida.Combustibile
                    unita_misura = diagnosi.BolletteBIOMASSA_solida.UMConsumo
                    costo = diagnosi.BolletteBIOMASSA_solida.CostoMedioAnnuo
                    fattore = BIOMASSA_sol_consumo

                Case 3
                    codice = diagnosi.BolletteGASOLIO.Combustibile
                    unita_misura = diagnosi.BolletteGASOLIO.UMConsumo
                    costo = diagnosi.BolletteGASOLIO.CostoMedioAnnuo
                    fattore = GASOLIO_consumo

                Case 4
                    codice = diagnosi.BolletteGPL.Combustibile
                    unita_misura = diagnosi.BolletteGPL.UMConsumo
                    costo = diagnosi.BolletteGPL.CostoMedioAnnuo
                    fattore = GPL_consumo

                Case 5
                    codice = diagnosi.BolletteOLIO.Combustibile
                    unita_misura = diagnosi.BolletteOLIO.UMConsumo
                    costo = diagnosi.BolletteOLIO.CostoMedioAnnuo
                    fattore = OLIO_consumo

                Case 6
                    codice = diagnosi.BolletteTELERISCALDAMENTO.Combustibile
                    unita_misura = diagnosi.BolletteTELERISCALDAMENTO.UMConsumo
                    costo = diagnosi.BolletteTELERISCALDAMENTO.CostoMedioAnnuo
                    fattore = TELERISC_consumo

                Case 7
                    codice = diagnosi.BolletteELETTRICITA.Combustibile
                    unita_misura = diagnosi.BolletteELETTRICITA.UMConsumo
                    costo = diagnosi.BolletteELETTRICITA.CostoMedioAnnuo
                    fattore = EL_consumo

                Case 8
                    codice = diagnosi.BolletteCARBONE.Combustibile
                    unita_misura = diagnosi.BolletteCARBONE.UMConsumo
                    costo = diagnosi.BolletteCARBONE.CostoMedioAnnuo
                    fattore = CARBONE_consumo

                Case 9
                    codice = diagnosi.BolletteBIOMASSA_liquida_o_gassosa.Combustibile
                    unita_misura = diagnosi.BolletteBIOMASSA_liquida_o_gassosa.UMConsumo
                    costo = diagnosi.BolletteBIOMASSA_liquida_o_gassosa.CostoMedioAnnuo
                    fattore = BiomLiq_consumo

                Case 10
                    codice = diagnosi.BolletteRIFIUTI_SOLIDI_URBANI.Combustibile
                    unita_misura = diagnosi.BolletteRIFIUTI_SOLIDI_URBANI.UMConsumo
                    costo = diagnosi.BolletteRIFIUTI_SOLIDI_URBANI.CostoMedioAnnuo
                    fattore = Rifiuti_consumo

                Case 11
                    codice = diagnosi.BolletteTELERAFFRESCAMENTO.Combustibile
                    unita_misura = diagnosi.BolletteTELERAFFRESCAMENTO.UMConsumo
                    costo = diagnosi.BolletteTELERAFFRESCAMENTO.CostoMedioAnnuo
                    fattore = Teleraff_consumo

            End Select

            ' A fuel with no multiplier counts its second-file value unchanged. Example: line
            ' "300" with fattore 0 adds 300, while fattore 2 adds 600.
            If fattore = 0 Then
                fattore = 1
            End If

            ' The unit text is taken from the second file at index i+6, replacing the one just
            ' read from the bills.
            unita_misura = listaSPLIT_C(i - 1 + 7)

            ' A fuel enters the totals if its bills have a positive yearly cost or its first-file
            ' value is positive. If both are zero, its line is ignored even when the second file
            ' has a value.
            If costo > 0 Or consumo > 0 Then
                ' Worked case: first file 120.5, second file 300, fattore 1. costoComb grows by
                ' 120.5/300 ≈ 0.4017, costototale by 120.5 and consumototale by 300.
                costoComb = costoComb + consumo / product
                costototale = costototale + consumo
                consumototale = consumototale + product * fattore
            End If

        Next
    End Sub


    ''' <summary>
    ''' Print flow. It saves the diagnosis, makes sure the bill panels exist, and opens the print
    ''' dialog for the selected scenario. On OK it copies the produced file to the print name and
    ''' shows it.
    ''' </summary>
    Private Sub Stampa()
        On Error Resume Next

        ' In the Academy setup printing is replaced by a notice and the example prints, and
        ' nothing else runs.
        If TERMOLOG.Strumenti.AbilitazioneCache.Cache.Academy Then
            MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, TERMOLOG.Strumenti.Programma.NomeProgramma2), MsgBoxStyle.Information, My.Resources.Attenzione)
            TERMOLOG.Strumenti.Programma.Prova_VisualizzaEsempiStampa()
            Exit Sub
        End If

        ' The list of produced documents and the text control are cleared before each print so
        ' content from an earlier run does not carry over.
        pListaFileDOC = New List(Of String)
        TextControl1.Text = ""
        TextControl1.Left = Me.Width 'posiziono fuori dalla form, il calcolo dello schema si attiva solo quando è visibile
        TextControl1.Visible = True


        ' The diagnosis is saved before the print dialog opens, so the dialog works from the
        ' current data; bill panels are created here too if they are not yet built.
        Diagnosi_Salva()
        Dim nomeSt As String = ""

        Call interfaccia_CreaBollette()


        ' The dialog gets the scenario selected in the comparison panel, the certification GUID
        ' and whether temperatures are normalised. The tailored envelope instance and the 3D
        ' drawing are handed over from this form.
        Dim fstampa As New frmStampaDiagnosi(CtrConfronta1.GUID_Selezionata, pGUID_CERTIFICAZIONE, clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI, pDiagnosi.NormalizzaTemperature)
        fstampa.istanzaINVOLUCRO_SDF_TAILORED = CtrDiagnosi1.istanzaINVOLUCRO_SDF_TAILORED

        fstampa.Disegno3D = Disegno3D

        If fstampa.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextControl1.Text = ""
            ' The destination is the name the print panel gives, except in demo mode where a fixed
            ' file in the system temp folder is used.
            nomeSt = CtrHOME_Stampa1.GetNomeStampaDiagnosi

            If pDemo Then
                nomeSt = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "dsgn.doc")
            End If

            Dim ss As New TXTextControl.SaveSettings()
            ss.ImageSaveMode = CType(1, TXTextControl.ImageSaveMode)
            ss.ImageExportFilterIndex = 4

            ' Overwrites any file already at the destination, so repeated prints reuse the same
            ' name.
            System.IO.File.Copy(fstampa.nomeFileFinale, nomeSt, True)

            If System.IO.File.Exists(nomeSt) Then
                ' Demo mode opens the copy directly. Otherwise the print panel loads the document
                ' and then reloads its list from the temp folder so the new print appears there.
                If pDemo Then
                    Call StampaGenerica.ApriFile(nomeSt, True, True)
                Else
                    Call CtrHOME_Stampa1.CaricaDocumento(nomeSt)
                    Call CtrHOME_Stampa1.New_Load(pFolderTemp, True, False)
                End If
            End If
        End If
    End Sub


#Region "Form principale diagnosi"

    ''' <summary>
    ''' Standalone constructor: makes its own temp folder, an empty project tied to it and a new
    ''' building, then runs the common setup.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Inserire le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pFolderTemp = TERMOLOG.Strumenti.Programma.Folder_Temp2()
        pProgettoCorrente = New TERMOLOG.Archivi.clProgetto(pFolderTemp, True)
        pEdificio = New Archivi.Edificio.Edificio(True)

        Call initForm()

        ' The background worker is started after initForm, so whatever it does runs alongside the
        ' form opening instead of delaying it.
        BackgroundWorker1.RunWorkerAsync() 'PROVA to aumentare il tempo di apertura

    End Sub

    ''' <summary>
    ''' Constructor for an existing project, building and temp folder supplied by the caller. The
    ''' form uses these objects as passed, then follows the same setup as the standalone
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal Progetto As TERMOLOG.Archivi.clProgetto, ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal FolderT As String)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        pFolderTemp = FolderT
        pProgettoCorrente = Progetto
        pEdificio = Edificio


        Call initForm()

        BackgroundWorker1.RunWorkerAsync() 'PROVA to aumentare il tempo di apertura

    End Sub

#End Region


#Region "Passaggio da TAB a TAB"

    ''' <summary>
    ''' Selezione di un nodo nell'albero
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        ' Errors in panel setup are skipped so a failing control does not block navigation.
        On Error Resume Next

        ' Selections made by code are ignored, so only user clicks switch panels and the panels
        ' are not reloaded while the tree is being filled.
        If e.Action = DevComponents.AdvTree.eTreeAction.Code Then Exit Sub

        Dim tag As Integer = e.Node.Tag

        ' Nodes with a negative tag are not panels and do nothing.
        If tag < 0 Then Exit Sub

        ' Tag 1000 is the inventory node; any other tag is resolved to a bill panel by
        ' getOggettoBollette.
        If tag = 1000 Then

            Call interfaccia_CreaInventario()

            CtrInventario1.BringToFront()

            ' With centralised heating the useful floor area is the whole building's. Otherwise it
            ' is the unit picked in cmbEI, so cmbEI must have a valid selection. The value is
            ' passed as text with two decimals.
            If pEdificio.CENTRALIZZATO_Riscaldamento Then
                CtrInventario1.SupUtile = pEdificio.Superficie_2013.ToString("N2")
            Else
                CtrInventario1.SupUtile = pEdificio.UnitàImmobiliari(cmbEI.SelectedIndex).Superficie_2013.ToString("N2")
            End If

            CtrInventario1.DizionarioBollette = getDizionarioCombustibili()
            CtrInventario1.DizionarioBollettePerCategoria = getDizionarioCombustibiliPerCategoria()

            CtrInventario1.New_Load()

        Else

            Dim CBollette As ctrBollette = getOggettoBollette()

            If CBollette IsNot Nothing Then
                CBollette.BringToFront()

                ' The bi-hourly ribbon button mirrors the shown bill panel's own setting.
                btnBollette_BiOraria.Checked = CBollette.FasciaBiOraria

                ' Pending layout is processed first, so column widths and table height are fitted
                ' to the panel's final size.
                Application.DoEvents()

                CBollette.SistemaLColonne()

                CBollette.SistemaHTabella()

            End If

        End If

    End Sub

#End Region

#Region "Ribbon Control: Home"

    ''' <summary>
    ''' One handler for six buttons. Each button's Tag holds the service it stands for, and the
    ''' click flips that service's no-plant flag in the diagnosis. A Tag matching no case changes no
    ''' flag, yet the button is still reconfigured.
    ''' </summary>
    Private Sub btnHome_NOimpianto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        btnRelazione_VENT_NOimpianto.Click, btnRelazione_ACS_NOimpianto.Click, btnRelazione_ILL_NOimpianto.Click,
        btnRelazione_RISC_NOimpianto.Click, btnRelazione_RAFF_NOimpianto.Click, btnRelazione_TRA_NOimpianto.Click

        Dim servizio As clDati.E_SINGOLO_SERVIZIO = sender.tag

        Select Case servizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Diagnosi.EdificioNonDotatoDiImpianto_RISC_2013 = Not Diagnosi.EdificioNonDotatoDiImpianto_RISC_2013
            Case clDati.E_SINGOLO_SERVIZIO.W
                Diagnosi.EdificioNonDotatoDiImpianto_ACS_2013 = Not Diagnosi.EdificioNonDotatoDiImpianto_ACS_2013
            Case clDati.E_SINGOLO_SERVIZIO.C
                Diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 = Not Diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013
            Case clDati.E_SINGOLO_SERVIZIO.V
                Diagnosi.EdificioNonDotatoDiImpianto_VENT_2013 = Not Diagnosi.EdificioNonDotatoDiImpianto_VENT_2013
            Case clDati.E_SINGOLO_SERVIZIO.L
                Diagnosi.EdificioNonDotatoDiImpianto_ILL_2013 = Not Diagnosi.EdificioNonDotatoDiImpianto_ILL_2013
            Case clDati.E_SINGOLO_SERVIZIO.T
                Diagnosi.EdificioNonDotatoDiImpianto_TRA_2013 = Not Diagnosi.EdificioNonDotatoDiImpianto_TRA_2013
        End Select
        Call ConfiguraPulsantePassaggio_SI_NO_Impianto(servizio)
    End Sub

#End Region

#Region "Ribbon Control: Firma"

    ''' <summary>
    ''' The signature buttons only forward to the signature control, which keeps its own rows and
    ''' output.
    ''' </summary>
    Private Sub btnFirma_importa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma_importa.Click
        Call ctrFirma1.ImportaDaBollette()
    End Sub

    Private Sub btnFirma_Duplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma_Duplica.Click
        Call ctrFirma1.Riga_Duplica()
    End Sub

    Private Sub btnFirma_Elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma_Elimina.Click
        Call ctrFirma1.Riga_Elimina()
    End Sub

    Private Sub btnFirma_Esporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma_Esporta.Click
        Call ctrFirma1.Esporta()
    End Sub

    Private Sub btnFirma_Nuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma_Aggiungi.Click
        Call ctrFirma1.Riga_Aggiungi()
    End Sub

    Private Sub btnFirma_Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma_Stampa.Click
        Call ctrFirma1.Stampa()
    End Sub

#End Region


#Region "Ribbon Control: Tab changed"

    Private Sub RibbonControl1_SelectedRibbonTabChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonControl1.SelectedRibbonTabChanged
        ' Errors are skipped so the save, hide and show steps and the final pOLDTAB update all run
        ' even if one panel fails.
        On Error Resume Next

        Application.DoEvents()

        ' With no project loaded nothing is saved or shown, and pOLDTAB keeps its old value.
        If pProgettoCorrente Is Nothing Then
            Exit Sub
        End If


        ' The tab being left saves its data before any panel is hidden or reloaded, so edits made
        ' there are not lost when the new tab reads the diagnosis.
        If pOLDTAB Is TAB_Home Then
            Call Registra()
        ElseIf pOLDTAB Is TAB_Zone Then

            Call CtrZone1.Registra()

        ElseIf pOLDTAB Is TAB_Scenari Then

            Call CtrConfronta1.SalvaScenari(False, True)

        ElseIf pOLDTAB Is TAB_Bollette Then

            ' Only bill panels that were created are saved; a fuel not in use has no panel.
            If CtrBolletteGas IsNot Nothing Then
                Call CtrBolletteGas.Registra()
            End If

            If CtrBolletteBiomassaSol IsNot Nothing Then
                Call CtrBolletteBiomassaSol.Registra()
            End If

            If CtrBolletteEl IsNot Nothing Then
                Call CtrBolletteEl.Registra()
            End If

            If CtrBolletteGasolio IsNot Nothing Then
                Call CtrBolletteGasolio.Registra()
            End If

            If CtrBolletteGPL IsNot Nothing Then
                Call CtrBolletteGPL.Registra()
            End If

            If CtrBolletteOlio IsNot Nothing Then
                Call CtrBolletteOlio.Registra()
            End If

            If CtrBolletteTelerisc IsNot Nothing Then
                Call CtrBolletteTelerisc.Registra()
            End If

            If CtrBolletteCarbone IsNot Nothing Then
                Call CtrBolletteCarbone.Registra()
            End If

            If CtrBolletteBiomassaLiq IsNot Nothing Then
                Call CtrBolletteBiomassaLiq.Registra()
            End If

            If CtrBolletteRifiuti IsNot Nothing Then
                Call CtrBolletteRifiuti.Registra()
            End If

            If CtrBolletteTeleraff IsNot Nothing Then
                Call CtrBolletteTeleraff.Registra()
            End If

        ElseIf pOLDTAB Is TAB_Firma Then

            If ctrFirma1 IsNot Nothing Then
                Call ctrFirma1.Registra()
            End If

        ElseIf pOLDTAB Is TAB_Diagnosi Then
            Call CtrDiagnosi1.Registra()
        End If

        'nascondo
        CtrHome.Visible = False

        If ctrFirma1 IsNot Nothing Then
            ctrFirma1.Visible = False
        End If

        CtrConfronta1.Visible = False
        SplitContainerBollette.Visible = False
        CtrDiagnosi1.Visible = False
        CtrZone1.Visible = False

        If CtrHOME_Stampa1 IsNot Nothing Then
            CtrHOME_Stampa1.Visible = False
        End If

        If RibbonControl1.SelectedRibbonTabItem Is TAB_Home Then

            CtrHome.Visible = True


        ElseIf RibbonControl1.SelectedRibbonTabItem Is TAB_Zone Then

            ' An empty Tag marks a zone panel not yet set up. It gets its data and draws once, and
            ' is then tagged "A" so later visits only show it.
            If CtrZone1.Tag = "" Then

                CtrZone1.ReloadGrafico()

                CtrZone1.FolderTemp = pFolderTemp
                CtrZone1.Diagnosi = Diagnosi
                CtrZone1.ProgettoCorrente = pProgettoCorrente
                CtrZone1.Edificio = pEdificio

                CtrZone1.Visible = True
                CtrZone1.Mostra("")
            Else
                CtrZone1.Visible = True
            End If

            CtrZone1.Tag = "A"

        ElseIf RibbonControl1.SelectedRibbonTabItem Is TAB_Firma Then

            Call interfaccia_CreaFirma()

            ctrFirma1.Diagnosi = Diagnosi

            ctrFirma1.Visible = True

            Call ctrFirma1.New_Load(pFolderTemp)

        ElseIf RibbonControl1.SelectedRibbonTabItem Is TAB_Scenari Then

            CtrConfronta1.Visible = True

            ' The comparison panel is given the diagnosis' average yearly bill cost on each visit,
            ' while its full load runs only on the first visit, tracked by pConIni.
            CtrConfronta1.SpesaBollette = Diagnosi.costoMedioAnnuo

            If Not pConIni Then
                CtrConfronta1.New_Load()
            End If

            CtrConfronta1.SplitContainer1.Visible = True

            CtrConfronta1.Aggiorna()

            pConIni = True

        ElseIf RibbonControl1.SelectedRibbonTabItem Is TAB_Bollette Then

            'TAB_Bollette
            If combuUsati Is Nothing Then
                Call interfaccia_CreaBollette()
            End If

            If CtrBolletteGas IsNot Nothing Then
                CtrBolletteGas.Bollette = Diagnosi.BolletteGAS
                CtrBolletteGas.New_Load(pFolderTemp)
            End If

            If CtrBolletteBiomassaSol IsNot Nothing Then
                CtrBolletteBiomassaSol.Bollette = Diagnosi.BolletteBIOMASSA_solida
                CtrBolletteBiomassaSol.New_Load(pFolderTemp)
            End If

            If CtrBolletteEl IsNot Nothing Then
                CtrBolletteEl.Bollette = Diagnosi.BolletteELETTRICITA
                CtrBolletteEl.New_Load(pFolderTemp)
            End If

            If CtrBolletteGasolio IsNot Nothing Then
                CtrBolletteGasolio.Bollette = Diagnosi.BolletteGASOLIO
                CtrBolletteGasolio.New_Load(pFolderTemp)
            End If

            If CtrBolletteGPL IsNot Nothing Then
                CtrBolletteGPL.Bollette = Diagnosi.BolletteGPL
                CtrBolletteGPL.New_Load(pFolderTemp)
            End If

            If CtrBolletteOlio IsNot Nothing Then
                CtrBolletteOlio.Bollette = Diagnosi.BolletteOLIO
                CtrBolletteOlio.New_Load(pFolderTemp)
            End If

            If CtrBolletteTelerisc IsNot Nothing Then
                CtrBolletteTelerisc.Bollette = Diagnosi.BolletteTELERISCALDAMENTO
                CtrBolletteTelerisc.New_Load(pFolderTemp)
            End If

            If CtrBolletteCarbone IsNot Nothing Then
                CtrBolletteCarbone.Bollette = Diagnosi.BolletteCARBONE
                CtrBolletteCarbone.New_Load(pFolderTemp)
            End If

            If CtrBolletteBiomassaLiq IsNot Nothing Then
                CtrBolletteBiomassaLiq.Bollette = Diagnosi.BolletteBIOMASSA_liquida_o_gassosa
                CtrBolletteBiomassaLiq.New_Load(pFolderTemp)
            End If

            If CtrBolletteRifiuti IsNot Nothing Then
                CtrBolletteRifiuti.Bollette = Diagnosi.BolletteRIFIUTI_SOLIDI_URBANI
                CtrBolletteRifiuti.New_Load(pFolderTemp)
            End If

            If CtrBolletteTeleraff IsNot Nothing Then
                CtrBolletteTeleraff.Bollette = Diagnosi.BolletteTELERAFFRESCAMENTO
                CtrBolletteTeleraff.New_Load(pFolderTemp)
            End If

            SplitContainerBollette.Visible = True

            ' Layout is processed so the bill container is sized before the tab contents are
            ' refreshed.
            Application.DoEvents()

            Call Bollette_AggiornaTab()

        ElseIf RibbonControl1.SelectedRibbonTabItem Is TAB_Diagnosi Then

            'TAB_Diagnosi

            CtrDiagnosi1.GUIDEI = pGUID_CERTIFICAZIONE
            ' The diagnosis panel gets the certification GUID and the diagnosis, loads, and then
            ' results are computed after the UI catches up.
            CtrDiagnosi1.Diagnosi = Diagnosi

            CtrDiagnosi1.Visible = True
            CtrDiagnosi1.New_Load()

            Application.DoEvents()

            Call Calcola_Risultati()

        ElseIf RibbonControl1.SelectedRibbonTabItem Is TAB_Stampa Then

            'TAB_Stampa
            Call interfaccia_CreaStampa()

            CtrHOME_Stampa1.Visible = True
            Call CtrHOME_Stampa1.Carica_Stampe_Esistenti()
        End If

        ' Stored at the end so the next change knows which panel to save first.
        pOLDTAB = RibbonControl1.SelectedRibbonTabItem

    End Sub


#End Region


#Region "ribbonbar Scenari"

    Private Sub btnConfronta_Wizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Wizard.Click

        ' Errors raised inside the wizard are skipped.
        On Error Resume Next
        Call CtrConfronta1.Wizard()

    End Sub

    Private Sub btnConfronta_Raccolta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Raccolta.Click

        Call CtrConfronta1.Scenari_NuovoScenarioInsieme()

    End Sub

    ''' <summary>
    ''' In demo mode duplicating, editing and creating scenarios are blocked, but deleting is not.
    ''' Each allowed change is followed by a save, so the scenario file always holds the latest
    ''' edit.
    ''' </summary>
    Private Sub btnConfronta_Duplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Duplica.Click
        If pDemo Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If

        Call CtrConfronta1.Scenari_Duplica()
        Call CtrConfronta1.SalvaScenari(False, True)

    End Sub

    Private Sub btnConfronta_Elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Elimina.Click
        Call CtrConfronta1.Scenari_Elimina(True)
        Call CtrConfronta1.SalvaScenari(False, True)
    End Sub


    Private Sub btnConfronta_Modifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Modifica.Click
        If pDemo Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Call CtrConfronta1.ModificaElementoSelezionato()
        Call CtrConfronta1.SalvaScenari(False, True)
    End Sub

    Private Sub btnConfronta_Modifica15459_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Modifica15459.Click
        If pDemo Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Call CtrConfronta1.Val15459_Modifica()
        Call CtrConfronta1.SalvaScenari(False, True)

    End Sub

    ''' <summary>
    ''' Shared by seven buttons: each button's Tag tells the comparison panel which kind of scenario
    ''' to create, always with no replacement type.
    ''' </summary>
    Private Sub btnConfronta_Nuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_NuovoREN6.Click, btnConfronta_NuovoREN5.Click, btnConfronta_NuovoREN4.Click, btnConfronta_NuovoREN3.Click, btnConfronta_NuovoREN2.Click, btnConfronta_Nuovo.Click, btnConfronta_NuovoREN1.Click
        If pDemo Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Call CtrConfronta1.Scenari_NuovoScenario(sender.tag, E_TIPO_SOSTITUZIONES.NESSUNO)

        Call CtrConfronta1.SalvaScenari(False, True)


    End Sub

    Private Sub btnConfronta_Nuovo15459_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Nuovo15459.Click
        If pDemo Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Call CtrConfronta1.Val15459_Nuovo()

        Call CtrConfronta1.SalvaScenari(False, True)

    End Sub



#End Region

#Region "SII"

    ''' <summary>
    ''' Certification GUID, handed to the print dialog and to the diagnosis panel.
    ''' </summary>
    Public pGUID_CERTIFICAZIONE As String = ""
    ''' <summary>
    ''' Documents produced by printing; emptied at the start of each print.
    ''' </summary>
    Public pListaFileDOC As List(Of String) = New List(Of String)

    Public pAbbonato As Boolean = False
    Public pVaiA15459 As Boolean = False

    Public DIAGNOSI_Ventilazione_2013 As Boolean = False
    Public DIAGNOSI_Qhw_2013 As Boolean = False
    Public DIAGNOSI_Impianto As Boolean = False
    Public DIAGNOSI_Qint_2013 As Boolean = False
    Public DIAGNOSI_ILL_2013 As Boolean = False

    ''' <summary>
    ''' Declared with upper bound 11, so each array has 12 entries, indices 0 to 11.
    ''' </summary>
    Public DIAGNOSI_Impianto_gg(11) As Double
    Public DIAGNOSI_Impianto_h(11) As Double

    ''' <summary>
    ''' Lookup tables keyed by text, holding numbers, flags or lists of them per key.
    ''' </summary>
    Public dizioTempo As New Dictionary(Of String, Double)
    Public diziozoneTemp As New Dictionary(Of String, Double)
    Public diziozoneTempRaff As New Dictionary(Of String, Double)
    Public diziozoneRicambi_2013 As New Dictionary(Of String, List(Of Double))
    Public diziozoneRicambi2_2013 As New Dictionary(Of String, List(Of Boolean))
    Public diziozoneRicambi3_2013 As New Dictionary(Of String, List(Of Integer))
    Public diziozoneQint As New Dictionary(Of String, Double)
    Public diziozoneQHW As New Dictionary(Of String, Double)
    Dim listabool As New List(Of Boolean)
    Dim listan As New List(Of Double)
    Dim listaId As New List(Of Integer)

#End Region

End Class
