' Rebuilds a solar thermal system object from an XML `Solare` element by reading its child
' elements one after another in a fixed order. Each optional child is matched by checking
' `reader.Name` before it is read, so an absent element is skipped and its field is set to a
' default or left as it was. The nested obstacles, sun, revision, and optional panel objects are
' handed the same reader in the middle of the sequence, so whatever they consume moves the
' position for every later check. The panel list is always left with at least one entry. The
' closing `ReadEndElement` expects every child before it to have been consumed.
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Software

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Revisioni

Imports TERMOLOG.WordProcessor


Namespace Solare

Partial Public Class clSolare
    Implements IXmlSerializable
    ''' <summary>
    ''' Expects the reader to be positioned on the `Solare` start element and leaves it just past
    ''' the matching end tag. Text values reach typed properties through `Val` or through implicit
    ''' string conversion.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any statement that throws is skipped and execution carries on with the next one, so a
        ' malformed value or an unexpected element does not abort the load. The target of the
        ' failed statement keeps whatever it held before, and the reader may stay where it was, so
        ' later name checks can fail to match.
        On Error Resume Next
        Dim cnt As Integer

        ' Consumes the opening tag; each following check looks at the node the previous read left
        ' the reader on.
        reader.ReadStartElement("Solare")

        ' `ReadElementString` with a name returns the text and moves past the end tag, so after
        ' this line `reader.Name` is already the next sibling. The sequence of checks therefore
        ' fixes the order in which elements must appear; an element out of that order is never
        ' matched.
        If reader.Name = "Progetto" Then Progetto = reader.ReadElementString("Progetto") Else Progetto = ""

        If reader.Name = "Indirizzo" Then Indirizzo = reader.ReadElementString("Indirizzo") Else Indirizzo = ""

        If reader.Name = "IndirizzoNumero" Then Civico = reader.ReadElementString("IndirizzoNumero") Else Civico = ""

        If reader.Name = "Committente" Then Committente = reader.ReadElementString("Committente") Else Committente = ""
        If reader.Name = "Proprietario" Then Proprietario = reader.ReadElementString("Proprietario") Else Proprietario = ""
        If reader.Name = "Progettista" Then Progettista = reader.ReadElementString("Progettista") Else Progettista = ""
        If reader.Name = "Note" Then Note = reader.ReadElementString("Note") Else Note = ""

        If reader.Name = "FotoImpiantoSolare" Then FotoImpiantoSolare = reader.ReadElementString("FotoImpiantoSolare") Else FotoImpiantoSolare = ""
        ' The element text goes into the numeric Id through implicit conversion; when the element
        ' is absent the Id is 0.
        If reader.Name = "IdCommittente" Then IdCommittente = reader.ReadElementString("IdCommittente") Else IdCommittente = 0
        If reader.Name = "IdProprietario" Then IdProprietario = reader.ReadElementString("IdProprietario") Else IdProprietario = 0
        If reader.Name = "IdProgettista" Then IdProgettista = reader.ReadElementString("IdProgettista") Else IdProgettista = 0

        ' Coordinates use `Val`, which reads only a leading number written with a dot:
        ' `Val("45.07")` gives 45.07, while `Val("45,07")` stops at the comma and gives 45.
        If reader.Name = "lat" Then
            Latitudine = Val(reader.ReadElementString())
        End If
        If reader.Name = "lon" Then
            Longitudine = Val(reader.ReadElementString())
        End If

        ' There is no Else here, unlike the neighbouring fields, so when the element is absent
        ' `IdCollettore` keeps its current value on an instance that is being reused.
        If reader.Name = "IdCollettore" Then
            IdCollettore = reader.ReadElementString("IdCollettore")
        End If
        If reader.Name = "IdBollitore" Then
            p_IdBollitore = reader.ReadElementString("IdBollitore")
        Else
            p_IdBollitore = 0
        End If
        'E quindi procediamo con tutto il resto che ora è un pò complicato

        If reader.Name = "nomeCollettore" Then NomeCollettore = reader.ReadElementString("nomeCollettore")

        ' The element is read if present so the reader moves past it before `Comune` is checked.
        If reader.Name = "p_Utilizza_DatiClimatici_10349_2013" Then Utilizza_DatiClimatici_10349_2013 = reader.ReadElementString("p_Utilizza_DatiClimatici_10349_2013")
        Utilizza_DatiClimatici_10349_2013 = True

        ' `Comune` and `Provincia` have no default branch either, so absent elements leave their
        ' previous values in place.
        If reader.Name = "Comune" Then p_Comune = reader.ReadElementString("Comune")
        If reader.Name = "Provincia" Then Provincia = reader.ReadElementString("Provincia")
        If reader.Name = "boolSemplice_InclinazioneEsposizione" Then boolSemplice_InclinazioneEsposizione = reader.ReadElementString("boolSemplice_InclinazioneEsposizione") Else boolSemplice_InclinazioneEsposizione = False

        ' Both angles are zeroed first, so a missing element yields 0. The file element
        ' `intEsposizione` is stored into `Azimut`.
        Inclinazione = 0
        Azimut = 0
        If reader.Name = "intEsposizione" Then Azimut = reader.ReadElementString("intEsposizione")
        Dim AppoggioCasting As String
        If reader.Name = "intInclinazione" Then
            AppoggioCasting = reader.ReadElementString("intInclinazione")
            ' The text passes through `Converti` before `CDbl`, and `CInt` then rounds to the
            ' nearest even integer on a tie: 30.5 becomes 30 and 31.5 becomes 32.
            AppoggioCasting = Converti(AppoggioCasting)
            Inclinazione = CInt(CDbl(AppoggioCasting))
        End If

        ' Same conversion chain as the inclination, but kept as a `Single`, so fractional
        ' reflectivity values survive.
        If reader.Name = "intRiflettivitàSuolo" Then
            AppoggioCasting = reader.ReadElementString("intRiflettivitàSuolo")
            AppoggioCasting = Converti(AppoggioCasting)
            intRiflettivitàSuolo = CSng(CDbl(AppoggioCasting))
        End If
        If reader.Name = "intNPersone" Then p_intNPersone = reader.ReadElementString("intNPersone") Else p_intNPersone = 0
        If reader.Name = "dblConsumoMedioPersona" Then p_dblConsumoMedioPersona = Val(reader.ReadElementString("dblConsumoMedioPersona")) Else p_dblConsumoMedioPersona = 0


        If reader.Name = "boolScaldabagno" Then p_boolScaldabagno = reader.ReadElementString("boolScaldabagno") Else p_boolScaldabagno = False
        If reader.Name = "strCaldaia" Then p_CombustibileACS = reader.ReadElementString("strCaldaia") Else p_CombustibileACS = ""

        ' These storage and area fields are reset in one block so that each following optional
        ' read only has to overwrite them when its element exists.
        p_dblTemperaturaAcqua = 0
        p_dblTemperaturaAcquaAccumulo = 0
        p_dblTemperaturaAcquaSorgente = 0
        p_dblCapacitaAccumulo = 0
        p_Acc_CalcoloAutomatico_Vnom = False

        p_dblAreaINPUT_o_MinimaNecessaria = 0
        p_boolCalcolaAreaMinimaNecessaria = False
        numPannelli = 0

        If reader.Name = "dblTemperaturaAcqua" Then
            p_dblTemperaturaAcqua = Val(reader.ReadElementString("dblTemperaturaAcqua"))
        End If

        If reader.Name = "dblTemperaturaAcquaSorgente" Then
            p_dblTemperaturaAcquaSorgente = Val(reader.ReadElementString("dblTemperaturaAcquaSorgente"))
        End If

        If reader.Name = "dblCapacitaAccumulo" Then
            p_dblCapacitaAccumulo = Val(reader.ReadElementString("dblCapacitaAccumulo"))
        End If

        If reader.Name = "dblTemperaturaAccumulo" Then
            p_dblTemperaturaAcquaAccumulo = Val(reader.ReadElementString("dblTemperaturaAccumulo"))
        End If

        ' The element named `dblBollitoreAuto` holds a Boolean text, converted implicitly into the
        ' automatic-volume flag.
        If reader.Name = "dblBollitoreAuto" Then
            p_Acc_CalcoloAutomatico_Vnom = reader.ReadElementString("dblBollitoreAuto")
        End If


        ' The area, the area-mode flag and `numPannelli` read here also feed the single fallback
        ' panel built near the end when no `Pannelli` block exists.
        If reader.Name = "dblArea" Then p_dblAreaINPUT_o_MinimaNecessaria = Val(reader.ReadElementString("dblArea"))
        If reader.Name = "boolArea" Then p_boolCalcolaAreaMinimaNecessaria = reader.ReadElementString("boolArea")
        If reader.Name = "numPannelli" Then numPannelli = reader.ReadElementString("numPannelli")

        ' Monthly DHW percentages are zeroed first. In the file the element names lack the `_ACS`
        ' suffix used by the fields, for example `dblPercGennaio` maps to `p_dblPercGennaio_ACS`.
        p_dblPercGennaio_ACS = 0
        p_dblPercFebbraio_ACS = 0
        p_dblPercMarzo_ACS = 0
        p_dblPercAprile_ACS = 0
        p_dblPercMaggio_ACS = 0
        p_dblPercGiugno_ACS = 0
        p_dblPercLuglio_ACS = 0
        p_dblPercAgosto_ACS = 0
        p_dblPercSettembre_ACS = 0
        p_dblPercOttobre_ACS = 0
        p_dblPercNovembre_ACS = 0
        p_dblPercDicembre_ACS = 0

        If reader.Name = "dblPercGennaio" Then p_dblPercGennaio_ACS = Val(reader.ReadElementString("dblPercGennaio"))
        If reader.Name = "dblPercFebbraio" Then p_dblPercFebbraio_ACS = Val(reader.ReadElementString("dblPercFebbraio"))

        If reader.Name = "dblPercMarzo" Then p_dblPercMarzo_ACS = Val(reader.ReadElementString("dblPercMarzo"))
        If reader.Name = "dblPercAprile" Then p_dblPercAprile_ACS = Val(reader.ReadElementString("dblPercAprile"))
        If reader.Name = "dblPercMaggio" Then p_dblPercMaggio_ACS = Val(reader.ReadElementString("dblPercMaggio"))
        If reader.Name = "dblPercGiugno" Then p_dblPercGiugno_ACS = Val(reader.ReadElementString("dblPercGiugno"))
        If reader.Name = "dblPercLuglio" Then p_dblPercLuglio_ACS = Val(reader.ReadElementString("dblPercLuglio"))
        If reader.Name = "dblPercAgosto" Then p_dblPercAgosto_ACS = Val(reader.ReadElementString("dblPercAgosto"))
        If reader.Name = "dblPercSettembre" Then p_dblPercSettembre_ACS = Val(reader.ReadElementString("dblPercSettembre"))
        If reader.Name = "dblPercOttobre" Then p_dblPercOttobre_ACS = Val(reader.ReadElementString("dblPercOttobre"))
        If reader.Name = "dblPercNovembre" Then p_dblPercNovembre_ACS = Val(reader.ReadElementString("dblPercNovembre"))
        If reader.Name = "dblPercDicembre" Then p_dblPercDicembre_ACS = Val(reader.ReadElementString("dblPercDicembre"))


        p_strTipoImpianto = ""
        p_strTipoCollettore = ""

        If reader.Name = "strTipoImpianto" Then p_strTipoImpianto = reader.ReadElementString("strTipoImpianto")
        If reader.Name = "strTipoCollettore" Then p_strTipoCollettore = reader.ReadElementString("strTipoCollettore")

        ' The monthly temperature elements are read and discarded; the call only advances the
        ' reader so the elements after them can still be matched.
        If reader.Name = "dblTempGennaio" Then reader.ReadElementString("dblTempGennaio")
        If reader.Name = "dblTempFebbraio" Then reader.ReadElementString("dblTempFebbraio")
        If reader.Name = "dblTempMarzo" Then reader.ReadElementString("dblTempMarzo")
        If reader.Name = "dblTempAprile" Then reader.ReadElementString("dblTempAprile")
        If reader.Name = "dblTempMaggio" Then reader.ReadElementString("dblTempMaggio")
        If reader.Name = "dblTempGiugno" Then reader.ReadElementString("dblTempGiugno")
        If reader.Name = "dblTempLuglio" Then reader.ReadElementString("dblTempLuglio")
        If reader.Name = "dblTempAgosto" Then reader.ReadElementString("dblTempAgosto")
        If reader.Name = "dblTempSettembre" Then reader.ReadElementString("dblTempSettembre")
        If reader.Name = "dblTempOttobre" Then reader.ReadElementString("dblTempOttobre")
        If reader.Name = "dblTempNovembre" Then reader.ReadElementString("dblTempNovembre")
        If reader.Name = "dblTempDicembre" Then reader.ReadElementString("dblTempDicembre")

        ' The file names differ from the properties: `dblEfficienzaOttica` goes to `Eta0`, and
        ' `dblk1`/`dblk2` go to `a1`/`a2`. With no Else, absent values keep their previous
        ' contents.
        If reader.Name = "dblEfficienzaOttica" Then Eta0 = Val(reader.ReadElementString("dblEfficienzaOttica"))

        If reader.Name = "dblk1" Then a1 = Val(reader.ReadElementString("dblk1"))
        If reader.Name = "dblk2" Then a2 = Val(reader.ReadElementString("dblk2"))

        ' These loss, temperature and angle elements are consumed without storing anything, again
        ' only to keep the reader aligned.
        If reader.Name = "dblPerditaPerDispersione" Then reader.ReadElementString("dblPerditaPerDispersione")
        If reader.Name = "dblPerditaNeveSporco" Then reader.ReadElementString("dblPerditaNeveSporco")

        If reader.Name = "dblTemperaturaMinima" Then reader.ReadElementString("dblTemperaturaMinima")
        If reader.Name = "dblTemperaturaMassima" Then reader.ReadElementString("dblTemperaturaMassima")
        If reader.Name = "dblK" Then reader.ReadElementString("dblK")
        If reader.Name = "dblAngoloK" Then reader.ReadElementString("dblAngoloK")

        If reader.Name = "dblFrazioneF" Then dblFrazioneF_ACS = Val(reader.ReadElementString("dblFrazioneF"))
        If reader.Name = "boolFrazioneAnnua" Then boolFrazioneAnnua_ACS = reader.ReadElementString("boolFrazioneAnnua")
        If reader.Name = "RendimentoACS" Then RendimentoProduzioneACS = Val(reader.ReadElementString("RendimentoACS"))
        ' The twelve imposed monthly demand values are only looked for when `FabbisognoImposto` is
        ' present. They must follow it as `FabbisognoACS_1` to `FabbisognoACS_12`; a missing month
        ' becomes 0. When the flag element is absent, `p_QhW` is not touched.
        If reader.Name = "FabbisognoImposto" Then
            FabbisognoImposto = reader.ReadElementString("FabbisognoImposto")
            For cnt = 0 To 11
                If reader.Name = "FabbisognoACS_" & (cnt + 1).ToString Then
                    p_QhW(cnt) = Val(reader.ReadElementString())
                Else
                    p_QhW(cnt) = 0
                End If
            Next
        Else
            FabbisognoImposto = False
        End If


        ' A fresh obstacle collection always reads from the current position, whether or not
        ' obstacle data follows; what it consumes determines where the `UNI` check looks.
        p_Ostacoli = New clOstacoli()
        p_Ostacoli.ReadXml(reader)
        ' `Val` returns a `Double` that is converted implicitly to the enum; an absent element
        ' selects `_8477`.
        If reader.Name = "UNI" Then
            p_UNI = Val(reader.ReadElementString("UNI"))
        Else
            p_UNI = eUNI_UTILIZZATA._8477
        End If

        If reader.Name = "ACS_UNI_TS_11300_2008" Then
            p_ACS_UNI_TS_11300_2008 = reader.ReadElementString("ACS_UNI_TS_11300_2008")
        End If
        If reader.Name = "Classificazione" Then
            p_Classificazione = Val(reader.ReadElementString("Classificazione"))
        Else
            p_Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1
        End If
        ' `NAppMin50` and, further on, `NAppMagg200` are consumed and dropped; only the surface
        ' totals next to them are stored.
        If reader.Name = "NAppMin50" Then
            reader.ReadElementString("NAppMin50")
        End If
        If reader.Name = "p_STotApp_2014" Then
            p_STotApp_2014 = Val(reader.ReadElementString("p_STotApp_2014"))
        Else
            p_STotApp_2014 = 0
        End If

        If reader.Name = "p_boolApp35_2014" Then
            p_boolApp35_2014 = reader.ReadElementString("p_boolApp35_2014")
        Else
            p_boolApp35_2014 = False
        End If

        If reader.Name = "p_boolApp35_50_2014" Then
            p_boolApp35_50_2014 = reader.ReadElementString("p_boolApp35_50_2014")
        Else
            p_boolApp35_50_2014 = False
        End If

        If reader.Name = "p_boolApp50_200_2014" Then
            p_boolApp50_200_2014 = reader.ReadElementString("p_boolApp50_200_2014")
        Else
            p_boolApp50_200_2014 = False
        End If

        If reader.Name = "p_boolApp200_2014" Then
            p_boolApp200_2014 = reader.ReadElementString("p_boolApp200_2014")
        Else
            p_boolApp200_2014 = False
        End If
        If reader.Name = "p_MEMO_TipoAttivitaACS_2014" Then
            p_MEMO_TipoAttivitaACS_2014 = reader.ReadElementString("p_MEMO_TipoAttivitaACS_2014")
        Else
            p_MEMO_TipoAttivitaACS_2014 = ""
        End If
        ' The file name `STotAppMin50` maps to the field with the `_2008` suffix, like the other
        ' unsuffixed names in this block.
        If reader.Name = "STotAppMin50" Then
            p_STotAppMin50_2008 = Val(reader.ReadElementString("STotAppMin50"))
        Else
            p_STotAppMin50_2008 = 0
        End If
        If reader.Name = "NAppMagg200" Then
            reader.ReadElementString("NAppMagg200")
        End If

        If reader.Name = "STotAppMagg200" Then
            p_STotAppMagg200_2008 = Val(reader.ReadElementString("STotAppMagg200"))
        Else
            p_STotAppMagg200_2008 = 0
        End If

        ' The series values are kept as raw strings; nothing here splits or checks them.
        If reader.Name = "serie_NAppACS" Then
            p_serie_NAppACS_2008 = reader.ReadElementString("serie_NAppACS")
        Else
            p_serie_NAppACS_2008 = ""
        End If

        If reader.Name = "serie_SupAppACS" Then
            p_serie_SupAppACS_2008 = reader.ReadElementString("serie_SupAppACS")
        Else
            p_serie_SupAppACS_2008 = ""
        End If

        If reader.Name = "TipoAttivita" Then
            p_TipoAttivita_2008 = Val(reader.ReadElementString("TipoAttivita"))
        Else
            p_TipoAttivita_2008 = 0
        End If

        If reader.Name = "Stelle" Then
            p_Stelle_2008 = Val(reader.ReadElementString("Stelle"))
        Else
            p_Stelle_2008 = 0
        End If

        If reader.Name = "NLetti" Then
            p_NLetti_2008 = Val(reader.ReadElementString("NLetti"))
        Else
            p_NLetti_2008 = 0
        End If

        If reader.Name = "NPasti" Then
            p_NPasti_2008 = Val(reader.ReadElementString("NPasti"))
        Else
            p_NPasti_2008 = 0
        End If


        If reader.Name = "tetaEr" Then
            p_tetaEr = Val(reader.ReadElementString("tetaEr"))
        Else
            p_tetaEr = 0
        End If

        If reader.Name = "p_ValutaAutomaticamente_tetaO" Then
            p_ValutaAutomaticamente_tetaO = reader.ReadElementString("p_ValutaAutomaticamente_tetaO")
        Else
            p_ValutaAutomaticamente_tetaO = False
        End If

        If reader.Name = "tetaO" Then
            p_tetaO = Val(reader.ReadElementString("tetaO"))
        Else
            p_tetaO = 0
        End If

        If reader.Name = "EtaW_er" Then
            p_EtaW_er = Val(reader.ReadElementString("EtaW_er"))
        Else
            p_EtaW_er = 0
        End If

        If reader.Name = "TipologiaSistema" Then
            p_TipologiaSistema = Val(reader.ReadElementString("TipologiaSistema"))
        Else
            p_TipologiaSistema = 0
        End If

        If reader.Name = "EtaW_d" Then
            p_EtaW_d = Val(reader.ReadElementString("EtaW_d"))
        Else
            p_EtaW_d = 0
        End If


        ' An absent service selector defaults to `E_SERVIZIO.H`, while the system-type selector
        ' defaults to 0.
        If reader.Name = "cmbACS_Riscaldamento" Then
            cmbACS_Riscaldamento = Val(reader.ReadElementString("cmbACS_Riscaldamento"))
        Else
            cmbACS_Riscaldamento = E_SERVIZIO.H
        End If

        If reader.Name = "cmbTipoDiSistema" Then
            cmbTipoDiSistema = Val(reader.ReadElementString("cmbTipoDiSistema"))
        Else
            cmbTipoDiSistema = 0
        End If


        ' Inside the wrapper the two series alternate by month: `Q_gn_w_out_1`, `Q_sol_out_W_1`,
        ' `Q_gn_w_out_2`, and so on. A missing entry leaves that array slot unchanged.
        If reader.Name = "Q_gn_w_out" Then
            reader.ReadStartElement("Q_gn_w_out")
            For cnt = 0 To 11
                If reader.Name = "Q_gn_w_out_" & (cnt + 1).ToString Then
                    p_Q_gn_w_out(cnt) = Val(reader.ReadElementString("Q_gn_w_out_" & (cnt + 1).ToString))
                End If
                If reader.Name = "Q_sol_out_W_" & (cnt + 1).ToString Then
                    p_Q_sol_out_W(cnt) = Val(reader.ReadElementString("Q_sol_out_W_" & (cnt + 1).ToString))
                End If
            Next
            ' The end tag is consumed only when the reader is on it. A self-closing
            ' `<Q_gn_w_out/>` is fully read by `ReadStartElement` and has no end tag left.
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

        ' The heating-side block follows the same month-interleaved layout and the same end-tag
        ' check as `Q_gn_w_out`.
        If reader.Name = "QH_gn_out" Then
            reader.ReadStartElement("QH_gn_out")
            For cnt = 0 To 11
                If reader.Name = "QH_gn_out_" & (cnt + 1).ToString Then
                    p_QH_gn_out(cnt) = Val(reader.ReadElementString("QH_gn_out_" & (cnt + 1).ToString))
                End If
                If reader.Name = "Q_sol_out_H_" & (cnt + 1).ToString Then
                    p_Q_sol_out_H(cnt) = Val(reader.ReadElementString("Q_sol_out_H_" & (cnt + 1).ToString))
                End If

            Next
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

        ' The loop and storage coefficients default to 0 when their elements are missing.
        If reader.Name = "IAM" Then
            IAM = Val(reader.ReadElementString("IAM"))
        Else
            IAM = 0
        End If
        If reader.Name = "EtaLoop" Then
            EtaLoop = Val(reader.ReadElementString("EtaLoop"))
        Else
            EtaLoop = 0
        End If
        If reader.Name = "ULoop" Then
            ULoop = Val(reader.ReadElementString("ULoop"))
        Else
            ULoop = 0
        End If
        If reader.Name = "Ust" Then
            Ust = Val(reader.ReadElementString("Ust"))
        Else
            Ust = 0
        End If
        ' The heating-side solar fraction and its twelve monthly percentages each fall back to 0
        ' independently, so a partial set yields zeros only for the missing months.
        If reader.Name = "boolFrazioneAnnua_RISC" Then
            boolFrazioneAnnua_RISC = reader.ReadElementString("boolFrazioneAnnua_RISC")
        Else
            boolFrazioneAnnua_RISC = False
        End If
        If reader.Name = "dblFrazioneF_RISC" Then
            dblFrazioneF_RISC = Val(reader.ReadElementString("dblFrazioneF_RISC"))
        Else
            dblFrazioneF_RISC = 0
        End If

        If reader.Name = "dblPercGennaio_RISC" Then
            dblPercGennaio_RISC = Val(reader.ReadElementString("dblPercGennaio_RISC"))
        Else
            dblPercGennaio_RISC = 0
        End If

        If reader.Name = "dblPercFebbraio_RISC" Then
            dblPercFebbraio_RISC = Val(reader.ReadElementString("dblPercFebbraio_RISC"))
        Else
            dblPercFebbraio_RISC = 0
        End If

        If reader.Name = "dblPercMarzo_RISC" Then
            dblPercMarzo_RISC = Val(reader.ReadElementString("dblPercMarzo_RISC"))
        Else
            dblPercMarzo_RISC = 0
        End If

        If reader.Name = "dblPercAprile_RISC" Then
            dblPercAprile_RISC = Val(reader.ReadElementString("dblPercAprile_RISC"))
        Else
            dblPercAprile_RISC = 0
        End If

        If reader.Name = "dblPercMaggio_RISC" Then
            dblPercMaggio_RISC = Val(reader.ReadElementString("dblPercMaggio_RISC"))
        Else
            dblPercMaggio_RISC = 0
        End If

        If reader.Name = "dblPercGiugno_RISC" Then
            dblPercGiugno_RISC = Val(reader.ReadElementString("dblPercGiugno_RISC"))
        Else
            dblPercGiugno_RISC = 0
        End If
        If reader.Name = "dblPercLuglio_RISC" Then
            dblPercLuglio_RISC = Val(reader.ReadElementString("dblPercLuglio_RISC"))
        Else
            dblPercLuglio_RISC = 0
        End If

        If reader.Name = "dblPercAgosto_RISC" Then
            dblPercAgosto_RISC = Val(reader.ReadElementString("dblPercAgosto_RISC"))
        Else
            dblPercAgosto_RISC = 0
        End If

        If reader.Name = "dblPercSettembre_RISC" Then
            dblPercSettembre_RISC = Val(reader.ReadElementString("dblPercSettembre_RISC"))
        Else
            dblPercSettembre_RISC = 0
        End If

        If reader.Name = "dblPercOttobre_RISC" Then
            dblPercOttobre_RISC = Val(reader.ReadElementString("dblPercOttobre_RISC"))
        Else
            dblPercOttobre_RISC = 0
        End If

        If reader.Name = "dblPercNovembre_RISC" Then
            dblPercNovembre_RISC = Val(reader.ReadElementString("dblPercNovembre_RISC"))
        Else
            dblPercNovembre_RISC = 0
        End If

        If reader.Name = "dblPercDicembre_RISC" Then
            dblPercDicembre_RISC = Val(reader.ReadElementString("dblPercDicembre_RISC"))
        Else
            dblPercDicembre_RISC = 0
        End If

        'Accumulo
        If reader.Name = "idAcc" Then
            ' Called without a name, so no name check happens inside the read; the surrounding
            ' `If` has already matched `idAcc`.
            idAccumulo = Val(reader.ReadElementString)
        Else
            idAccumulo = 0
        End If
        If reader.Name = "Acc_cmbConfigurazioneImpianto" Then
            p_Acc_cmbConfigurazioneImpianto = Val(reader.ReadElementString("Acc_cmbConfigurazioneImpianto"))
        Else
            p_Acc_cmbConfigurazioneImpianto = 0
        End If

        ' The file element `Acc_Vsol` is stored as the nominal volume `p_Acc_Vnom`.
        If reader.Name = "Acc_Vsol" Then
            p_Acc_Vnom = Val(reader.ReadElementString("Acc_Vsol"))
        Else
            p_Acc_Vnom = 0
        End If

        If reader.Name = "Acc_Vbu" Then
            p_Acc_Vbu = Val(reader.ReadElementString("Acc_Vbu"))
        Else
            p_Acc_Vbu = 0
        End If

        If reader.Name = "Acc_cmbTipoIntegrazione" Then
            p_Acc_cmbTipoIntegrazione = Val(reader.ReadElementString("Acc_cmbTipoIntegrazione"))
        Else
            ' When the element is absent, the integration type defaults to
            ' `cl_Accumulo.E_TIPO_INTEGRAZIONE.Permanente`.
            p_Acc_cmbTipoIntegrazione = cl_Accumulo.E_TIPO_INTEGRAZIONE.Permanente
        End If


        ' This block expects exactly `CoeffX_1` to `CoeffX_12` in order. A named
        ' `ReadElementString` throws on a different name, and the error handler then moves on to
        ' the next month.
        If reader.Name = "CoeffX" Then
            reader.ReadStartElement("CoeffX")
            For cnt = 0 To 11

                If p_Acc_CoeffX(cnt) = 0 Then
                    p_Acc_CoeffX(cnt) = 1
                End If
                p_Acc_CoeffX(cnt) = Val(reader.ReadElementString("CoeffX_" & (cnt + 1).ToString).Trim)


            Next

            ' Unlike the `Q_gn_w_out` block, the end tag is read here without checking the node
            ' type.
            reader.ReadEndElement()
        End If

        ' These storage parameters, and later the location, diameter and height, have no default
        ' branch and keep earlier values when absent.
        If reader.Name = "Acc_Kboll" Then
            p_Acc_Kboll = Val(reader.ReadElementString("Acc_Kboll"))
        End If

        If reader.Name = "Acc_Tetas" Then
            p_Acc_Tetas = Val(reader.ReadElementString("Acc_Tetas"))
        End If

        If reader.Name = "Acc_Tetaa" Then
            p_Acc_Tetaa = Val(reader.ReadElementString("Acc_Tetaa"))
        End If

        If reader.Name = "Acc_checkRicavaKboll" Then
            p_Acc_checkRicavaKboll = reader.ReadElementString("Acc_checkRicavaKboll")
        Else
            p_Acc_checkRicavaKboll = False
        End If


        If reader.Name = "Acc_Ss" Then
            p_Acc_Ss = Val(reader.ReadElementString("Acc_Ss"))
        Else
            p_Acc_Ss = 0
        End If

        If reader.Name = "Acc_ds" Then
            p_Acc_ds = Val(reader.ReadElementString("Acc_ds"))
        Else
            p_Acc_ds = 0
        End If

        If reader.Name = "Acc_Lambdas" Then
            p_Acc_Lambdas = Val(reader.ReadElementString("Acc_Lambdas"))
        Else
            p_Acc_Lambdas = 0
        End If

        If reader.Name = "Acc_cmbUbicazioneAccumulo" Then
            p_Acc_cmbUbicazioneAccumulo = Val(reader.ReadElementString("Acc_cmbUbicazioneAccumulo"))
        End If

        If reader.Name = "Acc_D" Then
            Acc_Diametro = Val(reader.ReadElementString("Acc_D"))
        End If
        If reader.Name = "Acc_H" Then
            Acc_Altezza = Val(reader.ReadElementString("Acc_H"))
        End If

        If reader.Name = "Aus_RadioNaturale" Then
            p_Aus_RadioNaturale = reader.ReadElementString("Aus_RadioNaturale")
        Else
            p_Aus_RadioNaturale = False
        End If

        If reader.Name = "Aus_Waux_sol" Then
            p_Aus_Waux_sol = Val(reader.ReadElementString("Aus_Waux_sol"))
        Else
            p_Aus_Waux_sol = 0
        End If

        If reader.Name = "Aus_InAmbienteRiscaldato" Then
            p_Aus_InAmbienteRiscaldato = reader.ReadElementString("Aus_InAmbienteRiscaldato")
        Else
            p_Aus_InAmbienteRiscaldato = False
        End If

        If reader.Name = "Aus_RadioPresente" Then
            p_Aus_RadioPresente = reader.ReadElementString("Aus_RadioPresente")
        Else
            p_Aus_RadioPresente = False
        End If

        ' A new sun object is always created, so a file without `Sole` yields `clSole(0)` rather
        ' than the previous instance.
        p_Sole = New clSole(0)
        If reader.Name = "Sole" Then
            p_Sole.ReadXml(reader)
        End If

        ' The three service flags start as False, and only elements that are present switch them
        ' on.
        p_SiACS = False
        p_SiRISC = False
        p_SiACCUMULO = False
        If reader.Name = "SiACS" Then
            p_SiACS = reader.ReadElementString("SiACS")
        End If
        If reader.Name = "SiRISC" Then
            p_SiRISC = reader.ReadElementString("SiRISC")
        End If
        If reader.Name = "SiACCUMULO" Then
            p_SiACCUMULO = reader.ReadElementString("SiACCUMULO")
        End If

        ' The print section flags are all cleared first; each present `chkStampa_*` element then
        ' sets its own flag from its Boolean text.
        p_chkStampa_CopDatiGen = False
        p_chkStampa_Clima = False
        p_chkStampa_Ombre = False
        p_chkStampa_Impianto = False
        p_chkStampa_Fabbisogno = False
        p_chkStampa_Calcoli = False
        p_chkStampa_Riassunto = False

        If reader.Name = "chkStampa_CopDatiGen" Then
            p_chkStampa_CopDatiGen = reader.ReadElementString("chkStampa_CopDatiGen")
        End If
        If reader.Name = "chkStampa_Clima" Then
            p_chkStampa_Clima = reader.ReadElementString("chkStampa_Clima")
        End If
        If reader.Name = "chkStampa_Ombre" Then
            p_chkStampa_Ombre = reader.ReadElementString("chkStampa_Ombre")
        End If
        If reader.Name = "chkStampa_Impianto" Then
            p_chkStampa_Impianto = reader.ReadElementString("chkStampa_Impianto")
        End If
        If reader.Name = "chkStampa_Fabbisogno" Then
            p_chkStampa_Fabbisogno = reader.ReadElementString("chkStampa_Fabbisogno")
        End If
        If reader.Name = "chkStampa_Calcoli" Then
            p_chkStampa_Calcoli = reader.ReadElementString("chkStampa_Calcoli")
        End If
        If reader.Name = "chkStampa_Riassunto" Then
            p_chkStampa_Riassunto = reader.ReadElementString("chkStampa_Riassunto")
        End If
        If reader.Name = "ZonaRiscaldataAccumulo" Then
            p_ZonaRiscaldataAccumulo_2012 = reader.ReadElementString("ZonaRiscaldataAccumulo")
        Else
            p_ZonaRiscaldataAccumulo_2012 = ""
        End If

        ' This stores the stored total from the last calculation as read from the file; nothing is
        ' recalculated here.
        If reader.Name = "Q_sol_out_HW_TOTALE_UltimoCalcolato" Then
            p_Q_sol_out_HW_TOTALE_UltimoCalcolato = Val(reader.ReadElementString("Q_sol_out_HW_TOTALE_UltimoCalcolato"))
        Else
            p_Q_sol_out_HW_TOTALE_UltimoCalcolato = 0
        End If
        ' The panel list is replaced on every load, so panels from a previous read never mix with
        ' the new ones.
        Pannelli = New List(Of SingoloPannello)

        If reader.Name = "Pannelli" Then
            reader.ReadStartElement("Pannelli")
            ' The panel count must come first, in an element named `numero`. For each panel `A` is
            ' read with its name checked, while `n`, `I` and `Az` are optional and reset to 0 when
            ' missing, so a value from the previous panel never carries over.
            Dim NumeroPannelli As Integer = Val(reader.ReadElementString("numero"))
            Dim A, n, I, Az As Double
            For cntPannello = 1 To NumeroPannelli
                A = Val(reader.ReadElementString("A"))
                If reader.Name = "n" Then n = Val(reader.ReadElementString("n")) Else n = 0
                If reader.Name = "I" Then I = Val(reader.ReadElementString("I")) Else I = 0
                If reader.Name = "Az" Then Az = Val(reader.ReadElementString("Az")) Else Az = 0
                Dim pp As New SingoloPannello()
                pp.Area = A
                pp.Numero = n
                pp.Inclinazione = I
                pp.Azimut = Az
                Pannelli.Add(pp)
            Next
            ' On the closing tag `reader.Name` is still `Pannelli`, so this check finds the end of
            ' the wrapper once all the panels have been read.
            If reader.Name = "Pannelli" Then
                reader.ReadEndElement()
            End If

        End If
        ' This guarantees at least one panel. For example, with no `Pannelli` block, `dblArea`
        ' 4.2, `numPannelli` 2, `intInclinazione` 30 and `intEsposizione` 180, the list holds a
        ' single panel (4.2, 2, 30, 180). A block with `numero` 0 ends up the same way.
        If Pannelli.Count = 0 Then
            Dim pp As New SingoloPannello()
            pp.Area = p_dblAreaINPUT_o_MinimaNecessaria
            pp.Numero = numPannelli
            pp.Inclinazione = Inclinazione
            pp.Azimut = Azimut
            Pannelli.Add(pp)
        End If

        ' Catalogue data for the collector follows: text fields default to an empty string and the
        ' surface and temperature figures default to 0.
        If reader.Name = "Depliant" Then
            p_Depliant = reader.ReadElementString("Depliant")
        Else
            p_Depliant = ""
        End If

        If reader.Name = "Marca" Then
            p_Marca = reader.ReadElementString("Marca")
        Else
            p_Marca = ""
        End If
        If reader.Name = "Modello" Then
            p_Modello = reader.ReadElementString("Modello")
        Else
            p_Modello = ""
        End If

        If reader.Name = "Descrizione" Then
            p_Descrizione = reader.ReadElementString("Descrizione")
        Else
            p_Descrizione = ""
        End If


        If reader.Name = "SupEst" Then
            p_SupEst = Val(reader.ReadElementString("SupEst"))
        Else
            p_SupEst = 0
        End If

        If reader.Name = "SupAp" Then
            p_SupAp = Val(reader.ReadElementString("SupAp"))
        Else
            p_SupAp = 0
        End If

        If reader.Name = "SupAss" Then
            p_SupAss = Val(reader.ReadElementString("SupAss"))
        Else
            p_SupAss = 0
        End If

        If reader.Name = "TMax" Then
            p_TMax = Val(reader.ReadElementString("TMax"))
        Else
            p_TMax = 0
        End If

        If reader.Name = "TStagn" Then
            p_TStagn = Val(reader.ReadElementString("TStagn"))
        Else
            p_TStagn = 0
        End If


        If reader.Name = "TipoCollettore_PerStampa" Then
            p_TipoCollettore_PerStampa = reader.ReadElementString("TipoCollettore_PerStampa")
        Else
            p_TipoCollettore_PerStampa = ""
        End If


        If reader.Name = "Collettore_DaArchivio" Then
            p_Collettore_DaArchivio = reader.ReadElementString("Collettore_DaArchivio")
        Else
            p_Collettore_DaArchivio = False
        End If

        ' Each month is zeroed and then filled from a W/H pair named with a 1-based suffix, so
        ' `p_FrazioneSolare_W_1` and `p_FrazioneSolare_H_1` come before month 2.
        For cntMese = 0 To 11
            p_FrazioneSolare_W(cntMese) = 0
            p_FrazioneSolare_H(cntMese) = 0

            If reader.Name = "p_FrazioneSolare_W_" & (cntMese + 1).ToString Then
                p_FrazioneSolare_W(cntMese) = Val(reader.ReadElementString("p_FrazioneSolare_W_" & (cntMese + 1).ToString))
            End If

            If reader.Name = "p_FrazioneSolare_H_" & (cntMese + 1).ToString Then
                p_FrazioneSolare_H(cntMese) = Val(reader.ReadElementString("p_FrazioneSolare_H_" & (cntMese + 1).ToString))
            End If
        Next


        ' `Legge90` is consumed and discarded.
        If reader.Name = "Legge90" Then reader.ReadElementString("Legge90")


        ' All twelve months use the same element name, so each pass takes the next
        ' `p_TetaAmensile` in sequence. With three such elements, slots 0 to 2 are filled and
        ' slots 3 to 11 stay 0.
        For cnt = 0 To 11
            p_TetaAmensile(cnt) = 0
            If reader.Name = "p_TetaAmensile" Then p_TetaAmensile(cnt) = Val(reader.ReadElementString("p_TetaAmensile"))
        Next
        If reader.Name = "AnnoInstallazione" Then
            AnnoInstallazione = reader.ReadElementString("AnnoInstallazione")
        Else
            AnnoInstallazione = ""
        End If
        If reader.Name = "AnnoUltimaManutenzione" Then
            AnnoUltimaManutenzione = reader.ReadElementString("AnnoUltimaManutenzione")
        Else
            AnnoUltimaManutenzione = ""
        End If
        If reader.Name = "CodiceCatastoRegionale" Then
            CodiceCatastoRegionale = reader.ReadElementString("CodiceCatastoRegionale")
        Else
            CodiceCatastoRegionale = ""
        End If

        ' The installation and support fields have no defaults and keep prior values when absent.
        If reader.Name = "inst" Then TipoInstallazione = reader.ReadElementString("inst")
        If reader.Name = "instAltro" Then TipoInstallazioneAltro = reader.ReadElementString("instAltro")
        If reader.Name = "supp" Then TipoSupporto = reader.ReadElementString("supp")
        If reader.Name = "suppAltro" Then TipoSupportoAltro = reader.ReadElementString("suppAltro")

        ' The local panel is created and read only when its wrapper exists; otherwise `pannelloTh`
        ' keeps whatever it referenced before.
        If reader.Name = "PannelloLocale" Then
            reader.ReadStartElement("PannelloLocale")
            pannelloTh = New clPannelloSolare()
            pannelloTh.ReadXml(reader)
            reader.ReadEndElement()
        End If


        ' Revisions are always rebuilt from the current position, like the obstacles, and must
        ' leave the reader on `igg` or on the closing tag.
        Revisioni = New clRevisioni()
        Revisioni.ReadXml(reader)

        ' `igg` is the last optional child. The `ReadEndElement` after it closes `Solare` and only
        ' succeeds when every earlier child has been consumed.
        If reader.Name = "igg" Then AzimutInclinazioneInputGrafico = reader.ReadElementString() Else AzimutInclinazioneInputGrafico = False
        reader.ReadEndElement()

    End Sub


End Class
End Namespace
