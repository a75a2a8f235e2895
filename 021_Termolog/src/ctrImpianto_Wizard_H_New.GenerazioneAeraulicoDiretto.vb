' Registers the heating generation for the air-based and the direct sections of the wizard, one
' section per method. Each method adds a new heating thermal plant to the global building and
' links it to the last heating system. If a generator is chosen in the section's combo, it then
' builds a generator of the selected type from the form fields, loads it from XML, optionally
' imports archive data, saves it back and writes a DB record tied to the plant. nGeneratore is a
' counter passed by reference and shared across calls, and it numbers the generator names. The
' direct method can also pair the plant with a cloned cooling plant, record GUIDs under nUI and
' set zone design powers.
Imports System.Data.SqlServerCe
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi.Edificio

Partial Public Class ctrImpianto_Wizard_H_New
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Works on the air-based section, and only while both its panel and its generator combo are
    ''' enabled.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_H_Aeraulico(nUI As Integer, ByRef nGeneratore As Integer)
        ' A failing statement does not stop the method; execution resumes at the next statement,
        ' so the later steps still run.
        On Error Resume Next
        If PanelHAria.Enabled = True And cmbRisc_Aria.Enabled = True Then
            ' When the independent-units box is unchecked, only calls with nUI of 0 or below go
            ' on, so a single plant is created for all units; for example nUI 2 returns at once.
            If (chkH_Indipendenti.Checked = False And nUI > 0) = True Then
                Exit Sub
            End If
            Dim nGeneratore_CentraleTermica As String = ""
            Dim myCT As New cl_CentraleTermica
            SettaRipartizione(myCT)
            myCT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
            ' The name comes from the plant count before this plant is added, so adding it first
            ' would shift the default name by one.
            myCT.Nome = cl_CentraleTermica.CreaNome_Default(ClGlobal.edificio.CentraliTermiche.Count)
            ' Links the plant to the last heating system in the list, so that system must already
            ' be added before this method runs.
            myCT.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H(ClGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
            myCT.bool31 = False
            ' The GUID is kept because myCT is released below; the same string is passed to the
            ' generator and stored on the DB record.
            nGeneratore_CentraleTermica = myCT.GUID
            ' The service is copied before myCT is released, because each generator constructor
            ' and the heat pump check need it.
            Dim myServizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = myCT.Servizio
            ClGlobal.edificio.CentraliTermiche.Add(myCT)
            myCT = Nothing
            ' With no selection (index -1) the plant stays registered but no generator or DB
            ' record is made, and the counter is unchanged.
            If cmbRisc_Aria.SelectedIndex >= 0 Then
                ' The record's GUID_XML names the XML file the generator is loaded from and later
                ' saved to.
                Dim myGeneratore_DB As New clGeneratore_DB(ClGlobal.folderTemp)
                ' The counter is raised before naming, so a caller passing 3 gets a generator
                ' suffixed _4 and sees 4 afterwards.
                nGeneratore = nGeneratore + 1
                ' Type 0 builds a fossil-fuel generator, 1 a heat pump and 3 a biomass generator.
                ' Type 2 undoes the increment and leaves without a DB record. Any other value
                ' matches no case but still reaches the DB write below.
                Select Case Tipo_GENH_selezionato_aeraulico
                    Case 0
                        Dim myGeneratore As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, nGeneratore_CentraleTermica, myServizio, 2000)
                        myGeneratore.CodiceCatastoRegionaleImpiantiTermici = txtTargaAria.Text
                        myGeneratore.NomeGeneratore = myGeneratore.NomeGeneratore & "_" & nGeneratore.ToString
                        myGeneratore.AnnoInstallazione = txtAnnoInstallazioneAria.Text
                        myGeneratore.AnnoManutenzione = txtAnnoManutenzioneAria.Text
                        myGeneratore.MetodoCalcolo_GeneratoreDiRelazione = ClGlobal.prog.MetodoDiCalcolo_2013
                        ' myServizio was set to H above, so the second operand is false and this
                        ' flag ends up False.
                        myGeneratore.prospetto31_GeneratoreDiRelazione = Not ClGlobal.edificio.CENTRALIZZATO_ACS And myServizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        ' The XML is loaded before the archive import, so values set by the import
                        ' replace the loaded ones.
                        myGeneratore.CaricaDaXML(myGeneratore_DB.GUID_XML, nGeneratore_CentraleTermica)
                        ' An ID above zero means an archive entry was picked; otherwise the
                        ' generator keeps what was loaded from XML.
                        If ID_GenH_selezionato_aeraulico > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(myGeneratore, ID_GenH_selezionato_aeraulico, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
                        ' A zero Fi_gn_Pn_SempW is filled from Fi_gn_Pn_Semp, so it stays zero
                        ' only if that value is zero too.
                        If myGeneratore.Fi_gn_Pn_SempW = 0 Then
                            myGeneratore.Fi_gn_Pn_SempW = myGeneratore.Fi_gn_Pn_Semp
                        End If

                        ' These flags are set after the import, so the import cannot leave them in
                        ' another state.
                        myGeneratore.boolUtilizzaPerAPE = True
                        myGeneratore.Locked = False

                        ' The save comes after every edit, so the XML holds the final generator;
                        ' the DB record then takes the category and the name.
                        myGeneratore.SalvaXML(myGeneratore_DB.GUID_XML)
                        myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        myGeneratore_DB.NomeGeneratore = myGeneratore.NomeGeneratore
                    Case 1
                        Dim myGeneratore As New clPompaDiCalore(ClGlobal.folderTemp, nGeneratore_CentraleTermica, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, myServizio)
                        myGeneratore.CodiceCatastoRegionaleImpiantiTermici = txtTargaAria.Text
                        myGeneratore.NomeGeneratore = myGeneratore.NomeGeneratore & "_" & nGeneratore.ToString
                        myGeneratore.AnnoInstallazione = txtAnnoInstallazioneAria.Text
                        myGeneratore.AnnoManutenzione = txtAnnoManutenzioneAria.Text

                        myGeneratore.CaricaDaXML(myGeneratore_DB.GUID_XML, nGeneratore_CentraleTermica)
                        If ID_GenH_selezionato_aeraulico > 0 Then
                            Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(myGeneratore, ID_GenH_selezionato_aeraulico)
                            ' If the imported service differs from the plant's, it is reset to the
                            ' plant's service; that happens only when the plant is for heating,
                            ' which it always is here.
                            If myServizio <> myGeneratore.Servizio Then
                                If myServizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                                    myGeneratore.Servizio = myServizio
                                End If
                            End If
                        End If
                        myGeneratore.boolUtilizzaPerAPE = True
                        myGeneratore.Locked = False

                        myGeneratore.SalvaXML(myGeneratore_DB.GUID_XML)
                        If myGeneratore.PompaElettrica = True Then
                            myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        Else
                            myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        End If

                        myGeneratore_DB.NomeGeneratore = myGeneratore.NomeGeneratore
                    Case 2
                        nGeneratore = nGeneratore - 1
                        Exit Sub

                    Case 3
                        Dim myGeneratore As New clGeneratore_Biomassa(ClGlobal.folderTemp, nGeneratore_CentraleTermica, myServizio)
                        myGeneratore.CodiceCatastoRegionaleImpiantiTermici = txtTargaAria.Text
                        myGeneratore.NomeGeneratore = myGeneratore.NomeGeneratore & "_" & nGeneratore.ToString
                        myGeneratore.AnnoInstallazione = txtAnnoInstallazioneAria.Text
                        myGeneratore.AnnoManutenzione = txtAnnoManutenzioneAria.Text
                        myGeneratore.CaricaDaXML(myGeneratore_DB.GUID_XML, nGeneratore_CentraleTermica)
                        If ID_GenH_selezionato_aeraulico > 0 Then
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(myGeneratore, ID_GenH_selezionato_aeraulico, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
                        End If
                        myGeneratore.boolUtilizzaPerAPE = True
                        myGeneratore.Locked = False

                        myGeneratore.SalvaXML(myGeneratore_DB.GUID_XML)
                        myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        myGeneratore_DB.NomeGeneratore = myGeneratore.NomeGeneratore
                End Select
                ' Shared by every generator type: the record is tied to the new plant with
                ' priority 1, marked not alternating, and then persisted.
                myGeneratore_DB.GUIDCentraleTermica = nGeneratore_CentraleTermica
                myGeneratore_DB.Priorita = 1
                myGeneratore_DB.boolAlternato = False
                myGeneratore_DB.writeOnDB(Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the air-based method but reads the direct-section controls; it can also create a
    ''' paired cooling plant and sets the design power of zone branches.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_H_Diretto(nUI As Integer, ByRef nGeneratore As Integer)
        On Error Resume Next
        If PanelHAria.Enabled = True And cmbRisc_Diretto.Enabled = True Then
            ' As in the air-based method, with shared units only calls with nUI of 0 or below
            ' create a plant.
            If (chkH_Indipendenti.Checked = False And nUI > 0) = True Then
                Exit Sub
            End If
            Dim nGeneratore_CentraleTermica As String = ""
            Dim myCT As New cl_CentraleTermica
            SettaRipartizione(myCT)
            myCT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
            myCT.Nome = cl_CentraleTermica.CreaNome_Default(ClGlobal.edificio.CentraliTermiche.Count)
            myCT.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H(ClGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
            myCT.bool31 = False
            nGeneratore_CentraleTermica = myCT.GUID
            Dim myServizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = myCT.Servizio
            ClGlobal.edificio.CentraliTermiche.Add(myCT)
            ' In reversible heat pump mode with the cooling checkbox ticked, the heating plant
            ' gets a cooling twin. The clone gets its own GUID, each plant stores the other's GUID
            ' in GuidIbrida, both are flagged Ibrida, and the twin's GUID is recorded under nUI.
            If modalitàPDCRev = True And chkUtilizzaXRaff2.Checked = True Then
                Dim myCTDIR As cl_CentraleTermica = myCT.Clone
                myCTDIR.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                myCTDIR.GUID = Guid.NewGuid.ToString
                ClGlobal.edificio.CentraliTermiche.Add(myCTDIR)
                ' myCT is still referenced here; it is released only after the pairing is
                ' complete.
                myCT.GuidIbrida = myCTDIR.GUID
                myCTDIR.GuidIbrida = myCT.GUID
                myCT.Ibrida = True
                myCTDIR.Ibrida = True
                guidAltraCTDir.Add(nUI, myCTDIR.GUID)
            End If
            myCT = Nothing

            If cmbRisc_Diretto.SelectedIndex >= 0 Then
                Dim myGeneratore_DB As New clGeneratore_DB(ClGlobal.folderTemp)

                nGeneratore = nGeneratore + 1
                ' currPn carries the chosen generator's Pn to the zone loop below; it stays 0 if
                ' no case assigns it.
                Dim currPn As Single
                Select Case Tipo_GENH_selezionato_diretto
                    Case 0
                        Dim myGeneratore As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, nGeneratore_CentraleTermica, myServizio, 2000)
                        myGeneratore.CodiceCatastoRegionaleImpiantiTermici = txtTargaDiretto.Text
                        myGeneratore.NomeGeneratore = myGeneratore.NomeGeneratore & "_" & nGeneratore.ToString
                        myGeneratore.AnnoInstallazione = txtAnnoDiretto.Text
                        myGeneratore.AnnoManutenzione = txtAnnoManutenzioneDiretto.Text
                        myGeneratore.MetodoCalcolo_GeneratoreDiRelazione = ClGlobal.prog.MetodoDiCalcolo_2013
                        myGeneratore.prospetto31_GeneratoreDiRelazione = Not ClGlobal.edificio.CENTRALIZZATO_ACS And myServizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        myGeneratore.CaricaDaXML(myGeneratore_DB.GUID_XML, nGeneratore_CentraleTermica)
                        ' As in the air-based branch, an ID above zero imports the archive boiler
                        ' over the values loaded from XML.
                        If ID_GenH_selezionato_diretto > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(myGeneratore, ID_GenH_selezionato_diretto, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
                        If myGeneratore.Fi_gn_Pn_SempW = 0 Then
                            myGeneratore.Fi_gn_Pn_SempW = myGeneratore.Fi_gn_Pn_Semp
                        End If

                        myGeneratore.boolUtilizzaPerAPE = True
                        myGeneratore.Locked = False

                        myGeneratore.SalvaXML(myGeneratore_DB.GUID_XML)
                        myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        myGeneratore_DB.NomeGeneratore = myGeneratore.NomeGeneratore
                        ' Pn is read only after the save, so it reflects the imported data.
                        currPn = myGeneratore.Pn
                    Case 1
                        Dim myGeneratore As New clPompaDiCalore(ClGlobal.folderTemp, nGeneratore_CentraleTermica, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, myServizio)
                        myGeneratore.CodiceCatastoRegionaleImpiantiTermici = txtTargaDiretto.Text
                        myGeneratore.NomeGeneratore = myGeneratore.NomeGeneratore & "_" & nGeneratore.ToString
                        myGeneratore.AnnoInstallazione = txtAnnoDiretto.Text
                        myGeneratore.AnnoManutenzione = txtAnnoManutenzioneDiretto.Text

                        myGeneratore.CaricaDaXML(myGeneratore_DB.GUID_XML, nGeneratore_CentraleTermica)
                        If ID_GenH_selezionato_diretto > 0 Then
                            Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(myGeneratore, ID_GenH_selezionato_diretto)
                            ' After the import, the generator's service is forced back to the
                            ' plant's heating service if they differ.
                            If myServizio <> myGeneratore.Servizio Then
                                If myServizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                                    myGeneratore.Servizio = myServizio
                                End If
                            End If
                        End If
                        myGeneratore.boolUtilizzaPerAPE = True
                        myGeneratore.Locked = False

                        myGeneratore.SalvaXML(myGeneratore_DB.GUID_XML)
                        If myGeneratore.PompaElettrica = True Then
                            myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        Else
                            myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        End If
                        myGeneratore_DB.NomeGeneratore = myGeneratore.NomeGeneratore
                        currPn = myGeneratore.Pn

                        ' Only the heat pump case can be reversible: in the same mode as the plant
                        ' pairing, the record gets a new reversible GUID, which is also stored
                        ' under nUI in guidRevDir.
                        If modalitàPDCRev = True And chkUtilizzaXRaff2.Checked = True Then
                            myGeneratore_DB.boolReversibile = True
                            myGeneratore_DB.GUIDPDCReversibile = Guid.NewGuid.ToString
                            guidRevDir.Add(nUI, myGeneratore_DB.GUIDPDCReversibile)
                        End If
                    Case 2
                        ' Type 2 undoes the counter increment and leaves, so no zone branch is
                        ' updated and no DB record is written; the plant added above remains.
                        nGeneratore = nGeneratore - 1
                        Exit Sub

                    Case 3
                        Dim myGeneratore As New clGeneratore_Biomassa(ClGlobal.folderTemp, nGeneratore_CentraleTermica, myServizio)
                        myGeneratore.CodiceCatastoRegionaleImpiantiTermici = txtTargaDiretto.Text
                        myGeneratore.NomeGeneratore = myGeneratore.NomeGeneratore & "_" & nGeneratore.ToString
                        myGeneratore.AnnoInstallazione = txtAnnoDiretto.Text
                        myGeneratore.AnnoManutenzione = txtAnnoManutenzioneDiretto.Text
                        myGeneratore.CaricaDaXML(myGeneratore_DB.GUID_XML, nGeneratore_CentraleTermica)
                        If ID_GenH_selezionato_diretto > 0 Then
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(myGeneratore, ID_GenH_selezionato_diretto, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
                        End If
                        myGeneratore.boolUtilizzaPerAPE = True
                        ' Only the biomass branch of this method runs Calcola before saving, so
                        ' the saved XML and the Pn read below come from the calculated state.
                        myGeneratore.Calcola(False)
                        myGeneratore.Locked = False

                        myGeneratore.SalvaXML(myGeneratore_DB.GUID_XML)
                        myGeneratore_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        myGeneratore_DB.NomeGeneratore = myGeneratore.NomeGeneratore
                        currPn = myGeneratore.Pn
                End Select

                ' Every heated zone is updated, but only its last branch, which belongs to the system
                ' just created, and only if it is active and has a known design power. For example,
                ' Pn 24 gives Fi_des 24000.
                For Each UI In ZoneRiscaldate
                    ' The range runs from Count - 1 to Count - 1, so it makes exactly one pass, on
                    ' the last branch.
                    For k = UI.Ramificazioni_H.Count - 1 To UI.Ramificazioni_H.Count - 1
                        If UI.Ramificazioni_H(k).boolAttiva_2013 = True AndAlso UI.Ramificazioni_H(k).conoscoDato_Fi_des = True Then
                            UI.Ramificazioni_H(k).Fi_des = currPn * 1000.0
                        End If
                    Next
                Next

                ' The record is written after the zone loop, with the same plant link, priority 1
                ' and not alternating, as in the air-based method.
                myGeneratore_DB.GUIDCentraleTermica = nGeneratore_CentraleTermica
                myGeneratore_DB.Priorita = 1
                myGeneratore_DB.boolAlternato = False
                myGeneratore_DB.writeOnDB(Nothing)
            End If
        End If
    End Sub
End Class
