' Turns one wizard generator entry into a stored generator for a central plant. A generator record
' object is created over the temporary folder, and a type-specific generator object is built and
' loaded from that record's XML. That object is filled from the archive entry and from the
' wizard's temperatures, location and storage, then saved back to the same XML. The record is then
' tagged with category, name, plant GUID and priority and written to the database. The caller's
' dictionaries are shared across calls: one keeps each wizard generator's first supply
' temperature, one links reversible heat pumps to new GUIDs, and two are handed on to
' AggiungiAccumulo.
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms

Imports RensaTra.MessageBoxes
Imports LOGICAL.ArchivioBase
Imports RensaTra
Imports LOGICAL.Archivio
Imports System.Data.SqlServerCe
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports LOGICAL.ControlliBase

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports System.Xml.Serialization

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits LogicalForm

#Region "Gen"

    ''' <summary>
    ''' Returns nGeneratore plus one when the entry has an archive id, otherwise the value passed
    ''' in, so a caller looping over generators can thread the counter through each call. gen is
    ''' modified in place: several branches overwrite its Tf and Tr before they are applied.
    ''' </summary>
    Private Shared Function CentraleH_HW_AggiungiGeneratore(ByVal gen As clWizardImpianti_Generatore, ByVal nGeneratore As Integer,
                                                    ByVal priorita As Integer, ByVal GUID_CT As String,
                                                            DizionarioGUIDW As Dictionary(Of String, String),
                                                            dizioTemp As Dictionary(Of String, Single),
                                                            dizioAccumuli As Dictionary(Of String, cl_Accumulo),
                                                            dizioXMLGen As Dictionary(Of String, String)) As Integer
        ' With this in effect, any statement that throws is skipped and the next one runs, so a
        ' failed archive import or XML load still leads to a saved XML and a database write with
        ' whatever values were set.
        On Error Resume Next

        ' Holds the type used to pick the branch below; it starts as gen.Tipo and may be remapped,
        ' while gen.Tipo itself is left unchanged.
        Dim tipoA As Integer

        ' Entries with no archive id produce nothing. A negative id passes this test, but branches
        ' guarded by idArchivio > 0 then skip the archive import and keep only the values loaded
        ' from XML and set here.
        If gen.idArchivio <> 0 Then
            ' The record object supplies GUID_XML, the key every branch uses both to load and to
            ' save the generator's XML, and it is the object finally written to the database.
            Dim gdb As New Archivi.clGeneratore_DB(ClGlobal.folderTemp)
            ' Incremented before the branch so ImpostaDatiGeneratore receives this generator's own
            ' ordinal, e.g. 1 for the first entry when the caller starts from 0.
            nGeneratore += 1
            tipoA = gen.Tipo
            ' Computed from the unmapped type, so the heat pump branches still know the entry was
            ' originally a boiler after tipoA is remapped below.
            Dim boolH2W = (tipoA = Archivi.clGeneratore_2013.E_TIPO_GENERATORE.Boiler)
            If tipoA = Archivi.clGeneratore_2013.E_TIPO_GENERATORE.PDC_INVERTER _
                OrElse tipoA = Archivi.clGeneratore_2013.E_TIPO_GENERATORE.PDC_ON_OFF Then
                ' Inverter and on/off heat pump types are redirected by generation system; a
                ' system not listed here leaves tipoA as the heat pump type.
                Select Case gen.Sistema
                    Case clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.CaldaiaAcqua
                        tipoA = Archivi.clGeneratore_2013.E_TIPO_GENERATORE.BOLLER
                    Case clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua
                        tipoA = Archivi.clGeneratore_2013.E_TIPO_GENERATORE.ChillerReversibile
                    Case clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.CaldaiaAria
                        tipoA = Archivi.clGeneratore_2013.E_TIPO_GENERATORE.HeatLogic
                    Case clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria
                        tipoA = Archivi.clGeneratore_2013.E_TIPO_GENERATORE.ChillerReversibile
                End Select
            ElseIf tipoA = clWizardImpianti_Generatore.E_TIPO_GENERATORE.Cogeneratore _
            OrElse tipoA = clWizardImpianti_Generatore.E_TIPO_GENERATORE.Micro_cogeneratore Then
                ' Both cogeneration kinds share one branch.
                tipoA = clWizardImpianti_Generatore.E_TIPO_GENERATORE.Cogeneratore
            End If

            ' Only the first temperature seen for a GUID is kept, and it is the value before any
            ' branch overrides gen.Tf: a stove entry with Tf 70 is recorded as 70 even though it
            ' is then built with 20.
            If Not dizioTemp.ContainsKey(gen.GUID) Then
                dizioTemp.Add(gen.GUID, gen.Tf)
            End If

            Select Case tipoA
                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.Cogeneratore
                    ' Cogeneration: the archive data is imported, then the first unit's maximum
                    ' outlet and average outlet temperatures are forced to the wizard's Tf and Tr,
                    ' and the unit is tied to this plant's GUID and services.
                    Dim gen1 As New clCogeneratori(ClGlobal.folderTemp, GUID_CT, gen.Servizi)
                    gen1.Descrizione = gen.Nome
                    gen1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    Archivi.Elementi.Generatore.ImportaDaArchivio_Cogeneratore(gen1, gen.idArchivio)
                    ImpostaTemperatureGeneratore(gen1, gen.Tf, gen.Tr)
                    ImpostaDatiGeneratore(gen1, nGeneratore)
                    ImpostaUbicazione(gen, gen1)
                    ' Item(0) must exist after the import; if it does not, each of these
                    ' assignments fails and is skipped.
                    gen1.Cogeneratori.Item(0).T_CG_out_max = gen.Tf
                    gen1.Cogeneratori.Item(0).T_d_out_avg = gen.Tr
                    gen1.Cogeneratori.Item(0).Servizio = gen.Servizi
                    gen1.Cogeneratori.Item(0).GUID_appartenenza = GUID_CT
                    gen1.SalvaXML(gdb.GUID_XML)

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    gdb.NomeGeneratore = gen1.NomeGeneratore

                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.TERMOCAMINO
                    ' Stove branch: built as a fossil-fuel gas generator, imported from the
                    ' archive, then always given a supply of 20 and a return of 19 whatever the
                    ' wizard held.
                    Dim g1 As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, GUID_CT, gen.Servizi, 2000)
                    g1.Descrizione = gen.Nome
                    g1.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.UNI_10348_2016
                    ' True only when the building's domestic hot water is not centralized and the
                    ' entry serves hot water alone; And evaluates both sides.
                    g1.prospetto31_GeneratoreDiRelazione = ClGlobal.edificio.CENTRALIZZATO_ACS = False And gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W
                    g1.CaricaDaXML(gdb.GUID_XML, GUID_CT)

                    Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(g1, gen.idArchivio, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, clGeneratore_Gas_CombustibileFossile.E_MODULO.TUTTI)

                    gen.Tf = 20
                    gen.Tr = 19

                    ImpostaTemperatureGeneratore(g1, gen.Tf, gen.Tr)
                    ImpostaDatiGeneratore(g1, nGeneratore)

                    ImpostaUbicazione(gen, g1)
                    g1.SalvaXML(gdb.GUID_XML)

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    gdb.NomeGeneratore = g1.NomeGeneratore

                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.IndeterminatoElettrico
                    ' Electric generator: no archive import; power comes straight from the wizard
                    ' and efficiency is fixed at 1.0, so useful output equals input energy.
                    Dim gen1 As New clGeneratore_EnergiaElettrica(ClGlobal.folderTemp, GUID_CT, gen.Servizi)
                    gen1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    gen1.PUtileNominale = gen.Potenza
                    gen1.Combustibile = "Energia elettrica"
                    gen1.cmbTipoGeneratore = Archivi.clGeneratore_EnergiaElettrica.E_TIPO_GENERATORE.RISCALDAMENTO
                    Dim gen_elett As Archivi.clGeneratore_EnergiaElettrica
                    gen_elett = gen1
                    gen_elett.EtaGn = 1.0
                    ImpostaUbicazione(gen, gen1)
                    ImpostaDatiGeneratore(gen1, nGeneratore)
                    gen1.SalvaXML(gdb.GUID_XML)

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    gdb.NomeGeneratore = gen1.NomeGeneratore

                ' Traditional boiler: same setup as the stove but keeps the wizard's temperatures
                ' and, unlike the stove and condensing branches, attaches storage through
                ' AggiungiAccumulo.
                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.Caldaia_CondensaTradievlarixAcquaTubi
                    Dim g1 As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, GUID_CT, gen.Servizi, 2000)
                    g1.Descrizione = gen.Nome
                    g1.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.UNI_10348_2016
                    g1.prospetto31_GeneratoreDiRelazione = ClGlobal.edificio.CENTRALIZZATO_ACS = False And gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W
                    g1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    If gen.idArchivio > 0 Then _
                    Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(g1, gen.idArchivio, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, clGeneratore_Gas_CombustibileFossile.E_MODULO.TUTTI)

                    ' Missing hot-water nominal values fall back to the general ones; a missing
                    ' hot-water minimum falls back to the general minimum, or else to 30% of
                    ' nominal, e.g. nominal 24 with no minimum gives 7.2.
                    If g1.Fi_gn_Pn_SempW = 0 Then
                        g1.Fi_gn_Pn_SempW = g1.Fi_gn_Pn_Semp
                    End If

                    If g1.Fi_gn_Pn_SempMINW = 0 Then
                        If g1.Fi_gn_Pn_SempMIN <> 0 Then
                            g1.Fi_gn_Pn_SempMINW = g1.Fi_gn_Pn_SempMIN
                        Else
                            g1.Fi_gn_Pn_SempMINW = g1.Fi_gn_Pn_Semp * 0.3
                        End If
                    End If

                    ImpostaTemperatureGeneratore(g1, gen.Tf, gen.Tr)
                    ImpostaDatiGeneratore(g1, nGeneratore)

                    ImpostaUbicazione(gen, g1)

                    ' The result of AggiungiAccumulo replaces g1, so whatever object it returns is
                    ' the one saved; it also receives the shared temperature, storage and XML
                    ' dictionaries.
                    g1 = AggiungiAccumulo(gen, GUID_CT, dizioTemp, dizioAccumuli, dizioXMLGen, gdb, g1)

                    g1.SalvaXML(gdb.GUID_XML)

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    gdb.NomeGeneratore = g1.NomeGeneratore

                ' Condensing boiler: like the traditional boiler but without storage and with
                ' supply and return fixed at 20 and 19.
                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.Caldaia_CondensaACondensazione
                    Dim g1 As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, GUID_CT, gen.Servizi, 2000)
                    g1.Descrizione = gen.Nome
                    g1.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.UNI_10348_2016
                    g1.prospetto31_GeneratoreDiRelazione = ClGlobal.edificio.CENTRALIZZATO_ACS = False And gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W
                    g1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    If gen.idArchivio > 0 Then _
                    Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(g1, gen.idArchivio, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, clGeneratore_Gas_CombustibileFossile.E_MODULO.TUTTI)
                    gen.Tf = 20
                    gen.Tr = 19
                    ImpostaTemperatureGeneratore(g1, gen.Tf, gen.Tr)
                    ImpostaDatiGeneratore(g1, nGeneratore)
                    ImpostaUbicazione(gen, g1)
                    g1.SalvaXML(gdb.GUID_XML)

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    gdb.NomeGeneratore = g1.NomeGeneratore

                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.PDCMonoblocco,
                     clWizardImpianti_Generatore.E_TIPO_GENERATORE.HeatLogic

                    ' Monobloc and HeatLogic heat pumps: the archive's service is replaced by the
                    ' wizard's only when the wizard asks for heating alone; any other mismatch
                    ' keeps the archive's service.
                    Dim gen1 As New clPompaDiCalore(ClGlobal.folderTemp, GUID_CT, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen.Servizi)
                    gen1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    If gen.idArchivio > 0 Then
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(gen1, gen.idArchivio, -1000)
                        If gen.Servizi <> gen1.Servizio Then
                            If gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.H Then
                                gen1.Servizio = gen.Servizi
                            End If
                        End If
                    End If
                    ' An entry originally typed Boiler gets 35/20; other entries on an air system
                    ' get 20/19; all remaining ones keep the wizard's temperatures.
                    If boolH2W Then
                        gen.Tf = 35.0
                        gen.Tr = 20.0
                    Else
                        If gen.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria Then
                            gen.Tf = 20
                            gen.Tr = 19
                        End If
                    End If

                    ImpostaTemperatureGeneratore(gen1, gen.Tf, gen.Tr)
                    ImpostaDatiGeneratore(gen1, nGeneratore)
                    ImpostaUbicazione(gen, gen1)
                    gen1 = AggiungiAccumulo(gen, GUID_CT, dizioTemp, dizioAccumuli, dizioXMLGen, gdb, gen1)
                    ' Checked after AggiungiAccumulo so a storage attached there is taken into
                    ' account: a water heat pump still without storage gets the no-storage hot
                    ' sink type.
                    If gen1.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua AndAlso gen1.boolHoAccumulo_2013 = False Then _
                    gen1.TipoPozzoCaldo_RISC = Archivi.clPompaDiCalore.e_Tipo_PozzoCaldo.Senza_Accumulo
                    ' The heating hot sink follows the supply temperature just decided; the
                    ' hot-water sink is fixed at 55.
                    gen1.TPozzoCaldo_RISC = gen.Tf
                    gen1.TPozzoCaldo_ACS = 55
                    ' The simplified-calculation table is built before SalvaXML so it is part of
                    ' the saved XML.
                    If gen1.CalcoloSemplificatoCopGue Then
                        gen1.CreaTabellaCalcoloSemplificato()
                    End If

                    gen1.SalvaXML(gdb.GUID_XML)

                    If gen1.PompaElettrica Then
                        gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    Else
                        gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    End If

                    gdb.NomeGeneratore = gen1.NomeGeneratore

                    ' A unit that also cools is marked reversible with a fresh GUID, and the
                    ' wizard GUID is mapped to it; if the wizard GUID is already mapped, the first
                    ' mapping stays and the new GUID is stored only on this record.
                    If gen.ServeC Then
                        gdb.boolReversibile = True
                        gdb.GUIDPDCReversibile = Guid.NewGuid().ToString()
                        If Not (DizionarioGUIDW.ContainsKey(gen.GUID)) Then
                            DizionarioGUIDW.Add(gen.GUID, gdb.GUIDPDCReversibile)
                        End If
                    End If

                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.PDC_SOLO_C
                    ' Cooling-only heat pump: set up like the monobloc branch, but with a ground
                    ' source fixed to unconsolidated clay or silt soil, a burial depth of 1.5 and
                    ' the ground temperature treated as unknown.
                    Dim gen1 As New clPompaDiCalore(ClGlobal.folderTemp, GUID_CT, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen.Servizi)
                    gen1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    If gen.idArchivio > 0 Then
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(gen1, gen.idArchivio, -1000)
                        If gen.Servizi <> gen1.Servizio Then
                            If gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.H Then
                                gen1.Servizio = gen.Servizi
                            End If
                        End If
                    End If
                    ' Only boiler-origin entries are overridden here; air systems keep the wizard
                    ' temperatures, unlike the branch above.
                    If boolH2W Then
                        gen.Tf = 35.0
                        gen.Tr = 20.0
                    End If
                    ImpostaTemperatureGeneratore(gen1, gen.Tf, gen.Tr)
                    ImpostaDatiGeneratore(gen1, nGeneratore)
                    ImpostaUbicazione(gen, gen1)
                    gen1 = AggiungiAccumulo(gen, GUID_CT, dizioTemp, dizioAccumuli, dizioXMLGen, gdb, gen1)
                    ' The no-storage hot sink is chosen from the wizard's storage id, not from the
                    ' heat pump's own storage flag.
                    If gen.idAccumulo = 0 Then _
                    gen1.TipoPozzoCaldo_RISC = Archivi.clPompaDiCalore.e_Tipo_PozzoCaldo.Senza_Accumulo
                    gen1.TPozzoCaldo_RISC = gen.Tf
                    gen1.TPozzoCaldo_ACS = 55
                    gen1.FonteEnergia = Archivi.clPompaDiCalore.E_FonteEnergia.Terreno
                    gen1.TipoTerreno = Archivi.clProgetto.E_TIPO_TERRENO.Materiale_non_consolidato_o_argilla_o_limo_umidi
                    gen1.QuotaInterramento = 1.5
                    gen1.ConoscoTemperaturaTerreno = False
                    ' A zero wizard supply temperature falls back to the generator's design supply
                    ' temperature.
                    If gen1.TPozzoCaldo_RISC = 0 Then
                        gen1.TPozzoCaldo_RISC = gen1.TemperaturaMandataProgetto
                    End If
                    If gen1.TPozzoCaldo_ACS = 0 Then
                        gen1.TPozzoCaldo_ACS = 55
                    End If

                    gen1.SalvaXML(gdb.GUID_XML)

                    If gen1.PompaElettrica Then
                        gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    Else
                        gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    End If

                    gdb.NomeGeneratore = gen1.NomeGeneratore

                    If gen.ServeC Then
                        gdb.boolReversibile = True
                        gdb.GUIDPDCReversibile = Guid.NewGuid().ToString()
                        If Not (DizionarioGUIDW.ContainsKey(gen.GUID)) Then
                            DizionarioGUIDW.Add(gen.GUID, gdb.GUIDPDCReversibile)
                        End If
                    End If

                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.Teleriscaldamento
                    Dim fpren As Single, fpnren As Single, kem As Single
                    ' District heating: the archive import also yields primary energy factors and
                    ' kem, which are stored on the global project rather than on this generator.
                    Dim gen1 As New clTeleriscaldamento(ClGlobal.folderTemp, GUID_CT, gen.Servizi)
                    gen1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    ' These globals are written only for entries with a positive archive id, so
                    ' the last such district-heating entry processed sets them for the whole
                    ' project.
                    If gen.idArchivio > 0 Then
                        Archivi.Elementi.Generatore.ImportaDaArchivio_Teleriscaldamento(gen1, gen.idArchivio, fpren, fpnren, kem)
                        ClGlobal.prog.fpren_TeleRisc_Off = fpren
                        ClGlobal.prog.fpnren_TeleRisc_Off = fpnren
                        ClGlobal.prog.kem = kem
                    End If
                    gen1.chknonConoscoFattorePerdita = False

                    ' Location is mapped from the wizard's installation before ImpostaUbicazione
                    ' runs, as it does in the other branches.
                    Select Case gen.installazione
                        Case clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO
                            gen1.Ubicazione = Archivi.clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.Esterno
                        Case clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE
                            gen1.Ubicazione = Archivi.clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.ESTERNO
                        Case clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO
                            gen1.Ubicazione = Archivi.clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.INTERNO
                    End Select

                    ImpostaTemperatureGeneratore(gen1, gen.Tf, gen.Tr)
                    ImpostaDatiGeneratore(gen1, nGeneratore)
                    ImpostaUbicazione(gen, gen1)
                    ' fiss is set from the wizard power before SetPn and read back after it, so
                    ' the loss formula uses whatever value fiss holds once SetPn has run.
                    gen1.fiss = gen.Potenza
                    gen1.chknonConoscoFattorePerdita = True
                    gen1.Theta_a_ss = 15
                    gen1.Thetass_w_AVG = 70
                    gen1.Kss_env = 0.3
                    gen1.SetPn(gen.Potenza)
                    Dim fiss As Double = gen1.fiss
                    ' The power used in the loss formula is capped at 3000.
                    If fiss > 3000 Then fiss = 3000
                    ' Relative loss from the average water temperature of 70 and the surrounding
                    ' 15: (2.24 − 0.57·log10 fiss) / 65 × 55. For fiss 100 this is 1.10 / 65 × 55
                    ' ≈ 0.93; for 5000, capped to 3000, it is about 0.22.
                    Dim PLss_env_d As Double =
                (2.24 - 0.57 * Math.Log10(fiss)) / 65 * (gen1.Thetass_w_AVG - gen1.Theta_a_ss)
                    gen1.PLss_env = PLss_env_d

                    ' Called after PLss_env is assigned, so the computation sees the new value
                    ' before the XML is saved.
                    gen1.CalcolaFi_I_ss_env()
                    gen1.SalvaXML(gdb.GUID_XML)

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    gdb.NomeGeneratore = gen1.NomeGeneratore

                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.CaldaiaAlimentataABiomasssaTradievlarix

                    ' Biomass boilers: cmbTipoGeneratore is set before CaricaDaXML, 1 for this
                    ' traditional branch and 0 for the condensing one; the traditional one keeps
                    ' the wizard temperatures and gets storage.
                    Dim gen1 As New Archivi.clGeneratore_Biomassa(ClGlobal.folderTemp, GUID_CT, gen.Servizi)
                    gen1.cmbTipoGeneratore = 1
                    gen1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    If gen.idArchivio > 0 Then _
                        Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(gen1, gen.idArchivio,
                                                                           ClGlobal.prog.MetodoDiCalcolo_2013,
                                                                           80, 70,
                                                                           Archivi.clGeneratore_Biomassa.E_MODULO.TUTTI)

                    ImpostaTemperatureGeneratore(gen1, gen.Tf, gen.Tr)

                    ImpostaDatiGeneratore(gen1, nGeneratore)
                    ImpostaUbicazione(gen, gen1)
                    gen1 = AggiungiAccumulo(gen, GUID_CT, dizioTemp, dizioAccumuli, dizioXMLGen, gdb, gen1)
                    ' Test mean temperature is the average of design supply and return, e.g. 70
                    ' and 50 give 60.
                    gen1.TemperaturaMediaProva = (gen1.TemperaturaMandataProgetto +
                                              gen1.TemperaturaRitornoProgetto) / 2
                    gen1.SalvaXML(gdb.GUID_XML)

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    gdb.NomeGeneratore = gen1.NomeGeneratore

                Case clWizardImpianti_Generatore.E_TIPO_GENERATORE.Caldaia_CondensaABiomasssa

                    Dim gen1 As New Archivi.clGeneratore_Biomassa(ClGlobal.folderTemp, GUID_CT, gen.Servizi)
                    gen1.cmbTipoGeneratore = 0
                    gen1.CaricaDaXML(gdb.GUID_XML, GUID_CT)
                    If gen.idArchivio > 0 Then _
                        Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(gen1, gen.idArchivio,
                                                                           ClGlobal.prog.MetodoDiCalcolo_2013,
                                                                           80, 70,
                                                                           Archivi.clGeneratore_Biomassa.E_MODULO.TUTTI)

                    ' The condensing biomass branch fixes supply and return at 20 and 19 and
                    ' attaches no storage.
                    gen.Tf = 20
                    gen.Tr = 19

                    ImpostaTemperatureGeneratore(gen1, gen.Tf, gen.Tr)

                    ImpostaDatiGeneratore(gen1, nGeneratore)
                    ImpostaUbicazione(gen, gen1)
                    gen1.SalvaXML(gdb.GUID_XML)
                    gen1.TemperaturaMediaProva = (gen1.TemperaturaMandataProgetto +
                                              gen1.TemperaturaRitornoProgetto) / 2

                    gdb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    gdb.NomeGeneratore = gen1.NomeGeneratore

            End Select
            ' These fields are set for every archived entry, including a type no branch matched,
            ' in which case this method gives the record no category or name. Priority comes from
            ' the caller and alternation is always off.
            gdb.GUIDCentraleTermica = GUID_CT
            gdb.Priorita = priorita
            gdb.boolAlternato = False
            gdb.writeOnDB(Nothing)
        End If

        ' Unchanged from the argument when the entry had no archive id.
        Return nGeneratore

    End Function


#End Region

End Class
