' Turns one wizard generator description into a saved generator for a thermal plant room, both as
' an XML file and as a database record. CentraleW_AggiungiGeneratore maps the two water-heater
' types onto the boiler or heat-pump branch and builds the matching XML object. It loads that
' object from the file named by the database record, optionally imports archive data, and applies
' location, temperatures and general data through the three shared helpers. It then adds storage
' where the branch calls for it, saves the XML and writes the record. The helpers take Object and
' rely on late binding, so under On Error Resume Next any member a generator type lacks is skipped
' silently. State is shared through the temperature dictionary keyed by generator GUID, the global
' project and building settings, and the counter returned to the caller.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.Data.SqlServerCe

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits RensaTra.LogicalForm

#Region "Funzioni"

    ''' <summary>
    ''' Returns nGeneratore + 1, and the caller must pass that value into the next call so each
    ''' generator name gets a different suffix. Only the first temperature seen for a GUID is kept
    ''' in diziotemp; a later generator with the same GUID does not overwrite it.
    ''' </summary>
    Private Shared Function CentraleW_AggiungiGeneratore(ByVal gen As clWizardImpianti_Generatore, ByVal priorita As Integer, ByVal nGeneratore As Integer, ByVal GUID_CT As String, ByVal servizio_CT As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, ByVal ui As Edificio.UnitàImmobiliare, ByVal diziotemp As Dictionary(Of String, Single), ByVal dizioAccumuli As Dictionary(Of String, cl_Accumulo), ByVal dizioXMLGen As Dictionary(Of String, String)) As Integer

        ' Any failing statement is skipped and execution continues, so a failed archive import or
        ' property write still ends with the XML saved and the record written.
        On Error Resume Next

        ' The GUID_XML of this record names the XML file that each branch loads and later saves
        ' to.
        Dim genDB As New clGeneratore_DB(ClGlobal.folderTemp)

        ' nGeneratore is ByVal, so only the returned value carries the increment: passing 0 gives
        ' the suffix "_1" and returns 1.
        nGeneratore += 1

        ' Gas/oil water heaters use the boiler branch and heat-pump water heaters use the
        ' heat-pump branch; gen.Tipo keeps the original type for the prospetto31 test.
        Dim modGen As clWizardImpianti_Generatori.E_GENERATORI
        Select Case gen.Tipo
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio : modGen = clWizardImpianti_Generatori.E_GENERATORI.Caldaia
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC : modGen = clWizardImpianti_Generatori.E_GENERATORI.PDC
            Case Else : modGen = gen.Tipo
        End Select

        'GUID temperature
        If Not diziotemp.ContainsKey(gen.GUID) Then
            '137.2 TEMP
            diziotemp.Add(gen.GUID, gen.Tf)
        End If

        'creo generatore
        Select Case modGen
            Case clWizardImpianti_Generatori.E_GENERATORI.Caldaia 'CALDAIA
                Dim gen_XML As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, GUID_CT, servizio_CT, 2000)
                'BARBATRUCCO---->pagina self per situazioni idoneo e autodoc
                If ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W Then
                    ' Lombardia applies only when the building has centralised DHW, the project is
                    ' in Lombardy and the generator serves DHW only.
                    gen_XML.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.LOMBARDIA
                Else
                    gen_XML.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.NAEVLARIX
                End If

                ' prospetto31 applies to gas or oil water heaters, or to heating-only plant rooms
                ' with no centralised DHW and no archive item. When it applies, the method is
                ' forced back to NAEVLARIX even if Lombardia was chosen above.
                gen_XML.prospetto31_GeneratoreDiRelazione = gen.Tipo = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio OrElse (Not ClGlobal.edificio.CENTRALIZZATO_ACS And servizio_CT = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H And gen.idArchivio <= 0)
                If gen_XML.prospetto31_GeneratoreDiRelazione Then
                    gen_XML.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.NAEVLARIX
                    ' The plant room list is indexed with CInt(GUID_CT), so GUID_CT must be a
                    ' numeric string within the list range; otherwise the error is skipped and
                    ' bool31 stays unset. The flag is not persisted here.
                    CType(ClGlobal.edificio.CentraliTermiche, List(Of cl_CentraleTermica))(CInt(GUID_CT)).bool31 = True
                    'lo salvero' dopo
                End If

                ' Loading comes before the archive import, and the helpers run after it, so helper
                ' values override archive values and archive values override what was loaded.
                gen_XML.CaricaDaXML(genDB.GUID_XML, GUID_CT)
                If gen.idArchivio > 0 Then
                    ' A zero or negative idArchivio means there is no archive item, and the loaded
                    ' values are kept.
                    Elementi.Generatore.ImportaDaArchivio_Caldaia(gen_XML, gen.idArchivio, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
                End If

                'UBICAZIONE
                ImpostaUbicazione(gen, gen_XML)
                'TEMPERATURE
                ImpostaTemperatureGeneratore(gen_XML, gen.Tf, gen.Tr)
                'DATI GENERALI
                ImpostaDatiGeneratore(gen_XML, nGeneratore)

                'controlla Pot forn ACS per gruppo termico w
                If gen_XML.Fi_gn_Pn_SempW = 0 Then
                    ' A zero DHW nominal power falls back to the heating nominal power.
                    gen_XML.Fi_gn_Pn_SempW = gen_XML.Fi_gn_Pn_Semp
                End If

                'controlla pot min forn ACS per gruppo termico in modu
                If gen_XML.Fi_gn_Pn_SempMINW = 0 Then
                    ' A zero DHW minimum power takes the heating minimum, or 30% of nominal when
                    ' that is zero too: 24 kW nominal gives 7.2 kW.
                    If gen_XML.Fi_gn_Pn_SempMIN <> 0 Then
                        gen_XML.Fi_gn_Pn_SempMINW = gen_XML.Fi_gn_Pn_SempMIN
                    Else
                        gen_XML.Fi_gn_Pn_SempMINW = gen_XML.Fi_gn_Pn_Semp * 0.3
                    End If
                End If

                'LOMBARDIA W
                If gen_XML.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.LOMBARDIA AndAlso gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W Then
                    'Ehi W applica Lombardia
                    If gen_XML.Fi_gn_PnW > 0 Then gen_XML.Fi_gn_Pn = gen_XML.Fi_gn_PnW
                    ' Pn is first replaced by the DHW power if that is positive, then Pint is 30%
                    ' of it: a PnW of 20 gives Pn 20 and Pint 6.
                    If gen_XML.Fi_gn_Pn > 0 Then gen_XML.Fi_gn_Pint = gen_XML.Fi_gn_Pn * 0.3

                    ' The standing loss is always recomputed, while the efficiencies are computed
                    ' only when zero, so archive efficiencies are kept.
                    gen_XML.Fi_gn_l_P0 = gen_XML.Calcola_Fi_gn_l_Po(ClGlobal.prog.IsLombardia)
                    If gen_XML.Eta_gn_Pn = 0 Then gen_XML.Eta_gn_Pn = gen_XML.Calcola_Eta_gn_Pn(ClGlobal.prog.IsLombardia)
                    If gen_XML.Eta_gn_Pint = 0 Then gen_XML.Eta_gn_Pint = gen_XML.Calcola_Eta_gn_Pint(ClGlobal.prog.IsLombardia)
                End If

                'AGGIUNGO ACCUMULO
                gen_XML = AggiungiAccumulo(gen, GUID_CT, diziotemp, dizioAccumuli, dizioXMLGen, genDB, gen_XML)

                ' Saving comes after AggiungiAccumulo because it returns the object that is
                ' reassigned, so saving earlier would lose its storage changes.
                gen_XML.SalvaXML(genDB.GUID_XML)
                ' The name is read after ImpostaDatiGeneratore, so the record carries the "_n"
                ' suffix.
                genDB.NomeGeneratore = gen_XML.NomeGeneratore
                genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE

            Case clWizardImpianti_Generatori.E_GENERATORI.Biomassa 'BIOMASSA
                ' Biomass follows the boiler sequence but has no method choice and no DHW power
                ' fallbacks.
                Dim gen_XML As New clGeneratore_Biomassa(ClGlobal.folderTemp, GUID_CT, servizio_CT)
                gen_XML.CaricaDaXML(genDB.GUID_XML, GUID_CT)
                If gen.idArchivio > 0 Then
                    Elementi.Generatore.ImportaDaArchivio_Biomassa(gen_XML, gen.idArchivio, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)

                End If

                'UBICAZIONE
                ImpostaUbicazione(gen, gen_XML)
                'TEMPERATURE
                ImpostaTemperatureGeneratore(gen_XML, gen.Tf, gen.Tr)
                'DATI GENERALI
                ImpostaDatiGeneratore(gen_XML, nGeneratore)

                'AGGIUNGO ACCUMULO
                gen_XML = AggiungiAccumulo(gen, GUID_CT, diziotemp, dizioAccumuli, dizioXMLGen, genDB, gen_XML)

                gen_XML.SalvaXML(genDB.GUID_XML)
                genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                genDB.NomeGeneratore = gen_XML.NomeGeneratore
            Case clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico
                ' The electric boiler has no archive import, temperatures or storage; its power
                ' comes from the wizard and its efficiency is fixed at 0.75.
                Dim gen_XML As New clGeneratore_EnergiaElettrica(ClGlobal.folderTemp, GUID_CT, servizio_CT)
                gen_XML.CaricaDaXML(genDB.GUID_XML, GUID_CT)
                gen_XML.PUtileNominale = gen.Potenza
                gen_XML.Combustibile = "Energia elettrica"
                gen_XML.cmbTipoGeneratore = 1
                gen_XML.EtaGn = 0.75

                'UBICAZIONE
                ImpostaUbicazione(gen, gen_XML)
                'DATI GENERALI
                ImpostaDatiGeneratore(gen_XML, nGeneratore)

                gen_XML.SalvaXML(genDB.GUID_XML)
                genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                genDB.NomeGeneratore = gen_XML.NomeGeneratore
            Case clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione 'COGENERATORI
                ' Unlike the other branches, the cogenerator is built with the generator's own
                ' services rather than the plant room service.
                Dim gen_XML As New clCogeneratori(ClGlobal.folderTemp, GUID_CT, gen.Servizi)
                gen_XML.Descrizione = gen.Nome
                gen_XML.CaricaDaXML(genDB.GUID_XML, GUID_CT)

                ' The import runs whatever the value of idArchivio, unlike the other branches,
                ' which check it first.
                Generatore.ImportaDaArchivio_Cogeneratore(gen_XML, gen.idArchivio)

                'TEMPERATURE
                ImpostaTemperatureGeneratore(gen_XML, gen.Tf, gen.Tr)
                'DATI GENERALI
                ImpostaDatiGeneratore(gen_XML, nGeneratore)
                'UBICAZIONE
                ImpostaUbicazione(gen, gen_XML)

                ' These repeat the helper's writes to the first cogenerator unit; the list must
                ' hold at least one unit, or the errors are skipped and nothing is set.
                gen_XML.Cogeneratori(0).T_CG_out_max = gen.Tf
                gen_XML.Cogeneratori(0).T_d_out_avg = gen.Tr

                gen_XML.Cogeneratori(0).Servizio = gen.Servizi
                gen_XML.Cogeneratori(0).GUID_appartenenza = GUID_CT

                gen_XML.SalvaXML(genDB.GUID_XML)
                genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                genDB.NomeGeneratore = gen_XML.NomeGeneratore

            Case clWizardImpianti_Generatori.E_GENERATORI.PDC, clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC 'POMPE DI CALORE
                ' Both heat-pump types share this branch; the object starts in the compression
                ' category, and the record's category is chosen later from PompaElettrica.
                Dim gen_XML As New clPompaDiCalore(ClGlobal.folderTemp, GUID_CT, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, servizio_CT)
                gen_XML.CaricaDaXML(genDB.GUID_XML, GUID_CT)

                If gen.idArchivio > 0 Then
                    Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(gen_XML, gen.idArchivio, -1000)
                    ' The archive service is replaced by the plant room service only when the room
                    ' is heating-only (H); in any other mismatch the archive service stays.
                    If servizio_CT <> gen_XML.Servizio Then
                        If servizio_CT = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                            gen_XML.Servizio = servizio_CT
                        End If
                    End If

                End If

                'UBICAZIONE
                ImpostaUbicazione(gen, gen_XML)
                'TEMPERATURE
                ImpostaTemperatureGeneratore(gen_XML, gen.Tf, gen.Tr)
                'DATI GENERALI
                ImpostaDatiGeneratore(gen_XML, nGeneratore)

                'RISCORPORO PDC
                gen_XML.TPozzoCaldo_RISC = gen.Tf
                ' The heating sink temperature follows the wizard supply temperature, while the
                ' DHW sink is fixed at 55.
                gen_XML.TPozzoCaldo_ACS = 55

                'AGGIUNGO ACCUMULO
                gen_XML = AggiungiAccumulo(gen, GUID_CT, diziotemp, dizioAccumuli, dizioXMLGen, genDB, gen_XML)
                'aggiorno bool free cooling su pod caldo e su pdc
                If gen_XML.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua AndAlso Not gen_XML.boolHoAccumulo_2013 Then
                    ' A water-source pump that AggiungiAccumulo left without storage gets the
                    ' with-storage heating sink type.
                    gen_XML.TipoPozzoCaldo_RISC = clPompaDiCalore.e_Tipo_PozzoCaldo.Con_Accumulo
                End If

                ' The simplified COP table is rebuilt before saving, so the saved file includes
                ' it, and only when that calculation is selected.
                If gen_XML.CalcoloSemplificatoCopGue Then gen_XML.CreaTabellaCalcoloSemplificato()
                gen_XML.SalvaXML(genDB.GUID_XML)
                ' Electric pumps are recorded as vapour compression and all others as direct-fired
                ' absorption.
                If gen_XML.PompaElettrica Then
                    genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Else
                    genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                End If

                genDB.NomeGeneratore = gen_XML.NomeGeneratore

            Case clWizardImpianti_Generatori.E_GENERATORI.Geotermia 'GEOTERMIA
                ' The geothermal source uses the heat-pump class with fixed source and ground
                ' settings and no storage step.
                Dim gen_XML As New clPompaDiCalore(ClGlobal.folderTemp, GUID_CT, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, servizio_CT)
                gen_XML.CaricaDaXML(genDB.GUID_XML, GUID_CT)
                If gen.idArchivio > 0 Then
                    Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(gen_XML, gen.idArchivio, -1000)

                    If servizio_CT <> gen_XML.Servizio Then
                        If servizio_CT = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                            gen_XML.Servizio = servizio_CT
                        End If
                    End If

                End If

                'UBICAZIONE
                ImpostaUbicazione(gen, gen_XML)
                'TEMPERATURE
                ImpostaTemperatureGeneratore(gen_XML, gen.Tf, gen.Tr)
                'DATI GENERALI
                ImpostaDatiGeneratore(gen_XML, nGeneratore)

                'RISCORPORO PDC
                gen_XML.TPozzoCaldo_RISC = gen.Tf
                gen_XML.TPozzoCaldo_ACS = 55
                ' These defaults override any archive values: water source, soil type, burial
                ' depth 1.5 and ground temperature not known.
                gen_XML.FonteEnergia = clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                gen_XML.TipoTerreno = clProgetto.E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_umida
                gen_XML.QuotaInterramento = 1.5
                gen_XML.ConoscoTemperaturaTerreno = False

                gen_XML.SalvaXML(genDB.GUID_XML)
                If gen_XML.PompaElettrica Then
                    genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Else
                    genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                End If
                genDB.NomeGeneratore = gen_XML.NomeGeneratore

            Case clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento 'TELERISCALDAMENTO
                Dim gen_XML As New clTeleriscaldamento(ClGlobal.folderTemp, GUID_CT, servizio_CT)
                gen_XML.CaricaDaXML(genDB.GUID_XML, GUID_CT)

                If gen.idArchivio > 0 Then
                    Dim fpren As Single, fpnren As Single, kem As Single
                    ' The archive returns the three factors through ByRef arguments, and they are
                    ' stored on the project, so the last district-heating generator imported sets
                    ' them for the whole project.
                    Generatore.ImportaDaArchivio_Teleriscaldamento(gen_XML, gen.idArchivio, fpren, fpnren, kem)

                    ClGlobal.prog.fpren_TeleRisc_Off = fpren
                    ClGlobal.prog.fpnren_TeleRisc_Off = fpnren
                    ClGlobal.prog.kem = kem
                End If

                ' The wizard power is converted to Double for fiss.
                gen_XML.fiss = CDbl(gen.Potenza)

                'UBICAZIONE
                ImpostaUbicazione(gen, gen_XML)

                'DATI GENERALI
                ImpostaDatiGeneratore(gen_XML, nGeneratore)

                gen_XML.SalvaXML(genDB.GUID_XML)
                genDB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                genDB.NomeGeneratore = gen_XML.NomeGeneratore

        End Select

        ' A type that matches no branch still reaches here, so a record is written with no
        ' category or name set.
        genDB.GUIDCentraleTermica = GUID_CT
        genDB.Priorita = priorita
        ' Generators added by the wizard are never alternating.
        genDB.boolAlternato = False

        genDB.writeOnDB(Nothing)
        ' The incremented counter goes back to the caller for the next generator.
        Return nGeneratore

    End Function


    ''' <summary>
    ''' Both type branches use the same mapping: INTERNO→2, ESTERNO→0, CENTRALE→1; any other
    ''' installation value leaves Ubicazione unchanged. Except for heat pumps, the combo location
    ''' copies Ubicazione, and cmbF2 is 0 for central or external installation and 1 otherwise, so
    ''' INTERNO gives Ubicazione 2 and cmbF2 1.
    ''' </summary>
    Private Shared Sub ImpostaUbicazione(ByVal gen As clWizardImpianti_Generatore, ByRef generatoreXML As Object)
        On Error Resume Next
        If TypeOf generatoreXML Is clGeneratore_Gas_CombustibileFossile Then
            Select Case gen.installazione
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO : generatoreXML.Ubicazione = 2
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO : generatoreXML.Ubicazione = 0
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE : generatoreXML.Ubicazione = 1
            End Select
        Else
            Select Case gen.installazione
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO : generatoreXML.Ubicazione = 2
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO : generatoreXML.Ubicazione = 0
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE : generatoreXML.Ubicazione = 1
            End Select
        End If
        If TypeOf generatoreXML IsNot clPompaDiCalore Then
            generatoreXML.cmbUbicazioneGeneratore = generatoreXML.Ubicazione
            generatoreXML.cmbF2 = IIf(gen.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE Or gen.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO, 0, 1)

        End If
    End Sub

    ''' <summary>
    ''' Cogenerators take the temperatures on their first unit. Other generators set supply and
    ''' return, and the test mean is their average read back from the properties, so 70 and 50 give
    ''' 60.
    ''' </summary>
    Private Shared Sub ImpostaTemperatureGeneratore(ByRef generatoreXML As Object, ByVal Tf As Single, ByVal Tr As Single)
        On Error Resume Next
        If TypeOf generatoreXML Is clCogeneratori Then
            generatoreXML.Cogeneratori(0).T_CG_out_max = Tf
            generatoreXML.Cogeneratori(0).T_d_out_avg = Tr
        Else
            generatoreXML.TemperaturaMandataProgetto = Tf
            generatoreXML.TemperaturaRitornoProgetto = Tr
            generatoreXML.TemperaturaMediaProva = (generatoreXML.TemperaturaMandataProgetto + generatoreXML.TemperaturaRitornoProgetto) / 2
        End If
    End Sub

    ''' <summary>
    ''' The suffix is appended to the existing name, so "Caldaia" with nGeneratore 2 becomes
    ''' "Caldaia_2", and a second call would append again. The installation and construction years
    ''' both take the project construction year, and the maintenance year takes the current year
    ''' from the system clock.
    ''' </summary>
    Private Shared Sub ImpostaDatiGeneratore(ByRef generatoreXML As Object, ByVal nGeneratore As Integer)
        On Error Resume Next

        With generatoreXML
            .NomeGeneratore += "_" & nGeneratore.ToString


            .boolUtilizzaPerAPE = True
            .AnnoInstallazione = ClGlobal.prog.AnnoCostruzione
            .AnnoManutenzione = Now.Year
            .AnnoCostruzione = ClGlobal.prog.AnnoCostruzione
            .Locked = False

        End With
    End Sub

#End Region

#Region "Aggiungi ZONA INVERNALE"

#End Region

#Region " ACS "


#End Region


End Class
