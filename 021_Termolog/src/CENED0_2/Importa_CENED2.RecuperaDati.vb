Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.clProgetto

Namespace CENED0_2
Partial Public Class Importa_CENED2

    ''' <summary>
    ''' Fills the project in folderTemp (its DB) and lEdificio from the CENED+2.0 input read by Deserialize, as
    ''' ImportaDaCENED_1_2 does for the 1.2 files: general data, monthly albedo, one real estate unit per
    ''' subalterno, the neighbouring spaces, one heated zone per zone (classification, geometry, capacity), its rooms, and every dispersion
    ''' with its orientation, its opaque structure or window and its solar gains. Progress bar and status label follow the zones.
    ''' Not taken (the schema of this build or the project cannot hold them): thermal bridges (ponteTermicoType
    ''' carries no data here), plants.
    ''' nomeFile is the file read; silenzioso = True skips the closing message, which names nomeFileOrigine.
    ''' </summary>
    Public Sub RecuperaDati(ByVal nomeFile As String, ByVal folderTemp As String, ByVal silenzioso As Boolean, ByVal input As CENED_2_0.datiInput, ByVal lEdificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal nomeFileOrigine As String, ByVal progressBar As ToolStripProgressBar, ByVal lblStatus As ToolStripStatusLabel)
        On Error Resume Next

        ' A missing file or one that could not be read leaves the project untouched.
        If Not IO.File.Exists(nomeFile) Then Exit Sub
        If input Is Nothing OrElse input.certificazione Is Nothing OrElse input.certificazione.datiEdificio Is Nothing Then
            MsgBox(My.Resources.Attenzione_ho_riscontrato_un_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim cert As CENED_2_0.certificazione = input.certificazione
        Dim datiEd As CENED_2_0.datiEdificioType = cert.datiEdificio
        Dim dbRelazione As String = Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)

        lblStatus.Text = "Importazione dati generali"
        Application.DoEvents()

        Dim Progetto As New clProgetto(folderTemp, False)
        Progetto.Carica()
        If IsNumeric(datiEd.annoCostruzione) Then Progetto.AnnoCostruzione = CInt(datiEd.annoCostruzione)
        Progetto.Comune = datiEd.comune
        Progetto.Indirizzo = datiEd.indirizzo
        Progetto.NCivico = datiEd.civico
        Progetto.SoloCERTIFICAZIONE = True
        Progetto.Decreto = eDECRETO.Legge90_LOMBARDIA
        Progetto.DecretoUltimoCalcolo = Progetto.Decreto
        Progetto.EseguiCalcoloProgetto_Estivo = False
        Progetto.EseguiCalcoloProgetto_Invernale = False
        If cert.configurazioneCalcolo IsNot Nothing Then
            Progetto.boolAnalitico_CapacitaTermica = cert.configurazioneCalcolo.metodoCapacitaTermicaPuntuale
            Progetto.boolAnalitico_ZoneConfinanti = cert.configurazioneCalcolo.metodoAnaliticoZNCTerreno
            Progetto.boolAnalitico_StruttureVersoTerreno = cert.configurazioneCalcolo.metodoAnaliticoZNCTerreno
        End If

        'servizi del dizionario, per id
        Dim DictOmbr As New Dictionary(Of Integer, CENED_2_0.ombreServiceType)
        Dim DictOpache As New Dictionary(Of Integer, CENED_2_0.opacheServiceType)
        Dim DictSerramenti As New Dictionary(Of Integer, CENED_2_0.serramentiServiceType)
        Dim DictIrraggiamento As New Dictionary(Of Integer, CENED_2_0.irraggiamentoServiceType)
        If cert.dizionario IsNot Nothing Then
            If cert.dizionario.servizioIrraggiamento IsNot Nothing Then
                For Each i As CENED_2_0.irraggiamentoServiceType In cert.dizionario.servizioIrraggiamento
                    DictIrraggiamento(i.id) = i
                Next
            End If
            If cert.dizionario.servizioOmbre IsNot Nothing Then
                For Each o As CENED_2_0.ombreServiceType In cert.dizionario.servizioOmbre
                    DictOmbr(o.id) = o
                Next
            End If
            If cert.dizionario.servizioOpache IsNot Nothing Then
                For Each o As CENED_2_0.opacheServiceType In cert.dizionario.servizioOpache
                    DictOpache(o.id) = o
                Next
            End If
            If cert.dizionario.servizioSerramenti IsNot Nothing Then
                For Each s As CENED_2_0.serramentiServiceType In cert.dizionario.servizioSerramenti
                    DictSerramenti(s.id) = s
                Next
            End If
        End If

        'albedo mensile: il tipo più ricorrente fra le ombre, letto all'inverso di Ombra.AlbedoCENED (1 -> 15, 2..16 -> 0..14)
        For mese As Integer = 0 To 11
            Dim tipi As New List(Of Integer)
            For Each o As CENED_2_0.ombreServiceType In DictOmbr.Values
                If o.input IsNot Nothing AndAlso o.input.datiMensili IsNot Nothing AndAlso o.input.datiMensili.Length > mese Then tipi.Add(o.input.datiMensili(mese).tipoAlbedo)
            Next
            Dim codiceAlbedo As Integer = albedo(tipi)
            If codiceAlbedo = 1 Then
                Progetto.Albedo_Mensile(mese) = CType(15, E_ALBEDO)
            ElseIf codiceAlbedo >= 2 AndAlso codiceAlbedo <= 16 Then
                Progetto.Albedo_Mensile(mese) = CType(codiceAlbedo - 2, E_ALBEDO)
            End If
        Next

        'ambienti confinanti (zone non climatizzate, serre, zone ad altra climatizzazione): id CENED -> descrizione, usata come verso
        lblStatus.Text = "Importazione ambienti confinanti"
        Application.DoEvents()
        Dim dictConfinanti As New Dictionary(Of Integer, String)
        If datiEd.ambientiConfinanti IsNot Nothing Then
            If datiEd.ambientiConfinanti.zonaNonClimatizzata IsNot Nothing Then
                For Each znc As CENED_2_0.zncType In datiEd.ambientiConfinanti.zonaNonClimatizzata
                    dictConfinanti(znc.id) = creaZonaConfinanteCENED(znc.nome, clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA, znc.volumeNetto, Not znc.apportiTrascurabili, Progetto, folderTemp, dbRelazione)
                Next
            End If
            If datiEd.ambientiConfinanti.serraSolare IsNot Nothing Then
                For Each ss As CENED_2_0.ssType In datiEd.ambientiConfinanti.serraSolare
                    dictConfinanti(ss.id) = creaZonaConfinanteCENED(ss.nome, clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE, ss.volumeNetto, Not ss.apportiTrascurabili, Progetto, folderTemp, dbRelazione)
                Next
            End If
            If datiEd.ambientiConfinanti.zonaAltraClimatizzazione IsNot Nothing Then
                For Each zac As CENED_2_0.zacType In datiEd.ambientiConfinanti.zonaAltraClimatizzazione
                    dictConfinanti(zac.id) = creaZonaConfinanteCENED(zac.nome, clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE, 0, True, Progetto, folderTemp, dbRelazione)
                Next
            End If
        End If

        Dim subalterni As New List(Of CENED_2_0.subalternoType)
        If datiEd.subalterni IsNot Nothing AndAlso datiEd.subalterni.subalterno IsNot Nothing Then subalterni.AddRange(datiEd.subalterni.subalterno)

        Dim nZone As Integer = 0
        For Each sub0 As CENED_2_0.subalternoType In subalterni
            If sub0.zone IsNot Nothing Then nZone += sub0.zone.Length
        Next
        progressBar.Value = 0
        progressBar.Maximum = Math.Max(nZone, 1)

        'strutture già create: id CENED -> id della struttura nella relazione
        Dim dictIDOpache As New Dictionary(Of Integer, Integer)
        Dim dictIDSerramenti As New Dictionary(Of Integer, Integer)
        Dim dictU As New Dictionary(Of String, Double)
        Dim listaDispersioni As New List(Of clDispersione_11300)

        lEdificio.UnitàImmobiliari.Clear()

        For Each sub0 As CENED_2_0.subalternoType In subalterni
            Dim nomeUI As String = If(sub0.nomeSubalterno <> "", sub0.nomeSubalterno, sub0.subalternoNumero)
            Dim ui As New UnitàImmobiliare(nomeUI)
            ui.Nome = nomeUI
            lEdificio.UnitàImmobiliari.Add(ui)
            If sub0.zone Is Nothing Then Continue For

            For Each zona As CENED_2_0.zonaType In sub0.zone
                lblStatus.Text = "Importazione zona " & zona.nome
                Application.DoEvents()

                Dim ZonaRiscaldata As New clZonaRiscaldata_11300(Progetto, folderTemp)
                ZonaRiscaldata.GUID_UI = ui.GUID

                ' Each zone is linked to the first plant system of each kind, as in the 1.2 import.
                Dim guidRamosH_UI As String = ""
                If lEdificio.SistemiImpiantistici_H.Count > 0 Then guidRamosH_UI = CType(lEdificio.SistemiImpiantistici_H.Item(0), cl_SistemaImpiantistico).GUID
                Dim guidRamosW_UI As String = ""
                If lEdificio.SistemiImpiantistici_W.Count > 0 Then guidRamosW_UI = CType(lEdificio.SistemiImpiantistici_W.Item(0), cl_SistemaImpiantistico).GUID
                Dim guidRamosC_UI As String = ""
                If lEdificio.SistemiImpiantistici_C.Count > 0 Then guidRamosC_UI = CType(lEdificio.SistemiImpiantistici_C.Item(0), cl_SistemaImpiantistico).GUID
                ZonaRiscaldata.InizializzaRamificazioni(lEdificio, guidRamosH_UI, guidRamosW_UI, guidRamosC_UI, False)

                ZonaRiscaldata.Descrizione = zona.nome
                Dim classificazione As E_CLASSIFICAZIONE = ZonaRiscaldata.Classificazione
                Dim subClassificazione As E_SUBCLASSIFICAZIONE = ZonaRiscaldata.SubClassificazione
                settaClassificazione(zona.destinazioneUso, classificazione, subClassificazione)
                ZonaRiscaldata.Classificazione = classificazione
                ZonaRiscaldata.SubClassificazione = subClassificazione

                If zona.geometria IsNot Nothing Then
                    ZonaRiscaldata.VolumeNetto = zona.geometria.volumeNetto
                    ZonaRiscaldata.VolumeLordo = zona.geometria.volumeLordo
                    ZonaRiscaldata.SupUtile = zona.geometria.superficieUtile
                    ZonaRiscaldata.SupLorda = zona.geometria.superficieLorda
                    ZonaRiscaldata.HMediaNetta = zona.geometria.altezzaMediaNetta
                    ZonaRiscaldata.HMediaLorda = zona.geometria.altezzaMediaNetta
                End If
                ' The region's codes are 1-based and the combo indexes 0-based, as in the 1.2 import.
                If zona.capacitaTermica IsNot Nothing Then
                    ZonaRiscaldata.cmbIntonaco_11300 = zona.capacitaTermica.tipoIntonaco - 1
                    ZonaRiscaldata.cmbIsolamento_11300 = zona.capacitaTermica.tipoIsolamento - 1
                    ZonaRiscaldata.cmbParetiEsterne_11300 = zona.capacitaTermica.tipoPareteEsterna - 1
                    ZonaRiscaldata.cmbPavimenti_11300 = zona.capacitaTermica.tipoRivestimentoPavimento - 1
                End If
                ZonaRiscaldata.boolGeometriaGrafica = False
                ZonaRiscaldata.GUID = System.Guid.NewGuid.ToString
                ZonaRiscaldata.writeOnDB(Nothing, dbRelazione)

                'locali: uno per ambiente (o un locale unico)
                Dim idPrimoLocale As Integer = 0
                Dim ambienti As New List(Of CENED_2_0.ambienteType)
                If zona.ambienti IsNot Nothing Then ambienti.AddRange(zona.ambienti)
                If ambienti.Count = 0 Then ambienti.Add(New CENED_2_0.ambienteType With {.nome = "Locale unico", .area = ZonaRiscaldata.SupUtile})
                For Each ambiente As CENED_2_0.ambienteType In ambienti
                    Dim Locale As New clLocale_11300(Progetto, folderTemp)
                    Locale.Descrizione = ambiente.nome
                    Locale.IdZona = ZonaRiscaldata.Id
                    Locale.SUtile = ambiente.area
                    Locale.HNetta = ZonaRiscaldata.HMediaNetta
                    Locale.VolumeNetto = ambiente.area * ZonaRiscaldata.HMediaNetta
                    Locale.cmbTipologiaAmbiente = settaAmbiente(zona.destinazioneUso, ambiente.tipoAmbiente)
                    Locale.writeOnDB(Nothing, dbRelazione, ZonaRiscaldata.Id)
                    If idPrimoLocale = 0 Then idPrimoLocale = Locale.Id
                Next

                'dispersioni: le strutture sono create la prima volta che una dispersione le usa
                If zona.dispersioni IsNot Nothing Then
                    For Each dispersione As CENED_2_0.dispersioneType In zona.dispersioni
                        Dim disp As New clDispersione_11300()
                        disp.IDZona = ZonaRiscaldata.Id
                        disp.IDLocale = idPrimoLocale
                        disp.Elemento_Disperdente = dispersione.nome
                        disp.AreaLorda = dispersione.area
                        disp.AreaNetta = If(dispersione.areaNettaSpecified, dispersione.areaNetta, dispersione.area)
                        disp.NElementi = 1
                        disp.e = 1
                        disp.GUIDApporti = "_IG_" & System.Guid.NewGuid.ToString
                        disp.GUIDUIEI = ui.GUID
                        If dispersione.rifTerrenoSpecified Then
                            disp.Verso = "Terreno"
                        ElseIf dispersione.rifAmbienteConfinanteSpecified AndAlso dictConfinanti.ContainsKey(dispersione.rifAmbienteConfinante) Then
                            disp.Verso = dictConfinanti(dispersione.rifAmbienteConfinante)
                        Else
                            disp.Verso = "Esterno"
                        End If
                        disp.Includi_Apportosolare = (disp.Verso = "Esterno")
                        ' Orientation and tilt as the engine's irradiation service has them (the export writes beta and gamma as they are).
                        If dispersione.rifIrraggiamentoSpecified AndAlso DictIrraggiamento.ContainsKey(dispersione.rifIrraggiamento) Then
                            disp.beta = CSng(DictIrraggiamento(dispersione.rifIrraggiamento).input.beta)
                            disp.gamma = CSng(DictIrraggiamento(dispersione.rifIrraggiamento).input.gamma)
                            disp.Direzione = If(disp.beta = 0, "-", clDispersione_11300.From_Gamma_To_Orientamento(disp.gamma))
                        End If

                        Dim idRif As Integer
                        Dim dictID As Dictionary(Of Integer, Integer)
                        If dispersione.rifSerramentiSpecified AndAlso DictSerramenti.ContainsKey(dispersione.rifSerramenti) Then
                            idRif = dispersione.rifSerramenti
                            dictID = dictIDSerramenti
                            If Not dictID.ContainsKey(idRif) Then dictID.Add(idRif, creaFinestraCENED(DictSerramenti(idRif), Progetto, folderTemp, dbRelazione, dictU))
                            disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                            disp.tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                            disp.U = dictU("SE" & dictID(idRif).ToString)
                        ElseIf dispersione.rifOpacheSpecified AndAlso DictOpache.ContainsKey(dispersione.rifOpache) Then
                            idRif = dispersione.rifOpache
                            dictID = dictIDOpache
                            If Not dictID.ContainsKey(idRif) Then dictID.Add(idRif, creaPrecalcolataCENED(DictOpache(idRif), Progetto, folderTemp, dbRelazione, dictU))
                            disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            disp.tipo = 2
                            disp.U = dictU("PA" & dictID(idRif).ToString)
                        Else
                            'dispersione senza struttura nel dizionario: non importabile
                            Continue For
                        End If
                        disp.IDStruttura = dictID(idRif)

                        creaApporti(dispersione, DictOmbr, disp, dictID, idRif, disp.tipoStrutt)
                        listaDispersioni.Add(disp)
                    Next
                End If

                progressBar.Increment(1)
                Application.DoEvents()
            Next
        Next

        'scrittura delle dispersioni numerate per zona e locale, come nell'importazione 1.2
        lblStatus.Text = "Importazione strutture"
        Application.DoEvents()
        Dim connection As SqlServerCe.SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(connection, dbRelazione, True)
        Dim riordino As New Dictionary(Of String, Integer)
        For Each disp As clDispersione_11300 In listaDispersioni
            Dim chiave As String = disp.IDZona.ToString & "_" & disp.IDLocale.ToString
            If riordino.ContainsKey(chiave) Then
                riordino(chiave) += 1
            Else
                riordino.Add(chiave, 1)
            End If
            disp.Crono = riordino(chiave)
            disp.Codice = If(disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, "SE", "PA") & disp.Crono.ToString("000")
            disp.WriteOnDB(connection, False)
        Next
        clHelperDBSqlCE.ChiudiDB(connection)

        Progetto.Salva(False)

        progressBar.Visible = False
        lblStatus.Text = ""
        If Not silenzioso Then MsgBox("Importazione del file [" & IO.Path.GetFileName(nomeFileOrigine) & "] effettuata", MsgBoxStyle.Information, "Attenzione")
    End Sub

    ''' <summary>
    ''' Neighbouring space as a zona confinante of the project (as CreaZonaNR of the 1.2 import); returns its
    ''' description, which the dispersions toward it take as Verso.
    ''' </summary>
    Private Function creaZonaConfinanteCENED(nome As String, tipo As clZonaConfinante.ENUM_Tipo_ZonaConfinante, volumeNetto As Double, consideraApportiSolari As Boolean, progettoCorrente As clProgetto, folderTemp As String, dbRelazione As String) As String
        On Error Resume Next
        Dim zonaConfinante As New clZonaConfinante(progettoCorrente, folderTemp)
        zonaConfinante.TipoZNRindex = tipo
        zonaConfinante.Descrizione = nome
        zonaConfinante.VolumeNetto = volumeNetto
        zonaConfinante.ConsideraApportiSolari = consideraApportiSolari
        zonaConfinante.GUID = System.Guid.NewGuid.ToString
        zonaConfinante.WriteOnDB(Nothing, dbRelazione)
        Return zonaConfinante.Descrizione
    End Function

    ''' <summary>
    ''' Opaque structure of the dictionary as a precalculated structure (U from the engine's output when given).
    ''' Its U goes in dictU under "PA" and the new id.
    ''' </summary>
    Private Function creaPrecalcolataCENED(opaca As CENED_2_0.opacheServiceType, progettoCorrente As clProgetto, folderTemp As String, dbRelazione As String, dictU As Dictionary(Of String, Double)) As Integer
        On Error Resume Next
        Dim nuovaPrecalcolata As New Precalcolata(progettoCorrente, folderTemp)
        nuovaPrecalcolata.DisperdeVerso = "Esterno"
        nuovaPrecalcolata.Nome = opaca.input.nome
        nuovaPrecalcolata.Codice = GetCodice(1, opaca.input.tipoStruttura.ToString, "")
        nuovaPrecalcolata.ValoreRicavatoDa = "XML CENED 2.0"
        nuovaPrecalcolata.U = opaca.input.u
        If opaca.output IsNot Nothing AndAlso opaca.output.u > 0 Then nuovaPrecalcolata.U = opaca.output.u
        nuovaPrecalcolata.Note = ""
        ' Same families as GetCodice: 4 copertura, 3 solaio and 5 pavimento as floors, the rest walls.
        Select Case opaca.input.tipoStruttura
            Case 4
                nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Copertura
            Case 3, 5
                nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
            Case Else
                nuovaPrecalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Parete
        End Select
        nuovaPrecalcolata.Visibile = True
        nuovaPrecalcolata.writeOnDB(dbRelazione, False, False, Nothing)
        dictU("PA" & nuovaPrecalcolata.Id.ToString) = nuovaPrecalcolata.U
        Return nuovaPrecalcolata.Id
    End Function

    ''' <summary>
    ''' Window of the dictionary (first pane) as a rectangular window: glass and frame areas, glass perimeter, Ug,
    ''' Uf and psi. Its U goes in dictU under "SE" and the new id.
    ''' </summary>
    Private Function creaFinestraCENED(serramento As CENED_2_0.serramentiServiceType, progettoCorrente As clProgetto, folderTemp As String, dbRelazione As String, dictU As Dictionary(Of String, Double)) As Integer
        On Error Resume Next
        Dim nuovaFinestra As New Finestra(dbRelazione, progettoCorrente, folderTemp)
        nuovaFinestra.DisperdeVerso = "Esterno"
        nuovaFinestra.Nome = serramento.input.nome
        nuovaFinestra.Codice = GetCodice(2, "", "")
        nuovaFinestra.primoGeometria.Tipo = Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE
        nuovaFinestra.primoGeometria.Ag = serramento.input.a_g_1
        nuovaFinestra.primoGeometria.Af = serramento.input.a_t_1
        nuovaFinestra.primoGeometria.lg = serramento.input.l_g_1
        nuovaFinestra.primoTelaio.Uf = serramento.input.u_t_1
        nuovaFinestra.primoVetro.Ug = serramento.input.u_g_1
        nuovaFinestra.primoVetro.psiG = serramento.input.psi_g_1
        nuovaFinestra.boolNessunaSchermaturaMobile = True
        nuovaFinestra.Note = "-"
        nuovaFinestra.Visibile = True
        nuovaFinestra.writeOnDB(dbRelazione, False, False, False, Nothing)
        dictU("SE" & nuovaFinestra.Id.ToString) = nuovaFinestra.U
        Return nuovaFinestra.Id
    End Function

End Class
End Namespace
