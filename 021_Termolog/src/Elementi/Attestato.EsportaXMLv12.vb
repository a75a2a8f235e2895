Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Namespace Elementi
    Partial Public Class Attestato
        ''' <summary>
        ''' Writes the national APE XML (schema v12) of the unit ua to fileXML: the same document the
        ''' generic exporter writes, for the region of the project's municipality.
        ''' </summary>
        Public Sub EsportaCertificatoXML(fileXML As String, prg As clProgetto, ua As UnitàImmobiliare)
            EsportaCertificatoXML_v12Generico(fileXML, prg.istanzaComune.IDRegione, prg, ua)
        End Sub

        ''' <summary>
        ''' Writes the APE XML (schema v12) of the unit ua to fileXML, from the certificate results this
        ''' instance loaded (risultati_2013) and the project: certificate, general and cadastral data, the
        ''' building's class and global indices, the energy carriers' yearly consumption, the recommended
        ''' interventions. Reg picks the regional reading of the units of measure (Veneto).
        ''' </summary>
        Public Sub EsportaCertificatoXML_v12Generico(fileXML As String, Reg As Archivi.Elementi.Comune.E_ID_REGIONE, prg As clProgetto, ua As UnitàImmobiliare)
            ' As the other exporters: a value that cannot be read leaves its element at the default.
            On Error Resume Next
            If Not stato Is Nothing Then
                stato.Text = "Esportazione del file XML"
                stato.Refresh()
            End If
            Dim veneto As Boolean = (Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Veneto)
            Dim ape As New APEV12.ape2015

            ape.datiAttestato = New APEV12.typeDatiAttestato
            ape.datiAttestato.codiceISTATRegione = ArchivioGenerale.DAComune.GetCodiceRegioneFromID(Programma.Nome_db(), Reg)
            ape.datiAttestato.dataScadenza = Today.AddYears(10)

            ape.datiGenerali = New APEV12.typeDatiGenerali
            With ape.datiGenerali
                .oggettoAttestato = CByte(prg.APE2015_OggettoAttestato)
                .numeroUnitaImmobiliari = CUInt(ClGlobal.edificio.UnitàImmobiliari.Count)
                .datiIdentificativi = New APEV12.typeDatiGeneraliDatiIdentificativi
                With .datiIdentificativi
                    .codiceISTAT = prg.istanzaComune.Istat.ToString("000000")
                    .indirizzo = (prg.Indirizzo & " " & prg.NCivico).Trim
                    .piano = ua.Dati_Aggiuntivi.NPiano
                    .LatitudineGIS = CDec(Val(prg.CoordinateGISLat.Replace(",", ".")))
                    .LongitudineGIS = CDec(Val(prg.CoordinateGISLon.Replace(",", ".")))
                    .annoCostruzione = CUInt(prg.AnnoCostruzione)
                    .superficieUtileRiscaldata = CDec(Math.Round(risultati_2013.SNetta_H, 2))
                    .superficieUtileRaffrescata = CDec(Math.Round(risultati_2013.SNetta_C, 2))
                    .volumeLordoRiscaldato = CDec(Math.Round(risultati_2013.VLordo_H, 2))
                    .volumeLordoRaffrescato = CDec(Math.Round(risultati_2013.VLordo_C, 2))
                    Dim catasto(0) As APEV12.typeDatiCatastali
                    catasto(0) = New APEV12.typeDatiCatastali
                    catasto(0).codiceCatastale = prg.istanzaComune.CategoriaCatastale
                    catasto(0).comuneCatastale = prg.istanzaComune.Nome
                    catasto(0).sezione = ua.Dati_Aggiuntivi.SezUrbana
                    catasto(0).foglio = ua.Dati_Aggiuntivi.Foglio
                    catasto(0).particella = ua.Dati_Aggiuntivi.Particella
                    SetSubalterni(catasto(0), ua.Dati_Aggiuntivi.Subalterno)
                    .catasto = catasto
                End With
                .serviziEnergeticiPresenti = New APEV12.typeDatiGeneraliServiziEnergeticiPresenti
                .serviziEnergeticiPresenti.climatizzazioneInvernale = risultati_2013.HoImpianto_H
                .serviziEnergeticiPresenti.climatizzazioneEstiva = risultati_2013.HoImpianto_C
                .serviziEnergeticiPresenti.ventilazioneMeccanica = risultati_2013.HoImpianto_V
                .serviziEnergeticiPresenti.produzioneAcquaCaldaSanitaria = risultati_2013.HoImpianto_W
                .serviziEnergeticiPresenti.illuminazione = risultati_2013.HoImpianto_L
                .serviziEnergeticiPresenti.trasportoPersoneCose = risultati_2013.HoImpianto_T
            End With

            ' The class of the building as the APE plate computes it from EPgl,nren (A4 ... G, the schema's names).
            Dim classe = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(risultati_2013).CalcolaClasse(risultati_2013.Ep_gl_nren)
            ape.prestazioneGlobale = New APEV12.typePrestazioneGlobale
            ape.prestazioneGlobale.prestazioneEnergeticaGlobale = New APEV12.typePrestazioneGlobalePrestazioneEnergeticaGlobale
            ape.prestazioneGlobale.prestazioneEnergeticaGlobale.classificazione = New APEV12.typeClasseEnergetica
            ape.prestazioneGlobale.prestazioneEnergeticaGlobale.classificazione.classeEnergetica = CType([Enum].Parse(GetType(APEV12.typeClasseEnergeticaClasseEnergetica), classe.ToString), APEV12.typeClasseEnergeticaClasseEnergetica)
            ape.prestazioneGlobale.prestazioneEnergeticaGlobale.classificazione.epglnren = CDec(Math.Round(risultati_2013.Ep_gl_nren, 2))

            ape.prestazioneImpianti = New APEV12.typePrestazioneImpianti
            With ape.prestazioneImpianti
                .epglnren = CDec(Math.Round(risultati_2013.Ep_gl_nren, 2))
                .epglren = CDec(Math.Round(risultati_2013.Ep_gl_ren, 2))
                .emissioniCO2 = CDec(Math.Round(risultati_2013.CO2_gl, 2))
                .energiaElettricaRete = ConsumoVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, veneto)
                .gasNaturale = ConsumoVettore(clCombustibile.E_CATEGORIA.Gas_naturale, veneto)
                .gpl = ConsumoVettore(clCombustibile.E_CATEGORIA.GPL, veneto)
                .carbone = ConsumoVettore(clCombustibile.E_CATEGORIA.Carbone, veneto)
                .gasolio = ConsumoVettore(clCombustibile.E_CATEGORIA.Gasolio, veneto)
                .olioCombustibile = ConsumoVettore(clCombustibile.E_CATEGORIA.Olio_combustibile, veneto)
                .biomasseSolide = ConsumoVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, veneto)
                .biomasseLiquide = ConsumoVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, veneto)
                .teleriscaldamento = ConsumoVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento, veneto)
                .teleraffrescamento = ConsumoVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento, veneto)
            End With

            ape.raccomandazioni = New APEV12.typeRaccomandazioni
            APE2015_RicavaTabellaRaccomandazioni(ape.raccomandazioni)

            ape.dataEmissione = Today

            On Error GoTo 0
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(APEV12.ape2015))
            Using writer As New IO.StreamWriter(fileXML, False, New Text.UTF8Encoding(False))
                serializer.Serialize(writer, ape)
            End Using
        End Sub

        ''' <summary>
        ''' The yearly amount of one energy carrier, rounded, with its unit code; Nothing (no element)
        ''' when the certificate uses none of it.
        ''' </summary>
        Private Function ConsumoVettore(categoria As clCombustibile.E_CATEGORIA, veneto As Boolean) As APEV12.typeConsumoImpianto
            Dim um As String = ""
            Dim quantita As Double = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(categoria, um)
            If quantita <= 0 Then Return Nothing
            Return New APEV12.typeConsumoImpianto With {.consumoAnnuo = CDec(Math.Round(quantita)), .consumoAnnuoUM = APE2015_UM(If(um, ""), veneto)}
        End Function
    End Class
End Namespace
