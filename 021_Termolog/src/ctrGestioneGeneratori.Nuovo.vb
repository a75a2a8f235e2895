' Creates new heat generators for the plant shown in the generators control and stores each one
' twice: as an XML file with the technical data and as a database row that links that file to a
' plant by GUID. A hybrid plant is handled as a heating and cooling pair, and gets a reversible
' heat pump written once per plant, with an optional fossil-fuel backup boiler. Other plants get
' one generator of the category picked in a dialog, optionally repeated for several physical units
' and followed by a hybrid backup. The data listener is suspended at the start and resumed at the
' end, and the tree is reloaded on the last record written.
Imports TERMOLOG.Archivi

Partial Public Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only after the whole insertion path has run. Each early Exit Function leaves
    ''' the result at the False set at the start. An idGen above zero is an archive id that skips
    ''' the selection dialogs. _catGen supplies the category for that case, and soloBackup limits
    ''' the hybrid case to the backup boiler.
    ''' </summary>
    Function Nuovo(raffrescamento As Boolean, Optional idGen As Integer = 0, Optional _catGen As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE = Nothing, Optional soloBackup As Boolean = False) As Boolean
        ' With this statement a failing call is skipped and execution goes on with the next
        ' statement, so one failed step does not stop the rest of the sequence.
        On Error Resume Next
        ' Serve principalmente al database
        dataListener.SospendiListener()
        Nuovo = False
        ' Default method for the archive imports below. The heating dialog on the non-hybrid path
        ' may replace it with the method chosen by the user.
        pMetodoPerNuovo2013 = ClGlobal.prog.MetodoDiCalcolo_2013
        Dim Generatore_XML As clGeneratoreBase_XML = Nothing
        ' Created before any XML exists because its GUID_XML is the key under which the XML file
        ' is saved, which ties the file to this row.
        Dim Generatore_DB As New clGeneratore_DB(pFolderTemp)
        Dim lsiida As New cl_Collezione_SistemaImpiantistico_H
        ' The active heating systems are used only to look up the plant's heating system by
        ' GUID_SI_H and read IsIdronico, which decides the default temperatures and fluid of the
        ' heat pumps.
        lsiida = ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
        ' A hybrid plant is linked to a partner plant through GuidIbrida. Whichever of the two is
        ' current, CentraleHHH ends up as the heating one and CentraleCCC as the cooling one.
        If Centrale.Ibrida = True Then
            Dim CentraleHHH As cl_CentraleTermica
            Dim CentraleCCC As cl_CentraleTermica
            If Centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                CentraleCCC = Centrale
                CentraleHHH = pEdificio.CentraliTermiche.Find(Centrale.GuidIbrida)
            Else
                CentraleHHH = Centrale
                CentraleCCC = pEdificio.CentraliTermiche.Find(Centrale.GuidIbrida)
            End If


            ' In improvement mode a missing cooling partner is created by cloning the current
            ' plant. It gets a fresh GUID, both GuidIbrida fields point at each other, and the
            ' service is set to C. The clone is added to the building only after its generators
            ' are written.
            If pBoolInterventoMigliorativo = True Then
                If IsNothing(CentraleCCC) Then
                    Dim Centrale2 As cl_CentraleTermica = pCentrale.Clone
                    Centrale2.GUID = Guid.NewGuid.ToString
                    Centrale2.GuidIbrida = pCentrale.GUID
                    Centrale2.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    pCentrale.GuidIbrida = Centrale2.GUID
                    CentraleCCC = Centrale2
                End If
            End If

            'verifico se i due sistemi parallelo hanno generatori di calore presenti in piu sistemi appartenenti a una multisistema
            If IsNothing(CentraleHHH.generatori_DB) Then CentraleHHH.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)
            If IsNothing(CentraleCCC.generatori_DB) Then CentraleCCC.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)
            Dim boolBloccaInserimento As Boolean = False
            ' Insertion is refused when a plant of the pair already has generators and its heating
            ' (or cooling) system typology is Misto. Either plant alone is enough to block it.
            If CentraleHHH.generatori_DB.Count > 0 Then
                If CentraleHHH.Tipologia_SI_H(pEdificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto Then
                    boolBloccaInserimento = True
                End If
            End If
            If CentraleCCC.generatori_DB.Count > 0 Then
                If CentraleCCC.Tipologia_SI_C(pEdificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto Then
                    boolBloccaInserimento = True
                End If
            End If
            If boolBloccaInserimento = True Then
                MostraMessaggioDirettoMultiGeneratore(CentraleHHH.Nome)
                Exit Function
            End If

            ' The dialog is built on both paths. When idGen is set it is never shown, but its Anno
            ' and TetaCutOff values are still read for the new generators.
            Dim frmI As New frmIbrido()
            frmI.CentraleRisc = CentraleHHH
            frmI.CentraleRaff = CentraleCCC
            frmI.richiediACS = Centrale.Serve_W

            If idGen = 0 Then
                If frmI.ShowDialog() = DialogResult.OK Then
                    ' One GUID is shared by the heating and the cooling row of the reversible pump
                    ' (see GUIDPDCReversibile below), which is how the two rows are recognised as
                    ' one machine.
                    Dim GUID_PDCreversibile_XML As Object = Guid.NewGuid.ToString
                    'Pdc reversibile
                    Generatore_DB = New clGeneratore_DB(pFolderTemp)
                    ' The heating half of the reversible pump belongs to the heating plant and
                    ' uses the category, type and archive id picked in the dialog.
                    Generatore_XML = New clPompaDiCalore(pFolderTemp, CentraleHHH.GUID, frmI.CategoriaPDC_H, CentraleHHH.Servizio)
                    Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(Generatore_XML, frmI.idPDCH, frmI.TetaCutOff)
                    Generatore_DB.boolReversibile = True
                    ' An empty archive name gets a default. The name is kept in nome so the
                    ' cooling half can be called the same with a C suffix.
                    If Generatore_XML.NomeGeneratore.Trim = "" Then Generatore_XML.NomeGeneratore = "Nuovo generatore"
                    Dim nome = Generatore_XML.NomeGeneratore
                    Generatore_XML.categoria = frmI.CategoriaPDC_H
                    CType(Generatore_XML, clPompaDiCalore).TipoPompa = frmI.TipoPompa_H
                    Generatore_XML.OggettoIntervento = False
                    Generatore_XML.boolUtilizzaPerAPE = True
                    Generatore_XML.AnnoInstallazione = frmI.Anno
                    Generatore_XML.AnnoCostruzione = frmI.Anno
                    Generatore_XML.AnnoManutenzione = frmI.Anno

                    ' A hydronic heating system gets water-side design temperatures (50/40). Any
                    ' other system gets air-side values (20/19). The fluid is set to air only when
                    ' the plant has no air handling unit; otherwise the fluid is left as imported.
                    If lsiida.Find(Centrale.GUID_SI_H).IsIdronico Then
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto = 50
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto = 40
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = 45
                        CType(Generatore_XML, clPompaDiCalore).TPozzoCaldo_RISC = 45
                        CType(Generatore_XML, clPompaDiCalore).TPozzoCaldo_ACS = 55
                        CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua
                    Else
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto = 20
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto = 19
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = 19.5
                        CType(Generatore_XML, clPompaDiCalore).TPozzoCaldo_RISC = 20
                        If CentraleHHH.boolUTA = False Then

                            CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_aria
                        End If
                    End If
                    ' The test mean temperature is always recomputed from supply and return,
                    ' overriding the value set above. For example, 50 and 40 give 45, and 20 and
                    ' 19 give 19.5.
                    CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = (CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto + CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto) / 2
                    ' The XML is saved before the database row is written, under the GUID_XML of
                    ' the row created just above.
                    Generatore_XML.SalvaXML(Generatore_DB.GUID_XML)
                    Generatore_DB.Stato = pStatoGeneratori
                    Generatore_DB.GUIDCentraleTermica = CentraleHHH.GUID
                    Generatore_DB.Categoria = frmI.CategoriaPDC_H
                    Generatore_DB.NomeGeneratore = Generatore_XML.NomeGeneratore
                    ' The reversible pump takes priority 1 on each plant, and the optional backup
                    ' boiler on the heating plant takes priority 2.
                    Generatore_DB.Priorita = 1
                    Generatore_DB.boolAlternato = False
                    Generatore_DB.GUIDPDCReversibile = GUID_PDCreversibile_XML
                    Generatore_DB.writeOnDB(Nothing)

                    ' For a hybrid choice a fossil-fuel boiler is added to the heating plant as a
                    ' second record. Its database category is 0 and it reuses the installation
                    ' year from the dialog.
                    If frmI.Ibrido Then
                        Generatore_DB = New clGeneratore_DB(pFolderTemp)
                        Generatore_XML = New clGeneratore_Gas_CombustibileFossile(pFolderTemp, CentraleHHH.GUID, CentraleHHH.Servizio, frmI.Anno)
                        Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(Generatore_XML, frmI.idCaldaia, 0, 80, 70, 1)

                        If Generatore_XML.NomeGeneratore.Trim = "" Then Generatore_XML.NomeGeneratore = "Nuovo generatore backup"
                        Generatore_XML.OggettoIntervento = False
                        Generatore_XML.boolUtilizzaPerAPE = True
                        Generatore_XML.AnnoInstallazione = frmI.Anno
                        ' As with the pumps, the test mean is derived as the average of the design
                        ' supply and return temperatures left by the import.
                        CType(Generatore_XML, clGeneratore_Gas_CombustibileFossile).TemperaturaMediaProva = (CType(Generatore_XML, clGeneratore_Gas_CombustibileFossile).TemperaturaMandataProgetto + CType(Generatore_XML, clGeneratore_Gas_CombustibileFossile).TemperaturaRitornoProgetto) / 2
                        Generatore_XML.SalvaXML(Generatore_DB.GUID_XML)
                        Generatore_DB.Stato = pStatoGeneratori
                        Generatore_DB.GUIDCentraleTermica = CentraleHHH.GUID
                        Generatore_DB.Categoria = 0
                        Generatore_DB.NomeGeneratore = Generatore_XML.NomeGeneratore
                        Generatore_DB.Priorita = 2
                        Generatore_DB.boolAlternato = False
                        Generatore_DB.writeOnDB(Nothing)
                    End If

                    'pdc molecolare
                    Generatore_DB = New clGeneratore_DB(pFolderTemp)
                    ' The cooling half is created on the cooling plant and imported from the
                    ' cooling archive with its own id, but it is named after the heating half.
                    Generatore_XML = New clPompaDiCalore(pFolderTemp, CentraleCCC.GUID, frmI.CategoriaPDC_C, CentraleCCC.Servizio)
                    Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Raffrescamento(Generatore_XML, frmI.idPDCC, frmI.TetaCutOff)
                    Generatore_DB.boolReversibile = True
                    Generatore_XML.NomeGeneratore = nome & " C"
                    If nome.Trim = "" Then Generatore_XML.NomeGeneratore = "Nuovo generatore C"
                    Generatore_XML.categoria = frmI.CategoriaPDC_C
                    CType(Generatore_XML, clPompaDiCalore).TipoPompa = frmI.TipoPompa_C
                    Generatore_XML.OggettoIntervento = False
                    Generatore_XML.boolUtilizzaPerAPE = True
                    Generatore_XML.AnnoInstallazione = frmI.Anno
                    Generatore_XML.AnnoCostruzione = frmI.Anno
                    Generatore_XML.AnnoManutenzione = frmI.Anno
                    Generatore_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    ' Cooling defaults are applied first. Only the fluid is then chosen, from the
                    ' heating system's IsIdronico flag and the heating plant's UTA flag.
                    CType(Generatore_XML, clPompaDiCalore).RAFF_SettaTemperatureDefault()

                    If lsiida.Find(Centrale.GUID_SI_H).IsIdronico Then
                        CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua
                    Else
                        If CentraleHHH.boolUTA = False Then
                            CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_aria
                        End If
                    End If
                    CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = (CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto + CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto) / 2
                    Generatore_XML.SalvaXML(Generatore_DB.GUID_XML)
                    Generatore_DB.Stato = pStatoGeneratori
                    Generatore_DB.GUIDCentraleTermica = CentraleCCC.GUID
                    Generatore_DB.Categoria = frmI.CategoriaPDC_H
                    Generatore_DB.NomeGeneratore = Generatore_XML.NomeGeneratore
                    Generatore_DB.Priorita = 1
                    Generatore_DB.boolAlternato = False
                    Generatore_DB.GUIDPDCReversibile = GUID_PDCreversibile_XML
                    Generatore_DB.writeOnDB(Nothing)
                    ' The plants are added to the building only after both pump rows are written.
                    ' The Find checks keep a plant from being added twice.
                    If pBoolInterventoMigliorativo = True Then
                        If pEdificio.CentraliTermiche.Find(pCentrale.GUID) Is Nothing Then
                            pEdificio.CentraliTermiche.Add(pCentrale)
                        End If
                        If pEdificio.CentraliTermiche.Find(CentraleCCC.GUID) Is Nothing Then
                            pEdificio.CentraliTermiche.Add(CentraleCCC)
                        End If
                    End If

                    ' The tree is reloaded and positioned on the last row written, which is the
                    ' cooling half of the pump.
                    CaricaeMostra_GeneratoriEsistenti(Generatore_DB.ID)

                Else
                    Exit Function
                End If
            Else
                If idGen > 0 Then
                    ' Non-interactive path: the same archive id idGen is used for both halves of
                    ' the pump, and both rows get one fresh shared reversible-pump GUID.
                    Dim GUID_PDCreversibile_XML As Object = Guid.NewGuid.ToString
                    Dim Generatore_DBr As clGeneratore_DB
                    Generatore_DBr = New clGeneratore_DB(pFolderTemp)
                    ' With soloBackup only the backup boiler is written, from archive id idGen, at
                    ' priority 2 on the heating plant. No pump rows are created.
                    If soloBackup = True Then
                        Generatore_XML = New clGeneratore_Gas_CombustibileFossile(pFolderTemp, CentraleHHH.GUID, CentraleHHH.Servizio, frmI.Anno)
                        Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(Generatore_XML, idGen, 0, 80, 70, 1)

                        If Generatore_XML.NomeGeneratore.Trim = "" Then Generatore_XML.NomeGeneratore = "Nuovo generatore backup"
                        Generatore_XML.OggettoIntervento = False
                        Generatore_XML.boolUtilizzaPerAPE = True
                        Generatore_XML.AnnoInstallazione = frmI.Anno
                        CType(Generatore_XML, clGeneratore_Gas_CombustibileFossile).TemperaturaMediaProva = (CType(Generatore_XML, clGeneratore_Gas_CombustibileFossile).TemperaturaMandataProgetto + CType(Generatore_XML, clGeneratore_Gas_CombustibileFossile).TemperaturaRitornoProgetto) / 2
                        Generatore_XML.SalvaXML(Generatore_DBr.GUID_XML)
                        Generatore_DBr.Stato = pStatoGeneratori
                        Generatore_DBr.GUIDCentraleTermica = CentraleHHH.GUID
                        Generatore_DBr.Categoria = 0
                        Generatore_DBr.NomeGeneratore = Generatore_XML.NomeGeneratore
                        Generatore_DBr.Priorita = 2
                        Generatore_DBr.boolAlternato = False
                        Generatore_DBr.writeOnDB(Nothing)

                    Else
                        'Pdc Riscaldamento
                        Generatore_XML = New clPompaDiCalore(pFolderTemp, CentraleHHH.GUID, _catGen, CentraleHHH.Servizio)
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(Generatore_XML, idGen, frmI.TetaCutOff)
                        Generatore_DBr.boolReversibile = True
                        If Generatore_XML.NomeGeneratore.Trim = "" Then Generatore_XML.NomeGeneratore = "Nuovo generatore"
                        Generatore_XML.categoria = _catGen
                        If _catGen = 2 Then
                            CType(Generatore_XML, clPompaDiCalore).TipoPompa = 0  'acqua glicole
                        Else
                            CType(Generatore_XML, clPompaDiCalore).TipoPompa = 1   'aria
                        End If
                        Generatore_XML.OggettoIntervento = False
                        Generatore_XML.boolUtilizzaPerAPE = True
                        Generatore_XML.AnnoInstallazione = frmI.Anno
                        Generatore_XML.AnnoCostruzione = frmI.Anno
                        Generatore_XML.AnnoManutenzione = frmI.Anno
                        If lsiida.Find(Centrale.GUID_SI_H).IsIdronico Then
                            'se idronico imposto automaticamente le temperature
                            CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto = 50
                            CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto = 40
                            CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = 45
                            CType(Generatore_XML, clPompaDiCalore).TPozzoCaldo_RISC = 45
                            CType(Generatore_XML, clPompaDiCalore).TPozzoCaldo_ACS = 55
                            CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua
                        Else
                            'se aeraulico imposto automaticamente le temperature
                            CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto = 20
                            CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto = 19
                            CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = 19.5
                            CType(Generatore_XML, clPompaDiCalore).TPozzoCaldo_RISC = 20
                            If CentraleHHH.boolUTA = False Then
                                CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_aria
                            End If
                        End If
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = (CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto + CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto) / 2
                        Generatore_XML.SalvaXML(Generatore_DBr.GUID_XML)
                        Generatore_DBr.Stato = pStatoGeneratori
                        Generatore_DBr.GUIDCentraleTermica = CentraleHHH.GUID
                        Generatore_DBr.Categoria = _catGen
                        Generatore_DBr.NomeGeneratore = Generatore_XML.NomeGeneratore
                        Generatore_DBr.Priorita = 1
                        Generatore_DBr.boolAlternato = False
                        Generatore_DBr.GUIDPDCReversibile = GUID_PDCreversibile_XML
                        Generatore_DBr.writeOnDB(Nothing)
                        'pdc raffrescamento 
                        Generatore_DBr = New clGeneratore_DB(pFolderTemp)
                        Generatore_XML = New clPompaDiCalore(pFolderTemp, CentraleCCC.GUID, _catGen, CentraleCCC.Servizio)
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Raffrescamento(Generatore_XML, idGen, frmI.TetaCutOff)
                        Generatore_DBr.boolReversibile = True
                        If Generatore_XML.NomeGeneratore.Trim = "" Then Generatore_XML.NomeGeneratore = "Nuovo generatore C"
                        Generatore_XML.categoria = _catGen
                        If _catGen = 2 Then
                            CType(Generatore_XML, clPompaDiCalore).TipoPompa = 0  'acqua glicole
                        Else
                            CType(Generatore_XML, clPompaDiCalore).TipoPompa = 1   'aria
                        End If
                        Generatore_XML.OggettoIntervento = False
                        Generatore_XML.boolUtilizzaPerAPE = True
                        Generatore_XML.AnnoInstallazione = frmI.Anno
                        Generatore_XML.AnnoCostruzione = frmI.Anno
                        Generatore_XML.AnnoManutenzione = frmI.Anno
                        Generatore_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        CType(Generatore_XML, clPompaDiCalore).RAFF_SettaTemperatureDefault()

                        If lsiida.Find(Centrale.GUID_SI_H).IsIdronico Then
                            CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua
                        Else
                            If CentraleHHH.boolUTA = False Then
                                CType(Generatore_XML, clPompaDiCalore).FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_aria
                            End If
                        End If
                        CType(Generatore_XML, clPompaDiCalore).TemperaturaMediaProva = (CType(Generatore_XML, clPompaDiCalore).TemperaturaMandataProgetto + CType(Generatore_XML, clPompaDiCalore).TemperaturaRitornoProgetto) / 2
                        Generatore_XML.SalvaXML(Generatore_DBr.GUID_XML)
                        Generatore_DBr.Stato = pStatoGeneratori
                        Generatore_DBr.GUIDCentraleTermica = CentraleCCC.GUID
                        Generatore_DBr.Categoria = _catGen
                        Generatore_DBr.NomeGeneratore = Generatore_XML.NomeGeneratore
                        Generatore_DBr.Priorita = 1
                        Generatore_DBr.boolAlternato = False
                        Generatore_DBr.GUIDPDCReversibile = GUID_PDCreversibile_XML
                        Generatore_DBr.writeOnDB(Nothing)
                        If pBoolInterventoMigliorativo = True Then
                            If pEdificio.CentraliTermiche.Find(pCentrale.GUID) Is Nothing Then
                                pEdificio.CentraliTermiche.Add(pCentrale)
                            End If
                            If pEdificio.CentraliTermiche.Find(CentraleCCC.GUID) Is Nothing Then
                                pEdificio.CentraliTermiche.Add(CentraleCCC)
                            End If
                        End If
                    End If
                    ' Shows the last row written on this path: the backup boiler with soloBackup,
                    ' otherwise the cooling pump.
                    CaricaeMostra_GeneratoriEsistenti(Generatore_DBr.ID)
                Else
                    ' Reached only for a negative idGen, since zero is handled by the dialog
                    ' branch.
                    Exit Function
                End If

            End If
            ' Both plants reload their generators so their in-memory lists include the rows just
            ' written.
            CentraleHHH.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)
            CentraleCCC.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)
        Else
            ' Non-hybrid path. The category check runs before any dialog, and a refused category
            ' ends the call with False.
            If ControlloCategorieVietate(E_CONTROLLO_CATEGORIE_VIETATE.SUL_NUOVO, False) = False Then
                Exit Function 'Categoria vietata
            End If
            If numeroGeneratori() > 0 Then
                Dim boolBloccaInserimento As Boolean = False
                ' When the plant serves both heating and cooling, the cooling check is assigned
                ' second, so its result decides the block.
                If Centrale.Serve_H = True Then boolBloccaInserimento = Centrale.Tipologia_SI_H(ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto
                If Centrale.Serve_C = True Then boolBloccaInserimento = Centrale.Tipologia_SI_C(ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto

                If boolBloccaInserimento = True Then
                    MostraMessaggioDirettoMultiGeneratore(Centrale.Nome)
                    Exit Function
                End If
            End If


            Dim boolIbrido As Boolean = False
            Dim ipdcRisc As Boolean
            Dim ipdcRaff As Boolean
            Dim idBackupIbrido As Integer
            Dim TetaCutOff As Double
            Dim GiaPresente As Boolean
            ' The two flags filled here are passed to the heating dialog's constructor.
            GiaPresentiCategorie(ipdcRisc, ipdcRaff)

            Dim CategoriaGeneratore As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE

            Dim lfunzionamenContemporanero As Boolean
            Dim lparallelo As Boolean
            ' Starts at 2000 and is replaced by the year typed in whichever dialog branch runs.
            Dim lAnnoInstallazione As Integer = 2000
            Dim letersaIbrido As Boolean
            ' Starts at one unit. Values above 1 add copies after the first record.
            Dim lNumeroGeneratoriFisici As Integer = 1

            letersaIbrido = False


            If raffrescamento = True Then

                ' Cooling path: the dialog is built with fixed flags instead of the two category
                ' flags used for heating.
                Using frmraff As New frm_Categoria_Funzionamento_Generatore(False, False, numeroGeneratori, pTipologiaGenerazione, False, True, True)
                    frmraff.Centrale = Centrale
                    'Solitamente ogni generatore ha un suo funzionamento
                    'devo mostrare all'utente solo qeul gruppo precedentemente selezionto con funzionamento monoblocco
                    'mentre se si seleziona un generatore del gruppo precedente allora non è un nuovo gruppo e quindi devo far confermare che tutti quelli del gruppo hanno lo stesso funzionamento
                    'quindi fare vedere direttamente che tutti i parametri sono delgi stessi (GTF funzionamento)
                    'e quindi devo far rispettare che il generatore del gruppo presente sia lo stso GTF e monoblocco
                    'se invece seleziono generatore non in gruppo precedente allora posso scegliere GTF o funzionamento monoblocco

                    'se idGen = 0 sono partito dal pulsanbte nuovo e non devo fare controlli ma selezionare la categoria che mi interessa che sia presente o meno fisicamente in centrale
                    If idGen = 0 AndAlso frmraff.ShowDialog = Windows.Forms.DialogResult.OK Then 'seleziona generatore già presente
                        If idGen > 0 Then  'seleziono generatore per backup in ibrido
                            CategoriaGeneratore = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE  'cioè caldaia per ibrido!
                        Else
                            CategoriaGeneratore = frmraff.categoria
                        End If
                        lfunzionamenContemporanero = frmraff.funzionamentoContemporaneo
                        lparallelo = frmraff.Parallelo
                        lAnnoInstallazione = frmraff.txtAnnoInstallazione.Text
                        lNumeroGeneratoriFisici = Convert.ToInt32(frmraff.NumericUpDown1.Value)
                        ' From here on idGen holds the archive id chosen in the dialog. It drives
                        ' the archive import further down and can be zero if nothing was picked.
                        idGen = frmraff.idGenArchivio
                    Else ' di li esco se sn partito da pulsante nuovo
                        ' With a preset archive id the dialog is not shown. The category is forced
                        ' and only the operating mode and year are taken from the unshown dialog.
                        If idGen > 0 Then
                            If idGen > 0 Then  'seleziono generatore per backup in ibrido
                                CategoriaGeneratore = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE  'cioè caldaia per ibrido!
                            Else
                                CategoriaGeneratore = frmraff.categoria
                            End If
                            lfunzionamenContemporanero = frmraff.funzionamentoContemporaneo
                            lAnnoInstallazione = frmraff.txtAnnoInstallazione.Text
                        Else
                            Exit Function
                        End If

                    End If
                End Using
            Else
                Using frm As New frm_Categoria_Funzionamento_Generatore(ipdcRisc, ipdcRaff, numeroGeneratori, pTipologiaGenerazione, False, False, True)
                    frm.Centrale = Centrale
                    ' Heating path: the dialog is shown only when no archive id was given. It
                    ' supplies the category, parallel and hybrid options, backup archive id,
                    ' cut-off temperature, year, unit count and calculation method.
                    If idGen = 0 AndAlso frm.ShowDialog = Windows.Forms.DialogResult.OK Then 'seleziona generatore già presente
                        CategoriaGeneratore = frm.categoria
                        lfunzionamenContemporanero = frm.funzionamentoContemporaneo
                        lparallelo = frm.Parallelo
                        letersaIbrido = frm.Ibrido
                        idBackupIbrido = frm.idBackupIbrido
                        TetaCutOff = frm.TetaCutOff
                        lAnnoInstallazione = frm.txtAnnoInstallazione.Text
                        lNumeroGeneratoriFisici = Convert.ToInt32(frm.NumericUpDown1.Value)
                        idGen = frm.idGenArchivio
                        pMetodoPerNuovo2013 = frm.Metodo
                        ' Choosing Analitico_B2 or Analitico_B3 clears bool31 on the plant.
                        If frm.Metodo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Or frm.Metodo = clProgetto.METODO_DI_CALCOLO.Analitico_B3 Then
                            Centrale.bool31 = False
                        End If
                    Else
                        ' A preset archive id is accepted only if the dialog reports the given
                        ' category as possible for this plant. Otherwise the call ends with False.
                        If idGen > 0 AndAlso frm.GeneratorePossibile(_catGen) Then
                            CategoriaGeneratore = _catGen
                            lfunzionamenContemporanero = frm.funzionamentoContemporaneo
                            lparallelo = frm.Parallelo
                            letersaIbrido = frm.Ibrido
                            idBackupIbrido = frm.idBackupIbrido
                            TetaCutOff = frm.TetaCutOff
                            lAnnoInstallazione = frm.txtAnnoInstallazione.Text
                            pMetodoPerNuovo2013 = frm.Metodo
                            If frm.Metodo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Or frm.Metodo = clProgetto.METODO_DI_CALCOLO.Analitico_B3 Then
                                Centrale.bool31 = False
                            End If
                        Else
                            Exit Function
                        End If
                    End If
                End Using
            End If

            ' In improvement mode the plant joins the building before its first generator is
            ' registered.
            If pBoolInterventoMigliorativo = True Then
                If pEdificio.CentraliTermiche.Find(pCentrale.GUID) Is Nothing Then
                    pEdificio.CentraliTermiche.Add(pCentrale)
                End If
            End If

            ' RegistroDati_XML receives the row's GUID_XML and the chosen options, and
            ' Generatore_XML is used as its result afterwards. A False return only refreshes the
            ' tree and priority controls, with no row written.
            If RegistroDati_XML(True, Generatore_XML, Generatore_DB.GUID_XML, CategoriaGeneratore, GiaPresente, raffrescamento, idGen, TetaCutOff, lAnnoInstallazione) Then
                ' The archive data is imported here only with an archive id and SkipForm set. The
                ' import routine is chosen by category, and the XML is then saved again.
                If idGen > 0 AndAlso SkipForm Then
                    Select Case CategoriaGeneratore
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(Generatore_XML, idGen, pMetodoPerNuovo2013, 80, 70, 1)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(Generatore_XML, idGen, pMetodoPerNuovo2013, 80, 70, 1)

                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            ' A heat pump is imported from the cooling or the heating archive
                            ' according to the raffrescamento argument. The pump type then follows
                            ' the category: 2 gives 0 and any other value gives 1.
                            If raffrescamento = True Then
                                Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Raffrescamento(Generatore_XML, idGen, TetaCutOff)
                            Else
                                Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(Generatore_XML, idGen, TetaCutOff)
                            End If
                            Generatore_XML.categoria = CategoriaGeneratore
                            If CategoriaGeneratore = 2 Then
                                CType(Generatore_XML, clPompaDiCalore).TipoPompa = 0  'acqua glicole
                            Else
                                CType(Generatore_XML, clPompaDiCalore).TipoPompa = 1   'aria
                            End If
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                            Dim pren_non_riscaldabile As Single
                            Dim pnren_non_riscaldabile As Single
                            Dim kedn As Single
                            ' The district heating import also returns two factors and kedn, which
                            ' are written to the project-wide globals rather than to the
                            ' generator.
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Teleriscaldamento(Generatore_XML, idGen, pren_non_riscaldabile, pnren_non_riscaldabile, kedn)
                            ClGlobal.prog.fpren_TeleRisc_Off = pren_non_riscaldabile
                            ClGlobal.prog.fpnren_TeleRisc_Off = pnren_non_riscaldabile
                            ClGlobal.prog.kem = kedn
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                            Archivi.Elementi.Generatore.ImportaDaArchivio_EnergiaElettrica(Generatore_XML, idGen)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Cogeneratore(Generatore_XML, idGen)
                    End Select


                    ' A missing year falls back to the current year, so the block below then
                    ' always marks the generator.
                    If lAnnoInstallazione <= 0 Then lAnnoInstallazione = Now.Year

                    Generatore_XML.SalvaXML(Generatore_DB.GUID_XML)
                End If
                ' With a positive year the generator is marked as not part of the intervention but
                ' used for the APE, and saved again.
                If lAnnoInstallazione > 0 Then
                    Generatore_XML.OggettoIntervento = False
                    Generatore_XML.boolUtilizzaPerAPE = True
                    Generatore_XML.SalvaXML(Generatore_DB.GUID_XML)
                End If
                Generatore_DB.Stato = pStatoGeneratori
                Generatore_DB.GUIDCentraleTermica = pGUIDCentraleTermica
                Generatore_DB.Categoria = CategoriaGeneratore
                Generatore_DB.NomeGeneratore = Generatore_XML.NomeGeneratore
                ' Priority follows the generators already in the tree. With two nodes present, the
                ' new one gets 3.
                Generatore_DB.Priorita = AdvTree1.Nodes(0).Nodes.Count + 1
                ' Simultaneous operation means not alternating, so the alternation flag is the
                ' negation of the dialog choice.
                Generatore_DB.boolAlternato = Not (lfunzionamenContemporanero)
                Generatore_DB.writeOnDB(Nothing)

                'salvataggio globale delle variabili per aggiornamento grafica 
                'le istruzioni qui sotto vengono inizializzate quando si instazia il generatore su xml.vb
                'e vengono finalmente impostate a false se viene fatto almeno 1 salvataggio su clGeneratoreDB (database del generatore) 
                'Devo fare assegnazione delel variabili siccome dopo questo riempimento c'è anche il tenativo di inserimento della copia
                NuovoGen_guid_xml = Generatore_DB.GUID_XML
                ' These values are taken from the first row before the loop below replaces
                ' Generatore_DB.
                NuovoGen_guid_Centrale = Generatore_DB.GUIDCentraleTermica
                NuovoGen_categoria = Generatore_DB.Categoria

                'INSERIMENTO DELLE PLURIGENERAIZONI
                If lNumeroGeneratoriFisici > 1 Then
                    ' The parallel choice from the dialog decides whether the multi-unit plant
                    ' ignores generator priorities.
                    Centrale.MultiGenerazione_SenzaPrioritaGeneratori = lparallelo
                    ' Each extra unit is a new row with its own XML file holding the same data,
                    ' saved from the same Generatore_XML object. With two nodes in the tree and
                    ' three units, the copies get priorities 4 and 5 after the first unit's 3.
                    For g = 2 To lNumeroGeneratoriFisici
                        Generatore_DB = New clGeneratore_DB(pFolderTemp)
                        Generatore_XML.AnnoCostruzione = lAnnoInstallazione
                        Generatore_XML.AnnoInstallazione = lAnnoInstallazione
                        Generatore_XML.AnnoManutenzione = lAnnoInstallazione
                        Generatore_XML.OggettoIntervento = False
                        Generatore_XML.boolUtilizzaPerAPE = True
                        Generatore_XML.SalvaXML(Generatore_DB.GUID_XML)
                        Generatore_DB.Stato = pStatoGeneratori
                        Generatore_DB.GUIDCentraleTermica = pGUIDCentraleTermica
                        Generatore_DB.Categoria = CategoriaGeneratore
                        Generatore_DB.NomeGeneratore = Generatore_XML.NomeGeneratore
                        Generatore_DB.Priorita = AdvTree1.Nodes(0).Nodes.Count + g - 1
                        Generatore_DB.boolAlternato = Not (lfunzionamenContemporanero)
                        Generatore_DB.writeOnDB(Nothing)
                    Next
                End If

                ' The hybrid backup is registered as category 0 from archive id idBackupIbrido and
                ' year -1. A successful registration switches priority-free multi-generation off,
                ' because the backup relies on priorities.
                If letersaIbrido Then
                    Generatore_DB = New clGeneratore_DB(pFolderTemp)
                    If RegistroDati_XML(True, Generatore_XML, Generatore_DB.GUID_XML, 0, False, False, idBackupIbrido, TetaCutOff, -1) Then
                        Centrale.MultiGenerazione_SenzaPrioritaGeneratori = False
                        If idBackupIbrido > 0 AndAlso SkipForm Then
                            ' As with the main generator, the boiler archive data is imported only
                            ' when an id was chosen and SkipForm is set.
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(Generatore_XML, idBackupIbrido, 0, 80, 70, 1)
                        End If
                        If Generatore_XML.NomeGeneratore.Trim = "" Then Generatore_XML.NomeGeneratore = "Nuovo generatore backup"
                        Generatore_XML.AnnoCostruzione = lAnnoInstallazione
                        Generatore_XML.AnnoInstallazione = lAnnoInstallazione
                        Generatore_XML.AnnoManutenzione = lAnnoInstallazione
                        Generatore_XML.OggettoIntervento = False
                        Generatore_XML.boolUtilizzaPerAPE = True
                        Generatore_XML.SalvaXML(Generatore_DB.GUID_XML)
                        Generatore_DB.Stato = pStatoGeneratori
                        Generatore_DB.GUIDCentraleTermica = Centrale.GUID
                        Generatore_DB.Categoria = 0
                        Generatore_DB.NomeGeneratore = Generatore_XML.NomeGeneratore
                        ' The backup is placed after the main unit and all its copies. Continuing
                        ' the example of two nodes and three units, it gets 2 + 3 + 1 = 6.
                        Generatore_DB.Priorita = AdvTree1.Nodes(0).Nodes.Count + lNumeroGeneratoriFisici + 1 'tengo conto che posso avere un input multigenerazione
                        Generatore_DB.boolAlternato = False
                        Generatore_DB.writeOnDB(Nothing)
                    End If
                End If
                ' Reloads the tree on the last row written: the backup if one was added, else the
                ' last copy or the single generator.
                CaricaeMostra_GeneratoriEsistenti(Generatore_DB.ID)


            Else
                AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()
            End If
        End If
        ' The locals are released before the listener is resumed. The control is then flagged as
        ' modified and True is returned.
        Generatore_DB = Nothing
        Generatore_XML = Nothing
        dataListener.AttivaListener()
        pModificato = True
        Nuovo = True
    End Function

End Class
