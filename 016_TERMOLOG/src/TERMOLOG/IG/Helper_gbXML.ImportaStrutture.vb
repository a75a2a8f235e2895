' Turns the material, layer, construction and window-type records of a parsed gbXML project into
' the program's own Materiale, Opaca and Finestra objects, and writes them to a SQL Server Compact
' database. The main routine first indexes the project items by id. It then converts materials,
' groups material ids by layer, builds each opaque structure from its construction's layers, and
' builds each window, all over one connection opened at the start and closed at the end. Materials
' must be converted before constructions, because each structure takes its materials from the
' dictionary filled in that first pass. All three routines use On Error Resume Next, so a failing
' statement is skipped rather than stopping the import.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Sfasamento
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
    Partial Public Class Helper_gbXML

#Region "Lettura gbXML"

        ''' <summary>
        ''' Fills leOpache, keyed by construction id plus opaque type, and leFinestre, keyed by
        ''' window-type id. diziosurface is scanned to decide where each construction loses heat,
        ''' and diziolocali tells whether a neighbouring space belongs to the project. A structure
        ''' whose cleaned name already exists in the database, or was written earlier in this run,
        ''' is reused instead of being written again.
        ''' </summary>
        Public Shared Sub Importa_gbXML_Strutture(progetto As GB_XML.gbXML, nomefilexml As String, nomeDBRel As String, ByRef leOpache As Dictionary(Of String, Opaca), ByRef leFinestre As Dictionary(Of String, Finestra), ByRef diziosurface As Dictionary(Of String, GB_XML.Surface), ByRef diziolocali As Dictionary(Of String, GB_XML.Space), ByRef dizioMat As Dictionary(Of String, Materiale))
            ' A runtime error jumps to the following statement, so a missing dictionary key while
            ' assembling a structure leaves that one step undone and the loop carries on.
            On Error Resume Next

            ' Both output dictionaries are replaced rather than appended to, so any entries the
            ' caller passed in are discarded.
            leOpache = New Dictionary(Of String, Opaca)
            leFinestre = New Dictionary(Of String, Finestra)

            Dim el As New Dictionary(Of String, GB_XML.Material)
            Dim ell As New Dictionary(Of String, GB_XML.Layer)
            Dim elm As New Dictionary(Of String, GB_XML.Construction)
            Dim ewi As New Dictionary(Of String, GB_XML.WindowType)

            ' Only constructions, layers, materials and window types are indexed; when an id
            ' repeats, the first item with that id is kept. The other listed types match a case
            ' with no body and are ignored.
            For Each it As Object In progetto.Items
                Select Case True
                    Case TypeOf it Is GB_XML.Construction
                        If Not elm.ContainsKey(CType(it, GB_XML.Construction).id) Then
                            elm.Add(CType(it, GB_XML.Construction).id, CType(it, GB_XML.Construction))
                        End If
                    Case TypeOf it Is GB_XML.Layer
                        If Not ell.ContainsKey(CType(it, GB_XML.Layer).id) Then
                            ell.Add(CType(it, GB_XML.Layer).id, CType(it, GB_XML.Layer))
                        End If
                    Case TypeOf it Is GB_XML.Material
                        If Not el.ContainsKey(CType(it, GB_XML.Material).id) Then
                            el.Add(CType(it, GB_XML.Material).id, CType(it, GB_XML.Material))
                        End If
                    Case TypeOf it Is GB_XML.WindowType
                        If Not ewi.ContainsKey(CType(it, GB_XML.WindowType).id) Then
                            ewi.Add(CType(it, GB_XML.WindowType).id, CType(it, GB_XML.WindowType))
                        End If
                    Case TypeOf it Is GB_XML.Campus
                    Case TypeOf it Is GB_XML.Schedule
                    Case TypeOf it Is GB_XML.WeekSchedule
                    Case TypeOf it Is GB_XML.DaySchedule
                    Case TypeOf it Is GB_XML.ExtEquip
                    Case TypeOf it Is GB_XML.IntEquip
                    Case TypeOf it Is GB_XML.HydronicLoop
                    Case TypeOf it Is GB_XML.LightingControl
                    Case TypeOf it Is GB_XML.LightingSystem
                    Case TypeOf it Is GB_XML.Meter
                    Case TypeOf it Is GB_XML.Results
                    Case TypeOf it Is GB_XML.SimulationParameters
                    Case TypeOf it Is GB_XML.Weather
                End Select

            Next

            Dim sq As SqlCeConnection = Nothing
            ' One connection is opened here and handed to every writeOnDB and to ResettaAdduttanze
            ' below; it is closed only after the window loop.
            clHelperDBSqlCE.ApriConnessione(sq, nomeDBRel, True)
            Dim materialiImportati As New Dictionary(Of String, Materiale)
            For Each m In el
                Dim mm As Materiale = ImportagbXML_fromMaterialgbxml_to_epix(m.Value)
                If mm.Tipo <> Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA Then
                    ' The vapour resistance factor is 200 divided by the permeability, e.g. DeltaA
                    ' 4 gives MuA 50 and DeltaA 0.5 gives 400. A zero permeability divides to
                    ' infinity and is capped at 500000. Materials recognised as adduttanza skip
                    ' this block, including the grey and black colours.
                    Dim mua As Double = 200.0F / mm.DeltaA

                    If Double.IsInfinity(mua) Then
                        mua = 500000.0
                    End If
                    mm.MuA = CSng(mua)

                    Dim mua1 As Double = 200.0F / mm.DeltaU

                    If Double.IsInfinity(mua1) Then
                        mua1 = 500000.0
                    End If
                    mm.MuU = CSng(mua1)

                    mm.ColoreFill = System.Drawing.Color.Gray.ToArgb()
                    mm.ColoreLinea = System.Drawing.Color.Black.ToArgb()
                End If

                ' The key is the GUID, which the converter sets to the gbXML material id, so the
                ' materialIdRef values collected from layers can look the material up directly.
                materialiImportati.Add(mm.GUID, mm)
                mm.writeOnDB(nomeDBRel, True, False, sq)
            Next

            ' Maps each layer id to its material ids in file order; a layer with no material
            ' reference gets no entry at all.
            Dim grMat As New Dictionary(Of String, List(Of String))
            For Each l In ell
                Dim mms As List(Of String) = ImportagbXML_fromLayergbxml_to_epix(l.Value)

                If mms.Count = 0 Then
                    Continue For
                End If

                If Not grMat.ContainsKey(l.Value.id) Then
                    grMat.Add(l.Value.id, New List(Of String))
                End If

                grMat(l.Value.id).AddRange(mms.ToArray)
            Next

            Dim codice2 As String = String.Empty
            Dim nomeConstr As String = String.Empty
            Dim trasmittanza As Double
            Dim tipoConstr As Opaca.E_TIPO
            Dim nVetri As Integer
            Dim tapparella As Boolean
            ' Holds structures by name, seeded from those already in the project database and
            ' extended with each one written below, so a name is stored only once.
            Dim opaches As New Dictionary(Of String, Opaca)
            Dim lstOp As New clCollezioneOpache
            lstOp.RetrieveFromDB(nomeDBRel, ClGlobal.prog, False, False)

            ' Add raises on a repeated name, and On Error Resume Next skips it, so the first
            ' structure with that name is the one kept.
            For Each opa In lstOp
                opaches.Add(opa.Nome, opa)
            Next

            lstOp.Clear()
            lstOp = Nothing

            For Each c In elm
                ' The returned ids are used as grMat keys, i.e. as layer ids; the name, note code
                ' and transmittance arrive through the ByRef arguments.
                Dim mmsc As List(Of String) = ImportagbXML_fromConstructiongbxml_to_epix(c.Value, nomeConstr, codice2, trasmittanza, tipoConstr)

                If mmsc.Count = 0 Then
                    Console.WriteLine("Construction senza materiali")
                    Continue For
                End If

                ' A construction without a name is not imported.
                If nomeConstr = "" Then
                    Continue For
                End If

                ' Both GUID and Codice take the gbXML construction id, and every imported
                ' structure starts out as a wall.
                Dim opa As New Opaca
                opa.Nome = ClGlobal.pulisciStringa(nomeConstr, "-")
                opa.Note = codice2
                opa.GUID = c.Value.id
                opa.Codice = c.Value.id
                opa.Normalizza(CStr(Abilitazione.CodiceClienteStrong()))
                opa.SetTipo(Opaca.E_TIPO.PARETE)

                Dim dispverso As String = String.Empty
                ' For each surface built with this construction, the number of adjacent spaces is
                ' counted. With two or more, the second space id decides: if it is in diziolocali
                ' the side is "Locale interno alla zona", otherwise "Zona non riscaldata". One or
                ' zero spaces means "Esterno". The last matching surface sets the value, and with
                ' no matching surface it stays empty.
                For Each s In diziosurface
                    Dim sup As GB_XML.Surface = s.Value
                    If c.Key = sup.constructionIdRef Then
                        Dim nLoc As Byte = 0
                        Dim llocali As New List(Of String)
                        For ss As Integer = 0 To sup.Items.Count - 1
                            If sup.ItemsElementName(ss) = GB_XML.ItemsChoiceType6.AdjacentSpaceId Then
                                nLoc += 1
                                llocali.Add(CStr(sup.Items(ss).spaceIdRef))
                            End If
                        Next
                        If nLoc > 1 Then
                            If diziolocali.ContainsKey(llocali(1)) Then
                                dispverso = "Locale interno alla zona"
                            Else
                                dispverso = "Zona non riscaldata"
                            End If
                        Else
                            dispverso = "Esterno"
                        End If
                    End If
                Next

                opa.DisperdeVerso = dispverso
                opa.IndiceZona_Struttura = ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE

                ' The U read from gbXML is stored first. CalcolaU below runs only after the
                ' material list has been filled, since it works from those layers.
                opa.U = CSng(trasmittanza)

                ' Layers are taken in construction order and materials in layer order, so
                ' Materiali follows the gbXML sequence from one side of the wall to the other. A
                ' layer id missing from grMat, as for a layer with no materials, adds nothing.
                For m As Integer = 0 To mmsc.Count - 1
                    If grMat.ContainsKey(mmsc(m)) Then
                        For Each mt In grMat(mmsc(m))
                            opa.Materiali.Add(materialiImportati(mt))
                        Next
                    End If
                Next

                opa.CalcolaU()


                ' Runs the dynamic thermal calculation for a south-facing direction with
                ' irradiation turned off. Its time shift, attenuation, thermal capacities and
                ' Y11/Y22 admittances are then copied into the structure's fields.
                Dim sfc As New Sfasamento_Calcolo(opa, 0, nomeDBRel, "S", True)
                sfc.Colore = Sfasamento_Calcolo.E_COLORE.VERDE
                sfc.CalcolaIrraggiamento = False
                sfc.Direzione = "S"
                sfc.Calcola(24)
                opa.Sfasamento = sfc.Risultati.Sfasamento
                opa.Attenuazione = sfc.Risultati.Attenuazione
                opa.Sfasamento_C1 = sfc.Risultati.CapacitaTermica1
                opa.Sfasamento_C2 = sfc.Risultati.CapacitaTermica2
                opa.Sfasamento_Y11_Modulo = sfc.Risultati.Y11.Modulo()
                opa.Sfasamento_Y11_Sfasamento = sfc.Risultati.Y11.Sfasamento
                opa.Sfasamento_Y22_Modulo = sfc.Risultati.Y22.Modulo()
                opa.Sfasamento_Y22_Sfasamento = sfc.Risultati.Y22.Sfasamento

                ' NomeDB must be set before ResettaAdduttanze, which uses the open connection
                ' passed to it.
                opa.NomeDB = nomeDBRel
                opa.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                opa.ResettaAdduttanze(sq)

                ' Names are compared after trailing spaces are trimmed. If "Muro 30" is already
                ' present, the stored structure goes into leOpache and nothing is written.
                ' Otherwise the new one is saved and registered so later constructions with the
                ' same name reuse it.
                If opaches.ContainsKey(opa.Nome.TrimEnd) Then
                    leOpache.Add(c.Value.id & "-" & opa.TipoOpaca.ToString, opaches(opa.Nome.TrimEnd))
                Else
                    opa.writeOnDB(nomeDBRel, True, False, False, sq)
                    leOpache.Add(c.Value.id & "-" & opa.TipoOpaca.ToString, opa)
                    opaches.Add(opa.Nome.TrimEnd, opa)
                End If
            Next

            opaches.Clear()

            ' lstFin records the window names used so far. folder is one counter shared by all
            ' duplicates, so the names A, A, B, B become A, A_1, B, B_2.
            Dim lstFin As New List(Of String)
            Dim folder As Integer = 1
            Dim selettivo As Boolean
            For Each w In ewi
                ' The helper returns the name, note code, transmittance, pane count and shutter
                ' flag through ByRef arguments, reusing the variables filled for the
                ' constructions.
                ImportagbXML_fromWindowgbxml_to_epix(w.Value, nomeConstr, codice2, trasmittanza, nVetri, tapparella)
                If lstFin.Contains(nomeConstr) Then
                    nomeConstr = nomeConstr & "_" & folder.ToString
                    folder += 1
                End If

                lstFin.Add(nomeConstr)

                Dim fin As New Finestra
                fin.Nome = ClGlobal.pulisciStringa(nomeConstr, "-")
                ' Geometry is set to fixed values, a 100 by 100 opening with frame sides of 1,
                ' because gbXML window types carry no frame geometry here.
                fin.primoGeometria.Larghezza = 100
                fin.primoGeometria.Altezza = 100
                fin.primoGeometria.SpessLatDestro = 1
                fin.primoGeometria.SpessLatSinistro = 1
                fin.primoGeometria.SpessSup = 1
                fin.primoGeometria.SpessInf = 1
                ' This g value is kept only when the pane count is not 1, 2 or 3; those counts
                ' overwrite it below.
                fin.primoCoeffTrasmSolare.g_gl_n = 0.8
                fin.Epsilon = 0.837

                ' Pane count maps to a glass property index: one pane gives 2, two panes give 0,
                ' and any other count gives 1.
                If nVetri = 1 Then
                    fin.primoVetro.indexProprieta = 2
                ElseIf nVetri = 2 Then
                    fin.primoVetro.indexProprieta = 0
                Else
                    fin.primoVetro.indexProprieta = 1
                End If

                ' Picks a catalogue glass type and its matching g value from the pane count, e.g.
                ' a double non-selective pane gives 0.603. Counts outside 1 to 3 keep the earlier
                ' type and 0.8.
                Select Case nVetri
                    Case 1 'mono
                        fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VT_SL1_TT0765
                        fin.primoCoeffTrasmSolare.g_gl_n = 0.765
                    Case 2 ' doppio
                        If selettivo Then ' selettivo
                            fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VT_SL2_TT0675
                            fin.primoCoeffTrasmSolare.g_gl_n = 0.675
                        Else
                            fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VT_SL3_TT0603
                            fin.primoCoeffTrasmSolare.g_gl_n = 0.6030000000000001
                        End If
                    Case 3 ' triplo
                        If selettivo Then ' selettivo
                            fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VT_SL4_TT063
                            fin.primoCoeffTrasmSolare.g_gl_n = 0.63
                        Else
                            fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VT_SL5_TT0036
                            fin.primoCoeffTrasmSolare.g_gl_n = 0.36000000000000004
                        End If
                End Select

                ' A shutter flag selects a roller shutter; without it the other closure type is
                ' used.
                If tapparella Then
                    fin.TipoTapparella = Finestra.E_TIPO_CHIUSURA.TP1_AVVOLG
                Else
                    fin.TipoTapparella = Finestra.E_TIPO_CHIUSURA.TP0_TAPK
                End If

                fin.Note = codice2
                fin.GUID = w.Value.id
                fin.Codice = w.Value.id

                fin.DisperdeVerso = "Esterno"
                fin.IndiceZona_Struttura = ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE

                ' Both U and Uw take the gbXML value, and IndicatiDallUtenteValoriFinali marks
                ' these as values entered by the user.
                fin.U = CSng(trasmittanza)
                fin.Uw = CSng(trasmittanza)

                fin.IndicatiDallUtenteValoriFinali = True
                fin.Fshut = 0.6
                fin.DataModifica = Now
                fin.Anno_Struttura = 2013
                fin.IndiceZona_Struttura = ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE
                fin.siTrasm = False
                ' The full calculation runs before writeOnDB so the saved record already holds the
                ' derived values.
                fin.Calcolo_Completo()
                fin.writeOnDB(nomeDBRel, True, False, False, sq)
                ' Keyed by the window-type id, which is unique because ewi was built with a
                ' ContainsKey check.
                leFinestre.Add(w.Value.id, fin)
            Next
            lstFin.Clear()

            clHelperDBSqlCE.ChiudiDB(sq)

        End Sub

        ''' <summary>
        ''' Builds one Materiale from a gbXML material by walking its typed items and converting
        ''' each value to the units the program stores: mm for thickness, W/(m·K) for conductivity,
        ''' kJ/(kg·K) for specific heat, kg/m³ for density and percent for recycled content. An
        ''' R-value is turned into a conductivity only after all items are read, because that needs
        ''' the thickness.
        ''' </summary>
        Private Shared Function ImportagbXML_fromMaterialgbxml_to_epix(ByVal mm As GB_XML.Material) As Materiale

            On Error Resume Next

            Dim mat As New Materiale

            mat.GUID = mm.id
            mat.Normalizza(CStr(Abilitazione.CodiceClienteStrong()))
            mat.Tipo = Materiale.E_TIPO_MATERIALE.STANDARD
            mat.Categoria = "Varie"
            Dim conv2 As Double
            ' True while Lambda holds the inverse of an R-value rather than a conductivity; a
            ' Conductivity item clears it so the thickness scaling is not applied.
            Dim lambdaDaR As Boolean = False
            For i As Integer = 0 To mm.Items.Length - 1
                Dim el = mm.Items(i)
                Select Case True
                    Case TypeOf el Is GB_XML.Rvalue
                        ' The R-value is converted to m²K/W and then stored inverted. For example,
                        ' 2 h·ft²·°F/Btu × 0.17611 = 0.352, which gives about 2.84 before it is
                        ' scaled by the thickness once all items are read. A zero R is
                        ' left at zero instead of being divided. A later Conductivity item
                        ' overwrites this value.
                        mat.Lambda = CSng(CType(el, GB_XML.Rvalue).Value)
                        Select Case CType(el, GB_XML.Rvalue).unit
                            Case GB_XML.resistanceUnitEnum.HrSquareFtFPerBTU
                                conv2 = 0.17611
                            Case GB_XML.resistanceUnitEnum.SquareMeterKPerW
                                conv2 = 1
                        End Select
                        mat.Lambda *= conv2
                        If mat.Lambda > 0 Then
                            mat.Lambda = 1 / mat.Lambda
                            lambdaDaR = True
                        End If
                    Case TypeOf el Is GB_XML.SpecificHeat
                        ' For example, 1000 J/(kg·K) × 0.001 gives 1 kJ/(kg·K), and 0.2
                        ' Btu/(lb·°F) × 4.19 gives 0.838.
                        mat.Capacita = CSng(CType(el, GB_XML.SpecificHeat).Value)
                        Select Case CType(el, GB_XML.SpecificHeat).unit
                            Case GB_XML.specificHeatUnitEnum.BTUPerLbF
                                conv2 = 4.19
                            Case GB_XML.specificHeatUnitEnum.JPerKgK
                                conv2 = 0.001
                        End Select
                        mat.Capacita *= conv2
                    Case TypeOf el Is GB_XML.Thickness
                        ' Converted to millimetres, e.g. 5 cm × 10 = 50 mm or 2 in × 25.4 = 50.8
                        ' mm.
                        mat.Spessore = CSng(CType(el, GB_XML.Thickness).Value)
                        Select Case CType(el, GB_XML.Thickness).unit
                            Case GB_XML.lengthUnitEnum.Centimeters
                                conv2 = 10 'mm
                            Case GB_XML.lengthUnitEnum.Feet
                                conv2 = 304.8 'mm
                            Case GB_XML.lengthUnitEnum.Inches
                                conv2 = 25.4
                            Case GB_XML.lengthUnitEnum.Kilometers
                                conv2 = 1000000 'mm
                            Case GB_XML.lengthUnitEnum.Meters
                                conv2 = 1000 'mm
                            Case GB_XML.lengthUnitEnum.Miles
                                conv2 = 1609000.34 'mm
                            Case GB_XML.lengthUnitEnum.Millimeters
                                conv2 = 1
                            Case GB_XML.lengthUnitEnum.Yards
                                conv2 = 914.4 'mm
                        End Select
                        mat.Spessore *= conv2
                    Case TypeOf el Is GB_XML.Conductivity
                        mat.Lambda = CSng(CType(el, GB_XML.Conductivity).Value)
                        lambdaDaR = False
                        Select Case CType(el, GB_XML.Conductivity).unit
                            Case GB_XML.conductivityUnitEnum.BtuPerHourFtF
                                ' For example, 0.1 Btu/(h·ft·°F) × 1.7307 ≈ 0.173 W/(m·K).
                                conv2 = 1.7307 'W/(mK)
                            Case GB_XML.conductivityUnitEnum.WPerCmC
                                ' For example, 0.01 W/(cm·K) × 100 gives 1 W/(m·K).
                                conv2 = 100 'W/(mK)
                            Case GB_XML.conductivityUnitEnum.WPerMeterK
                                conv2 = 1
                        End Select
                        mat.Lambda *= conv2
                    Case TypeOf el Is GB_XML.Permeance
                        ' Both permeance units use factor 1, and DeltaU copies DeltaA, so the
                        ' caller derives MuA and MuU from the same number.
                        mat.DeltaA = CSng(CType(el, GB_XML.Permeance).Value)
                        Select Case CType(el, GB_XML.Permeance).unit
                            Case GB_XML.permUnitEnum.PermIP
                                conv2 = 1
                            Case GB_XML.permUnitEnum.PermSI
                                conv2 = 1
                        End Select
                        mat.DeltaA *= conv2
                        mat.DeltaU = mat.DeltaA
                    Case TypeOf el Is GB_XML.Density
                        ' For example, 2 g/cm³ × 1000 gives 2000 kg/m³, and 100 lb/ft³ × 16.0185
                        ' gives about 1602 kg/m³.
                        mat.Ro = CSng(CType(el, GB_XML.Density).Value)
                        Select Case CType(el, GB_XML.Density).unit
                            Case GB_XML.densityUnitEnum.GramsPerCubicCm
                                conv2 = 1000
                            Case GB_XML.densityUnitEnum.KgPerCubicM
                                conv2 = 1
                            Case GB_XML.densityUnitEnum.LbsPerCubicFt
                                conv2 = 16.0185
                            Case GB_XML.densityUnitEnum.LbsPerCubicIn
                                conv2 = 27679.9
                        End Select
                        mat.Ro *= conv2
                    Case TypeOf el Is GB_XML.RecycledContent
                        ' Stored as a percentage, so a fraction of 0.25 becomes 25 and a percent
                        ' value is kept as it is.
                        mat.IndiceRiciclabilità = CSng(CType(el, GB_XML.RecycledContent).Value)
                        Select Case CType(el, GB_XML.RecycledContent).unit
                            Case GB_XML.unitlessUnitEnum.Fraction
                                conv2 = 100
                            Case GB_XML.unitlessUnitEnum.Percent
                                conv2 = 1
                        End Select
                        mat.IndiceRiciclabilità *= conv2
                    Case TypeOf el Is GB_XML.Porosity
                    Case TypeOf el Is GB_XML.Absorptance
                    Case TypeOf el Is GB_XML.Albedo
                    Case TypeOf el Is GB_XML.CADMaterialId
                    Case TypeOf el Is GB_XML.Emittance
                    Case TypeOf el Is GB_XML.Fire
                    Case TypeOf el Is GB_XML.ImageTexture
                    Case TypeOf el Is GB_XML.IndoorAirQuality
                    Case TypeOf el Is GB_XML.Reflectance
                    Case TypeOf el Is GB_XML.Roughness
                    Case TypeOf el Is GB_XML.Transmittance
                    ' Plain string items are told apart by ItemsElementName at the same index:
                    ' Description goes to Note, Name is cleaned with pulisciStringa, and Reference
                    ' is ignored.
                    Case TypeOf el Is String
                        Select Case mm.ItemsElementName(i)
                            Case GB_XML.ItemsChoiceType12.Description
                                mat.Note = el.ToString
                            Case GB_XML.ItemsChoiceType12.Name
                                mat.Nome = ClGlobal.pulisciStringa(el.ToString, "-")
                            Case GB_XML.ItemsChoiceType12.Reference
                        End Select
                End Select
            Next

            ' Multiplying 1/R by the thickness in metres gives a conductivity, e.g. R 0.352 m²K/W
            ' over 100 mm gives 2.84 × 0.1 ≈ 0.284 W/(m·K). With no thickness, Lambda stays as
            ' 1/R.
            If lambdaDaR AndAlso mat.Spessore > 0 Then
                mat.Lambda *= mat.Spessore / 1000
            End If

            ' An unnamed material whose Codice starts with "cavity" in any letter case is treated
            ' as an air layer. It takes its GUID as name and fixed air properties, with both
            ' vapour factors set to 1.
            If mat.Nome = "" AndAlso Not IsNothing(mat.Codice) AndAlso mat.Codice.ToLower.StartsWith("cavity") Then
                mat.Nome = mat.GUID
                mat.Lambda = 0.026
                mat.Ro = 1.3
                mat.Categoria = "Aria"
                mat.Capacita = 1
                mat.MuA = 1
                mat.MuU = 1
            End If

            ' A name containing "adduttanza" in any letter case marks a surface-resistance layer,
            ' which the caller then leaves out of the vapour factor and colour setup.
            If mat.Nome.ToLower.Contains("adduttanza") Then
                mat.Tipo = Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA
            End If

            Return mat

        End Function

        ''' <summary>
        ''' Returns the material ids a gbXML layer refers to, in the order they appear; cost, film
        ''' coefficient and text items are read past without effect.
        ''' </summary>
        Private Shared Function ImportagbXML_fromLayergbxml_to_epix(ByVal ll As GB_XML.Layer) As List(Of String)

            On Error Resume Next

            Dim mms As New List(Of String)
            For i As Integer = 0 To ll.Items.Length - 1
                Dim el = ll.Items(i)
                Select Case True
                    Case TypeOf el Is GB_XML.Cost
                    Case TypeOf el Is GB_XML.HOutside
                    Case TypeOf el Is GB_XML.InsideAirFilmResistance
                    Case TypeOf el Is GB_XML.MaterialId
                        Dim r As GB_XML.MaterialId = CType(el, GB_XML.MaterialId)
                        ' The reference is kept as given, and the caller looks it up in the
                        ' converted materials by GUID.
                        mms.Add(r.materialIdRef)
                    Case TypeOf el Is String
                        Select Case ll.ItemsElementName(i)
                            Case GB_XML.ItemsChoiceType11.Description
                            Case GB_XML.ItemsChoiceType11.Name
                        End Select
                End Select
            Next

            Return mms

        End Function

#End Region

    End Class
End Namespace
