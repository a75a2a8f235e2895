' Writes a certification scenario's state into an XmlWriter as a flat run of child elements, which
' is the write half of IXmlSerializable. Flags are written only when set, and most numbers go
' through Str, so their text uses a dot as the decimal separator whatever the current culture.
' Nested objects (each Sostituzioni item, ValutazioneEconomica, TempoRitornoSemplice,
' ValutazioneEcobonus, ValutazioneDetrazioni) write their own children inside a wrapper element
' that this method opens and closes. Any readers must match these element names and this nesting.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Certificazione.TipoServizio
Imports LiteDB
Imports TERMOLOG.Archivi.ValutazioneDetrazioni
Imports LOGICAL.Strumenti

Namespace Certificazione

Partial Public Class Scenario
    Implements IXmlSerializable

#Region "SERIALIZZAZIONE"
    ''' <summary>
    ''' Under the IXmlSerializable contract the serializer has already written the scenario's own
    ''' element, so everything here is child content. Several element names differ from the property
    ''' they hold (Qp_Biomassa1 holds Qp_BiomassaSolida1, ClasseCert1 holds
    ''' ClasseCertificatoStatoDiFatto), and the name written is the one that counts.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' Any statement that throws is skipped and writing carries on with the next one. For
        ' example, if ValutazioneEconomica is Nothing, its WriteXml call fails silently and an
        ' empty ValutazioneEconomica element is still opened and closed around it.
        On Error Resume Next
        writer.WriteElementString("Descrizione", Descrizione)
        ' Optional flags are written only when True, so a missing SuperBonus, Aperto, dyn or va
        ' element stands for False. The implicit Boolean conversion gives the text "True".
        If CalcolatoInSuperBonus Then writer.WriteElementString("SuperBonus", CalcolatoInSuperBonus)
        If Aperto Then writer.WriteElementString("Aperto", Aperto)
        ' dyn and va write the literal True, which gives the same text as the property because the
        ' element appears only when the property is True.
        If Dinamico Then writer.WriteElementString("dyn", True)
        If Variante Then writer.WriteElementString("va", True)
        ' In VB string comparison Nothing equals "", so a GUIDVariante of Nothing also writes no
        ' gva element.
        If GUIDVariante <> "" Then writer.WriteElementString("gva", GUIDVariante)
        writer.WriteElementString("GUID", GUID)
        ' esp is written only when Espanso is non-zero. Its value is converted implicitly rather
        ' than through Str, so its text follows the current culture's formatting.
        If Espanso <> 0 Then writer.WriteElementString("esp", Espanso)
        writer.WriteElementString("Note", Note)
        writer.WriteElementString("Combustibile", Combustibile)
        writer.WriteElementString("TempoAmmortamento", TempoAmmortamento)
        ' Str puts a leading space before non-negative numbers and always uses a dot for decimals.
        ' For example, a Costo of 1234.5 becomes " 1234.5" and -3 becomes "-3".
        writer.WriteElementString("Costo", Str(Costo))
        ' Each substitution gets its own Sostituzione wrapper, in index order, and the item writes
        ' its own children inside it. An empty list writes no Sostituzione elements at all.
        For i As Integer = 0 To Sostituzioni.Count - 1
            writer.WriteStartElement("Sostituzione")
            Sostituzioni.Item(i).WriteXml(writer)
            writer.WriteEndElement()
        Next

        ' Values come in triples with suffixes 1, 2 and Dif. Suffixes 1 and 2 follow the same
        ' pairing as ClasseCert1 (ClasseCertificatoStatoDiFatto) and ClasseCert2
        ' (ClasseCertificatoStatoDiPost) further down.
        writer.WriteElementString("W1", Str(W1))
        writer.WriteElementString("W2", Str(W2))
        writer.WriteElementString("WDif", Str(WDif))
        writer.WriteElementString("FEN1", Str(FEN1))
        writer.WriteElementString("FEN2", Str(FEN2))
        writer.WriteElementString("FENDif", Str(FENDif))
        writer.WriteElementString("EPI1", Str(EPI1))
        writer.WriteElementString("EPI2", Str(EPI2))
        writer.WriteElementString("EPIDif", Str(EPIDif))

        writer.WriteElementString("Etag1", Str(EtaG1))
        writer.WriteElementString("Etag2", Str(EtaG2))
        writer.WriteElementString("Etap1", Str(EtaG1))
        writer.WriteElementString("Etap2", Str(EtaG2))
        writer.WriteElementString("EtaGLim1", Str(EtaGLim1))
        writer.WriteElementString("EtaGLim2", Str(EtaGLim2))
        writer.WriteElementString("EtaPLim1", Str(EtaPLim1))
        writer.WriteElementString("EtaPLim2", Str(EtaPLim2))

        writer.WriteElementString("Costo1", Str(Costo1))
        writer.WriteElementString("Costo2", Str(Costo2))
        writer.WriteElementString("CostoDif", Str(CostoDif))

        writer.WriteElementString("Consumo1", Str(Consumo1))
        writer.WriteElementString("Consumo2", Str(Consumo2))
        writer.WriteElementString("ConsumoDif", Str(ConsumoDif))

        writer.WriteElementString("Q1", Str(Q1))
        writer.WriteElementString("Q2", Str(Q2))
        writer.WriteElementString("QDif", Str(QDif))
        writer.WriteElementString("Qt1", Str(Qt1))
        writer.WriteElementString("Qt2", Str(Qt2))
        writer.WriteElementString("QtDif", Str(QtDif))

        ' Targa1 and Targa2 are strings and are written unchanged.
        writer.WriteElementString("Targa1", Targa1)
        writer.WriteElementString("Targa2", Targa2)

        writer.WriteElementString("Omega1", Str(Omega1))
        writer.WriteElementString("Omega2", Str(Omega2))
        writer.WriteElementString("EpTot1", Str(EpTot1))
        writer.WriteElementString("EpTot2", Str(EpTot2))
        writer.WriteElementString("EpiInvolucro1", Str(EpiInvolucro1))
        writer.WriteElementString("EpiInvolucro2", Str(EpiInvolucro2))
        writer.WriteElementString("EpACS1", Str(EpACS1))
        writer.WriteElementString("EpACS2", Str(EpACS2))

        writer.WriteElementString("CO2_1", Str(CO2_1))
        writer.WriteElementString("CO2_2", Str(CO2_2))
        ' The element name ScenarioScelto holds ScenarioScelto192_IncludiAPE90, converted
        ' implicitly without Str.
        writer.WriteElementString("ScenarioScelto", ScenarioScelto192_IncludiAPE90)
        writer.WriteElementString("TempoAmmortamento_numerico", Str(TempoAmmortamento_numerico))

        ' The class values are written as text unchanged. ClasseCert1 and ClasseCert2 take their
        ' values from the two ClasseCertificato properties.
        writer.WriteElementString("ClasseGLOBALE1", ClasseGLOBALE1)
        writer.WriteElementString("ClasseGLOBALE2", ClasseGLOBALE2)
        writer.WriteElementString("ClasseCert1", ClasseCertificatoStatoDiFatto)
        writer.WriteElementString("ClasseCert2", ClasseCertificatoStatoDiPost)

        ' The QP_HWnetto elements hold the QP_HW properties.
        writer.WriteElementString("QP_HWnetto1", Str(QP_HW1))
        writer.WriteElementString("QP_HWnetto2", Str(QP_HW2))
        writer.WriteElementString("Qhw1", Str(Qhw1))
        writer.WriteElementString("Qhw2", Str(Qhw2))
        writer.WriteElementString("Qw1", Str(Qw1))
        writer.WriteElementString("Qw2", Str(Qw2))
        writer.WriteElementString("EtaGw1", Str(EtaGw1))
        writer.WriteElementString("EtaGw2", Str(EtaGw2))

        ' Primary energy is written per carrier in a fixed order of eleven: Gas, Gasolio, GPL,
        ' OlioComb, Biomassa, Tele, Teleraffrescamento, Carbone, Rifiuti, BiomassaLiquida,
        ' EnergiaElettrica. Biomassa holds the BiomassaSolida property and Tele holds
        ' Teleriscaldamento.
        writer.WriteElementString("Qp_Gas1", Str(Qp_Gas1))
        writer.WriteElementString("Qp_Gasolio1", Str(Qp_Gasolio1))
        writer.WriteElementString("Qp_GPL1", Str(Qp_GPL1))
        writer.WriteElementString("Qp_OlioComb1", Str(Qp_OlioComb1))
        writer.WriteElementString("Qp_Biomassa1", Str(Qp_BiomassaSolida1))
        writer.WriteElementString("Qp_Tele1", Str(Qp_Teleriscaldamento1))
        writer.WriteElementString("Qp_Teleraffrescamento1", Str(Qp_Teleraffrescamento1))
        writer.WriteElementString("Qp_Carbone1", Str(Qp_Carbone1))
        writer.WriteElementString("Qp_Rifiuti1", Str(Qp_Rifiuti1))
        writer.WriteElementString("Qp_BiomassaLiquida1", Str(Qp_BiomassaLiquida1))
        writer.WriteElementString("Qp_EnergiaElettrica1", Str(Qp_EnergiaElettrica1))

        ' Same eleven carriers and name mapping as the block above, for suffix 2.
        writer.WriteElementString("Qp_Gas2", Str(Qp_Gas2))
        writer.WriteElementString("Qp_Gasolio2", Str(Qp_Gasolio2))
        writer.WriteElementString("Qp_GPL2", Str(Qp_GPL2))
        writer.WriteElementString("Qp_OlioComb2", Str(Qp_OlioComb2))
        writer.WriteElementString("Qp_Biomassa2", Str(Qp_BiomassaSolida2))
        writer.WriteElementString("Qp_Tele2", Str(Qp_Teleriscaldamento2))
        writer.WriteElementString("Qp_Teleraffrescamento2", Str(Qp_Teleraffrescamento2))
        writer.WriteElementString("Qp_Carbone2", Str(Qp_Carbone2))
        writer.WriteElementString("Qp_Rifiuti2", Str(Qp_Rifiuti2))
        writer.WriteElementString("Qp_BiomassaLiquida2", Str(Qp_BiomassaLiquida2))
        writer.WriteElementString("Qp_EnergiaElettrica2", Str(Qp_EnergiaElettrica2))

        ' Consumption repeats the eleven-carrier order, first for suffix 1, then for 2, then as
        ' _Dif.
        writer.WriteElementString("Consumo_Gas1", Str(Consumo_Gas1))
        writer.WriteElementString("Consumo_Gasolio1", Str(Consumo_Gasolio1))
        writer.WriteElementString("Consumo_GPL1", Str(Consumo_GPL1))
        writer.WriteElementString("Consumo_OlioComb1", Str(Consumo_OlioComb1))
        writer.WriteElementString("Consumo_Biomassa1", Str(Consumo_BiomassaSolida1))
        writer.WriteElementString("Consumo_Tele1", Str(Consumo_Teleriscaldamento1))
        writer.WriteElementString("Consumo_Teleraffrescamento1", Str(Consumo_Teleraffrescamento1))
        writer.WriteElementString("Consumo_Carbone1", Str(Consumo_Carbone1))
        writer.WriteElementString("Consumo_Rifiuti1", Str(Consumo_Rifiuti1))
        writer.WriteElementString("Consumo_BiomassaLiquida1", Str(Consumo_BiomassaLiquida1))
        writer.WriteElementString("Consumo_EnergiaElettrica1", Str(Consumo_EnergiaElettrica1))

        writer.WriteElementString("Consumo_Gas2", Str(Consumo_Gas2))
        writer.WriteElementString("Consumo_Gasolio2", Str(Consumo_Gasolio2))
        writer.WriteElementString("Consumo_GPL2", Str(Consumo_GPL2))
        writer.WriteElementString("Consumo_OlioComb2", Str(Consumo_OlioComb2))
        writer.WriteElementString("Consumo_Biomassa2", Str(Consumo_BiomassaSolida2))
        writer.WriteElementString("Consumo_Tele2", Str(Consumo_Teleriscaldamento2))
        writer.WriteElementString("Consumo_Teleraffrescamento2", Str(Consumo_Teleraffrescamento2))
        writer.WriteElementString("Consumo_Carbone2", Str(Consumo_Carbone2))
        writer.WriteElementString("Consumo_Rifiuti2", Str(Consumo_Rifiuti2))
        writer.WriteElementString("Consumo_BiomassaLiquida2", Str(Consumo_BiomassaLiquida2))
        writer.WriteElementString("Consumo_EnergiaElettrica2", Str(Consumo_EnergiaElettrica2))

        writer.WriteElementString("Consumo_Gas_Dif", Str(Consumo_Gas_Dif))
        writer.WriteElementString("Consumo_Gasolio_Dif", Str(Consumo_Gasolio_Dif))
        writer.WriteElementString("Consumo_GPL_Dif", Str(Consumo_GPL_Dif))
        writer.WriteElementString("Consumo_OlioComb_Dif", Str(Consumo_OlioComb_Dif))
        writer.WriteElementString("Consumo_Biomassa_Dif", Str(Consumo_BiomassaSolida_Dif))
        writer.WriteElementString("Consumo_Tele_Dif", Str(Consumo_Teleriscaldamento_Dif))
        writer.WriteElementString("Consumo_Teleraffrescamento_Dif", Str(Consumo_Teleraffrescamento_Dif))
        writer.WriteElementString("Consumo_Carbone_Dif", Str(Consumo_Carbone_Dif))
        writer.WriteElementString("Consumo_Rifiuti_Dif", Str(Consumo_Rifiuti_Dif))
        writer.WriteElementString("Consumo_BiomassaLiquida_Dif", Str(Consumo_BiomassaLiquida_Dif))
        writer.WriteElementString("Consumo_EnergiaElettrica_Dif", Str(Consumo_EnergiaElettrica_Dif))


        ' Costs per carrier repeat the same eleven-carrier order and naming for suffix 1, 2 and
        ' _Dif.
        writer.WriteElementString("Costo_Gas1", Str(Costo_Gas1))
        writer.WriteElementString("Costo_Gasolio1", Str(Costo_Gasolio1))
        writer.WriteElementString("Costo_GPL1", Str(Costo_GPL1))
        writer.WriteElementString("Costo_OlioComb1", Str(Costo_OlioComb1))
        writer.WriteElementString("Costo_Biomassa1", Str(Costo_BiomassaSolida1))
        writer.WriteElementString("Costo_Tele1", Str(Costo_Teleriscaldamento1))
        writer.WriteElementString("Costo_Teleraffrescamento1", Str(Costo_Teleraffrescamento1))
        writer.WriteElementString("Costo_Carbone1", Str(Costo_Carbone1))
        writer.WriteElementString("Costo_Rifiuti1", Str(Costo_Rifiuti1))
        writer.WriteElementString("Costo_BiomassaLiquida1", Str(Costo_BiomassaLiquida1))
        writer.WriteElementString("Costo_EnergiaElettrica1", Str(Costo_EnergiaElettrica1))

        writer.WriteElementString("Costo_Gas2", Str(Costo_Gas2))
        writer.WriteElementString("Costo_Gasolio2", Str(Costo_Gasolio2))
        writer.WriteElementString("Costo_GPL2", Str(Costo_GPL2))
        writer.WriteElementString("Costo_OlioComb2", Str(Costo_OlioComb2))
        writer.WriteElementString("Costo_Biomassa2", Str(Costo_BiomassaSolida2))
        writer.WriteElementString("Costo_Tele2", Str(Costo_Teleriscaldamento2))
        writer.WriteElementString("Costo_Teleraffrescamento2", Str(Costo_Teleraffrescamento2))
        writer.WriteElementString("Costo_Carbone2", Str(Costo_Carbone2))
        writer.WriteElementString("Costo_Rifiuti2", Str(Costo_Rifiuti2))
        writer.WriteElementString("Costo_BiomassaLiquida2", Str(Costo_BiomassaLiquida2))
        writer.WriteElementString("Costo_EnergiaElettrica2", Str(Costo_EnergiaElettrica2))

        writer.WriteElementString("Costo_Gas_Dif", Str(Costo_Gas_Dif))
        writer.WriteElementString("Costo_Gasolio_Dif", Str(Costo_Gasolio_Dif))
        writer.WriteElementString("Costo_GPL_Dif", Str(Costo_GPL_Dif))
        writer.WriteElementString("Costo_OlioComb_Dif", Str(Costo_OlioComb_Dif))
        writer.WriteElementString("Costo_Biomassa_Dif", Str(Costo_BiomassaSolida_Dif))
        writer.WriteElementString("Costo_Tele_Dif", Str(Costo_Teleriscaldamento_Dif))
        writer.WriteElementString("Costo_Teleraffrescamento_Dif", Str(Costo_Teleraffrescamento_Dif))
        writer.WriteElementString("Costo_Carbone_Dif", Str(Costo_Carbone_Dif))
        writer.WriteElementString("Costo_Rifiuti_Dif", Str(Costo_Rifiuti_Dif))
        writer.WriteElementString("Costo_BiomassaLiquida_Dif", Str(Costo_BiomassaLiquida_Dif))
        writer.WriteElementString("Costo_EnergiaElettrica_Dif", Str(Costo_EnergiaElettrica_Dif))

        ' The categories are written as text unchanged. The EpTotTORINO values go through Str.
        writer.WriteElementString("CategoriaCombustibile1", CategoriaCombustibile1)
        writer.WriteElementString("CategoriaCombustibile2", CategoriaCombustibile2)
        writer.WriteElementString("EpTotTORINO1", Str(EpTotTORINO1))
        writer.WriteElementString("EpTotTORINO2", Str(EpTotTORINO2))


        ' Rate elements carry a "p" prefix and use a different carrier order from the blocks above
        ' (Biomassa, EnergiaElettrica and GAS come first). Readers should therefore match them by
        ' name, not by position.
        writer.WriteElementString("pTassoCosto_Biomassa", Str(TassoCosto_BiomassaSolida))
        writer.WriteElementString("pTassoCosto_EnergiaElettrica", Str(TassoCosto_EnergiaElettrica))
        writer.WriteElementString("pTassoCosto_GAS", Str(TassoCosto_GAS))
        writer.WriteElementString("pTassoCosto_Gasolio", Str(TassoCosto_Gasolio))
        writer.WriteElementString("pTassoCosto_GPL", Str(TassoCosto_GPL))
        writer.WriteElementString("pTassoCosto_OlioComb", Str(TassoCosto_OlioComb))
        writer.WriteElementString("pTassoCosto_Tele", Str(TassoCosto_Teleriscaldamento))
        writer.WriteElementString("pTassoCosto_Teleraffrescamento", Str(TassoCosto_Teleraffrescamento))
        writer.WriteElementString("pTassoCosto_Carbone", Str(TassoCosto_Carbone))
        writer.WriteElementString("pTassoCosto_Rifiuti", Str(TassoCosto_Rifiuti))
        writer.WriteElementString("pTassoCosto_BiomassaLiquida", Str(TassoCosto_BiomassaLiquida))
        ' TipoDiIntervento and RistrutturazioneImportante90 are converted implicitly. The second
        ' is written under the name RistrutturazioneImportante.
        writer.WriteElementString("TipoDiIntervento", TipoDiIntervento)
        writer.WriteElementString("RistrutturazioneImportante", RistrutturazioneImportante90)

        writer.WriteElementString("EpglNRen1", Str(EpglNRen1))
        writer.WriteElementString("EpglNRen2", Str(EpglNRen2))

        ' Three groups follow (C, V, L), each with six values for suffix 1 and then suffix 2, in
        ' the order Q, Qt, EPI, EPIinvolucro, ETAG, ETAGLIM.
        writer.WriteElementString("QC1", Str(QC1))
        writer.WriteElementString("QtC1", Str(QtC1))
        writer.WriteElementString("EPIC1", Str(EPIC1))
        writer.WriteElementString("EPIinvolucroC1", Str(EPIinvolucroC1))
        writer.WriteElementString("ETAGC1", Str(ETAGC1))
        writer.WriteElementString("ETAGCLIM1", Str(ETAGCLIM1))
        writer.WriteElementString("QC2", Str(QC2))
        writer.WriteElementString("QtC2", Str(QtC2))
        writer.WriteElementString("EPIC2", Str(EPIC2))
        writer.WriteElementString("EPIinvolucroC2", Str(EPIinvolucroC2))
        writer.WriteElementString("ETAGC2", Str(ETAGC2))
        writer.WriteElementString("ETAGCLIM2", Str(ETAGCLIM2))
        writer.WriteElementString("QV1", Str(QV1))
        writer.WriteElementString("QtV1", Str(QtV1))
        writer.WriteElementString("EPIV1", Str(EPIV1))
        writer.WriteElementString("EPIinvolucroV1", Str(EPIinvolucroV1))
        writer.WriteElementString("ETAGV1", Str(ETAGV1))
        writer.WriteElementString("ETAGVLIM1", Str(ETAGVLIM1))
        writer.WriteElementString("QV2", Str(QV2))
        writer.WriteElementString("QtV2", Str(QtV2))
        writer.WriteElementString("EPIV2", Str(EPIV2))
        writer.WriteElementString("EPIinvolucroV2", Str(EPIinvolucroV2))
        writer.WriteElementString("ETAGV2", Str(ETAGV2))
        writer.WriteElementString("ETAGVLIM2", Str(ETAGVLIM2))
        writer.WriteElementString("QL1", Str(QL1))
        writer.WriteElementString("QtL1", Str(QtL1))
        writer.WriteElementString("EPIL1", Str(EPIL1))
        ' The element name is spelled EPIinLolucroL1 while the property is EPIinvolucroL1. Any
        ' reader must use this exact spelling, and the same applies to EPIinLolucroL2.
        writer.WriteElementString("EPIinLolucroL1", Str(EPIinvolucroL1))
        writer.WriteElementString("ETAGL1", Str(ETAGL1))
        writer.WriteElementString("ETAGLLIM1", Str(ETAGLLIM1))
        writer.WriteElementString("QL2", Str(QL2))
        writer.WriteElementString("QtL2", Str(QtL2))
        writer.WriteElementString("EPIL2", Str(EPIL2))
        writer.WriteElementString("EPIinLolucroL2", Str(EPIinvolucroL2))
        writer.WriteElementString("ETAGL2", Str(ETAGL2))
        writer.WriteElementString("ETAGLLIM2", Str(ETAGLLIM2))

        ' VAN and IP go through Str. TempoRitorno is converted implicitly.
        writer.WriteElementString("VAN", Str(VAN))
        writer.WriteElementString("IP", Str(IP))
        writer.WriteElementString("TempoRitorno", TempoRitorno)
        ' The nested object writes only its children, so the start and end calls here must stay
        ' paired around it. Because of Resume Next, the end element is still written even if the
        ' nested call fails.
        writer.WriteStartElement("ValutazioneEconomica")
        ValutazioneEconomica.WriteXml(writer)
        writer.WriteEndElement()
        ' PrecalcolatoPerVAN is converted implicitly, with no Str formatting.
        writer.WriteElementString("PrecalcolatoPerVAN", PrecalcolatoPerVAN)
        writer.WriteStartElement("TempoRitornoSemplice")
        TempoRitornoSemplice.WriteXml(writer)
        writer.WriteEndElement()
        ' The wrapper is named Ecobonus, while the content comes from ValutazioneEcobonus.
        writer.WriteStartElement("Ecobonus")
        ValutazioneEcobonus.WriteXml(writer)
        writer.WriteEndElement()
        ' salto2Classi is converted implicitly. The other three values in this group go through
        ' Str.
        writer.WriteElementString("costoAggiuntivoScenario", Str(costoAggiuntivoScenario))
        writer.WriteElementString("spesaMassima", Str(spesaMassima))
        writer.WriteElementString("salto2Classi", salto2Classi)
        writer.WriteElementString("risparmioEP", Str(risparmioEP))
        ' A collection of Nothing writes nothing. Otherwise each pair becomes its own
        ' risparmioEPUI element, repeated side by side with no container, holding the key as
        ' guidUI and the value as rispUI. An empty collection also writes nothing.
        If (Not IsNothing(risparmioEPUI)) Then
            For Each kvp As KeyValuePair(Of String, Double) In risparmioEPUI
                writer.WriteStartElement("risparmioEPUI")
                writer.WriteElementString("guidUI", kvp.Key)
                writer.WriteElementString("rispUI", Str(kvp.Value))
                writer.WriteEndElement()
            Next
        End If
        ' Unlike risparmioEPUI, these entries sit inside one RisparmioSemplificato container. Each
        ' entry is a delta element that stores its data as attributes rather than child elements.
        If (Not IsNothing(RisparmioSemplificato)) Then
            writer.WriteStartElement("RisparmioSemplificato")
            ' The order of the delta elements follows the enumeration order of the Keys
            ' collection.
            For Each k As String In RisparmioSemplificato.Keys
                writer.WriteStartElement("delta")
                writer.WriteAttributeString("g", k)
                ' The With block looks up Item(k) once, and each GetValue reads one position of
                ' that array.
                With RisparmioSemplificato.Item(k)
                    ' Positions 0 to 5 become v1 to v6. If an array holds only 4 values,
                    ' GetValue(4) and GetValue(5) throw, Resume Next skips them, and the element
                    ' gets only v1 to v4.
                    writer.WriteAttributeString("v1", Str(.GetValue(0)))
                    writer.WriteAttributeString("v2", Str(.GetValue(1)))
                    writer.WriteAttributeString("v3", Str(.GetValue(2)))
                    writer.WriteAttributeString("v4", Str(.GetValue(3)))
                    writer.WriteAttributeString("v5", Str(.GetValue(4)))
                    writer.WriteAttributeString("v6", Str(.GetValue(5)))
                End With
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End If
        ' Detrazioni is the last element written. Its content comes from ValutazioneDetrazioni,
        ' inside a wrapper opened and closed here like the other nested objects.
        writer.WriteStartElement("Detrazioni")
        ValutazioneDetrazioni.WriteXml(writer)
        writer.WriteEndElement()

    End Sub

#End Region


End Class

End Namespace
