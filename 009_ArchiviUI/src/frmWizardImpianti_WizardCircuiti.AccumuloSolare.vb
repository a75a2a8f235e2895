' Turns the wizard's generator records into building objects: a storage tank linked to a thermal
' central, a cooling-only storage, solar thermal and photovoltaic plant files, and a ventilation
' flow estimate for a heated zone. The storage methods add a new cl_Accumulo to
' ClGlobal.edificio.Accumuli and, when the generator has no backup, link it to the late-bound
' generator object through boolHoAccumulo_2013 and GUID_ACCUMULO_2013. The solar thermal routine
' reads its storage back by impianto.GUID_ACCUMULO, so that storage must already be in Accumuli.
' Each solar routine loads or initialises its file, fills location data from ClGlobal.prog,
' derives the panel data and saves. Almost every method runs under On Error Resume Next, so a
' failing statement is skipped and the rest still runs.
Imports RensaTra
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits LogicalForm

    ''' <summary>
    ''' Acts only when gen.idAccumulo is positive; otherwise it just clears the storage link on
    ''' generatoreXML. It returns the same generatoreXML it received, so callers can keep using the
    ''' returned reference. Property writes on generatoreXML are late-bound and need the runtime
    ''' type to expose those members.
    ''' </summary>
    Private Shared Function AggiungiAccumulo(gen As clWizardImpianti_Generatore, GUID_CT As String, dizioTemp As Dictionary(Of String, Single), dizioAccumuli As Dictionary(Of String, cl_Accumulo), dizioXMLGen As Dictionary(Of String, String), infoGeneratore As clGeneratore_DB, generatoreXML As Object) As Object
        ' The storage is added to the building before the dictionary writes, so a repeated GUID_CT
        ' still adds a second storage while both Add calls fail and are skipped.
        On Error Resume Next

        If gen.idAccumulo > 0 Then
            Dim accumulo As New cl_Accumulo
            accumulo.Nome = ClGlobal.edificio.Accumuli.GetNomeNuovo("")
            accumulo.GUIDCentrale = GUID_CT
            ' The three service-system GUIDs are copied from the central found by GUID_CT; if no
            ' central matches, these three statements fail and are skipped.
            accumulo.GUID_SI_H = ClGlobal.edificio.CentraliTermiche.Find(GUID_CT).GUID_SI_H
            accumulo.GUID_SI_W = ClGlobal.edificio.CentraliTermiche.Find(GUID_CT).GUID_SI_W
            accumulo.GUID_SI_C = ClGlobal.edificio.CentraliTermiche.Find(GUID_CT).GUID_SI_C
            accumulo.Stato = "STATODIFATTO"
            ' Combined services lose their cooling part: HC maps to H and HCW to HW. A service
            ' value with no Case here leaves Servizio at its default.
            Select Case gen.Servizi
                Case clWizardImpianti_Generatore.E_SERVIZI.H
                    accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Case clWizardImpianti_Generatore.E_SERVIZI.W
                    accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Case clWizardImpianti_Generatore.E_SERVIZI.HW
                    accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Case clWizardImpianti_Generatore.E_SERVIZI.C
                    accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Case clWizardImpianti_Generatore.E_SERVIZI.HC
                    accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Case clWizardImpianti_Generatore.E_SERVIZI.HCW
                    accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
            End Select
            ' With a backup generator the storage becomes a Compensatore, otherwise a Puffer.
            accumulo.Tipo = IIf(gen.idBackup > 0, cl_Accumulo.E_TIPO.Compensatore, cl_Accumulo.E_TIPO.Puffer)
            accumulo.Kboll = gen.kboll
            accumulo.VolumeAccumulo = gen.volAccumulo
            accumulo.boolRicavaKboll = 0
            ' An unrecognised installation value falls back to the thermal central location.
            Select Case gen.installazione
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Centrale_Termica
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Esterno
                Case Else
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Centrale_Termica
            End Select
            ' Teta_s is set only when a temperature is known for this central. Water-only
            ' generators get 55; the rest get the central temperature capped at 60, e.g. 70 gives
            ' 60 and 45 gives 45.
            If dizioTemp.ContainsKey(GUID_CT) Then
                If Not gen.ServeH And gen.ServeW Then
                    accumulo.Teta_s = 55
                Else
                    accumulo.Teta_s = Math.Min(dizioTemp(GUID_CT), 60)
                End If
            End If
            accumulo.Teta_s_HW_2013 = 0
            ' For heating plus hot water the combined temperature is the central temperature
            ' capped at 60. If no temperature is stored for the central, the lookup fails and is
            ' skipped, so the value stays 0 and the next check turns it into 55.
            If gen.ServeH And gen.ServeW Then
                accumulo.Teta_s_HW_2013 = Math.Min(dizioTemp(GUID_CT), 60)
            End If
            If accumulo.Teta_s_HW_2013 = 0 Then
                accumulo.Teta_s_HW_2013 = 55
            End If

            ClGlobal.edificio.Accumuli.Add(accumulo)

            ' The generator is linked to this storage only when it has no backup generator.
            If gen.idBackup = 0 Then
                generatoreXML.boolHoAccumulo_2013 = True
                generatoreXML.GUID_ACCUMULO_2013 = accumulo.GUID
            End If

            ' Both dictionaries are keyed by central GUID, so each holds one entry per central and
            ' a second Add for the same central fails and is skipped.
            dizioAccumuli.Add(GUID_CT, accumulo)
            Dim tipo As Integer

            ' Maps the runtime type of generatoreXML to a numeric code from 1 to 6; any other type
            ' leaves tipo at 0.
            Select Case True
                Case TypeOf generatoreXML Is clCogeneratori
                    tipo = 1
                Case TypeOf generatoreXML Is clGeneratore_Biomassa
                    tipo = 2
                Case TypeOf generatoreXML Is clGeneratore_EnergiaElettrica
                    tipo = 3
                Case TypeOf generatoreXML Is clGeneratore_Gas_CombustibileFossile
                    tipo = 4
                Case TypeOf generatoreXML Is clPompaDiCalore
                    tipo = 5
                Case TypeOf generatoreXML Is clTeleriscaldamento
                    tipo = 6
                Case Else
            End Select
            ' Stored as GUID_XML, service number, idAccumulo and type code joined by "|"; for
            ' example a heat pump with idAccumulo 2 gives "<GUID_XML>|<service number>|2|5".
            dizioXMLGen.Add(GUID_CT, infoGeneratore.GUID_XML & "|" & CInt(gen.Servizi).ToString & "|" & gen.idAccumulo.ToString & "|" & tipo.ToString)
        Else
            generatoreXML.boolHoAccumulo_2013 = False
            generatoreXML.GUID_ACCUMULO_2013 = ""
        End If
        Return generatoreXML
    End Function

    ''' <summary>
    ''' Creates a cooling-only storage of the given type. Unlike AggiungiAccumulo it takes the
    ''' cooling system from the building rather than from the central and writes no dictionary
    ''' entries.
    ''' </summary>
    Private Shared Function AggiungiAccumuloC(gen As clWizardImpianti_Generatore, GUID_CT As String, generatoreXML As Object, tipo As cl_Accumulo.E_TIPO) As Object
        On Error Resume Next

        If gen.idAccumulo > 0 Then
            Dim accumulo As New cl_Accumulo
            accumulo.Nome = ClGlobal.edificio.Accumuli.GetNomeNuovo("")
            accumulo.GUIDCentrale = GUID_CT
            accumulo.GUID_SI_H = ""
            accumulo.GUID_SI_W = ""
            ' Uses the last cooling system in the collection, so the caller must add that system
            ' first; with an empty collection the index is -1, the statement fails and GUID_SI_C
            ' stays unset.
            accumulo.GUID_SI_C = ClGlobal.edificio.SistemiImpiantistici_C(ClGlobal.edificio.SistemiImpiantistici_C.Count - 1).GUID
            accumulo.Stato = "STATODIFATTO"
            accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
            accumulo.Tipo = tipo
            accumulo.Kboll = gen.kboll
            accumulo.VolumeAccumulo = gen.volAccumulo
            accumulo.boolRicavaKboll = 0
            Select Case gen.installazione
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Centrale_Termica
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                Case clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Esterno
                Case Else
                    accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Centrale_Termica
            End Select
            ' Fixed temperatures of 35 and 55 are used here instead of values from a central.
            accumulo.Teta_s = 35
            accumulo.Teta_s_HW_2013 = 55
            ClGlobal.edificio.Accumuli.Add(accumulo)

            ' As in AggiungiAccumulo, only a generator without a backup gets linked to the
            ' storage.
            If gen.idBackup = 0 Then
                generatoreXML.boolHoAccumulo_2013 = True
                generatoreXML.GUID_ACCUMULO_2013 = accumulo.GUID
            End If
        Else
            generatoreXML.boolHoAccumulo_2013 = False
            generatoreXML.GUID_ACCUMULO_2013 = ""
        End If
        Return generatoreXML
    End Function

    ''' <summary>
    ''' The partition type is always gross volume, and volume becomes its value.
    ''' </summary>
    Private Sub SettaRipartizione(ByRef CT As cl_CentraleTermica, ripartisci As Boolean, volume As Single)
        On Error Resume Next
        CT.RipartisciImpianto = ripartisci
        CT.TipoRipartizioneImpianto = clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_volume_lordo
        CT.ValoreRipartizioneImpianto = volume
    End Sub



    ''' <summary>
    ''' Adds an occupancy and surface term, S·(i·qop + qos)·0.8·c1·f / e / 1000, to a base term,
    ''' nBase·V / 3600; mcubo multiplies the total by 3600. Example: S=50, i=0.1, qop=10, qos=1.5,
    ''' c1=1, e=1 gives 0.1; nBase=0.5, V=150 gives about 0.0208; the sum is about 0.1208, or 435
    ''' with mcubo.
    ''' </summary>
    Public Shared Function vCons(ByVal Zr As Edificio.clZonaRiscaldata_11300, ByVal illocale As Edificio.clLocale_11300, ByVal ilServizio As Edificio.clLocale_Ventilazione_Servizio, mcubo As Boolean, dizona As Boolean, _10339_2013 As Boolean) As Double
        On Error Resume Next

        ' With dizona the passed room is replaced by a fictitious room built from the zone's
        ' largest room; illocale is ByVal, so the caller's variable does not change.
        If dizona Then
            illocale = vConsMaxLocaleFittizio(Zr)
        End If
        ' Runs before the formula, with the same room, and selects the standard before
        ' outINV_VENT_2013 qop, qos and nBase are read below.
        If _10339_2013 Then
            Zr.Ventilazione_2013_qop_qos_nBase_10339_2013(illocale)
        Else
            Zr.Ventilazione_2013_qop_qos_nBase_10339_1995(illocale, False)
        End If
        Dim ret As Double
        Dim e As Double
        Dim i As Double
        Dim c1 As Double
        Dim f As Double
        e = Zr.Ventilazione_2013_epsilon_ve(ilServizio)
        i = Zr.Ventilazione_2013_IndiceAffollamento(illocale, _10339_2013)
        c1 = Zr.Ventilazione_2013_c1(ilServizio)
        ' The factor f is fixed at 1 and only scales the occupancy term.
        f = 1
        ret = (illocale.SUtile * (i * illocale.outINV_VENT_2013.qop + illocale.outINV_VENT_2013.qos) * 0.8 * c1 * f) / e / 1000
        ret += illocale.outINV_VENT_2013.nBase * illocale.VolumeNetto / 3600
        If mcubo Then
            ret *= 3600
        End If
        Return ret

    End Function

    ''' <summary>
    ''' Copies net volume, useful surface and environment type from the room with the largest net
    ''' volume. Double.MinValue lets the first room always qualify, and strict "&gt;" keeps the
    ''' first room on ties. An empty zone returns a new room with default values.
    ''' </summary>
    Public Shared Function vConsMaxLocaleFittizio(Zr As Edificio.clZonaRiscaldata_11300) As Edificio.clLocale_11300
        On Error Resume Next
        Dim vMax As Double = Double.MinValue
        Dim localeRes As New Edificio.clLocale_11300(ClGlobal.prog, ClGlobal.folderTemp)
        For idx = 0 To Zr.collLocali.Count - 1
            If Zr.collLocali(idx).VolumeNetto > vMax Then
                vMax = Zr.collLocali(idx).VolumeNetto
                localeRes.VolumeNetto = vMax
                localeRes.SUtile = Zr.collLocali(idx).SUtile
                localeRes.cmbTipologiaAmbiente = Zr.collLocali(idx).cmbTipologiaAmbiente
            End If
        Next
        Return localeRes
    End Function


    ''' <summary>
    ''' The file is named from the plant GUID. If it loads, its stored values are kept except those
    ''' overwritten below; if it fails to load, ground reflectivity 0.2 and an empty panel list are
    ''' set first.
    ''' </summary>
    Private Sub registraSuFileSolare(impianto As cl_SolareTermico, gen As clWizardImpianti_Generatore)
        On Error Resume Next
        '3 imposto i dati del Wizard >>> non chiedo nulla, dati che arrivano dai dati inseriti precedentemente
        Dim _NomeFileSolare = Me.getNameFileSolare(impianto.GUID)
        Dim solareTH As New Solare.clSolare(_NomeFileSolare, ClGlobal.File_DB, ClGlobal.folderTemp, True, False, True, True)

        If Not solareTH.Carica(True) Then
            solareTH.intRiflettivitàSuolo = 0.2
            solareTH.Pannelli = New List(Of Solare.clSolare.SingoloPannello)
        End If
        solareTH.Comune = ClGlobal.prog.Comune
        solareTH.Provincia = ClGlobal.prog.istanzaComune.Provincia
        ' The installation year is always the current year.
        solareTH.AnnoInstallazione = Now.Year
        solareTH.CodiceCatastoRegionale = ""
        solareTH.boolCalcolaAreaMinimaNecessaria = False

        'collettore scelto nel DB
        solareTH.NomeCollettore = gen.nomepannello
        solareTH.IdCollettore = gen.idArchivio

        solareTH.Latitudine_Sessagesimale = ClGlobal.prog.istanzaComune.Latitudine_sessagesimale
        ' Latitude and Latitudine_Sessagesimale both take the sexagesimal latitude. AggiornaSole
        ' runs only after the coordinates are set.
        solareTH.Latitudine = ClGlobal.prog.istanzaComune.Latitudine_sessagesimale
        solareTH.Longitudine = ClGlobal.prog.istanzaComune.Longitudine_sessagesimale

        solareTH.AggiornaSole()

        solareTH.Collettore_DaArchivio = False
        ' An EtaLoop of 80 is used only when the loaded file has none, so a stored value is kept.
        If solareTH.EtaLoop = 0 Then solareTH.EtaLoop = 80
        solareTH.AreaSingoloPannello_DaARCHIVIO = 0
        ' Ids -1 to -4 load standard panel data. Any other id is treated as an archive panel;
        ' SelezionaPannello returns early for ids of zero or less, so an id such as 0 or -5 ends
        ' with placeholder data while still flagged as from archive.
        Select Case solareTH.IdCollettore
            Case -1
                solareTH.CaricaDati_PannelloSolare_STANDARD(-1, True)
            Case -2
                solareTH.CaricaDati_PannelloSolare_STANDARD(-2, True)
            Case -3
                solareTH.CaricaDati_PannelloSolare_STANDARD(-3, True)
            Case -4
                solareTH.CaricaDati_PannelloSolare_STANDARD(-4, True)
            Case Else
                solareTH.Collettore_DaArchivio = True
                SelezionaPannello(solareTH.IdCollettore, solareTH)
        End Select

        ' Hot water is the fallback, so a generator serving neither H nor W is also registered as
        ' W.
        If gen.ServeW And gen.ServeH Then
            solareTH.cmbACS_Riscaldamento = Solare.clSolare.E_SERVIZIO.HW
        ElseIf gen.ServeH And Not gen.ServeW Then
            solareTH.cmbACS_Riscaldamento = Solare.clSolare.E_SERVIZIO.H
        Else
            solareTH.cmbACS_Riscaldamento = Solare.clSolare.E_SERVIZIO.W
        End If

        solareTH.cmbTipoDiSistema = 0
        solareTH.idAccumulo = gen.idAccumulo
        ' If no storage has this GUID, Find gives Nothing and the four reads below fail and are
        ' skipped, keeping the file's earlier values; Acc_Vbu is still reset to 0.
        Dim accumulo = ClGlobal.edificio.Accumuli.Find(impianto.GUID_ACCUMULO)
        solareTH.Acc_Tetas = accumulo.Teta_s
        solareTH.Acc_Kboll = accumulo.Kboll
        solareTH.Acc_Vbu = 0
        solareTH.Acc_Vnom = accumulo.VolumeAccumulo
        solareTH.Acc_cmbUbicazioneAccumulo = accumulo.Ubicazione_2013
        'Dati generali pannello 1140
        solareTH.TipoInstallazione = 0
        solareTH.TipoInstallazioneAltro = ""
        solareTH.TipoSupporto = 0
        solareTH.TipoSupportoAltro = ""
        solareTH.UNI = 2
        solareTH.tetaO = Edificio.clZonaRiscaldata_11300.tetaO(ClGlobal.prog)
        solareTH.FabbisognoImposto = True
        ' Every month gets 60 percent coverage for both heating and hot water.
        solareTH.dblPercGennaio_RISC = 60
        solareTH.dblPercFebbraio_RISC = 60
        solareTH.dblPercMarzo_RISC = 60
        solareTH.dblPercAprile_RISC = 60
        solareTH.dblPercMaggio_RISC = 60
        solareTH.dblPercGiugno_RISC = 60
        solareTH.dblPercLuglio_RISC = 60
        solareTH.dblPercAgosto_RISC = 60
        solareTH.dblPercSettembre_RISC = 60
        solareTH.dblPercOttobre_RISC = 60
        solareTH.dblPercNovembre_RISC = 60
        solareTH.dblPercDicembre_RISC = 60
        solareTH.dblPercGennaio_ACS = 60
        solareTH.dblPercFebbraio_ACS = 60
        solareTH.dblPercMarzo_ACS = 60
        solareTH.dblPercAprile_ACS = 60
        solareTH.dblPercMaggio_ACS = 60
        solareTH.dblPercGiugno_ACS = 60
        solareTH.dblPercLuglio_ACS = 60
        solareTH.dblPercAgosto_ACS = 60
        solareTH.dblPercSettembre_ACS = 60
        solareTH.dblPercOttobre_ACS = 60
        solareTH.dblPercNovembre_ACS = 60
        solareTH.dblPercDicembre_ACS = 60

        ' The panel list is rebuilt here, so the absorber area that SelezionaPannello wrote into
        ' the previous entries is not carried over; the single new entry uses the wizard area and
        ' count.
        solareTH.Pannelli = New List(Of Solare.clSolare.SingoloPannello)
        solareTH.AreaINPUT_o_MinimaNecessaria = 0
        solareTH.numPannelli = 1

        Dim pann As New Solare.clSolare.SingoloPannello
        ' A zero area becomes 1, and this also changes gen for any later reader.
        If gen.areaPannello = 0 Then gen.areaPannello = 1 ' x non avere division by zero
        pann.Area = gen.areaPannello
        pann.Azimut = gen.Azimuth
        pann.Inclinazione = gen.Inclinazione
        pann.Numero = gen.numero
        solareTH.Pannelli.Add(pann)
        solareTH.AreaINPUT_o_MinimaNecessaria += pann.Area

        ' Runs after the panel is added, since ULoop depends on the total capture area.
        CalcolaULoop(solareTH)

        ''parte del Solare relativo alle inclinazioni
        solareTH.Inclinazione = solareTH.Pannelli.Item(0).Inclinazione
        solareTH.Azimut = solareTH.Pannelli.Item(0).Azimut
        solareTH.AzimutInclinazioneInputGrafico = 0
        solareTH.Salva()
    End Sub

    ''' <summary>
    ''' Resets the descriptive and size fields to placeholders first, so a panel that cannot be read
    ''' still leaves consistent blanks.
    ''' </summary>
    Private Sub SelezionaPannello(id As Long, fileImpianto As Solare.clSolare)
        On Error Resume Next
        fileImpianto.Depliant = ""
        fileImpianto.Marca = "-"
        fileImpianto.Modello = "-"
        fileImpianto.Descrizione = "-"
        fileImpianto.SupEst = 0
        fileImpianto.SupAp = 0
        fileImpianto.SupAss = 0
        fileImpianto.TMax = 0
        fileImpianto.TStagn = 0

        ' For ids of zero or less the placeholders set above remain.
        If Not id > 0 Then Exit Sub

        Dim pan As New Elementi.clPannelloSolare
        'confronta se è quello di default altrimenti lo preleva dal DB
        If id = -99 Then
            pan = fileImpianto.pannelloTh ' per mantenere le modifiche fatte
        Else
            pan.readFromDB(id, Nothing)
        End If

        fileImpianto.Depliant = pan.Depliant
        fileImpianto.Marca = pan.Marca
        fileImpianto.Modello = pan.Modello
        ' A missing note is stored as an empty description.
        fileImpianto.Descrizione = IIf(pan.Note Is Nothing, "", pan.Note)
        fileImpianto.SupEst = pan.SupEsterna
        fileImpianto.SupAp = pan.SupApertura
        fileImpianto.SupAss = pan.SupAssorbente
        fileImpianto.TMax = pan.MaxTempEsercizio
        fileImpianto.TStagn = pan.TempStagnazione

        ' Panel types 0 to 3 set a printable collector description; any other type leaves the
        ' previous text.
        Select Case pan.Tipo
            Case 0 'collettore piano
                fileImpianto.TipoCollettore_PerStampa = "Collettore piano vetrato"
            Case 1 'collettore sottovuoto tubo assorbitore piano
                fileImpianto.TipoCollettore_PerStampa = "Collettore a tubi sottovuoto con assorbitore piano"
            Case 2 'collettore sottovuoto tubo assorbitore circolare
                fileImpianto.TipoCollettore_PerStampa = "Collettore a tubi sottovuoto con assorbitore circolare"
            Case 3
                fileImpianto.TipoCollettore_PerStampa = "Collettore piano non vetrato"
        End Select

        ' Every panel already in the list takes the absorber area of the selected collector.
        For ii As Integer = 0 To fileImpianto.Pannelli.Count - 1
            fileImpianto.Pannelli(ii).Area = pan.SupAssorbente
        Next
        fileImpianto.AreaSingoloPannello_DaARCHIVIO = pan.SupAssorbente

        ' Efficiency and loss coefficients are copied, and the panel object is stored on the file.
        fileImpianto.Eta0 = pan.GradoRendimento
        fileImpianto.a1 = pan.K1
        fileImpianto.a2 = pan.K2
        fileImpianto.IAM = pan.IAM
        fileImpianto.pannelloTh = pan
    End Sub

    ''' <summary>
    ''' ULoop = a1 + 40·a2 + (5 + 0.5·A)/A. Example: a1=3.5, a2=0.015, A=4 gives 3.5 + 0.6 + 1.75 =
    ''' 5.85. With no capture area the previous ULoop stays.
    ''' </summary>
    Private Sub CalcolaULoop(fileImpianto As Solare.clSolare)
        On Error Resume Next
        Dim AreaTot = fileImpianto.AreaTotaleCaptazione
        If AreaTot > 0 Then
            fileImpianto.ULoop = fileImpianto.a1 + 40 * fileImpianto.a2 + (5 + 0.5 * AreaTot) / AreaTot
        End If
    End Sub


    Private Function getNameFileSolare(GUIDImpianto As String) As String
        ' The name is built from the temp folder, the plant GUID and the "STATODIFATTO" state.
        Dim ret As String = Solare.NomiFile.nomeFileSlrX_2012(ClGlobal.folderTemp, GUIDImpianto, "STATODIFATTO")
        Return ret
    End Function

    ''' <summary>
    ''' Same flow as the thermal version for a photovoltaic plant: the file is loaded or
    ''' initialised, the wizard section is filled from gen, and the panel count is read from the
    ''' wizard after CalcolaPannelli.
    ''' </summary>
    Private Sub registraSuFileSolare(impianto As cl_SolareFotovoltaico, gen As clWizardImpianti_Generatore)
        On Error Resume Next
        '3 imposto i dati del Wizard >>> non chiedo nulla, dati che arrivano dai dati inseriti precedentemente
        Dim _NomeFileSolarefv = Me.getNameFileSolarefv(impianto.GUID)
        Dim solareFV As New Solare.clSolarePhv(_NomeFileSolarefv, ClGlobal.File_DB, ClGlobal.folderTemp, True, True)

        ' Ground reflectivity 0.2 is set only when the file cannot be loaded; a wizard section is
        ' created if the file has none.
        If Not solareFV.Carica Then
            solareFV.intRiflettivitàSuolo = 0.2
        End If
        If solareFV.wizard Is Nothing Then
            solareFV.wizard = New Solare.clWizardPhv
        End If

        solareFV.Comune = ClGlobal.prog.Comune
        solareFV.Provincia = ClGlobal.prog.istanzaComune.Provincia
        'con ClGlobal.prog.istanzaComune.Latitudine_sessagesimale_str non funziona
        solareFV.Latitudine_Sessagesimale = ClGlobal.prog.istanzaComune.Latitudine_sessagesimale
        solareFV.Latitudine = ClGlobal.prog.istanzaComune.Latitudine_sessagesimale
        solareFV.Longitudine = ClGlobal.prog.istanzaComune.Longitudine_sessagesimale

        solareFV.AzimutInclinazioneInputGrafico = 0
        solareFV.AggiornaSole()

        'solare Fv La scelta del collettore non è in xsd 2012
        solareFV.AnnoInstallazione = Now.Date

        '2015: inserimento tipo di impianto
        solareFV.TipoImpianto = gen.tipofotovoltaico
        ' Ensures a Condominio with at least one building, then blanks the POD and copies it to
        ' the first building.
        If solareFV.Condominio Is Nothing Then solareFV.Condominio = New Contabilizzazione.Condominio
        If solareFV.Condominio.Edifici.Count = 0 Then solareFV.Condominio.CreaEdificioDefault()
        solareFV.Condominio.POD = ""
        solareFV.Condominio.Edifici(0).POD = solareFV.Condominio.POD

        'Dati generali pannello 1140
        solareFV.TipoInstallazione = 0
        solareFV.TipoInstallazioneAltro = ""
        solareFV.TipoSupporto = 0
        solareFV.TipoSupportoAltro = ""

        'collettore scelto nel DB
        solareFV.NomeCollettore = gen.Nome
        solareFV.AreaSingoloPannello_DaARCHIVIO = 0
        solareFV.IdCollettore = gen.idArchivio          'inserito per prova
        ' Forcing a zero area to 1 keeps SupAss nonzero for the efficiency division below.
        If gen.areaPannello = 0 Then gen.areaPannello = 1 'per evitare divisione per 0
        solareFV.SupAss = gen.areaPannello


        solareFV.Marca = gen.Nome
        solareFV.Modello = ""
        solareFV.Descrizione = ""
        Dim pannello As Elementi.clPannelloFotovoltaico = Nothing

        pannello = New Elementi.clPannelloFotovoltaico
        ' The panel is read even for non-positive ids, but its data is used only when the id is
        ' positive.
        pannello.readFromDB(gen.idArchivio, Nothing) 'readFromDB non restituisce un risultato ma popola il clPannelloFotovoltaico
        If gen.idArchivio > 0 Then
            solareFV.dblVarEffTemp = pannello.K1
            ' Efficiency is power over 1000 times absorber area, e.g. kpv 300 and SupAss 1.6 give
            ' 300 / 1600 = 0.1875.
            solareFV.dblEffPannello = gen.kpv / (1000 * solareFV.SupAss)
            'copia a cascata i valori scelti in Anagrafica impianto
            If gen.areaPannello = 0 Then gen.areaPannello = 1 'per evitare divisione per 0
            solareFV.AreaSingoloPannello_DaARCHIVIO = gen.areaPannello
            solareFV.pannelloFv = pannello
        End If
        ' Annual and monthly percentages default to 50 only when unset; months are indexed 1 to 12
        ' and only values of zero or less are replaced.
        If solareFV.PercAnnuale = 0 Then solareFV.PercAnnuale = 50
        For ii = 1 To 12
            If solareFV.PercMensile(ii) <= 0 Then
                solareFV.PercMensile(ii) = 50
            End If
        Next

        '5 Effettua il calcolo della potenza nominale e ricava l'N dei moduli
        If solareFV.IdCollettore > 0 Then
            solareFV.Collettore_DaArchivio = True
        Else
            solareFV.Collettore_DaArchivio = False
        End If

        solareFV.wizard.Collettore_Azimut = gen.Azimuth
        solareFV.wizard.Collettore_Inclinazione = gen.Inclinazione
        ' Panels are sized by power, and the user power comes from gen.Potenza.
        solareFV.wizard.Collettore_Potenza = Solare.clWizardPhv.ETIPOCALCOLOPOTENZA.Potenza
        solareFV.boolCalcolaAreaMinimaNecessaria = False
        solareFV.wizard.Collettore_Potenza_ValoreUtente = gen.Potenza

        solareFV.wizard.Collettore_Potenza_SuperficieFalda = 0

        '6 Dettaglio i pannellia seguito del dimensionamento secondo la  potenza
        solareFV.Pannelli = New List(Of Solare.clSolare.SingoloPannello)
        solareFV.AreaINPUT_o_MinimaNecessaria = 0
        solareFV.numPannelli = 0
        Me.CalcolaPannelli(solareFV, gen.Potenza, gen.idArchivio)
        '7 Aggiunge il pannello sulla base del calcolo e imposta i valori:
        'Inclinazione
        'Azimut
        'Numero
        Dim pann As New Solare.clSolare.SingoloPannello
        ' A zero SupAss gives a unit area for the entry.
        pann.Area = IIf(solareFV.SupAss = 0, 1, solareFV.SupAss)
        pann.Azimut = solareFV.wizard.Collettore_Azimut
        pann.Inclinazione = solareFV.wizard.Collettore_Inclinazione
        pann.Numero = solareFV.wizard.Collettore_Numero
        solareFV.Pannelli.Add(pann)
        solareFV.AreaINPUT_o_MinimaNecessaria += pann.Area
        solareFV.numPannelli += pann.Numero

        ' A storage plant gets one battery entry with capacity 1 and count 1.
        If solareFV.TipoImpianto = Solare.clSolarePhv.E_TIPO_IMPIANTO.Storage Then
            solareFV.ImpiantoAccumulo = New Solare.clImpiantoAccumuloFotovoltaico
            Dim accumuloitem As New Solare.clAccumuloFotovoltaico
            accumuloitem.Capacita = 1
            accumuloitem.Numero = 1
            solareFV.ImpiantoAccumulo.Accumulo.Add(accumuloitem)
        End If
        solareFV.Slorda = 0
        solareFV.FotoImpiantoFotovoltaico = IO.Path.Combine(ClGlobal.folderTemp, ClGlobal.prog.Immagine)

        'parte del Solare relativo alle inclinazioni
        solareFV.Inclinazione = solareFV.Pannelli.Item(0).Inclinazione
        solareFV.Azimut = solareFV.Pannelli.Item(0).Azimut
        solareFV.Salva()
    End Sub

End Class
