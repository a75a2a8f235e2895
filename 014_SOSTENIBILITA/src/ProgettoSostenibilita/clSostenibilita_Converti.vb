' Converts the current sustainability project into a zipped relation (RelX) or certification
' (CerX) package. Converti builds a fresh working folder under the global temp folder and copies
' the current project XML files into it. It creates a relation database from the empty template
' and fills it with one heated zone, opaque and window structures from the before- or
' after-intervention results, and generators with their plant systems. It changes the global
' project and building objects in place, re-serialises them through IO_SalvaFast and the project
' writer, closes the shared connection and compresses the folder beside the sustainability file.
' Both methods run under On Error Resume Next, so a failing step is skipped and only the final
' check for the archive reports failure.
Option Explicit On
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace ProgettoSostenibilita
Public Class clSostenibilita_Converti
    ''' <summary>
    ''' Must be assigned before Converti runs: its service flags, use and before/after results are
    ''' read throughout the conversion.
    ''' </summary>
    Public sostenibilita As clSostenibilita
    ''' <summary>
    ''' Overwritten with the global temp folder at the start of every Converti call.
    ''' </summary>
    Public folderTemp As String
    Public folderFinale As String

    Sub New()
    End Sub

    ''' <summary>
    ''' relx picks the RelX package and clears the certification-only flag, otherwise CerX;
    ''' statodifatto picks RisultatiAnte instead of RisultatiPost. The systems and zone added here
    ''' stay in the global building object after the method returns.
    ''' </summary>
    Public Sub Converti(relx As Boolean, statodifatto As Boolean)
        ' Any runtime error skips to the next statement, so a missing source file, a failed
        ' catalog lookup or an out-of-range index does not stop the conversion.
        On Error Resume Next

        folderTemp = clGlobal.folderTemp

        ' The whole folder is zipped at the end, so deleting and recreating it keeps files from an
        ' earlier conversion out of the archive.
        Dim cartellaConversione As String = IO.Path.Combine(folderTemp, IIf(relx, "relx", "cerx"))
        If IO.Directory.Exists(cartellaConversione) Then
            IO.Directory.Delete(cartellaConversione, True)
        End If

        IO.Directory.CreateDirectory(cartellaConversione)
        IO.Directory.CreateDirectory(IO.Path.Combine(cartellaConversione, "input"))
        Dim origine As String = IO.Path.Combine(folderTemp, "progettoCorrente.xml")
        Dim dest As String = IO.Path.Combine(cartellaConversione, "progettoCorrente.xml")
        ' Both copies are overwritten later by freshly written XML; they reach the archive
        ' unchanged only if those writes fail.
        IO.File.Copy(origine, dest)
        origine = IO.Path.Combine(folderTemp, "ignew.xml")
        dest = IO.Path.Combine(cartellaConversione, "ignew.xml")
        IO.File.Copy(origine, dest)

        Dim relazionetemp As String = IO.Path.Combine(cartellaConversione, "relazione.rel")
        ' Every row in the relation comes from this conversion because it starts from the empty
        ' template; the shared connection opened here serves all writeOnDB calls below.
        IO.File.Copy(Programma.Nome_dbRelazioneVuota(), relazionetemp)
        AccessoDataBase.AccessoDB.ApriConnessioneShared(relazionetemp, False)
        Dim connRel As SqlServerCe.SqlCeConnection = AccessoDataBase.AccessoDB.ConnShared

        clGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Nessuno
        ' The not-equipped flags are the negation of the sustainability service flags; the
        ' hot-water and cooling ones are read back below to set up the zone.
        clGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 = Not sostenibilita.haRiscaldamento
        clGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = Not sostenibilita.haACS
        clGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = Not sostenibilita.haRaffrescamento

        clGlobal.prog.SoloCERTIFICAZIONE = Not relx
        Elementi.Comune.CopiaComune_DaArchivioaRelazione(cartellaConversione, ControlliStringhe.controlloStringaDaRegistrare(clGlobal.prog.Comune, False))

        ' The zone is linked to the first building unit, so one is created when the list is empty.
        If clGlobal.edificio.UnitàImmobiliari.Count = 0 Then clGlobal.edificio.UnitàImmobiliari.Add(New Archivi.Edificio.UnitàImmobiliare)

        Dim centrale_H As cl_SistemaImpiantistico_H, centrale_W As cl_SistemaImpiantistico_W, centrale_C As cl_SistemaImpiantistico_C
        ' Default heating, hot-water and cooling systems give the zone branches to start from;
        ' they are cleared further down when the results carry generators.
        centrale_H = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.CentraleTermica)
        clGlobal.edificio.SistemiImpiantistici_H.Add(centrale_H)
        centrale_W = New cl_SistemaImpiantistico_W
        clGlobal.edificio.SistemiImpiantistici_W.Add(centrale_W)
        centrale_C = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.CentraleTermica)
        clGlobal.edificio.SistemiImpiantistici_C.Add(centrale_C)


        Dim zona As New Edificio.clZonaRiscaldata_11300(clGlobal.prog, cartellaConversione)
        zona.GUID_UI = clGlobal.edificio.UnitàImmobiliari.Item(0).GUID
        zona.Classificazione = clSostenibilita.ClassificazioneE(Me.sostenibilita.Sostenibilita_Uso)
        zona.boolGeometriaGrafica = True

        ' Each branch set is tied to the GUID and type of the matching default system just added.
        zona.InizializzaRamificazioni_H(centrale_H.Tipologia, centrale_H.GUID, False)
        zona.InizializzaRamificazioni_W(centrale_W.Tipologia, centrale_W.GUID, False)
        zona.InizializzaRamificazioni_C(centrale_C.Tipologia, centrale_C.GUID, False)

        Dim ACSassente As Boolean = clGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013
        zona.boolACSassente = ACSassente
        Dim RaffrescamentoPresente As Boolean = Not clGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013
        zona.boolRaffrescamentoPresente = RaffrescamentoPresente
        zona.VentilazioneGenerale = ""
        ' The zone is written here with the default branches and written again after the generator
        ' branches are rebuilt.
        zona.writeOnDB(connRel, "")


        clGlobal.edificio.CostruisciDizionarioStruttureUsate()
        clGlobal.edificio.creaListe()

        ' Every local of the building is assigned to this single zone.
        For Each s As Archivi.ElementiGrafici.Struttura In clGlobal.edificio.listaLocali
            s.idZona = zona.Id
        Next

        Dim risultati As clSostenibilita_Risultati
        If statodifatto Then
            risultati = Me.sostenibilita.RisultatiAnte
        Else
            risultati = Me.sostenibilita.RisultatiPost
        End If
        ' The generators always come from the chosen state, before the fallback below.
        Dim generatori As List(Of clSostenibilita_Generatore) = risultati.Generatori
        ' Post results without a wall dictionary fall back to the before-intervention results for
        ' all walls, floors, ceilings, roofs, windows and average U values, while generators stay
        ' those of the post results.
        If statodifatto = False AndAlso risultati.dizioPareti Is Nothing Then
            risultati = Me.sostenibilita.RisultatiAnte
        End If

        Dim strutDB As New clStrutture
        Dim strutTR As clStruttura
        Dim dizioUso As Dictionary(Of String, clSostenibilita_Intervento) = Nothing
        Dim tipoStr As Elementi.Precalcolata.E_TIPO_PRECALCOLATA
        ' Walls and the three horizontal kinds keep separate lists of catalog numbers already
        ' written, because floors, ceilings and roofs all share the solai catalog.
        Dim listastrutturescritte, listastrutturescritteSolai As New List(Of Integer)

        ' Passes 1 to 4 handle walls, floors, ceilings and roofs; passes 3 and 4 do not reload, so
        ' they look codes up in the solai catalog loaded by pass 2.
        For numStruttura As Integer = 1 To 4
            Select Case numStruttura
                Case 1
                    dizioUso = risultati.dizioPareti
                    tipoStr = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Parete
                    strutDB.Carica("pareti")
                Case 2
                    dizioUso = risultati.dizioPavimenti
                    tipoStr = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                    strutDB.Carica("solai")
                Case 3
                    dizioUso = risultati.dizioSoffitti
                    tipoStr = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
                Case 4
                    dizioUso = risultati.dizioCoperture
                    tipoStr = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
            End Select
            ' nStrutt numbers written structures per kind, so skipped duplicates leave no gaps:
            ' par_1, par_2, then pav_1 again on the next pass.
            Dim nStrutt As Integer = 1
            If dizioUso Is Nothing Then Continue For
            For Each kvp As KeyValuePair(Of String, clSostenibilita_Intervento) In dizioUso
                Dim strSost As New Elementi.Precalcolata(clGlobal.prog, cartellaConversione)
                ' Keys have the form number|id; an empty id part selects the averaged U below.
                ' E.g. the key 12| gives numcod 12 and an empty idcod.
                Dim numcod As Integer = kvp.Key.Split("|")(0)
                Dim idcod As String = kvp.Key.Split("|")(1)
                strutTR = strutDB.Find(numcod)
                If numStruttura > 1 Then
                    ' A catalog number already written as a floor is skipped when it comes back as
                    ' a ceiling or roof, and so is any repeat within the same kind.
                    If listastrutturescritteSolai.Contains(numcod) Then
                        Continue For
                    End If
                Else
                    If listastrutturescritte.Contains(numcod) Then
                        Continue For
                    End If
                End If
                strSost.Codice = Choose(numStruttura, "par_", "pav_", "sof_", "cop_")
                strSost.Codice &= nStrutt.ToString
                strSost.Nome = strutTR.Nome
                ' With an id the name gains insulation, position and colour, and U is fixed: 0.2
                ' when verso is esterno in any letter case, 0.8 for interno or anything else.
                ' Without an id the averaged opaque U of the results is used.
                If idcod <> "" Then
                    strSost.Nome &= " - " & kvp.Value.isolamento
                    strSost.Nome &= " - " & kvp.Value.posizione
                    strSost.Nome &= " - " & kvp.Value.colore
                    Select Case kvp.Value.verso.ToLower
                        Case "esterno"
                            strSost.U = 0.2
                        Case "interno"
                            strSost.U = 0.8
                        Case Else
                            strSost.U = 0.8
                    End Select
                Else
                    strSost.U = risultati.UmediaOpache
                End If

                ' Catalog thickness is multiplied by ten, e.g. 30 becomes 300.
                strSost.Spessore = strutTR.Spessore * 10
                strSost.DisperdeVerso = "Esterno"

                strSost.Uunica = True
                strSost.Capacita = 1
                strSost.Disposizione = 0
                ' Yie is the reciprocal of U: U 0.2 gives 5, U 0.8 gives 1.25.
                strSost.Yie = 1 / strSost.U


                strSost.Tipo = tipoStr
                strSost.GUID = strutTR.GUID

                ' Normalised with the value of Abilitazione.CodiceClienteStrong before the row is
                ' written.
                strSost.Normalizza(Abilitazione.CodiceClienteStrong())

                strSost.writeOnDB("", False, False, connRel)
                ' After the write, the stored id and GUID are realigned to the catalog number and
                ' catalog GUID.
                strSost.AggiornaID(connRel, numcod, strSost.GUID)

                If numStruttura > 1 Then
                    listastrutturescritteSolai.Add(numcod)
                Else
                    listastrutturescritte.Add(numcod)
                End If
                nStrutt += 1
            Next
        Next

        'INIZIO BLOCCO GESTIONE FINESTRE E VETRATE

        Dim nFin As Integer = 1

        ' Windows come from the finestre catalog, with no duplicate filter, so every entry is
        ' written and coded ser1, ser2 and so on.
        Dim strutDBs As New clStruttureS
        strutDBs.Carica("finestre")
        dizioUso = risultati.dizioSerramenti
        If dizioUso IsNot Nothing Then
            For Each kvp As KeyValuePair(Of String, clSostenibilita_Intervento) In dizioUso
                Dim finestra As New Elementi.Finestra(relazionetemp, clGlobal.prog, cartellaConversione)
                Dim numcod As Integer = kvp.Key.Split("|")(0)
                Dim strutturafins As clStrutturaS = strutDBs.Find(numcod)
                finestra.Nome = strutturafins.Nome
                finestra.Codice = "ser" & nFin.ToString
                Dim idcod As String = kvp.Key.Split("|")(1)
                ' An entry with an id gets U 1.0; otherwise the averaged window U of the results
                ' is used, and Uw copies whichever U was set.
                If idcod <> "" Then
                    finestra.U = 1.0
                Else
                    finestra.U = risultati.UmediaFinestre
                End If
                ' Frame widths are fixed at 7 on each side; height and width come from the catalog
                ' entry.
                finestra.primoGeometria.SpessLatSinistro = 7
                finestra.primoGeometria.SpessLatDestro = 7
                finestra.primoGeometria.SpessInf = 7
                finestra.primoGeometria.SpessSup = 7
                finestra.primoGeometria.Altezza = strutturafins.H
                finestra.primoGeometria.Larghezza = strutturafins.L
                finestra.DisperdeVerso = "Esterno"
                finestra.IndicatiDallUtenteValoriFinali = True
                finestra.Uw = finestra.U
                finestra.Tipo = tipoStr
                finestra.GUID = strutturafins.GUID
                finestra.Autore = Abilitazione.CodiceClienteStrong()
                ' Written once, then given the catalog id and written through the second overload
                ' before AggiornaID aligns id and GUID with the catalog entry.
                finestra.writeOnDB(connRel, False, False)
                finestra.Id = strutturafins.id

                finestra.writeOnDB("", False, False, False, connRel)
                finestra.AggiornaID(connRel, strutturafins.id, strutturafins.GUID)

                nFin += 1
            Next
        End If
        ' Generators in the results replace the default systems entirely; with none, the three
        ' defaults stay and the zone keeps the branches set at creation.
        If generatori IsNot Nothing AndAlso generatori.Count > 0 Then
            clGlobal.edificio.SistemiImpiantistici_H.Clear()
            clGlobal.edificio.SistemiImpiantistici_W.Clear()
            clGlobal.edificio.SistemiImpiantistici_C.Clear()
        End If



        ' Holds the generator object built for the current entry; after the type Select it gets
        ' the plant service and owner and is saved again.
        Dim genConversione As clGeneratoreBase_XML = Nothing

        ' Generators are read from the selected results, the same ones that decided whether the
        ' default systems were cleared above.
        If generatori IsNot Nothing Then
            For Each generatoreS As clSostenibilita_Generatore In generatori
                ' Each source generator gets its own record, with the plant link left empty until
                ' the plant is built below.
                Dim generatoreD As New clGeneratore_DB(folderTemp)
                generatoreD.GUIDCentraleTermica = ""

                Dim riscPres As Boolean = generatoreS.Riscalda
                Dim acsPres As Boolean = generatoreS.ACS
                Dim raffPres As Boolean = generatoreS.Raffresca

                Select Case generatoreS.Tipo

                    Case 0, 1, 2, 4, 5
                        ' One new system is added per service flag, so the plant built below can
                        ' link to the last-added heating, cooling or hot-water system.
                        If riscPres Then
                            centrale_H = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.CentraleTermica)
                            clGlobal.edificio.SistemiImpiantistici_H.Add(centrale_H)
                        End If

                        If raffPres Then
                            centrale_C = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.CentraleTermica)
                            clGlobal.edificio.SistemiImpiantistici_C.Add(centrale_C)
                        End If

                        If acsPres Then
                            centrale_W = New cl_SistemaImpiantistico_W()
                            clGlobal.edificio.SistemiImpiantistici_W.Add(centrale_W)

                        End If






                        Select Case generatoreS.Tipo

                            Case 0, 1
                                'generatore gas
                                Dim gen As New clGeneratore_Gas_CombustibileFossile(clGlobal.folderTemp, "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, 2000)
                                gen.NomeGeneratore = generatoreS.Nome

                                If riscPres Then
                                    gen.Fi_gn_Pn = generatoreS.Potenza
                                    gen.Fi_gn_Pn_Semp = generatoreS.Potenza
                                    ' The minimum power is 30% of nominal, e.g. 24 gives 7.2; the
                                    ' same ratio is used for hot water.
                                    gen.Fi_gn_Pn_SempMIN = generatoreS.Potenza * 0.3
                                End If
                                If acsPres Then
                                    gen.Fi_gn_Pn_SempW = generatoreS.Potenza
                                    gen.Fi_gn_Pn_SempMINW = generatoreS.Potenza * 0.3
                                End If

                                gen.Combustibile = "Metano"
                                gen.CodiceCatastoRegionaleImpiantiTermici = ""
                                gen.AnnoInstallazione = Now.Year

                                generatoreD.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                generatoreD.NomeGeneratore = gen.NomeGeneratore
                                generatoreD.Priorita = 1
                                generatoreD.boolAlternato = False
                                generatoreD.writeOnDB(connRel)
                                ' Saved under the GUID_XML of the record just written; it is saved
                                ' again under the same GUID after the plant is assigned.
                                gen.SalvaXML(generatoreD.GUID_XML)
                                genConversione = gen
                            Case 2
                                'generatore biomassa
                                Dim gen As New clGeneratore_Biomassa(clGlobal.folderTemp, "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                                gen.NomeGeneratore = generatoreS.Nome
                                gen.SetPn(generatoreS.Potenza, False, False)
                                If riscPres Then
                                    gen.Fi_gn_Pn = generatoreS.Potenza
                                    gen.Fi_gn_Pn_Semp = generatoreS.Potenza
                                    gen.Fi_gn_Pn_SempMIN = generatoreS.Potenza * 0.3
                                End If
                                If acsPres Then
                                    gen.Fi_gn_Pn_SempW = generatoreS.Potenza
                                    gen.Fi_gn_Pn_SempMINW = generatoreS.Potenza * 0.3
                                End If

                                gen.Combustibile = "Biomassa"
                                gen.CodiceCatastoRegionaleImpiantiTermici = ""
                                gen.AnnoInstallazione = Now.Year

                                generatoreD.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                generatoreD.NomeGeneratore = gen.NomeGeneratore
                                generatoreD.Priorita = 1
                                generatoreD.boolAlternato = False
                                generatoreD.writeOnDB(connRel)
                                gen.SalvaXML(generatoreD.GUID_XML)
                                genConversione = gen
                            Case 4, 5
                                ' The generator XML is saved after the outer Select.
                                genConversione = New clPompaDiCalore(folderTemp, "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                                ' Types 4 and 5 set only pump-type fields and the name, with no
                                ' power or COP; the record is written here, but the XML only once,
                                ' after the outer Select.
                                CType(genConversione, clPompaDiCalore).TipoPozzoCaldo_RISC = clPompaDiCalore.e_Tipo_PozzoCaldo.Acqua
                                CType(genConversione, clPompaDiCalore).TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.riscaldamentoIverno
                                CType(genConversione, clPompaDiCalore).TemperaturaMandataProgetto = 50
                                CType(genConversione, clPompaDiCalore).NomeGeneratore = generatoreS.Nome
                                generatoreD.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                generatoreD.NomeGeneratore = generatoreS.Nome
                                generatoreD.Priorita = 1
                                generatoreD.boolAlternato = False
                                generatoreD.writeOnDB(connRel)
                        End Select

                    Case 3
                        If riscPres Then
                            ' Type 3 hangs its systems on a heat-pump system type instead of a
                            ' central heating plant.
                            centrale_H = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.PompaDiCalore)
                            clGlobal.edificio.SistemiImpiantistici_H.Add(centrale_H)
                        End If

                        If raffPres Then
                            centrale_C = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.PompaDiCalore)
                            clGlobal.edificio.SistemiImpiantistici_C.Add(centrale_C)
                        End If

                        If acsPres Then
                            centrale_W = New cl_SistemaImpiantistico_W()
                            clGlobal.edificio.SistemiImpiantistici_W.Add(centrale_W)
                        End If


                        'generatore pdC
                        Dim gen As New clPompaDiCalore(clGlobal.folderTemp, "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                        gen.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.riscaldamentoIverno
                        gen.TipoPompa = clPompaDiCalore.E_TipoPompa.ariaacqua
                        generatoreD.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        gen.FonteEnergia = clPompaDiCalore.E_FonteEnergia.Elettrica
                        ' A pump that serves only hot water gets a hot-sink temperature of 45 for
                        ' hot water; any pump that also heats gets 50 for heating.
                        If acsPres AndAlso riscPres = False Then
                            gen.TPozzoCaldo_ACS = 45
                        Else
                            gen.TPozzoCaldo_RISC = 50
                        End If
                        gen.CopGueNominale = generatoreS.COP

                        ' All twelve entries of the cold-source design temperature array are set
                        ' to 1.
                        For n As Integer = 0 To 11
                            gen.TemperaturaProgettoSorgenteFredda(n) = 1
                        Next

                        gen.NomeGeneratore = generatoreS.Nome
                        gen.PUtileNominale = generatoreS.Potenza
                        ' The nominal power is written to both PUtileNominale and LOMBARDIA_Pn.
                        gen.LOMBARDIA_Pn = generatoreS.Potenza
                        gen.Combustibile = "Energia elettrica"
                        gen.CodiceCatastoRegionaleImpiantiTermici = ""
                        gen.AnnoInstallazione = Now.Year


                        generatoreD.NomeGeneratore = gen.NomeGeneratore
                        generatoreD.Priorita = 1
                        generatoreD.boolAlternato = False
                        generatoreD.writeOnDB(connRel)
                        gen.SalvaXML(generatoreD.GUID_XML)
                        genConversione = gen

                    Case 6, 7

                        'centrale elettrica
                        centrale_W = New cl_SistemaImpiantistico_W()
                        ' Types 6 and 7 always add a hot-water system, whatever the service flags
                        ' say.
                        clGlobal.edificio.SistemiImpiantistici_W.Add(centrale_W)
                        ' Type 6 builds a bare heat-pump object with no record written in this
                        ' branch; type 7 builds an electric generator recorded under the
                        ' non-thermal uses category.
                        If generatoreS.Tipo = 6 Then
                            genConversione = New clPompaDiCalore(folderTemp, "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                        Else
                            'generatore elettrico
                            genConversione = New clGeneratore_EnergiaElettrica(folderTemp, "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                            With CType(genConversione, clGeneratore_EnergiaElettrica)
                                .NomeGeneratore = generatoreS.Nome
                                .cmbTipoGeneratore = 1
                                .PUtileNominale = generatoreS.Potenza

                                .Combustibile = "Energia elettrica"
                                .CodiceCatastoRegionaleImpiantiTermici = ""
                                .AnnoInstallazione = Now.Year

                                generatoreD.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Utenze_non_termiche
                                generatoreD.NomeGeneratore = .NomeGeneratore
                                generatoreD.Priorita = 1
                                generatoreD.boolAlternato = False
                                generatoreD.writeOnDB(connRel)
                                .SalvaXML(generatoreD.GUID_XML)
                            End With
                        End If


                End Select


                Dim nuovaCentraleTermica As New cl_CentraleTermica
                ' The plant service follows the three flags and links to the last system of each
                ' service involved. E.g. heating and hot water without cooling gives HW with the
                ' last H and W GUIDs; any combination not listed, such as cooling alone, falls to
                ' H and links the last heating system.
                If riscPres And acsPres And raffPres Then
                    nuovaCentraleTermica.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                    nuovaCentraleTermica.GUID_SI_H = clGlobal.edificio.SistemiImpiantistici_H.Item(clGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
                    nuovaCentraleTermica.GUID_SI_W = clGlobal.edificio.SistemiImpiantistici_W(clGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
                    nuovaCentraleTermica.GUID_SI_C = clGlobal.edificio.SistemiImpiantistici_C(clGlobal.edificio.SistemiImpiantistici_C.Count - 1).GUID
                ElseIf riscPres And raffPres And Not acsPres Then
                    nuovaCentraleTermica.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    nuovaCentraleTermica.GUID_SI_H = clGlobal.edificio.SistemiImpiantistici_H.Item(clGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
                    nuovaCentraleTermica.GUID_SI_C = clGlobal.edificio.SistemiImpiantistici_C(clGlobal.edificio.SistemiImpiantistici_C.Count - 1).GUID
                ElseIf riscPres And acsPres And Not raffPres Then
                    nuovaCentraleTermica.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    nuovaCentraleTermica.GUID_SI_H = clGlobal.edificio.SistemiImpiantistici_H.Item(clGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
                    nuovaCentraleTermica.GUID_SI_W = clGlobal.edificio.SistemiImpiantistici_W(clGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
                ElseIf Not riscPres And acsPres And Not raffPres Then
                    nuovaCentraleTermica.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    nuovaCentraleTermica.GUID_SI_W = clGlobal.edificio.SistemiImpiantistici_W(clGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
                Else
                    nuovaCentraleTermica.GUID_SI_H = clGlobal.edificio.SistemiImpiantistici_H.Item(clGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
                    nuovaCentraleTermica.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                End If

                ' The record, the generator and the generator collection all point to this new
                ' plant.
                generatoreD.GUIDCentraleTermica = nuovaCentraleTermica.GUID


                genConversione.Servizio = nuovaCentraleTermica.Servizio
                genConversione.GUID_appartenenza = nuovaCentraleTermica.GUID
                ' Re-saving under the same GUID_XML replaces the earlier file with the service and
                ' owner set; for types 4 to 6 this is the only save.
                genConversione.SalvaXML(generatoreD.GUID_XML)

                ' Each plant gets a new collection holding only this generator.
                nuovaCentraleTermica.generatori_XML = New clCollezioneGeneratoreBase_XML
                nuovaCentraleTermica.generatori_XML.Add(genConversione)
            Next
        End If

        Dim id_SI_H, id_SI_W, id_SI_C As String
        ' Branches are rebuilt once per heating system: pass n uses heating system n with the
        ' first hot-water and cooling systems, and the last argument is False only on the first
        ' pass. With no heating system the loop body never runs.
        If generatori IsNot Nothing AndAlso generatori.Count > 0 Then
            id_SI_H = ""
            id_SI_W = ""
            id_SI_C = ""
            For n As Integer = 0 To clGlobal.edificio.SistemiImpiantistici_H.Count - 1
                If clGlobal.edificio.SistemiImpiantistici_H.Count > 0 Then
                    id_SI_H = clGlobal.edificio.SistemiImpiantistici_H.Item(n).GUID
                Else
                    id_SI_H = ""
                End If
                If clGlobal.edificio.SistemiImpiantistici_W.Count > 0 Then
                    id_SI_W = clGlobal.edificio.SistemiImpiantistici_W(0).GUID
                Else
                    id_SI_W = ""
                End If
                If clGlobal.edificio.SistemiImpiantistici_C.Count > 0 Then
                    id_SI_C = clGlobal.edificio.SistemiImpiantistici_C(0).GUID
                Else
                    id_SI_C = ""
                End If

                zona.InizializzaRamificazioni(clGlobal.edificio, id_SI_H, id_SI_W, id_SI_C, n <> 0)
            Next
            ' A second write of the zone stores the branches rebuilt from the generator systems.
            zona.writeOnDB(connRel, "")
        End If

        ' Re-serialises the changed building into the conversion folder's ignew.xml, with an empty
        ' plant object.
        IO_SalvaFast(clGlobal.edificio, Nothing, cartellaConversione)

        ' Overwrites the copied project file with the project's current state, including the flags
        ' set at the start of the conversion.
        Dim sw As New IO.StreamWriter(IO.Path.Combine(cartellaConversione, "progettoCorrente.xml"))
        Dim myXmlTextWriter As New Xml.XmlTextWriter(sw)
        myXmlTextWriter.WriteStartElement("ProgettoCorrente")
        clGlobal.prog.WriteXml(myXmlTextWriter)
        myXmlTextWriter.WriteEndElement()
        myXmlTextWriter.Close()
        sw.Close()

        ' Has to come before the folder is compressed and deleted, since relazione.rel is part of
        ' that folder.
        AccessoDataBase.AccessoDB.ChiudiDBShared()

        Dim ext As String = "." & IIf(relx, "RelX", "CerX")
        ' Drops the last five characters of the sustainability file path, e.g. casa.abcd becomes
        ' casa, before .RelX or .CerX is appended.
        Dim nomeSenzaEstensione As String = Archivi.Globale.nomeFileSostenibilita.Substring(0, Archivi.Globale.nomeFileSostenibilita.Length - 5)

        Dim filedestinazione As String = nomeSenzaEstensione & ext
        ' An existing archive is never overwritten by choice: names with (1) to (100) are tried in
        ' turn, and if all exist the (100) name is used.
        If IO.File.Exists(filedestinazione) Then
            ext = " ({0})." & IIf(relx, "RelX", "CerX")
            For nf As Integer = 1 To 100
                filedestinazione = nomeSenzaEstensione & String.Format(ext, nf.ToString)
                If IO.File.Exists(filedestinazione) = False Then
                    Exit For
                End If
            Next
        End If


        ' Every file in the conversion folder goes into the archive, which is then deleted along
        ' with the folder.
        Strumenti.Zip.Comprimi(cartellaConversione, "*.*", filedestinazione, True, "", Nothing, False)

        IO.Directory.Delete(cartellaConversione, True)

        ' Because errors are resumed, whether the archive exists is the only test of success.
        If IO.File.Exists(filedestinazione) Then
            MsgBox("Conversione terminata", MsgBoxStyle.Information, "TERMOLOG Green")
            Process.Start("Explorer.exe", String.Format("/select,{0}", filedestinazione))
        Else
            MsgBox("Non sono riuscito a portare a termine la conversione", MsgBoxStyle.Information, "TERMOLOG Green")
        End If
    End Sub

    ''' <summary>
    ''' Writes the building inside a Progetto/Edificio element and the plant directly under Progetto
    ''' into ignew.xml in the given folder. A Nothing plant is replaced by a new empty clImpianto2
    ''' so WriteXml always has an object, and errors are resumed here as well.
    ''' </summary>
    Public Sub IO_SalvaFast(pedificio As Edificio.Edificio, pimpianto As clImpianto2, pFolderTemp As String)
        On Error Resume Next
        Dim appoggioCompleta As String = IO.Path.Combine(pFolderTemp, "ignew.xml")
        If pimpianto Is Nothing Then pimpianto = New clImpianto2
        Dim sw As New IO.StreamWriter(appoggioCompleta) ' Class for writing to a text file.
        Dim myXmlTextWriter As New Xml.XmlTextWriter(sw) ' Class for writing xml.
        myXmlTextWriter.WriteStartElement("Progetto")
        myXmlTextWriter.WriteStartElement("Edificio")
        pedificio.WriteXml(myXmlTextWriter)
        myXmlTextWriter.WriteEndElement()


        pimpianto.WriteXml(myXmlTextWriter)
        myXmlTextWriter.WriteEndElement()
        myXmlTextWriter.Close()
        sw.Close()
    End Sub

End Class
End Namespace
