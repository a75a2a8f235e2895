' Edits the heating or cooling generators of one thermal plant. Each generator is stored as an XML
' file identified by a GUID and indexed by a database record that holds its name, category,
' priority and operating mode. RegistroDati_XML picks the generator class from the category and
' the cooling flag, loads the XML into it, optionally stamps a year and imports archive data,
' shows the matching form unless SkipForm is set, and saves the form's instance back under the
' same GUID. Nodo_ModificaGeneratoreEsistente starts from a tree node whose Tag holds the database
' ID, runs that edit, and writes a changed name back through the small read-modify-write helpers
' at the end. All of them share the control's temporary folder, the current plant GUID and plant
' object, and a confirmed edit marks the control as modified.
Imports DevComponents.AdvTree
Imports Syncfusion.DocIO.DLS
Imports System.Data.SqlServerCe
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi.My

Partial Public Class ctrGestioneGeneratori
    Inherits UserControl




#Region "Proprieta'"
    ''' <summary>
    ''' Utile per bypassare le form, e modificare il generatore passato come parametro
    ''' </summary>

#End Region

#Region "Procedure/Funzioni ereditate"
    ''' <summary>
    ''' Returns an untyped value that callers convert with CBool. generatoreXML is ByRef, so on
    ''' success the caller receives the instance taken from the form, not the one built here. idGen
    ''' and thetacutoff are only forwarded to ImportaDaArchivio. With Raffrescamento True only the
    ''' heat-pump category is handled. Any category without a case leaves the result False and
    ''' generatoreXML as passed.
    ''' </summary>
    Public Function RegistroDati_XML(ByVal creaNuovo As Boolean, ByRef generatoreXML As Archivi.clGeneratoreBase_XML, ByVal GUID_XML As String, ByVal categoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE, Optional TeleriscaldamentoPIEMONTE_PerNUOVO As Boolean = False, Optional Raffrescamento As Boolean = False, Optional idGen As Integer = 0, Optional thetacutoff As Double = -1000, Optional anno As Integer = -1)

        ' A runtime error skips only the failing statement and execution continues, so the method
        ' never throws to its caller.
        On Error Resume Next
        ' Default result, set to True only inside a branch after the generator has been saved.
        RegistroDati_XML = False

        ' The cooling flag selects which of the two category switches runs: the heating switch
        ' builds generators with service H, the cooling switch builds heat pumps with service C.
        If Not Raffrescamento Then
            Select Case categoria
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    ' Fossil-fuel generator built for this plant with heating service. New
                    ' generators get the control's calculation method before the XML is loaded.
                    generatoreXML = New Archivi.clGeneratore_Gas_CombustibileFossile(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, 2000)
                    If creaNuovo Then
                        CType(generatoreXML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione = Me.pMetodoPerNuovo2013
                    End If

                    ' The flag is True only when domestic hot water is not centralised in the
                    ' building and this plant's service is W. For example, a non-centralised
                    ' building with a W plant gives True, while one with an H plant gives False.
                    CType(generatoreXML, Archivi.clGeneratore_Gas_CombustibileFossile).prospetto31_GeneratoreDiRelazione = Not pEdificio.CENTRALIZZATO_ACS And (pEdificio.CentraliTermiche.Find(Me.pGUIDCentraleTermica).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
                    ' Loads the stored data for GUID_XML into the fresh instance. The year, the
                    ' test values and the archive import below are all applied on top of what was
                    ' loaded.
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)


                    ' A positive year overwrites the construction, installation and maintenance
                    ' years with the same value; zero or the default -1 keeps the loaded years.
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If

                    ' When Programma.IsProva is set, design flow and return are fixed at 60 and
                    ' 50, and the test mean 55 is their average, (60 + 50) / 2.
                    If TERMOLOG.Strumenti.Programma.IsProva Then
                        CType(generatoreXML, Archivi.clGeneratore_Gas_CombustibileFossile).TemperaturaMandataProgetto = 60
                        CType(generatoreXML, Archivi.clGeneratore_Gas_CombustibileFossile).TemperaturaRitornoProgetto = 50
                        CType(generatoreXML, Archivi.clGeneratore_Gas_CombustibileFossile).TemperaturaMediaProva = 55
                    End If
                    ' The archive import runs only when the form will be shown; it receives the
                    ' current year and the cut-off temperature passed in.
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)
                    Using frm As New frmGeneratore_Gas_CombustibileFossile(CType(generatoreXML, Archivi.clGeneratore_Gas_CombustibileFossile))

                        ' OrElse short-circuits: with SkipForm set the dialog is never shown and
                        ' the form's instance is accepted as is. Otherwise only an OK result leads
                        ' to a save.
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            ' The form's instance replaces the local one and reaches the caller
                            ' through the ByRef parameter. Its service is aligned to the plant's
                            ' service before it is saved under the same GUID.
                            generatoreXML = frm.istanzaGeneratore
                            generatoreXML.Servizio = Me.pCentrale.Servizio

                            generatoreXML.SalvaXML(GUID_XML)
                            RegistroDati_XML = True
                        End If
                    End Using

                ' Biomass follows the same sequence as the fossil-fuel case, without the W-plant
                ' flag and without the test temperatures.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    generatoreXML = New Archivi.clGeneratore_Biomassa(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    If creaNuovo Then
                        CType(generatoreXML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione = Me.pMetodoPerNuovo2013
                    End If

                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)
                    Using frm As New frmGeneratore_Biomassa(CType(generatoreXML, Archivi.clGeneratore_Biomassa))

                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            generatoreXML = (frm.istanzaGeneratore)
                            generatoreXML.Servizio = Me.pCentrale.Servizio

                            generatoreXML.SalvaXML(GUID_XML)
                            RegistroDati_XML = True
                        End If
                    End Using

                ' Heating heat pump: besides the common load, year and import steps, it looks for
                ' a paired reversible heat pump in a linked plant so that both can be edited in
                ' one form.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    generatoreXML = New Archivi.clPompaDiCalore(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    ' Membership is set to this plant before the import and set again after it, so
                    ' the plant lookups below always use this control's plant, whatever the import
                    ' leaves in the object.
                    generatoreXML.GUID_appartenenza = Me.pGUIDCentraleTermica
                    If Not Me.SkipForm Then
                        ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)
                        generatoreXML.GUID_appartenenza = Me.pGUIDCentraleTermica
                    End If

                    Dim PDC_Rev As Archivi.clPompaDiCalore = Nothing
                    Dim pdcREv_GUID As String = String.Empty
                    'verifico se il generatore fa parte doppio servizio o se è una ibrida
                    Dim centrale_Iniziale As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(generatoreXML.GUID_appartenenza)
                    ' The starting plant is the generator's own plant, and its GuidIbrida points
                    ' to a linked plant. Nothing from this lookup means no pairing is searched.
                    Dim centrale_Ibrida As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(centrale_Iniziale.GuidIbrida)

                    ' Late-bound collection holding the database records of the generators in the
                    ' starting plant, filled by RetrieveFromDB_2013 before the scan.
                    Dim InfoGen_DB As Object = New Archivi.clCollezioneGeneratore_DB(Archivi.ClGlobal.prog.folderTemp, generatoreXML.GUID_appartenenza)
                    InfoGen_DB.RetrieveFromDB_2013(Archivi.ClGlobal.prog)

                    If Not IsNothing(centrale_Ibrida) Then


                        ' Records of the linked plant, searched for the reversible counterpart.
                        Dim INFO_GeneratoreCompl_revers_DB = New Archivi.clCollezioneGeneratore_DB(Archivi.ClGlobal.prog.folderTemp, centrale_Ibrida.GUID)
                        INFO_GeneratoreCompl_revers_DB.RetrieveFromDB_2013(Archivi.ClGlobal.prog)

                        ' Scans for this generator's own record by GUID_XML. Only a record flagged
                        ' reversible with a non-empty pairing key triggers the search in the
                        ' linked plant.
                        For Each currGen_DB As Archivi.clGeneratore_DB In InfoGen_DB


                            If currGen_DB.GUID_XML = generatoreXML.GUID_XML Then

                                If currGen_DB.boolReversibile AndAlso currGen_DB.GUIDPDCReversibile <> "" Then
                                    For Each Gen_Rev_DB In INFO_GeneratoreCompl_revers_DB
                                        ' A linked-plant record matches when its
                                        ' GUIDPDCReversibile equals the one on this generator's
                                        ' record, for example both holding the same key K; the
                                        ' first match wins.
                                        If Gen_Rev_DB.GUIDPDCReversibile = currGen_DB.GUIDPDCReversibile Then
                                            'carico il pdc reversibile e lo mando al frm
                                            PDC_Rev = New Archivi.clPompaDiCalore(Archivi.ClGlobal.folderTemp, centrale_Ibrida.GUID, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                                            PDC_Rev.CaricaDaXML(Gen_Rev_DB.GUID_XML, centrale_Ibrida.GUID)
                                            If anno > 0 Then
                                                generatoreXML.AnnoCostruzione = anno
                                                generatoreXML.AnnoInstallazione = anno
                                                generatoreXML.AnnoManutenzione = anno
                                            End If
                                            ' For a new generator, the cooling default
                                            ' temperatures are applied to the main heat pump once
                                            ' a counterpart has been found.
                                            If (creaNuovo) Then
                                                Call CType(generatoreXML, Archivi.clPompaDiCalore).RAFF_SettaTemperatureDefault()
                                            End If
                                            pdcREv_GUID = Gen_Rev_DB.GUID_XML
                                            Exit For
                                        End If
                                    Next
                                    ' Leaves the outer scan as soon as a counterpart is loaded, so
                                    ' no further records are compared.
                                    If Not IsNothing(PDC_Rev) Then Exit For 'se trovato esco.
                                End If
                            End If
                        Next
                    Else
                        ' Without a linked plant, a generator stored with combined service HC is
                        ' narrowed to H, so a single heat pump is not described as serving both
                        ' the main and the complementary service.
                        Select Case generatoreXML.Servizio
                            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC 'non faccio inserire un pdc descritto( con relativa batteria del servizio complementare) come della stessa categoria del servizio principale
                                generatoreXML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                                generatoreXML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        End Select
                    End If

                    ' A heat pump that does not serve cooling takes the plant's service; one that
                    ' serves cooling keeps the service resolved above.
                    If Not (generatoreXML.Serve_C) Then
                        generatoreXML.Servizio = Me.pCentrale.Servizio
                    End If

                    ' The counterpart, or Nothing, goes to the form together with the main pump.
                    ' The GUID of the plant to replace is passed only for a new generator in an
                    ' improvement intervention with a non-empty GUID; otherwise an empty string is
                    ' passed.
                    Using frm As New frmPompaDiCalore(CType(generatoreXML, Archivi.clPompaDiCalore), PDC_Rev, IIf(Me.pBoolInterventoMigliorativo AndAlso Me.pGUIDCentraleDaSostituire <> "" AndAlso creaNuovo, Me.pGUIDCentraleDaSostituire, "")) '29/05/2018 • servizio aggiuntivo
                        ' Drops the reference to the record collection, which is not used once the
                        ' counterpart has been resolved.
                        InfoGen_DB = Nothing
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            ' Heat-pump forms expose the edited instance through their embedded
                            ' control rather than through the form itself, and the service rule is
                            ' applied again to that returned instance.
                            generatoreXML = (frm.CtrPompaDiCalore1.istanzaGeneratore)

                            If Not (generatoreXML.Serve_C) Then
                                generatoreXML.Servizio = Me.pCentrale.Servizio
                            End If

                            'se il generatore è utilizzato in regione lombardia ( bandi per le pompe di calore ) viene disabilitato 
                            'lo svincolo della potenza dichiarata in camera di compressore per via del rischio di bloccare il regolare funzionamento del software
                            If Archivi.ClGlobal.prog.IsLombardia Then CType(generatoreXML, Archivi.clPompaDiCalore).CcDichiarato = False

                            ' The main pump is saved first; the counterpart returned by the form
                            ' is then saved under the GUID found during the scan.
                            generatoreXML.SalvaXML(GUID_XML)

                            PDC_Rev = frm.CtrPompaDiCalore1.istanzaGeneratoreRev
                            If Not IsNothing(PDC_Rev) Then
                                PDC_Rev.SalvaXML(pdcREv_GUID)
                            End If
                            RegistroDati_XML = True
                        End If
                    End Using

                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    generatoreXML = New Archivi.clPompaDiCalore(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)


#Region "verifico se il generatore sistema elettrico fa parte di una centrale cogen/trigen oppure si trova in una centrale riscaldamento che deve essere poi rimappato al servizio della centrale/sottocentrale"
                    Dim PDC_REV As Archivi.clPompaDiCalore = Nothing
                    Dim PDC_REV_GUID As String = String.Empty
                    'verifico se il generatore fa parte doppio servizio o se è una ibrida
                    Dim centrale_Iniziale As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(generatoreXML.GUID_appartenenza)
                    Dim centrale_Ibrida As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(centrale_Iniziale.GuidIbrida)

                    Dim InfoGen_DB As Object = New Archivi.clCollezioneGeneratore_DB(Archivi.ClGlobal.prog.folderTemp, generatoreXML.GUID_appartenenza)
                    InfoGen_DB.RetrieveFromDB_2013(Archivi.ClGlobal.prog)

                    If Not IsNothing(centrale_Ibrida) Then


                        Dim INFO_GeneratoreCompl_revers_DB = New Archivi.clCollezioneGeneratore_DB(Archivi.ClGlobal.prog.folderTemp, centrale_Ibrida.GUID)
                        INFO_GeneratoreCompl_revers_DB.RetrieveFromDB_2013(Archivi.ClGlobal.prog)

                        For Each currGen_DB As Archivi.clGeneratore_DB In InfoGen_DB


                            If currGen_DB.GUID_XML = generatoreXML.GUID_XML Then

                                If currGen_DB.boolReversibile AndAlso currGen_DB.GUIDPDCReversibile <> "" Then
                                    For Each Gen_Rev_DB In INFO_GeneratoreCompl_revers_DB
                                        If Gen_Rev_DB.GUIDPDCReversibile = currGen_DB.GUIDPDCReversibile Then
                                            'carico il pdc reversibile e lo mando al frm
                                            PDC_REV = New Archivi.clPompaDiCalore(Archivi.ClGlobal.folderTemp, centrale_Ibrida.GUID, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                                            PDC_REV.CaricaDaXML(Gen_Rev_DB.GUID_XML, centrale_Ibrida.GUID)
                                            PDC_REV_GUID = Gen_Rev_DB.GUID_XML
                                            If (creaNuovo) Then
                                                Call CType(generatoreXML, Archivi.clPompaDiCalore).RAFF_SettaTemperatureDefault()
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    If Not IsNothing(PDC_REV) Then Exit For 'se trovato esco.
                                End If
                            End If
                        Next
                    Else
                        Select Case generatoreXML.Servizio
                            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC 'non faccio inserire un pdc descritto( con relativa batteria del servizio complementare) come della stessa categoria del servizio principale
                                generatoreXML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                                generatoreXML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        End Select
                    End If
#End Region

                    Using frm As New frmPompaDiCalore(CType(generatoreXML, Archivi.clPompaDiCalore), PDC_REV, "")
                        InfoGen_DB = Nothing
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            generatoreXML = (frm.CtrPompaDiCalore1.istanzaGeneratore)

                            If Not (generatoreXML.Serve_C) Then
                                generatoreXML.Servizio = Me.pCentrale.Servizio
                            End If

                            'se il generatore è utilizzato in regione lombardia ( bandi per le pompe di calore ) viene disabilitato 
                            'lo svincolo della potenza dichiarata in camera di compressore per via del rischio di bloccare il regolare funzionamento del software
                            If Archivi.ClGlobal.prog.IsLombardia Then CType(generatoreXML, Archivi.clPompaDiCalore).CcDichiarato = False

                            generatoreXML.SalvaXML(GUID_XML)


                            If Not IsNothing(PDC_REV) Then
                                PDC_REV.SalvaXML(PDC_REV_GUID)
                            End If
                            RegistroDati_XML = True
                        End If
                    End Using


                ' Cogeneration uses a list form that also receives the building, the temporary
                ' folder and the current project, and the edited group comes back through
                ' istanzaCogeneratori.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    generatoreXML = New Archivi.clCogeneratori(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)
                    Using frm As New frmListaCogeneratori(pEdificio, pFolderTemp, Me.pProgettoCorrente, CType(generatoreXML, Archivi.clCogeneratori))
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            generatoreXML = frm.istanzaCogeneratori
                            generatoreXML.Servizio = Me.pCentrale.Servizio
                            generatoreXML.SalvaXML(GUID_XML)
                            RegistroDati_XML = True
                        End If
                    End Using

                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    generatoreXML = New Archivi.clTeleriscaldamento(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    ' For a new district-heating generator, the flag is the inverse of the
                    ' Piedmont option: the default False gives True, and passing True gives False.
                    ' An existing generator keeps its loaded value.
                    If creaNuovo Then CType(generatoreXML, Archivi.clTeleriscaldamento).boolUNITS11300_4_2012 = Not TeleriscaldamentoPIEMONTE_PerNUOVO
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML,thetacutoff)
                    Using frm As New frmTeleriscaldamento(CType(generatoreXML, Archivi.clTeleriscaldamento))
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            generatoreXML = frm.istanzaGeneratore
                            generatoreXML.Servizio = Me.pCentrale.Servizio
                            generatoreXML.SalvaXML(GUID_XML)
                            RegistroDati_XML = True
                        End If
                    End Using

                ' Electric generator: the same load, year, import, form and save sequence, with no
                ' extra settings.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    generatoreXML = New Archivi.clGeneratore_EnergiaElettrica(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)
                    Using frm As New frmGeneratore_EnergiaElettrica(CType(generatoreXML, Archivi.clGeneratore_EnergiaElettrica))
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            generatoreXML = frm.istanzaGeneratore
                            generatoreXML.Servizio = Me.pCentrale.Servizio
                            generatoreXML.SalvaXML(GUID_XML)
                            RegistroDati_XML = True
                        End If
                    End Using

            End Select
        Else 'RAFFRESCAMENTO
            Select Case categoria
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    ' Cooling heat pump built with service C. No counterpart is searched, and the
                    ' form gets Nothing and an empty GUID for the plant to replace.
                    generatoreXML = New Archivi.clPompaDiCalore(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)
                    Using frm As New frmPompaDiCalore(CType(generatoreXML, Archivi.clPompaDiCalore), Nothing, "")
                        ' The service is forced to C and, for new generators, the cooling default
                        ' temperatures are applied after the form is constructed but before the
                        ' dialog opens.
                        generatoreXML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C 'forzo il servizio del generatore
                        If creaNuovo Then
                            Call CType(generatoreXML, Archivi.clPompaDiCalore).RAFF_SettaTemperatureDefault()
                        End If
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            generatoreXML = frm.CtrPompaDiCalore1.istanzaGeneratore 'carico la mia istanza attiva.

                            ' After confirmation, the saved service is the plant's service, which
                            ' replaces the C forced earlier.
                            generatoreXML.Servizio = Me.pCentrale.Servizio

                            generatoreXML.SalvaXML(GUID_XML)
                            RegistroDati_XML = True
                        End If
                    End Using

                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    generatoreXML = New Archivi.clPompaDiCalore(pFolderTemp, Me.pGUIDCentraleTermica, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                    generatoreXML.CaricaDaXML(GUID_XML, Me.pGUIDCentraleTermica)
                    If anno > 0 Then
                        generatoreXML.AnnoCostruzione = anno
                        generatoreXML.AnnoInstallazione = anno
                        generatoreXML.AnnoManutenzione = anno
                    End If
                    If Not Me.SkipForm Then ImportaDaArchivio(idGen,categoria,Raffrescamento,generatoreXML,Now.Year,GUID_XML, thetacutoff)
                    Using frm As New frmPompaDiCalore(CType(generatoreXML, Archivi.clPompaDiCalore), Nothing, "")
                        generatoreXML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C 'forzo il servizio del generatore
                        If creaNuovo Then
                            Call CType(generatoreXML, Archivi.clPompaDiCalore).RAFF_SettaTemperatureDefault()
                        End If
                        If SkipForm OrElse frm.ShowDialog = DialogResult.OK Then
                            generatoreXML = frm.CtrPompaDiCalore1.istanzaGeneratore 'carico la mia istanza attiva.

                            generatoreXML.Servizio = Me.pCentrale.Servizio

                            generatoreXML.SalvaXML(GUID_XML)
                            RegistroDati_XML = True
                        End If
                    End Using

            End Select

        End If
    End Function
#End Region

#Region "Verifiche di esistenza di categorie previste solo come singola scelta"
    ''' <summary>
    ''' Reports whether the plant's generator list already holds a fossil-fuel or a biomass
    ''' generator. The scan stops at the first record of either category, so at most one flag ends
    ''' True: a list with gas first and biomass second gives GAS True and BIOMASSA False. An empty
    ''' list leaves both False.
    ''' </summary>
    Private Sub GiaPresentiCategorie(ByRef GiaPresente_GAS As Boolean, ByRef GiaPresente_BIOMASSA As Boolean)
        On Error Resume Next
        GiaPresente_GAS = False
        GiaPresente_BIOMASSA = False
        For Each _InfoGeneratore As Archivi.clGeneratore_DB In Me.InfoListaGeneratori_DB
            If _InfoGeneratore.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                GiaPresente_GAS = True
                Exit For
            ElseIf _InfoGeneratore.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                GiaPresente_BIOMASSA = True
                Exit For
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Edits the generator behind a tree node. The node Tag is the database ID, from which the
    ''' GUID, name and category are copied before the record is released.
    ''' </summary>
    Private Sub Nodo_ModificaGeneratoreEsistente(nodoGen As Node)
        On Error Resume Next

        Dim generatoreXML As Archivi.clGeneratoreBase_XML = Nothing
        Dim IDGeneratore As Integer = CInt(nodoGen.Tag)
        Dim GeneratoreEsistente_DB = Archivi.clCollezioneGeneratore_DB.RetrieveFromDB(IDGeneratore, pFolderTemp)
        Dim _guidXML As String = GeneratoreEsistente_DB.GUID_XML
        Dim _NomeGeneratore As String = GeneratoreEsistente_DB.NomeGeneratore
        Dim _categoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE = GeneratoreEsistente_DB.Categoria

        GeneratoreEsistente_DB = Nothing

        ' Runs the edit through the heating path with creaNuovo False, so no new-item defaults are
        ' applied; CBool converts the untyped result.
        If CBool(Me.RegistroDati_XML(False, generatoreXML, _guidXML, _categoria, False, False)) Then
            ' Only a renamed generator touches the database record and reloads the tree with the
            ' same ID selected, while any confirmed edit marks the control as modified.
            If _NomeGeneratore <> generatoreXML.NomeGeneratore Then 'se cambiato il nome del generatore
                Me.DB_ModificaNomeGeneratore(IDGeneratore, generatoreXML.NomeGeneratore)
                Call Me.CaricaeMostra_GeneratoriEsistenti(IDGeneratore) 'carica la lista dei generatori presenti
            End If
            Me.pModificato = True
        End If
        generatoreXML = Nothing
    End Sub


    ''' <summary>
    ''' Pattern shared by the three helpers: read the record by ID, treat an ID greater than zero as
    ''' found, change one field and write the record back. An ID that is not found writes nothing.
    ''' </summary>
    Private Sub DB_ModificaPriorita(IDGeneratore As Integer, Priorita As Integer)
        On Error Resume Next

        Dim GenDB = New Archivi.clGeneratore_DB(Me.pFolderTemp)
        GenDB.readFromDB(Nothing, IDGeneratore)
        If GenDB.ID > 0 Then
            GenDB.Priorita = Priorita
            GenDB.writeOnDB(Nothing)
        End If
        GenDB = Nothing
    End Sub
    ''' <summary>
    ''' Stored inverted: simultaneous operation True saves boolAlternato as False, and False saves
    ''' True.
    ''' </summary>
    Private Sub DB_ModificaFunzionamentoGeneratore(IDGeneratore As Integer, funzionamentoContemporaneo As Boolean)
        On Error Resume Next

        Dim GenDB = New Archivi.clGeneratore_DB(Me.pFolderTemp)
        GenDB.readFromDB(Nothing, IDGeneratore)
        If GenDB.ID > 0 Then
            GenDB.boolAlternato = Not funzionamentoContemporaneo
            GenDB.writeOnDB(Nothing)
        End If
        GenDB = Nothing
    End Sub
    ''' <summary>
    ''' Keeps the database name in step with the name edited in the XML.
    ''' </summary>
    Private Sub DB_ModificaNomeGeneratore(IDGeneratore As Integer, nomeGeneratore As String)
        On Error Resume Next

        Dim GenDB = New Archivi.clGeneratore_DB(Me.pFolderTemp)
        GenDB.readFromDB(Nothing, IDGeneratore)
        If GenDB.ID > 0 Then
            GenDB.NomeGeneratore = nomeGeneratore
            GenDB.writeOnDB(Nothing)
        End If
        GenDB = Nothing
    End Sub

End Class
