' Writes the full state of a clSolare object as one XML document for IXmlSerializable.WriteXml: an
' XML declaration, then a Solare root element holding flat child elements in a fixed statement
' order. Most optional values are written only when nonzero, non-empty or True, so a missing
' element stands for that default. Monthly arrays become twelve numbered elements, and some are
' grouped under wrapper elements such as Q_gn_w_out, CoeffX and Pannelli. The nested objects
' p_Ostacoli, p_Sole, pannelloTh and Revisioni write their own elements into the same writer, in
' the middle of this sequence. Numbers mostly pass through Str, so their decimal point is always a
' period whatever the current culture.
Imports TERMOLOG.Archivi.Climatologia
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Configurazione
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.Solare.clFotovoltaico
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Net.Mail
Imports System.Web
Imports System.Data.Linq
Imports System.Drawing
Imports TERMOLOG.Archivi.Teminf.clZona
Imports TERMOLOG.Archivi.Teminf
Imports TERMOLOG.Strumenti.clEdifici
Imports TERMOLOG.Archivi.clSistemaRadiante
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.RSE.clEdificioRSEEPnew
Imports TERMOLOG.Archivi.RSE
Imports TERMOLOG.Archivi.Solare.frmGrafici_Solare
Imports TXTextControl

Namespace Solare
Partial Public Class clSolare
    Implements IXmlSerializable

#Region "XML SERIALIZZAZIONE"
    ''' <summary>
    ''' Called with a writer that is ready to receive a whole document, because the method emits the
    ''' XML declaration itself before opening the root.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' With On Error Resume Next, a statement that throws is skipped and execution carries on
        ' with the next one, so a failing value drops only its own element and the rest of the
        ' document is still written.
        On Error Resume Next

        ' *************************************************************
        ' 1. --> SERIALIZZAZIONE
        '        La prima cosa da fare è usare WriteStartDocument
        '        per generare l'intestazione del documento XML, poi con 
        '        WriteStartElement scrivo il tag di apertura dell'elemento principale
        ' *************************************************************
        writer.WriteStartDocument()
        ' The Solare root opened here stays open for every element below and is closed by the last
        ' WriteEndElement in the method.
        writer.WriteStartElement("Solare")

        ' *************************************************************
        ' DATI SOLARE
        ' *************************************************************

        If Me.Progetto <> "" Then writer.WriteElementString("Progetto", Me.Progetto)
        ' Text fields are written only when non-empty, and each tag usually matches the property
        ' name; Civico is the exception and goes out as IndirizzoNumero.
        If Indirizzo <> "" Then writer.WriteElementString("Indirizzo", Indirizzo)
        If Civico <> "" Then writer.WriteElementString("IndirizzoNumero", Civico)
        If Committente <> "" Then writer.WriteElementString("Committente", Committente)
        If Proprietario <> "" Then writer.WriteElementString("Proprietario", Proprietario)
        If Progettista <> "" Then writer.WriteElementString("Progettista", Progettista)
        If Note <> "" Then writer.WriteElementString("Note", Note)
        If FotoImpiantoSolare <> "" Then writer.WriteElementString("FotoImpiantoSolare", FotoImpiantoSolare)

        ' The three ids are passed to WriteElementString without Str, so the implicit conversion
        ' to String writes them; a zero id is left out entirely.
        If IdCommittente <> 0 Then writer.WriteElementString("IdCommittente", IdCommittente)
        If IdProprietario <> 0 Then writer.WriteElementString("IdProprietario", IdProprietario)
        If IdProgettista <> 0 Then writer.WriteElementString("IdProgettista", IdProgettista)

        ' Coordinates are always written, even when zero. Str adds a leading space to non-negative
        ' numbers and no Trim is applied here, so a latitude of 45 becomes " 45".
        writer.WriteElementString("lat", Str(Latitudine))
        writer.WriteElementString("lon", Str(Longitudine))
        ' IdCollettore is always written, but IdBollitore on the next line only when nonzero.
        writer.WriteElementString("IdCollettore", IdCollettore)
        If p_IdBollitore <> 0 Then writer.WriteElementString("IdBollitore", p_IdBollitore)

        ' Collector name, climate-data flag, Comune and Provincia are always written, even when
        ' empty or False.
        writer.WriteElementString("nomeCollettore", NomeCollettore)
        writer.WriteElementString("p_Utilizza_DatiClimatici_10349_2013", Str(Utilizza_DatiClimatici_10349_2013))
        writer.WriteElementString("Comune", p_Comune)
        writer.WriteElementString("Provincia", Provincia)

        ' The flag is written only when True, so its absence means False.
        If boolSemplice_InclinazioneEsposizione = True Then writer.WriteElementString("boolSemplice_InclinazioneEsposizione", Str(boolSemplice_InclinazioneEsposizione))

        ' The field Azimut is written under the tag intEsposizione, and a zero azimuth produces no
        ' element.
        If Me.Azimut <> 0 Then writer.WriteElementString("intEsposizione", Me.Azimut)
        If Inclinazione <> 0 Then writer.WriteElementString("intInclinazione", Str(Inclinazione))

        ' Ground reflectivity is always written, including zero.
        writer.WriteElementString("intRiflettivitàSuolo", Str(intRiflettivitàSuolo))

        ' Person count and consumption per person are each left out when zero.
        If p_intNPersone <> 0 Then writer.WriteElementString("intNPersone", p_intNPersone)
        If p_dblConsumoMedioPersona <> 0 Then writer.WriteElementString("dblConsumoMedioPersona", Str(p_dblConsumoMedioPersona))
        If p_boolScaldabagno = True Then writer.WriteElementString("boolScaldabagno", Str(p_boolScaldabagno))
        ' The field p_CombustibileACS is written under the tag strCaldaia.
        If p_CombustibileACS <> "" Then writer.WriteElementString("strCaldaia", p_CombustibileACS)

        If p_dblTemperaturaAcqua <> 0 Then writer.WriteElementString("dblTemperaturaAcqua", Str(p_dblTemperaturaAcqua))
        If p_dblTemperaturaAcquaSorgente <> 0 Then writer.WriteElementString("dblTemperaturaAcquaSorgente", Str(p_dblTemperaturaAcquaSorgente))
        If p_dblCapacitaAccumulo <> 0 Then writer.WriteElementString("dblCapacitaAccumulo", Str(p_dblCapacitaAccumulo))
        ' The field p_dblTemperaturaAcquaAccumulo is written under the shorter tag
        ' dblTemperaturaAccumulo.
        If p_dblTemperaturaAcquaAccumulo <> 0 Then writer.WriteElementString("dblTemperaturaAccumulo", Str(p_dblTemperaturaAcquaAccumulo))

        ' A Boolean goes out under the tag dblBollitoreAuto. It is passed without Str, so the
        ' implicit conversion produces its text, and it is written only when True.
        If p_Acc_CalcoloAutomatico_Vnom = True Then writer.WriteElementString("dblBollitoreAuto", p_Acc_CalcoloAutomatico_Vnom)
        ' The area value and its flag are written under the short tags dblArea and boolArea.
        If p_dblAreaINPUT_o_MinimaNecessaria <> 0 Then writer.WriteElementString("dblArea", Str(p_dblAreaINPUT_o_MinimaNecessaria))
        If p_boolCalcolaAreaMinimaNecessaria = True Then writer.WriteElementString("boolArea", Str(p_boolCalcolaAreaMinimaNecessaria))

        ' The test is > 0, so both zero and negative panel counts are left out.
        If numPannelli > 0 Then writer.WriteElementString("numPannelli", numPannelli)

        ' Monthly ACS percentages, January to December, are each written only when nonzero. Trim
        ' strips the leading space Str adds, so 40 becomes "40" rather than " 40".
        If p_dblPercGennaio_ACS <> 0 Then writer.WriteElementString("dblPercGennaio", Str(p_dblPercGennaio_ACS).Trim)
        If p_dblPercFebbraio_ACS <> 0 Then writer.WriteElementString("dblPercFebbraio", Str(p_dblPercFebbraio_ACS).Trim)
        If p_dblPercMarzo_ACS <> 0 Then writer.WriteElementString("dblPercMarzo", Str(p_dblPercMarzo_ACS).Trim)
        If p_dblPercAprile_ACS <> 0 Then writer.WriteElementString("dblPercAprile", Str(p_dblPercAprile_ACS).Trim)
        If p_dblPercMaggio_ACS <> 0 Then writer.WriteElementString("dblPercMaggio", Str(p_dblPercMaggio_ACS).Trim)
        If p_dblPercGiugno_ACS <> 0 Then writer.WriteElementString("dblPercGiugno", Str(p_dblPercGiugno_ACS).Trim)
        If p_dblPercLuglio_ACS <> 0 Then writer.WriteElementString("dblPercLuglio", Str(p_dblPercLuglio_ACS).Trim)
        If p_dblPercAgosto_ACS <> 0 Then writer.WriteElementString("dblPercAgosto", Str(p_dblPercAgosto_ACS).Trim)
        If p_dblPercSettembre_ACS <> 0 Then writer.WriteElementString("dblPercSettembre", Str(p_dblPercSettembre_ACS).Trim)
        If p_dblPercOttobre_ACS <> 0 Then writer.WriteElementString("dblPercOttobre", Str(p_dblPercOttobre_ACS).Trim)
        If p_dblPercNovembre_ACS <> 0 Then writer.WriteElementString("dblPercNovembre", Str(p_dblPercNovembre_ACS).Trim)
        If p_dblPercDicembre_ACS <> 0 Then writer.WriteElementString("dblPercDicembre", Str(p_dblPercDicembre_ACS).Trim)

        ' System type and collector type strings are written only when set.
        If p_strTipoImpianto <> "" Then writer.WriteElementString("strTipoImpianto", p_strTipoImpianto)
        If p_strTipoCollettore <> "" Then writer.WriteElementString("strTipoCollettore", p_strTipoCollettore)

        ' Collector coefficients, fraction values and ACS efficiency are always written and
        ' trimmed. Eta0, a1 and a2 go out under the tags dblEfficienzaOttica, dblk1 and dblk2.
        writer.WriteElementString("dblEfficienzaOttica", Str(Eta0).Trim)
        writer.WriteElementString("dblk1", Str(a1).Trim)
        writer.WriteElementString("dblk2", Str(a2).Trim)
        writer.WriteElementString("dblFrazioneF", Str(dblFrazioneF_ACS).Trim)
        writer.WriteElementString("boolFrazioneAnnua", Str(boolFrazioneAnnua_ACS).Trim)
        writer.WriteElementString("RendimentoACS", Str(RendimentoProduzioneACS).Trim)
        writer.WriteElementString("FabbisognoImposto", Str(FabbisognoImposto).Trim)

        '>>> FABBISOGNO ACS <<<
        For i = 0 To 11
            ' Because + binds tighter than &, i + 1 is computed first, so index 0 writes
            ' FabbisognoACS_1 and index 11 writes FabbisognoACS_12; zero months are left out.
            If p_QhW(i) <> 0 Then writer.WriteElementString("FabbisognoACS_" & i + 1, Str(p_QhW(i)).Trim)
        Next

        'OSTACOLI
        p_Ostacoli.WriteXml(writer)

        ' The UNI value is always written untrimmed, and ACS_UNI_TS_11300_2008 is always written
        ' trimmed.
        writer.WriteElementString("UNI", Str(p_UNI))
        writer.WriteElementString("ACS_UNI_TS_11300_2008", Str(p_ACS_UNI_TS_11300_2008).Trim)
        If p_Classificazione <> 0 Then writer.WriteElementString("Classificazione", Str(p_Classificazione).Trim)

        '*** 2014 ***
        If p_STotApp_2014 <> 0 Then writer.WriteElementString("p_STotApp_2014", Str(p_STotApp_2014).Trim)
        ' Each of these four size flags is written only when True, so a reader sees only the flags
        ' that are set.
        If p_boolApp35_2014 = True Then writer.WriteElementString("p_boolApp35_2014", Str(p_boolApp35_2014).Trim)
        If p_boolApp35_50_2014 = True Then writer.WriteElementString("p_boolApp35_50_2014", Str(p_boolApp35_50_2014).Trim)
        If p_boolApp50_200_2014 = True Then writer.WriteElementString("p_boolApp50_200_2014", Str(p_boolApp50_200_2014).Trim)
        If p_boolApp200_2014 = True Then writer.WriteElementString("p_boolApp200_2014", Str(p_boolApp200_2014).Trim)
        If p_MEMO_TipoAttivitaACS_2014 <> "" Then writer.WriteElementString("p_MEMO_TipoAttivitaACS_2014", p_MEMO_TipoAttivitaACS_2014)

        '*** 2008 ***
        If p_STotAppMin50_2008 <> 0 Then writer.WriteElementString("STotAppMin50", Str(p_STotAppMin50_2008))
        ' The 2008 group drops the p_ prefix and the _2008 suffix from its tag names, for example
        ' STotAppMagg200. Each value is left out when zero or empty.
        If p_STotAppMagg200_2008 <> 0 Then writer.WriteElementString("STotAppMagg200", Str(p_STotAppMagg200_2008))
        If p_serie_NAppACS_2008 <> "" Then writer.WriteElementString("serie_NAppACS", p_serie_NAppACS_2008)
        If p_serie_SupAppACS_2008 <> "" Then writer.WriteElementString("serie_SupAppACS", p_serie_SupAppACS_2008)
        If p_TipoAttivita_2008 <> 0 Then writer.WriteElementString("TipoAttivita", Str(p_TipoAttivita_2008))
        If p_Stelle_2008 <> 0 Then writer.WriteElementString("Stelle", Str(p_Stelle_2008))
        If p_NLetti_2008 <> 0 Then writer.WriteElementString("NLetti", Str(p_NLetti_2008))
        If p_NPasti_2008 <> 0 Then writer.WriteElementString("NPasti", Str(p_NPasti_2008))

        '*** RISC ***
        If p_tetaEr <> 0 Then writer.WriteElementString("tetaEr", Str(p_tetaEr))
        ' The automatic-evaluation flag is written only when True, independently of tetaO on the
        ' next line.
        If p_ValutaAutomaticamente_tetaO = True Then writer.WriteElementString("p_ValutaAutomaticamente_tetaO", Str(p_ValutaAutomaticamente_tetaO))
        If p_tetaO <> 0 Then writer.WriteElementString("tetaO", Str(p_tetaO))
        If p_EtaW_er <> 0 Then writer.WriteElementString("EtaW_er", Str(p_EtaW_er))
        ' Values in this group are written with Str and without Trim, so positive numbers keep a
        ' leading space.
        If p_TipologiaSistema <> 0 Then writer.WriteElementString("TipologiaSistema", Str(p_TipologiaSistema))
        If p_EtaW_d <> 0 Then writer.WriteElementString("EtaW_d", Str(p_EtaW_d))

        ' cmbACS_Riscaldamento is always written, while cmbTipoDiSistema is left out when zero.
        writer.WriteElementString("cmbACS_Riscaldamento", Str(cmbACS_Riscaldamento))
        If cmbTipoDiSistema <> 0 Then writer.WriteElementString("cmbTipoDiSistema", Str(cmbTipoDiSistema))

        '>>> Q_gn_w_out <<<
        writer.WriteStartElement("Q_gn_w_out")
        ' For each month both arrays are written side by side in one wrapper. For month 3 that
        ' gives Q_gn_w_out_3 and then Q_sol_out_W_3, each only if nonzero.
        For i = 0 To 11
            If p_Q_gn_w_out(i) <> 0 Then writer.WriteElementString("Q_gn_w_out_" + (i + 1).ToString, Str(p_Q_gn_w_out(i)).Trim)
            If p_Q_sol_out_W(i) <> 0 Then writer.WriteElementString("Q_sol_out_W_" & (i + 1).ToString, Str(p_Q_sol_out_W(i)).Trim)
        Next
        ' Closes the Q_gn_w_out wrapper even when every month was zero, so an empty wrapper
        ' element is still written.
        writer.WriteEndElement()

        '>>> QH_gn_out <<<
        writer.WriteStartElement("QH_gn_out")
        ' Same monthly pairing as above for the heating arrays, giving QH_gn_out_n followed by
        ' Q_sol_out_H_n.
        For i = 0 To 11
            If p_QH_gn_out(i) <> 0 Then writer.WriteElementString("QH_gn_out_" + (i + 1).ToString, Str(p_QH_gn_out(i)).Trim)
            If p_Q_sol_out_H(i) <> 0 Then writer.WriteElementString("Q_sol_out_H_" & (i + 1).ToString, Str(p_Q_sol_out_H(i)).Trim)
        Next
        ' Closes the QH_gn_out wrapper.
        writer.WriteEndElement()

        ' IAM and the loop and storage coefficients that follow are always written, trimmed, even
        ' when zero.
        writer.WriteElementString("IAM", Str(IAM).Trim)

        writer.WriteElementString("EtaLoop", Str(EtaLoop).Trim)
        writer.WriteElementString("ULoop", Str(ULoop).Trim)
        writer.WriteElementString("Ust", Str(Ust).Trim)

        ' Comparing with <> False is the same as testing for True, so the heating fraction flag
        ' appears only when set.
        If boolFrazioneAnnua_RISC <> False Then writer.WriteElementString("boolFrazioneAnnua_RISC", Str(boolFrazioneAnnua_RISC))
        If dblFrazioneF_RISC <> 0 Then writer.WriteElementString("dblFrazioneF_RISC", Str(dblFrazioneF_RISC))

        ' Monthly heating percentages are written only when nonzero and, unlike the ACS series,
        ' without Trim, so they keep Str's leading space.
        If dblPercGennaio_RISC <> 0 Then writer.WriteElementString("dblPercGennaio_RISC", Str(dblPercGennaio_RISC))
        If dblPercFebbraio_RISC <> 0 Then writer.WriteElementString("dblPercFebbraio_RISC", Str(dblPercFebbraio_RISC))
        If dblPercMarzo_RISC <> 0 Then writer.WriteElementString("dblPercMarzo_RISC", Str(dblPercMarzo_RISC))
        If dblPercAprile_RISC <> 0 Then writer.WriteElementString("dblPercAprile_RISC", Str(dblPercAprile_RISC))
        If dblPercMaggio_RISC <> 0 Then writer.WriteElementString("dblPercMaggio_RISC", Str(dblPercMaggio_RISC))
        If dblPercGiugno_RISC <> 0 Then writer.WriteElementString("dblPercGiugno_RISC", Str(dblPercGiugno_RISC))
        If dblPercLuglio_RISC <> 0 Then writer.WriteElementString("dblPercLuglio_RISC", Str(dblPercLuglio_RISC))
        If dblPercAgosto_RISC <> 0 Then writer.WriteElementString("dblPercAgosto_RISC", Str(dblPercAgosto_RISC))
        If dblPercSettembre_RISC <> 0 Then writer.WriteElementString("dblPercSettembre_RISC", Str(dblPercSettembre_RISC))
        If dblPercOttobre_RISC <> 0 Then writer.WriteElementString("dblPercOttobre_RISC", Str(dblPercOttobre_RISC))
        If dblPercNovembre_RISC <> 0 Then writer.WriteElementString("dblPercNovembre_RISC", Str(dblPercNovembre_RISC))
        If dblPercDicembre_RISC <> 0 Then writer.WriteElementString("dblPercDicembre_RISC", Str(dblPercDicembre_RISC))

        'ACCUMULO

        ' *************************************************************
        ' 8. --> SERIALIZZAZIONE
        ' 00008 --> aggiunto idAcc
        ' *************************************************************
        If Me.idAccumulo > 0 Then writer.WriteElementString("idAcc", Me.idAccumulo.ToString)

        ' Storage configuration is left out when zero. The field p_Acc_Vnom is written under the
        ' tag Acc_Vsol.
        If p_Acc_cmbConfigurazioneImpianto <> 0 Then writer.WriteElementString("Acc_cmbConfigurazioneImpianto", Str(p_Acc_cmbConfigurazioneImpianto))
        If p_Acc_Vnom <> 0 Then writer.WriteElementString("Acc_Vsol", Str(p_Acc_Vnom))
        If p_Acc_Vbu <> 0 Then writer.WriteElementString("Acc_Vbu", Str(p_Acc_Vbu))
        ' The integration type is always written, even when zero.
        writer.WriteElementString("Acc_cmbTipoIntegrazione", Str(p_Acc_cmbTipoIntegrazione))

        ' All twelve coefficients are written, zeros included, as CoeffX_1 to CoeffX_12 inside the
        ' CoeffX wrapper. They are not trimmed, so 2 becomes " 2".
        writer.WriteStartElement("CoeffX")
        For i = 0 To 11
            writer.WriteElementString("CoeffX_" & (i + 1).ToString, Str(p_Acc_CoeffX(i)))
        Next
        writer.WriteEndElement()
        ' Kboll and the two storage temperatures are always written and trimmed. The derive-Kboll
        ' flag on the next line appears only when True.
        writer.WriteElementString("Acc_Kboll", Str(p_Acc_Kboll).Trim)
        writer.WriteElementString("Acc_Tetas", Str(p_Acc_Tetas).Trim)
        writer.WriteElementString("Acc_Tetaa", Str(p_Acc_Tetaa).Trim)
        If p_Acc_checkRicavaKboll <> False Then writer.WriteElementString("Acc_checkRicavaKboll", Str(p_Acc_checkRicavaKboll).Trim)

        ' Storage insulation values are each left out when zero.
        If p_Acc_Ss <> 0 Then writer.WriteElementString("Acc_Ss", Str(p_Acc_Ss).Trim)
        If p_Acc_ds <> 0 Then writer.WriteElementString("Acc_ds", Str(p_Acc_ds).Trim)
        If p_Acc_Lambdas <> 0 Then writer.WriteElementString("Acc_Lambdas", Str(p_Acc_Lambdas).Trim)

        ' The storage location is always written. Diameter and height go out as Acc_D and Acc_H,
        ' and only when nonzero.
        writer.WriteElementString("Acc_cmbUbicazioneAccumulo", Str(p_Acc_cmbUbicazioneAccumulo).Trim)
        If Acc_Diametro <> 0 Then writer.WriteElementString("Acc_D", Str(Acc_Diametro).Trim)
        If Acc_Altezza <> 0 Then writer.WriteElementString("Acc_H", Str(Acc_Altezza).Trim)

        ' The auxiliary-circuit flags are written only when True, and Aus_Waux_sol only when
        ' nonzero.
        If p_Aus_RadioNaturale Then writer.WriteElementString("Aus_RadioNaturale", Str(p_Aus_RadioNaturale))
        If p_Aus_Waux_sol <> 0 Then writer.WriteElementString("Aus_Waux_sol", Str(p_Aus_Waux_sol))
        If p_Aus_InAmbienteRiscaldato Then writer.WriteElementString("Aus_InAmbienteRiscaldato", Str(p_Aus_InAmbienteRiscaldato))
        If p_Aus_RadioPresente Then writer.WriteElementString("Aus_RadioPresente", Str(p_Aus_RadioPresente))


        'SOLE
        If Not (Me.p_Sole Is Nothing) Then Me.p_Sole.WriteXml(writer)

        'PARAMETRI OUTPUT
        If Me.p_SiACS Then writer.WriteElementString("SiACS", Str(Me.p_SiACS))
        ' Output-section flags are written only when True.
        If Me.p_SiRISC Then writer.WriteElementString("SiRISC", Str(Me.p_SiRISC))
        If Me.p_SiACCUMULO Then writer.WriteElementString("SiACCUMULO", Str(Me.p_SiACCUMULO))

        'PARAMETRI PER STAMPA 10-2006
        If p_chkStampa_CopDatiGen <> False Then writer.WriteElementString("chkStampa_CopDatiGen", Str(p_chkStampa_CopDatiGen))
        ' Print-section check flags are written only when True, so an absent flag means unchecked.
        If p_chkStampa_Clima <> False Then writer.WriteElementString("chkStampa_Clima", Str(p_chkStampa_Clima))
        If p_chkStampa_Ombre <> False Then writer.WriteElementString("chkStampa_Ombre", Str(p_chkStampa_Ombre))
        If p_chkStampa_Impianto <> False Then writer.WriteElementString("chkStampa_Impianto", Str(p_chkStampa_Impianto))
        If p_chkStampa_Fabbisogno <> False Then writer.WriteElementString("chkStampa_Fabbisogno", Str(p_chkStampa_Fabbisogno))
        If p_chkStampa_Calcoli <> False Then writer.WriteElementString("chkStampa_Calcoli", Str(p_chkStampa_Calcoli))
        If p_chkStampa_Riassunto <> False Then writer.WriteElementString("chkStampa_Riassunto", Str(p_chkStampa_Riassunto))

        ' The field p_ZonaRiscaldataAccumulo_2012 is written under the tag ZonaRiscaldataAccumulo,
        ' and only when non-empty.
        If p_ZonaRiscaldataAccumulo_2012 <> "" Then writer.WriteElementString("ZonaRiscaldataAccumulo", p_ZonaRiscaldataAccumulo_2012)

        'TOTALE UTILE
        Me.p_Q_sol_out_HW_TOTALE_UltimoCalcolato = Me.Q_sol_out_H_TOTALE + Me.Q_sol_out_W_TOTALE
        ' The sum assigned just above stays in the field after the method returns, so writing the
        ' XML also updates this stored total. It is written only when the sum is nonzero.
        If Me.p_Q_sol_out_HW_TOTALE_UltimoCalcolato <> 0 Then writer.WriteElementString("Q_sol_out_HW_TOTALE_UltimoCalcolato", Str(Me.p_Q_sol_out_HW_TOTALE_UltimoCalcolato))

        '*** NUOVO Ottobre 2012 ***
        'PANNELLI
        writer.WriteStartElement("Pannelli")
        ' The panel count comes first, then each panel's elements follow as siblings with no
        ' per-panel wrapper, so every panel begins at its A element. Two panels, the first with
        ' Numero 4 and Inclinazione 30, give numero, A, n, I, then the second panel's A.
        writer.WriteElementString("numero", Str(Me.Pannelli.Count))
        ' For each panel the area is always written, while count, tilt and azimuth appear only
        ' when nonzero.
        For i = 0 To Me.Pannelli.Count - 1
            writer.WriteElementString("A", Str(Me.Pannelli(i).Area))
            If Me.Pannelli(i).Numero <> 0 Then writer.WriteElementString("n", Str(Me.Pannelli(i).Numero))
            If Me.Pannelli(i).Inclinazione <> 0 Then writer.WriteElementString("I", Str(Me.Pannelli(i).Inclinazione))
            If Me.Pannelli(i).Azimut <> 0 Then writer.WriteElementString("Az", Str(Me.Pannelli(i).Azimut))
        Next
        writer.WriteEndElement()

        'DATI PER STAMPARE I DATI NELLE REPORT
        If p_Depliant <> "" Then writer.WriteElementString("Depliant", p_Depliant)
        ' Descriptive text for reports is written only when non-empty.
        If p_Marca <> "" Then writer.WriteElementString("Marca", p_Marca)
        If p_Modello <> "" Then writer.WriteElementString("Modello", p_Modello)
        If p_Descrizione <> "" Then writer.WriteElementString("Descrizione", p_Descrizione)
        ' All five size and temperature values depend on p_SupEst alone. When SupEst is nonzero
        ' they are all written, zeros included, and when SupEst is zero none are written.
        If p_SupEst <> 0 Then writer.WriteElementString("SupEst", Str(p_SupEst))
        If p_SupEst <> 0 Then writer.WriteElementString("SupAp", Str(p_SupAp))
        If p_SupEst <> 0 Then writer.WriteElementString("SupAss", Str(p_SupAss))
        If p_SupEst <> 0 Then writer.WriteElementString("TMax", Str(p_TMax))
        If p_SupEst <> 0 Then writer.WriteElementString("TStagn", Str(p_TStagn))

        ' The collector print type is written when non-empty, and the from-archive flag only when
        ' True.
        If p_TipoCollettore_PerStampa <> "" Then writer.WriteElementString("TipoCollettore_PerStampa", p_TipoCollettore_PerStampa)
        If p_Collettore_DaArchivio <> False Then writer.WriteElementString("Collettore_DaArchivio", Str(p_Collettore_DaArchivio))

        For i = 0 To 11
            ' Monthly solar fractions for ACS and heating are written as numbered elements from 1
            ' to 12, each only when nonzero.
            If p_FrazioneSolare_W(i) <> 0 Then writer.WriteElementString("p_FrazioneSolare_W_" + (i + 1).ToString, Str(p_FrazioneSolare_W(i)).Trim)
            If p_FrazioneSolare_H(i) <> 0 Then writer.WriteElementString("p_FrazioneSolare_H_" + (i + 1).ToString, Str(p_FrazioneSolare_H(i)).Trim)
        Next

        For i = 0 To 11
            ' Every month uses the same element name with no month number, so all twelve are
            ' written, zeros included, and each entry's position gives its month.
            writer.WriteElementString("p_TetaAmensile", Str(p_TetaAmensile(i)).Trim)
        Next



        '*** 13-10-2013 ***
        If AnnoInstallazione <> "" Then writer.WriteElementString("AnnoInstallazione", AnnoInstallazione)
        ' Installation details: both year strings and the register code are written only when
        ' non-empty.
        If AnnoUltimaManutenzione <> "" Then writer.WriteElementString("AnnoUltimaManutenzione", AnnoUltimaManutenzione)
        If CodiceCatastoRegionale <> "" Then writer.WriteElementString("CodiceCatastoRegionale", CodiceCatastoRegionale)
        ' CInt writes the installation type as the enum's numeric value, always. The free-text
        ' alternative on the next line is written only when non-empty.
        writer.WriteElementString("inst", CInt(Me.TipoInstallazione))
        If TipoInstallazioneAltro <> "" Then writer.WriteElementString("instAltro", Me.TipoInstallazioneAltro)
        ' The support type is likewise always written as a number, and suppAltro only when
        ' non-empty.
        writer.WriteElementString("supp", CInt(Me.TipoSupporto))
        If TipoSupportoAltro <> "" Then writer.WriteElementString("suppAltro", Me.TipoSupportoAltro)

        'PANNELLO LOCALE
        If Not IsNothing(Me.pannelloTh) Then
            ' pannelloTh's own elements are nested inside a PannelloLocale wrapper, which is
            ' written only when pannelloTh is set.
            writer.WriteStartElement("PannelloLocale")
            pannelloTh.WriteXml(writer)
            writer.WriteEndElement()
        End If

        'REVISIONI
        Revisioni.WriteXml(writer)

        '04-11-2024
        writer.WriteElementString("igg", AzimutInclinazioneInputGrafico)


        ' --> Serializzazione del tag Solare   
        writer.WriteEndElement()

    End Sub

#End Region

End Class
End Namespace
