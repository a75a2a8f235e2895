' Writes a computed certificate result as one XML element. Each numeric figure becomes a child
' element whose text comes from Str, so decimals always use a period and non-negative values carry
' a leading blank. Almost every figure is written only when it is nonzero, so an absent element
' stands for zero when the data is read back. After the scalar figures, two optional nested
' certificates serialize themselves into the same element. Three groups of plant records follow,
' for heating, hot water and cooling; each group can be narrowed to the generators linked to this
' certificate through per-service dictionaries keyed by the certificate GUID.
Imports System.IO.Compression
Imports System.ComponentModel.DataAnnotations
Imports System.Xml
Imports System.Xml.Serialization

Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti

Imports LOGICAL
Imports LOGICAL.Archivio
Imports LOGICAL.ArchivioBase
Imports LOGICAL.ControlliBase
Imports LOGICAL.Strumenti

Imports RensaTra
Imports TXTextControl.SaveFormat
Imports System.Web

Partial Public Class clCertificazione_OUTPUT
    Implements System.Xml.Serialization.IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' Writes a single complete clCertificazione_OUTPUT element into the writer it is given. When
    ''' XmlSerializer drives this method, the serializer has already opened the type's own wrapper
    ''' element, so this element ends up nested inside it. Child order is fixed by the sequence of
    ''' statements below, and any code reading the data back must expect the same tag names.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' Every runtime error is swallowed and execution continues at the next statement. One
        ' property that throws, or one short array, therefore costs only that element and does not
        ' abort the document. The failure leaves no trace in the output or to the caller.
        On Error Resume Next

        ' The certificate GUID is read once here. It is used later as the lookup key in the three
        ' per-service generator dictionaries.
        Dim GUID_singolaCert_1 As String = GUID_Certificazione

        ' Opens the root element, which is closed by the last WriteEndElement at the end of the
        ' method. Every start/end pair between them must stay balanced, or the nested plant groups
        ' would close the wrong element.
        writer.WriteStartElement("clCertificazione_OUTPUT")
        ' The header fields n, Ce, hH, hW, hC, gC and nC are written unconditionally, even when
        ' they are zero or empty. Normativa goes through CStr, so unlike the Str values it gets no
        ' leading blank.
        writer.WriteElementString("n", CStr(Normativa))
        ' Str always formats with a period and prefixes non-negative numbers with a space. For
        ' example, 12.5 becomes " 12.5" and -3 becomes "-3", whatever the machine's regional
        ' settings.
        writer.WriteElementString("Ce", Str(Cened))
        writer.WriteElementString("hH", Str(HoImpianto_H))
        writer.WriteElementString("hW", Str(HoImpianto_W))
        writer.WriteElementString("hC", Str(HoImpianto_C))
        writer.WriteElementString("gC", GUID_Certificazione)
        writer.WriteElementString("nC", Nome_Certificazione)
        ' Tag names for this block come from shared constants rather than literals, so renaming a
        ' constant changes the file format. A value of exactly 0 is skipped, so a reader has to
        ' fall back to zero when the tag is missing.
        If Ep_invol_H <> 0 Then writer.WriteElementString(c_EP_INVOL_H, Str(Ep_invol_H))
        If Ep_invol_H_PRO_EFF <> 0 Then writer.WriteElementString(c_EP_INVOL_H_PRO_EFF, Str(Ep_invol_H_PRO_EFF))
        If Ep_invol_H_limite_CER <> 0 Then writer.WriteElementString(c_EP_INVOL_H_LIMITE, Str(Ep_invol_H_limite_CER))
        If Ep_invol_H_limite_PRO <> 0 Then writer.WriteElementString(c_EP_INVOL_H_LIMITE_PRO, Str(Ep_invol_H_limite_PRO))
        If Ep_invol_W <> 0 Then writer.WriteElementString(c_EP_INVOL_W, Str(Ep_invol_W))
        If Ep_invol_W_limite_PRO <> 0 Then writer.WriteElementString(c_EP_INVOL_W_LIMITE_PRO, Str(Ep_invol_W_limite_PRO))
        If Ep_invol_C <> 0 Then writer.WriteElementString(c_EPE_INVOL_C, Str(Ep_invol_C))
        If Ep_invol_C_PRO_EFF <> 0 Then writer.WriteElementString(c_EP_INVOL_C_PRO_EFF, Str(Ep_invol_C_PRO_EFF))
        If Ep_invol_C_PerClassificazione <> 0 Then writer.WriteElementString(c_EPE_INVOL_C_PER_CLASSIFICAZIONE, Str(Ep_invol_C_PerClassificazione))
        If Ep_invol_C_limite_CER <> 0 Then writer.WriteElementString(c_EPE_INVOL_C_LIMITE, Str(Ep_invol_C_limite_CER))
        If Ep_invol_C_limite_PRO <> 0 Then writer.WriteElementString(c_EP_INVOL_C_LIMITE_PRO, Str(Ep_invol_C_limite_PRO))
        If Ep_invol_C_limite_PRO_SoloRaff <> 0 Then writer.WriteElementString(c_EP_INVOL_C_LIMITE_PRO_SoloRaff, Str(Ep_invol_C_limite_PRO_SoloRaff))
        If Ep_invol_V <> 0 Then writer.WriteElementString(c_EP_INVOL_V, Str(Ep_invol_V))
        If Ep_invol_L <> 0 Then writer.WriteElementString(c_EP_INVOL_L, Str(Ep_invol_L))
        If Ep_invol_T <> 0 Then writer.WriteElementString(c_EP_INVOL_T, Str(Ep_invol_T))

        ' The two HprimoT figures follow the same skip-when-zero rule as the block above.
        If HprimoT_PRO <> 0 Then writer.WriteElementString(c_HPRIMO_T_PRO, Str(HprimoT_PRO))
        If HprimoT_limite_PRO <> 0 Then writer.WriteElementString(c_HPRIMO_T_LIMITE_PRO, Str(HprimoT_limite_PRO))

        ' The geometric and solar-area figures follow. Some tags differ from the property names,
        ' for example DeltaChiusure is written as "DeltaC".
        If Yie <> 0 Then writer.WriteElementString("Yie", Str(Yie))
        If AreaYie <> 0 Then writer.WriteElementString("AreaYie", Str(AreaYie))
        ' The flag is written only when True, so its absence means False. Its text is produced by
        ' Str rather than CStr.
        If boolYie_TutteNORD Then writer.WriteElementString("boolYie_TutteNORD", Str(boolYie_TutteNORD))
        If AreaTelaio <> 0 Then writer.WriteElementString("AreaTelaio", Str(AreaTelaio))
        If AreaVetro <> 0 Then writer.WriteElementString("AreaVetro", Str(AreaVetro))
        If AreaOmbreggiatura <> 0 Then writer.WriteElementString("AreaOmbreggiatura", Str(AreaOmbreggiatura))
        ' The tag adds a "_PRO" suffix that the property name lacks, so the tag cannot be derived
        ' from the property name.
        If ASolEst_ASupUtile <> 0 Then writer.WriteElementString("ASolEst_ASupUtile_PRO", Str(ASolEst_ASupUtile))
        If ASolEst_ASupUtile_limite_PRO <> 0 Then writer.WriteElementString("ASolEst_ASupUtile_limite_PRO", Str(ASolEst_ASupUtile_limite_PRO))
        If DeltaChiusure <> 0 Then writer.WriteElementString("DeltaC", Str(DeltaChiusure))

        ' Primary energy comes as non-renewable/renewable pairs per service. The ComuneC2 variants
        ' are written under a shortened tag, for example Qp_H_ren_ComuneC2 becomes "Qp_H_renC2".
        If Qp_H_nren <> 0 Then writer.WriteElementString("Qp_H_nren", Str(Qp_H_nren))
        If Qp_H_ren <> 0 Then writer.WriteElementString("Qp_H_ren", Str(Qp_H_ren))
        If Qp_H_ren_ComuneC2 <> 0 Then writer.WriteElementString("Qp_H_renC2", Str(Qp_H_ren_ComuneC2))

        If Qp_W_nren <> 0 Then writer.WriteElementString("Qp_W_nren", Str(Qp_W_nren))
        If Qp_W_ren <> 0 Then writer.WriteElementString("Qp_W_ren", Str(Qp_W_ren))
        If Qp_W_ren_ComuneC2 <> 0 Then writer.WriteElementString("Qp_W_renC2", Str(Qp_W_ren_ComuneC2))

        If Qp_C_nren <> 0 Then writer.WriteElementString("Qp_C_nren", Str(Qp_C_nren))
        If Qp_C_ren <> 0 Then writer.WriteElementString("Qp_C_ren", Str(Qp_C_ren))

        If Qp_L_nren <> 0 Then writer.WriteElementString("Qp_L_nren", Str(Qp_L_nren))
        If Qp_L_ren <> 0 Then writer.WriteElementString("Qp_L_ren", Str(Qp_L_ren))

        If Qp_V_nren <> 0 Then writer.WriteElementString("Qp_V_nren", Str(Qp_V_nren))
        If Qp_V_ren <> 0 Then writer.WriteElementString("Qp_V_ren", Str(Qp_V_ren))

        If Qp_T_nren <> 0 Then writer.WriteElementString("Qp_T_nren", Str(Qp_T_nren))
        If Qp_T_ren <> 0 Then writer.WriteElementString("Qp_T_ren", Str(Qp_T_ren))

        ' The TRENTO figures cover only the non-renewable part of three services, with no
        ' renewable counterpart in this method.
        If Qp_H_nren_TRENTO <> 0 Then writer.WriteElementString("Qp_H_nren_TRENTO", Str(Qp_H_nren_TRENTO))
        If Qp_W_nren_TRENTO <> 0 Then writer.WriteElementString("Qp_W_nren_TRENTO", Str(Qp_W_nren_TRENTO))
        If Qp_V_nren_TRENTO <> 0 Then writer.WriteElementString("Qp_V_nren_TRENTO", Str(Qp_V_nren_TRENTO))
        If SLordaDisperdente <> 0 Then writer.WriteElementString("SLordaDisperdente", Str(SLordaDisperdente))
        ' The heating variants of net surface and gross volume are written without their "_H"
        ' suffix ("SNetta", "VLordo"), while the cooling variants keep "_C". A reader must map
        ' them back accordingly.
        If SNetta_H <> 0 Then writer.WriteElementString("SNetta", Str(SNetta_H))
        If SNetta_C <> 0 Then writer.WriteElementString("SNetta_C", Str(SNetta_C))
        If VLordo_H <> 0 Then writer.WriteElementString("VLordo", Str(VLordo_H))
        If VLordo_C <> 0 Then writer.WriteElementString("VLordo_C", Str(VLordo_C))
        If VNetto <> 0 Then writer.WriteElementString("VNetto", Str(VNetto))
        ' Classificazione and SubClassificazione are always written, even when zero. They are the
        ' only figures in this stretch that are never skipped. SubClassificazione uses CStr and so
        ' has no leading blank.
        writer.WriteElementString("Classificazione", Str(Classificazione))
        writer.WriteElementString("SubClassificazione", CStr(SubClassificazione))
        If sommaAreaDisperdente_perCM <> 0 Then writer.WriteElementString("sommaAreaDisperdente_perCM", Str(sommaAreaDisperdente_perCM))
        If CM_kJ <> 0 Then writer.WriteElementString("CM_kJ", Str(CM_kJ))
        If Qhnd <> 0 Then writer.WriteElementString("Qhnd", Str(Qhnd))
        If Qcnd <> 0 Then writer.WriteElementString("Qcnd", Str(Qcnd))
        If QcndZoneRaf <> 0 Then writer.WriteElementString("QcndZoneRaf", Str(QcndZoneRaf))
        If Qhw <> 0 Then writer.WriteElementString("Qhw", Str(Qhw))
        If Qvnd <> 0 Then writer.WriteElementString("Qvnd", Str(Qvnd))
        If Qlnd <> 0 Then writer.WriteElementString("Qlnd", Str(Qlnd))
        If Qtnd <> 0 Then writer.WriteElementString("Qtnd", Str(Qtnd))

        ' The reference-building needs are kept apart from the actual needs written just above.
        If Qhnd_PRO_RIF <> 0 Then writer.WriteElementString("Qhnd_PRO_RIF", Str(Qhnd_PRO_RIF))
        If Qcnd_PRO_RIF <> 0 Then writer.WriteElementString("Qcnd_PRO_RIF", Str(Qcnd_PRO_RIF))

        ' Some component tags are abbreviated: Qh_tr_Serramenti is written as "Qh_tr_s" and
        ' Qh_tr_Opache as "Qh_tr_o".
        If Qh_tr <> 0 Then writer.WriteElementString("Qh_tr", Str(Qh_tr))
        If Qh_tr_Serramenti <> 0 Then writer.WriteElementString("Qh_tr_s", Str(Qh_tr_Serramenti))
        If Qh_tr_Opache <> 0 Then writer.WriteElementString("Qh_tr_o", Str(Qh_tr_Opache))
        If Qh_ve <> 0 Then writer.WriteElementString("Qh_ve", Str(Qh_ve))
        If Qsol_i_H <> 0 Then writer.WriteElementString("Qsol_i_H", Str(Qsol_i_H))
        If Qsol_e_H <> 0 Then writer.WriteElementString("Qsol_e_H", Str(Qsol_e_H))
        If Qi_H <> 0 Then writer.WriteElementString("Qi_H", Str(Qi_H))
        If Qc_tr <> 0 Then writer.WriteElementString("Qc_tr", Str(Qc_tr))
        If Qc_ve <> 0 Then writer.WriteElementString("Qc_ve", Str(Qc_ve))
        If Qsol_i_C <> 0 Then writer.WriteElementString("Qsol_i_C", Str(Qsol_i_C))
        If Qsol_e_C <> 0 Then writer.WriteElementString("Qsol_e_C", Str(Qsol_e_C))
        If Qi_C <> 0 Then writer.WriteElementString("Qi_C", Str(Qi_C))
        ' For each service, the "_CER" limit is written without its suffix (for example
        ' "Ep_H_Limite"), while the "_PRO" limits keep theirs. Changing either form would break
        ' compatibility with files already written.
        If Ep_H_nren <> 0 Then writer.WriteElementString("Ep_H_nren", Str(Ep_H_nren))
        If Ep_H_ren <> 0 Then writer.WriteElementString("Ep_H_ren", Str(Ep_H_ren))
        If Ep_H_Limite_nren_CER <> 0 Then writer.WriteElementString("Ep_H_Limite", Str(Ep_H_Limite_nren_CER))
        If Ep_H_Limite_nren_PRO <> 0 Then writer.WriteElementString("Ep_H_Limite_PRO", Str(Ep_H_Limite_nren_PRO))
        If Ep_H_Limite_ren_PRO <> 0 Then writer.WriteElementString("Ep_H_Limite_ren_PRO", Str(Ep_H_Limite_ren_PRO))
        If Ep_W_nren <> 0 Then writer.WriteElementString("Ep_W_nren", Str(Ep_W_nren))
        If Ep_W_ren <> 0 Then writer.WriteElementString("Ep_W_ren", Str(Ep_W_ren))
        If Ep_W_Limite_nren_CER <> 0 Then writer.WriteElementString("Ep_W_Limite", Str(Ep_W_Limite_nren_CER))
        If Ep_W_Limite_nren_PRO <> 0 Then writer.WriteElementString("Ep_W_Limite_PRO", Str(Ep_W_Limite_nren_PRO))
        If Ep_W_Limite_ren_PRO <> 0 Then writer.WriteElementString("Ep_W_Limite_ren_PRO", Str(Ep_W_Limite_ren_PRO))
        If Ep_C_nren <> 0 Then writer.WriteElementString("Ep_C_nren", Str(Ep_C_nren))
        If Ep_C_ren <> 0 Then writer.WriteElementString("Ep_C_ren", Str(Ep_C_ren))
        If Ep_C_Limite_nren_CER <> 0 Then writer.WriteElementString("Ep_C_Limite", Str(Ep_C_Limite_nren_CER))
        If Ep_C_Limite_nren_PRO <> 0 Then writer.WriteElementString("Ep_C_Limite_PRO", Str(Ep_C_Limite_nren_PRO))
        If Ep_C_Limite_ren_PRO <> 0 Then writer.WriteElementString("Ep_C_Limite_ren_PRO", Str(Ep_C_Limite_ren_PRO))
        If Ep_L_nren <> 0 Then writer.WriteElementString("Ep_L_nren", Str(Ep_L_nren))
        If Ep_L_ren <> 0 Then writer.WriteElementString("Ep_L_ren", Str(Ep_L_ren))
        If Ep_L_Limite_nren_CER <> 0 Then writer.WriteElementString("Ep_L_Limite", Str(Ep_L_Limite_nren_CER))
        If Ep_L_Limite_nren_PRO <> 0 Then writer.WriteElementString("Ep_L_Limite_PRO", Str(Ep_L_Limite_nren_PRO))
        If Ep_L_Limite_ren_PRO <> 0 Then writer.WriteElementString("Ep_L_Limite_ren_PRO", Str(Ep_L_Limite_ren_PRO))
        If Ep_V_nren <> 0 Then writer.WriteElementString("Ep_V_nren", Str(Ep_V_nren))
        If Ep_V_ren <> 0 Then writer.WriteElementString("Ep_V_ren", Str(Ep_V_ren))
        If Ep_V_Limite_nren_CER <> 0 Then writer.WriteElementString("Ep_V_Limite", Str(Ep_V_Limite_nren_CER))
        If Ep_V_Limite_nren_PRO <> 0 Then writer.WriteElementString("Ep_V_Limite_PRO", Str(Ep_V_Limite_nren_PRO))
        If Ep_V_Limite_ren_PRO <> 0 Then writer.WriteElementString("Ep_V_Limite_ren_PRO", Str(Ep_V_Limite_ren_PRO))
        If Ep_T_nren <> 0 Then writer.WriteElementString("Ep_T_nren", Str(Ep_T_nren))
        If Ep_T_ren <> 0 Then writer.WriteElementString("Ep_T_ren", Str(Ep_T_ren))
        ' The tags for this service are spelled "Ep_T_Timite", "Ep_T_Timite_PRO" and
        ' "Ep_T_Timite_ren_PRO". They must stay exactly as written, because readers look up the
        ' literal tag.
        If Ep_T_limite_nren_CER <> 0 Then writer.WriteElementString("Ep_T_Timite", Str(Ep_T_limite_nren_CER))
        If Ep_T_Limite_nren_PRO <> 0 Then writer.WriteElementString("Ep_T_Timite_PRO", Str(Ep_T_Limite_nren_PRO))
        If Ep_T_Limite_ren_PRO <> 0 Then writer.WriteElementString("Ep_T_Timite_ren_PRO", Str(Ep_T_Limite_ren_PRO))
        ' Efficiency figures are grouped by service. The "_CER" limits again lose their suffix in
        ' the tag, and the vRIF totals for heating and cooling sit together.
        If Eta_g_H_tot <> 0 Then writer.WriteElementString("Eta_g_H_tot", Str(Eta_g_H_tot))
        If Eta_g_H_nren <> 0 Then writer.WriteElementString("Eta_g_H_nren", Str(Eta_g_H_nren))
        If Eta_g_H_ren <> 0 Then writer.WriteElementString("Eta_g_H_ren", Str(Eta_g_H_ren))
        If Eta_g_H_limite_nren_CER <> 0 Then writer.WriteElementString("Eta_g_H_limite", Str(Eta_g_H_limite_nren_CER))
        If Eta_g_H_limite_nren_PRO <> 0 Then writer.WriteElementString("Eta_g_H_limite_PRO", Str(Eta_g_H_limite_nren_PRO))
        If Eta_g_H_limite_vRIF_tot_PRO <> 0 Then writer.WriteElementString("Eta_g_H_limite_vRIF_tot_PRO", Str(Eta_g_H_limite_vRIF_tot_PRO))
        If Eta_g_C_limite_vRIF_tot_PRO <> 0 Then writer.WriteElementString("Eta_g_C_limite_vRIF_tot_PRO", Str(Eta_g_C_limite_vRIF_tot_PRO))
        If Eta_g_W_tot <> 0 Then writer.WriteElementString("Eta_g_W_tot", Str(Eta_g_W_tot))
        If Eta_g_W_nren <> 0 Then writer.WriteElementString("Eta_g_W_nren", Str(Eta_g_W_nren))
        If Eta_g_W_ren <> 0 Then writer.WriteElementString("Eta_g_W_ren", Str(Eta_g_W_ren))
        If Eta_g_W_limite_nren_CER <> 0 Then writer.WriteElementString("Eta_g_W_limite", Str(Eta_g_W_limite_nren_CER))
        If Eta_g_W_limite_nren_PRO <> 0 Then writer.WriteElementString("Eta_g_W_limite_PRO", Str(Eta_g_W_limite_nren_PRO))
        ' The Legge192 suffix is dropped from these two tags, so they appear as "Eta_g_HW_nren"
        ' and "Eta_g_HW_ren".
        If Eta_g_HW_nren_Legge192 <> 0 Then writer.WriteElementString("Eta_g_HW_nren", Str(Eta_g_HW_nren_Legge192))
        If Eta_g_HW_ren_Legge192 <> 0 Then writer.WriteElementString("Eta_g_HW_ren", Str(Eta_g_HW_ren_Legge192))
        If Eta_g_C_tot <> 0 Then writer.WriteElementString("Eta_g_C_tot", Str(Eta_g_C_tot))
        If Eta_g_C_nren <> 0 Then writer.WriteElementString("Eta_g_C_nren", Str(Eta_g_C_nren))
        If Eta_g_C_ren <> 0 Then writer.WriteElementString("Eta_g_C_ren", Str(Eta_g_C_ren))
        If Eta_g_C_Limite_nren_CER <> 0 Then writer.WriteElementString("Eta_g_C_Limite", Str(Eta_g_C_Limite_nren_CER))
        If Eta_g_C_Limite_nren_PRO <> 0 Then writer.WriteElementString("Eta_g_C_Limite_PRO", Str(Eta_g_C_Limite_nren_PRO))
        If Eta_g_V_tot <> 0 Then writer.WriteElementString("Eta_g_V_tot", Str(Eta_g_V_tot))
        If Eta_g_L_tot <> 0 Then writer.WriteElementString("Eta_g_L_tot", Str(Eta_g_L_tot))
        If Eta_g_T_tot <> 0 Then writer.WriteElementString("Eta_g_T_tot", Str(Eta_g_T_tot))
        ' Season lengths and the subsystem efficiencies for heating and hot water follow, each
        ' skipped when zero.
        If ggTotaliRiscaldamento <> 0 Then writer.WriteElementString("ggTotaliRiscaldamento", Str(ggTotaliRiscaldamento))
        If ggTotaliRaffrescamento <> 0 Then writer.WriteElementString("ggTotaliRaffrescamento", Str(ggTotaliRaffrescamento))
        If Eta_tot_e <> 0 Then writer.WriteElementString("Eta_tot_e", Str(Eta_tot_e))
        If Eta_tot_rg <> 0 Then writer.WriteElementString("Eta_tot_rg", Str(Eta_tot_rg))
        If Eta_g_d_H <> 0 Then writer.WriteElementString("Eta_g_d_H", Str(Eta_g_d_H))
        If Eta_g_s_H <> 0 Then writer.WriteElementString("Eta_g_s_H", Str(Eta_g_s_H))
        If Eta_g_gn_H <> 0 Then writer.WriteElementString("Eta_g_gn_H", Str(Eta_g_gn_H))
        If Eta_g_d_W <> 0 Then writer.WriteElementString("Eta_g_d_W", Str(Eta_g_d_W))
        If Eta_g_s_W <> 0 Then writer.WriteElementString("Eta_g_s_W", Str(Eta_g_s_W))
        If Eta_g_gn_W <> 0 Then writer.WriteElementString("Eta_g_gn_W", Str(Eta_g_gn_W))
        ' The electric and thermal production figures exist only for heating and hot water in this
        ' method.
        If energiaElettricaProdotta_H <> 0 Then writer.WriteElementString("energiaElettricaProdotta_H", Str(energiaElettricaProdotta_H))
        If energiaElettricaProdotta_W <> 0 Then writer.WriteElementString("energiaElettricaProdotta_W", Str(energiaElettricaProdotta_W))
        If energiaTermicaProdotta_H <> 0 Then writer.WriteElementString("energiaTermicaProdotta_H", Str(energiaTermicaProdotta_H))
        If energiaTermicaProdotta_W <> 0 Then writer.WriteElementString("energiaTermicaProdotta_W", Str(energiaTermicaProdotta_W))

        ' This solar hot-water figure is written separately from the per-carrier solar delivered
        ' energy that appears further down.
        If Qhw_Solare <> 0 Then writer.WriteElementString("Qhw_Solare", Str(Qhw_Solare))

        ' The auxiliary energy, grid electricity and solar-thermal share figures all come in
        ' heating/hot-water pairs.
        If Qaux_H <> 0 Then writer.WriteElementString("Qaux_H", Str(Qaux_H))
        If Qaux_W <> 0 Then writer.WriteElementString("Qaux_W", Str(Qaux_W))
        If FabbElettRete_H <> 0 Then writer.WriteElementString("FabbElettRete_H", Str(FabbElettRete_H))
        If FabbElettRete_W <> 0 Then writer.WriteElementString("FabbElettRete_W", Str(FabbElettRete_W))
        If Percentuale_SolareTermico_H <> 0 Then writer.WriteElementString("Percentuale_SolareTermico_H", Str(Percentuale_SolareTermico_H))
        If Percentuale_SolareTermico_W <> 0 Then writer.WriteElementString("Percentuale_SolareTermico_W", Str(Percentuale_SolareTermico_W))

        ' Non-renewable and renewable primary energy is listed for each energy carrier for
        ' heating. The solid-biomass figures use the shorter tag "Qp_i_nren_BIOMASSA_H" rather
        ' than the full property name.
        If Qp_i_nren_GAS_NATURALE_H <> 0 Then writer.WriteElementString("Qp_i_nren_GAS_NATURALE_H", Str(Qp_i_nren_GAS_NATURALE_H))
        If Qp_i_ren_GAS_NATURALE_H <> 0 Then writer.WriteElementString("Qp_i_ren_GAS_NATURALE_H", Str(Qp_i_ren_GAS_NATURALE_H))
        If Qp_i_nren_GASOLIO_H <> 0 Then writer.WriteElementString("Qp_i_nren_GASOLIO_H", Str(Qp_i_nren_GASOLIO_H))
        If Qp_i_ren_GASOLIO_H <> 0 Then writer.WriteElementString("Qp_i_ren_GASOLIO_H", Str(Qp_i_ren_GASOLIO_H))
        If Qp_i_nren_GPL_H <> 0 Then writer.WriteElementString("Qp_i_nren_GPL_H", Str(Qp_i_nren_GPL_H))
        If Qp_i_ren_GPL_H <> 0 Then writer.WriteElementString("Qp_i_ren_GPL_H", Str(Qp_i_ren_GPL_H))
        If Qp_i_nren_OLIO_COMBUSTIBILE_H <> 0 Then writer.WriteElementString("Qp_i_nren_OLIO_COMBUSTIBILE_H", Str(Qp_i_nren_OLIO_COMBUSTIBILE_H))
        If Qp_i_ren_OLIO_COMBUSTIBILE_H <> 0 Then writer.WriteElementString("Qp_i_ren_OLIO_COMBUSTIBILE_H", Str(Qp_i_ren_OLIO_COMBUSTIBILE_H))
        If Qp_i_nren_BIOMASSA_SOLIDA_H <> 0 Then writer.WriteElementString("Qp_i_nren_BIOMASSA_H", Str(Qp_i_nren_BIOMASSA_SOLIDA_H))
        If Qp_i_ren_BIOMASSA_SOLIDA_H <> 0 Then writer.WriteElementString("Qp_i_ren_BIOMASSA_H", Str(Qp_i_ren_BIOMASSA_SOLIDA_H))
        If Qp_i_nren_TELERISCALDAMENTO_H <> 0 Then writer.WriteElementString("Qp_i_nren_TELERISCALDAMENTO_H", Str(Qp_i_nren_TELERISCALDAMENTO_H))
        If Qp_i_ren_TELERISCALDAMENTO_H <> 0 Then writer.WriteElementString("Qp_i_ren_TELERISCALDAMENTO_H", Str(Qp_i_ren_TELERISCALDAMENTO_H))
        If Qp_i_nren_ENERGIA_ELETTRICA_H <> 0 Then writer.WriteElementString("Qp_i_nren_ENERGIA_ELETTRICA_H", Str(Qp_i_nren_ENERGIA_ELETTRICA_H))
        If Qp_i_ren_ENERGIA_ELETTRICA_H <> 0 Then writer.WriteElementString("Qp_i_ren_ENERGIA_ELETTRICA_H", Str(Qp_i_ren_ENERGIA_ELETTRICA_H))
        If Qp_i_nren_CARBONE_H <> 0 Then writer.WriteElementString("Qp_i_nren_CARBONE_H", Str(Qp_i_nren_CARBONE_H))
        If Qp_i_ren_CARBONE_H <> 0 Then writer.WriteElementString("Qp_i_ren_CARBONE_H", Str(Qp_i_ren_CARBONE_H))
        If Qp_i_nren_TELERAFFRESCAMENTO_H <> 0 Then writer.WriteElementString("Qp_i_nren_TELERAFFRESCAMENTO_H", Str(Qp_i_nren_TELERAFFRESCAMENTO_H))
        If Qp_i_ren_TELERAFFRESCAMENTO_H <> 0 Then writer.WriteElementString("Qp_i_ren_TELERAFFRESCAMENTO_H", Str(Qp_i_ren_TELERAFFRESCAMENTO_H))
        If Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H <> 0 Then writer.WriteElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H", Str(Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H))
        If Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H <> 0 Then writer.WriteElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H", Str(Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H))
        If Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H <> 0 Then writer.WriteElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H", Str(Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H))
        If Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H <> 0 Then writer.WriteElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H", Str(Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H))

        ' This is the same carrier list for hot water, with the same shortened biomass tags.
        If Qp_i_nren_GAS_NATURALE_W <> 0 Then writer.WriteElementString("Qp_i_nren_GAS_NATURALE_W", Str(Qp_i_nren_GAS_NATURALE_W))
        If Qp_i_ren_GAS_NATURALE_W <> 0 Then writer.WriteElementString("Qp_i_ren_GAS_NATURALE_W", Str(Qp_i_ren_GAS_NATURALE_W))
        If Qp_i_nren_GASOLIO_W <> 0 Then writer.WriteElementString("Qp_i_nren_GASOLIO_W", Str(Qp_i_nren_GASOLIO_W))
        If Qp_i_ren_GASOLIO_W <> 0 Then writer.WriteElementString("Qp_i_ren_GASOLIO_W", Str(Qp_i_ren_GASOLIO_W))
        If Qp_i_nren_GPL_W <> 0 Then writer.WriteElementString("Qp_i_nren_GPL_W", Str(Qp_i_nren_GPL_W))
        If Qp_i_ren_GPL_W <> 0 Then writer.WriteElementString("Qp_i_ren_GPL_W", Str(Qp_i_ren_GPL_W))
        If Qp_i_nren_OLIO_COMBUSTIBILE_W <> 0 Then writer.WriteElementString("Qp_i_nren_OLIO_COMBUSTIBILE_W", Str(Qp_i_nren_OLIO_COMBUSTIBILE_W))
        If Qp_i_ren_OLIO_COMBUSTIBILE_W <> 0 Then writer.WriteElementString("Qp_i_ren_OLIO_COMBUSTIBILE_W", Str(Qp_i_ren_OLIO_COMBUSTIBILE_W))
        If Qp_i_nren_BIOMASSA_SOLIDA_W <> 0 Then writer.WriteElementString("Qp_i_nren_BIOMASSA_W", Str(Qp_i_nren_BIOMASSA_SOLIDA_W))
        If Qp_i_ren_BIOMASSA_SOLIDA_W <> 0 Then writer.WriteElementString("Qp_i_ren_BIOMASSA_W", Str(Qp_i_ren_BIOMASSA_SOLIDA_W))
        If Qp_i_nren_TELERISCALDAMENTO_W <> 0 Then writer.WriteElementString("Qp_i_nren_TELERISCALDAMENTO_W", Str(Qp_i_nren_TELERISCALDAMENTO_W))
        If Qp_i_ren_TELERISCALDAMENTO_W <> 0 Then writer.WriteElementString("Qp_i_ren_TELERISCALDAMENTO_W", Str(Qp_i_ren_TELERISCALDAMENTO_W))
        If Qp_i_nren_ENERGIA_ELETTRICA_W <> 0 Then writer.WriteElementString("Qp_i_nren_ENERGIA_ELETTRICA_W", Str(Qp_i_nren_ENERGIA_ELETTRICA_W))
        If Qp_i_ren_ENERGIA_ELETTRICA_W <> 0 Then writer.WriteElementString("Qp_i_ren_ENERGIA_ELETTRICA_W", Str(Qp_i_ren_ENERGIA_ELETTRICA_W))
        If Qp_i_nren_CARBONE_W <> 0 Then writer.WriteElementString("Qp_i_nren_CARBONE_W", Str(Qp_i_nren_CARBONE_W))
        If Qp_i_ren_CARBONE_W <> 0 Then writer.WriteElementString("Qp_i_ren_CARBONE_W", Str(Qp_i_ren_CARBONE_W))
        If Qp_i_nren_TELERAFFRESCAMENTO_W <> 0 Then writer.WriteElementString("Qp_i_nren_TELERAFFRESCAMENTO_W", Str(Qp_i_nren_TELERAFFRESCAMENTO_W))
        If Qp_i_ren_TELERAFFRESCAMENTO_W <> 0 Then writer.WriteElementString("Qp_i_ren_TELERAFFRESCAMENTO_W", Str(Qp_i_ren_TELERAFFRESCAMENTO_W))
        If Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W <> 0 Then writer.WriteElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W", Str(Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W))
        If Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W <> 0 Then writer.WriteElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W", Str(Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W))
        If Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W <> 0 Then writer.WriteElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W", Str(Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W))
        If Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W <> 0 Then writer.WriteElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W", Str(Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W))

        ' Delivered energy is listed per carrier for heating. The solid-biomass tag is shortened
        ' to "Qdel_i_BIOMASSA_H".
        If Qdel_i_GAS_NATURALE_H <> 0 Then writer.WriteElementString("Qdel_i_GAS_NATURALE_H", Str(Qdel_i_GAS_NATURALE_H))
        If Qdel_i_GASOLIO_H <> 0 Then writer.WriteElementString("Qdel_i_GASOLIO_H", Str(Qdel_i_GASOLIO_H))
        If Qdel_i_GPL_H <> 0 Then writer.WriteElementString("Qdel_i_GPL_H", Str(Qdel_i_GPL_H))
        If Qdel_i_OLIO_COMBUSTIBILE_H <> 0 Then writer.WriteElementString("Qdel_i_OLIO_COMBUSTIBILE_H", Str(Qdel_i_OLIO_COMBUSTIBILE_H))
        If Qdel_i_BIOMASSA_SOLIDA_H <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA_H", Str(Qdel_i_BIOMASSA_SOLIDA_H))
        If Qdel_i_TELERISCALDAMENTO_H <> 0 Then writer.WriteElementString("Qdel_i_TELERISCALDAMENTO_H", Str(Qdel_i_TELERISCALDAMENTO_H))
        If Qdel_i_ENERGIA_ELETTRICA_H <> 0 Then writer.WriteElementString("Qdel_i_ENERGIA_ELETTRICA_H", Str(Qdel_i_ENERGIA_ELETTRICA_H))
        If Qdel_i_CARBONE_H <> 0 Then writer.WriteElementString("Qdel_i_CARBONE_H", Str(Qdel_i_CARBONE_H))
        If Qdel_i_TELERAFFRESCAMENTO_H <> 0 Then writer.WriteElementString("Qdel_i_TELERAFFRESCAMENTO_H", Str(Qdel_i_TELERAFFRESCAMENTO_H))
        If Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H", Str(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H))
        If Qdel_i_RIFIUTI_SOLIDI_URBANI_H <> 0 Then writer.WriteElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI_H", Str(Qdel_i_RIFIUTI_SOLIDI_URBANI_H))

        ' This is the same delivered-energy carrier list for hot water.
        If Qdel_i_GAS_NATURALE_W <> 0 Then writer.WriteElementString("Qdel_i_GAS_NATURALE_W", Str(Qdel_i_GAS_NATURALE_W))
        If Qdel_i_GASOLIO_W <> 0 Then writer.WriteElementString("Qdel_i_GASOLIO_W", Str(Qdel_i_GASOLIO_W))
        If Qdel_i_GPL_W <> 0 Then writer.WriteElementString("Qdel_i_GPL_W", Str(Qdel_i_GPL_W))
        If Qdel_i_OLIO_COMBUSTIBILE_W <> 0 Then writer.WriteElementString("Qdel_i_OLIO_COMBUSTIBILE_W", Str(Qdel_i_OLIO_COMBUSTIBILE_W))
        If Qdel_i_BIOMASSA_SOLIDA_W <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA_W", Str(Qdel_i_BIOMASSA_SOLIDA_W))
        If Qdel_i_TELERISCALDAMENTO_W <> 0 Then writer.WriteElementString("Qdel_i_TELERISCALDAMENTO_W", Str(Qdel_i_TELERISCALDAMENTO_W))
        If Qdel_i_ENERGIA_ELETTRICA_W <> 0 Then writer.WriteElementString("Qdel_i_ENERGIA_ELETTRICA_W", Str(Qdel_i_ENERGIA_ELETTRICA_W))
        If Qdel_i_CARBONE_W <> 0 Then writer.WriteElementString("Qdel_i_CARBONE_W", Str(Qdel_i_CARBONE_W))
        If Qdel_i_TELERAFFRESCAMENTO_W <> 0 Then writer.WriteElementString("Qdel_i_TELERAFFRESCAMENTO_W", Str(Qdel_i_TELERAFFRESCAMENTO_W))
        If Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W", Str(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W))
        If Qdel_i_RIFIUTI_SOLIDI_URBANI_W <> 0 Then writer.WriteElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI_W", Str(Qdel_i_RIFIUTI_SOLIDI_URBANI_W))


        ' This is the same delivered-energy carrier list for cooling. There is no per-carrier
        ' primary-energy counterpart for cooling in this method.
        If Qdel_i_GAS_NATURALE_C <> 0 Then writer.WriteElementString("Qdel_i_GAS_NATURALE_C", Str(Qdel_i_GAS_NATURALE_C))
        If Qdel_i_GASOLIO_C <> 0 Then writer.WriteElementString("Qdel_i_GASOLIO_C", Str(Qdel_i_GASOLIO_C))
        If Qdel_i_GPL_C <> 0 Then writer.WriteElementString("Qdel_i_GPL_C", Str(Qdel_i_GPL_C))
        If Qdel_i_OLIO_COMBUSTIBILE_C <> 0 Then writer.WriteElementString("Qdel_i_OLIO_COMBUSTIBILE_C", Str(Qdel_i_OLIO_COMBUSTIBILE_C))
        If Qdel_i_BIOMASSA_SOLIDA_C <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA_C", Str(Qdel_i_BIOMASSA_SOLIDA_C))
        If Qdel_i_TELERISCALDAMENTO_C <> 0 Then writer.WriteElementString("Qdel_i_TELERISCALDAMENTO_C", Str(Qdel_i_TELERISCALDAMENTO_C))
        If Qdel_i_ENERGIA_ELETTRICA_C <> 0 Then writer.WriteElementString("Qdel_i_ENERGIA_ELETTRICA_C", Str(Qdel_i_ENERGIA_ELETTRICA_C))
        If Qdel_i_CARBONE_C <> 0 Then writer.WriteElementString("Qdel_i_CARBONE_C", Str(Qdel_i_CARBONE_C))
        If Qdel_i_TELERAFFRESCAMENTO_C <> 0 Then writer.WriteElementString("Qdel_i_TELERAFFRESCAMENTO_C", Str(Qdel_i_TELERAFFRESCAMENTO_C))
        If Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C", Str(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C))
        If Qdel_i_RIFIUTI_SOLIDI_URBANI_C <> 0 Then writer.WriteElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI_C", Str(Qdel_i_RIFIUTI_SOLIDI_URBANI_C))

        ' Ventilation, lighting and transport are written only for electricity. Heat-pump and
        ' free-cooling deliveries follow as single totals.
        If Qdel_i_ENERGIA_ELETTRICA_V <> 0 Then writer.WriteElementString("Qdel_i_ENERGIA_ELETTRICA_V", Str(Qdel_i_ENERGIA_ELETTRICA_V))
        If Qdel_i_ENERGIA_ELETTRICA_L <> 0 Then writer.WriteElementString("Qdel_i_ENERGIA_ELETTRICA_L", Str(Qdel_i_ENERGIA_ELETTRICA_L))
        If Qdel_i_ENERGIA_ELETTRICA_T <> 0 Then writer.WriteElementString("Qdel_i_ENERGIA_ELETTRICA_T", Str(Qdel_i_ENERGIA_ELETTRICA_T))
        If Qdel_i_POMPA_DI_CALORE <> 0 Then writer.WriteElementString("Qdel_i_POMPA_DI_CALORE", Str(Qdel_i_POMPA_DI_CALORE))
        If Qdel_i_FREE_COOLING <> 0 Then writer.WriteElementString("Qdel_i_FREE_COOLING", Str(Qdel_i_FREE_COOLING))

        ' The solar total is written before its heating and hot-water split. Each part is skipped
        ' independently, so the split need not add up to what appears in the file.
        If Qdel_i_SOL <> 0 Then writer.WriteElementString("Qdel_i_SOL", Str(Qdel_i_SOL))
        If Qdel_i_SOL_H <> 0 Then writer.WriteElementString("Qdel_i_SOL_H", Str(Qdel_i_SOL_H))
        If Qdel_i_SOL_W <> 0 Then writer.WriteElementString("Qdel_i_SOL_W", Str(Qdel_i_SOL_W))

        ' The PHV delivered figures are a total plus a part for each of the six services.
        If Qdel_i_PHV <> 0 Then writer.WriteElementString("Qdel_i_PHV", Str(Qdel_i_PHV))
        If Qdel_i_PHV_H <> 0 Then writer.WriteElementString("Qdel_i_PHV_H", Str(Qdel_i_PHV_H))
        If Qdel_i_PHV_W <> 0 Then writer.WriteElementString("Qdel_i_PHV_W", Str(Qdel_i_PHV_W))

        If Qdel_i_PHV_C <> 0 Then writer.WriteElementString("Qdel_i_PHV_C", Str(Qdel_i_PHV_C))
        If Qdel_i_PHV_T <> 0 Then writer.WriteElementString("Qdel_i_PHV_T", Str(Qdel_i_PHV_T))
        If Qdel_i_PHV_V <> 0 Then writer.WriteElementString("Qdel_i_PHV_V", Str(Qdel_i_PHV_V))
        If Qdel_i_PHV_L <> 0 Then writer.WriteElementString("Qdel_i_PHV_L", Str(Qdel_i_PHV_L))


        ' The exported PHV figures have no total element here, only the per-service parts.
        If Qdel_i_EXP_PHV_H <> 0 Then writer.WriteElementString("Qdel_i_EXP_PHV_H", Str(Qdel_i_EXP_PHV_H))
        If Qdel_i_EXP_PHV_W <> 0 Then writer.WriteElementString("Qdel_i_EXP_PHV_W", Str(Qdel_i_EXP_PHV_W))

        If Qdel_i_EXP_PHV_C <> 0 Then writer.WriteElementString("Qdel_i_EXP_PHV_C", Str(Qdel_i_EXP_PHV_C))
        If Qdel_i_EXP_PHV_T <> 0 Then writer.WriteElementString("Qdel_i_EXP_PHV_T", Str(Qdel_i_EXP_PHV_T))
        If Qdel_i_EXP_PHV_V <> 0 Then writer.WriteElementString("Qdel_i_EXP_PHV_V", Str(Qdel_i_EXP_PHV_V))
        If Qdel_i_EXP_PHV_L <> 0 Then writer.WriteElementString("Qdel_i_EXP_PHV_L", Str(Qdel_i_EXP_PHV_L))

        ' The exported CG figures cover only heating and hot water, followed by one
        ' exported-electricity total.
        If Qdel_i_EXP_CG_H <> 0 Then writer.WriteElementString("Qdel_i_EXP_CG_H", Str(Qdel_i_EXP_CG_H))
        If Qdel_i_EXP_CG_W <> 0 Then writer.WriteElementString("Qdel_i_EXP_CG_W", Str(Qdel_i_EXP_CG_W))
        If Qdel_i_EXP_ENERGIA_ELETTRICA <> 0 Then writer.WriteElementString("Qdel_i_EXP_ENERGIA_ELETTRICA", Str(Qdel_i_EXP_ENERGIA_ELETTRICA))

        ' On-site primary energy is split by source (EL and SOL) and by service (H and W), each as
        ' a nren/ren pair.
        If Qp_i_PHV_OnSite_EL_nren_H <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_EL_nren_H", Str(Qp_i_PHV_OnSite_EL_nren_H))
        If Qp_i_PHV_OnSite_EL_ren_H <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_EL_ren_H", Str(Qp_i_PHV_OnSite_EL_ren_H))

        If Qp_i_PHV_OnSite_EL_nren_W <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_EL_nren_W", Str(Qp_i_PHV_OnSite_EL_nren_W))
        If Qp_i_PHV_OnSite_EL_ren_W <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_EL_ren_W", Str(Qp_i_PHV_OnSite_EL_ren_W))

        If Qp_i_PHV_OnSite_SOL_nren_H <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_SOL_nren_H", Str(Qp_i_PHV_OnSite_SOL_nren_H))
        If Qp_i_PHV_OnSite_SOL_ren_H <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_SOL_ren_H", Str(Qp_i_PHV_OnSite_SOL_ren_H))

        If Qp_i_PHV_OnSite_SOL_nren_W <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_SOL_nren_W", Str(Qp_i_PHV_OnSite_SOL_nren_W))
        If Qp_i_PHV_OnSite_SOL_ren_W <> 0 Then writer.WriteElementString("Qp_i_PHV_OnSite_SOL_ren_W", Str(Qp_i_PHV_OnSite_SOL_ren_W))

        ' This coefficient is written only when Ep_invol_H is also nonzero. A nonzero coefficient
        ' with Ep_invol_H equal to 0 is dropped from the output.
        If coefficientePrestazionePompaSICEE <> 0 Then
            If Ep_invol_H <> 0 Then writer.WriteElementString("coefficientePrestazionePompaSICEE", Str(coefficientePrestazionePompaSICEE))
        End If
        ' The limit is written on its own condition and is not tied to Ep_invol_H.
        If limiteNormativoPrestazionePompaSICEE <> 0 Then writer.WriteElementString("limiteNormativoPrestazionePompaSICEE", Str(limiteNormativoPrestazionePompaSICEE))
        ' The "_2014" suffix of these properties is not part of the tag, so "CO2_Generatori_H"
        ' carries the 2014 figures.
        If CO2_Generatori_H_2014 <> 0 Then writer.WriteElementString("CO2_Generatori_H", Str(CO2_Generatori_H_2014))
        If CO2_Generatori_W_2014 <> 0 Then writer.WriteElementString("CO2_Generatori_W", Str(CO2_Generatori_W_2014))
        If CO2_Generatori_C_2014 <> 0 Then writer.WriteElementString("CO2_Generatori_C", Str(CO2_Generatori_C_2014))
        If CO2_EnergiaElettrica_H_2014 <> 0 Then writer.WriteElementString("CO2_EnergiaElettrica_H", Str(CO2_EnergiaElettrica_H_2014))
        If CO2_EnergiaElettrica_W_2014 <> 0 Then writer.WriteElementString("CO2_EnergiaElettrica_W", Str(CO2_EnergiaElettrica_W_2014))
        If CO2_EnergiaElettrica_C_2014 <> 0 Then writer.WriteElementString("CO2_EnergiaElettrica_C", Str(CO2_EnergiaElettrica_C_2014))
        If CO2_EnergiaElettrica_L_2014 <> 0 Then writer.WriteElementString("CO2_EnergiaElettrica_L", Str(CO2_EnergiaElettrica_L_2014))
        If CO2_EnergiaElettrica_V_2014 <> 0 Then writer.WriteElementString("CO2_EnergiaElettrica_V", Str(CO2_EnergiaElettrica_V_2014))
        If CO2_EnergiaElettrica_T_2014 <> 0 Then writer.WriteElementString("CO2_EnergiaElettrica_T", Str(CO2_EnergiaElettrica_T_2014))
        ' The per-service CO2 totals come after their generator and electricity components.
        If CO2_H <> 0 Then writer.WriteElementString("CO2_H", Str(CO2_H))
        If CO2_W <> 0 Then writer.WriteElementString("CO2_W", Str(CO2_W))
        If CO2_C <> 0 Then writer.WriteElementString("CO2_C", Str(CO2_C))
        If CO2_L <> 0 Then writer.WriteElementString("CO2_L", Str(CO2_L))
        If CO2_V <> 0 Then writer.WriteElementString("CO2_V", Str(CO2_V))
        If CO2_T <> 0 Then writer.WriteElementString("CO2_T", Str(CO2_T))
        ' The remaining single figures use their property names as tags.
        If EttariBosco <> 0 Then writer.WriteElementString("EttariBosco", Str(EttariBosco))
        If Q_sol_ph <> 0 Then writer.WriteElementString("Q_sol_ph", Str(Q_sol_ph))
        If Q_sol_th <> 0 Then writer.WriteElementString("Q_sol_th", Str(Q_sol_th))
        If Q_sol_eo <> 0 Then writer.WriteElementString("Q_sol_eo", Str(Q_sol_eo))
        If PotIll <> 0 Then writer.WriteElementString("PotIll", Str(PotIll))
        If PotVent <> 0 Then writer.WriteElementString("PotVent", Str(PotVent))
        If fattoreH <> 0 Then writer.WriteElementString("fattoreH", Str(fattoreH))
        If fattoreC <> 0 Then writer.WriteElementString("fattoreC", Str(fattoreC))
        If fattoreW <> 0 Then writer.WriteElementString("fattoreW", Str(fattoreW))
        ' The nested certificate writes its own elements inside the current root, after the scalar
        ' figures and before the plant groups. Moving this call would change where its elements
        ' appear.
        If Certificazione_Legge90 IsNot Nothing Then
            Certificazione_Legge90.WriteXml(writer)
        End If

        ' The TRENTO certificate follows the same pattern and is always written after the other
        ' nested certificate when both exist.
        If Certificazione_Legge90_TRENTO IsNot Nothing Then
            Certificazione_Legge90_TRENTO.WriteXml(writer)
        End If

        ' These locals start as Nothing. That value counts as equal to "" in the filters below, so
        ' it means "no restriction".
        Dim UI_singoloGeneratore_H As String
        Dim UI_singoloGeneratore_W As String
        Dim UI_singoloGeneratore_C As String
        ' TryGetValue leaves the target as Nothing when the key is absent. A missing dictionary, a
        ' missing entry and an empty entry therefore all let every central plant through.
        If Dizio_UI_CT_H IsNot Nothing Then
            Dizio_UI_CT_H.TryGetValue(GUID_singolaCert_1, UI_singoloGeneratore_H)
        End If
        If Dizio_UI_CT_W IsNot Nothing Then
            Dizio_UI_CT_W.TryGetValue(GUID_singolaCert_1, UI_singoloGeneratore_W)
        End If
        If Dizio_UI_CT_C IsNot Nothing Then
            Dizio_UI_CT_C.TryGetValue(GUID_singolaCert_1, UI_singoloGeneratore_C)
        End If

        ' The CT_H wrapper is always written, even when there are no plants or none pass the
        ' filter. In those cases it is an empty element.
        writer.WriteStartElement("CT_H")
        If CentraliTermiche_H IsNot Nothing Then
            For Each oCT As cl_CentraleTermica In CentraliTermiche_H
                ' A plant is written when the filter string is empty, or when its GUID occurs
                ' anywhere in that string as a substring. For example, a stored value "A1;B2" lets
                ' plants "A1" and "B2" through and skips "C3". The match does not check
                ' separators, so any GUID contained in the string passes.
                If (UI_singoloGeneratore_H = "") OrElse UI_singoloGeneratore_H.Contains(oCT.GUID) Then
                    writer.WriteStartElement("CT")
                    ' The GUID, the linked heating-system GUID (tag "GSIH"), the name and the need
                    ' are written for every included plant, even when they are zero.
                    writer.WriteElementString("G", oCT.GUID)
                    writer.WriteElementString("GSIH", oCT.GUID_SI_H)
                    writer.WriteElementString("N", oCT.Nome)
                    writer.WriteElementString("Qnd", Str(oCT.outH.Qnd))
                    ' Indices 0 to 11 give twelve entries per array, each written only when
                    ' nonzero with the index appended to the tag. For example, Qgn_out(3) = 250
                    ' becomes an element "Qgn3" with text " 250". An array with fewer than twelve
                    ' entries raises an error that On Error Resume Next skips.
                    For cg As Int16 = 0 To 11
                        If oCT.outH.Qgn_out(cg) <> 0 Then writer.WriteElementString("Qgn" & cg.ToString, Str(oCT.outH.Qgn_out(cg)))
                        If oCT.outH.Qgn_in_Primario_nren(cg) <> 0 Then writer.WriteElementString("QgnIn" & cg.ToString, Str(oCT.outH.Qgn_in_Primario_nren(cg)))
                        If oCT.outH.Qel_Primario_nren(cg) <> 0 Then writer.WriteElementString("Qel" & cg.ToString, Str(oCT.outH.Qel_Primario_nren(cg)))
                        If oCT.outH.Qel_CG_out(cg) <> 0 Then writer.WriteElementString("QelCG" & cg.ToString, Str(oCT.outH.Qel_CG_out(cg)))
                    Next
                    ' Each generator collection that exists serializes itself inside this CT
                    ' element, in the order DB, XML, CALCOLO.
                    If oCT.generatori_DB IsNot Nothing Then
                        oCT.generatori_DB.WriteXml(writer)
                    End If
                    If oCT.generatori_XML IsNot Nothing Then
                        oCT.generatori_XML.WriteXml(writer)
                    End If
                    If oCT.generatori_CALCOLO IsNot Nothing Then
                        oCT.generatori_CALCOLO.WriteXml(writer)
                    End If
                    ' Closes the CT element opened for this plant. It is reached only for plants
                    ' that passed the filter, so starts and ends stay paired.
                    writer.WriteEndElement()
                End If
            Next
        End If
        ' Closes CT_H, and the next service group opens as a sibling inside the root.
        writer.WriteEndElement()


        ' The hot-water group mirrors the heating group. It reads outW instead of outH and writes
        ' the linked system GUID under "GSIW".
        writer.WriteStartElement("CT_W")
        If CentraliTermiche_W IsNot Nothing Then
            For Each oCT As cl_CentraleTermica In CentraliTermiche_W
                ' The filter works the same way as for heating, using the string taken from the
                ' hot-water dictionary.
                If (UI_singoloGeneratore_W = "") OrElse UI_singoloGeneratore_W.Contains(oCT.GUID) Then
                    writer.WriteStartElement("CT")
                    writer.WriteElementString("G", oCT.GUID)
                    writer.WriteElementString("GSIW", oCT.GUID_SI_W)

                    writer.WriteElementString("N", oCT.Nome)
                    writer.WriteElementString("Qnd", Str(oCT.outW.Qnd))
                    For cg As Int16 = 0 To 11
                        If oCT.outW.Qgn_out(cg) <> 0 Then writer.WriteElementString("Qgn" & cg.ToString, Str(oCT.outW.Qgn_out(cg)))
                        If oCT.outW.Qgn_in_Primario_nren(cg) <> 0 Then writer.WriteElementString("QgnIn" & cg.ToString, Str(oCT.outW.Qgn_in_Primario_nren(cg)))
                        If oCT.outW.Qel_Primario_nren(cg) <> 0 Then writer.WriteElementString("Qel" & cg.ToString, Str(oCT.outW.Qel_Primario_nren(cg)))
                        If oCT.outW.Qel_CG_out(cg) <> 0 Then writer.WriteElementString("QelCG" & cg.ToString, Str(oCT.outW.Qel_CG_out(cg)))
                    Next
                    If oCT.generatori_DB IsNot Nothing Then
                        oCT.generatori_DB.WriteXml(writer)
                    End If
                    If oCT.generatori_XML IsNot Nothing Then
                        oCT.generatori_XML.WriteXml(writer)
                    End If
                    If oCT.generatori_CALCOLO IsNot Nothing Then
                        oCT.generatori_CALCOLO.WriteXml(writer)
                    End If
                    writer.WriteEndElement()
                End If
            Next
        End If
        writer.WriteEndElement()


        ' The cooling group mirrors the other two. It reads outC and writes the linked system GUID
        ' under "GSIC".
        writer.WriteStartElement("CT_C")
        If CentraliTermiche_C IsNot Nothing Then
            For Each oCT As cl_CentraleTermica In CentraliTermiche_C
                ' The filter works the same way, using the string taken from the cooling
                ' dictionary.
                If (UI_singoloGeneratore_C = "") OrElse UI_singoloGeneratore_C.Contains(oCT.GUID) Then
                    writer.WriteStartElement("CT")
                    writer.WriteElementString("G", oCT.GUID)
                    writer.WriteElementString("GSIC", oCT.GUID_SI_C)
                    writer.WriteElementString("N", oCT.Nome)
                    writer.WriteElementString("Qnd", Str(oCT.outC.Qnd))
                    For cg As Int16 = 0 To 11
                        If oCT.outC.Qgn_out(cg) <> 0 Then writer.WriteElementString("Qgn" & cg.ToString, Str(oCT.outC.Qgn_out(cg)))
                        If oCT.outC.Qgn_in_Primario_nren(cg) <> 0 Then writer.WriteElementString("QgnIn" & cg.ToString, Str(oCT.outC.Qgn_in_Primario_nren(cg)))
                        If oCT.outC.Qel_Primario_nren(cg) <> 0 Then writer.WriteElementString("Qel" & cg.ToString, Str(oCT.outC.Qel_Primario_nren(cg)))
                        If oCT.outC.Qel_CG_out(cg) <> 0 Then writer.WriteElementString("QelCG" & cg.ToString, Str(oCT.outC.Qel_CG_out(cg)))
                    Next
                    If oCT.generatori_DB IsNot Nothing Then
                        oCT.generatori_DB.WriteXml(writer)
                    End If
                    If oCT.generatori_XML IsNot Nothing Then
                        oCT.generatori_XML.WriteXml(writer)
                    End If
                    If oCT.generatori_CALCOLO IsNot Nothing Then
                        oCT.generatori_CALCOLO.WriteXml(writer)
                    End If
                    writer.WriteEndElement()
                End If
            Next
        End If
        writer.WriteEndElement()

        ' The flag is written only when True and, through CStr, as the text "True". An absent tag
        ' therefore means False.
        If ResidenzialeCENED2 Then writer.WriteElementString("RCD2", CStr(ResidenzialeCENED2))
        If QrW_CENED2 <> 0 Then writer.WriteElementString("QrWCD2", Str(QrW_CENED2))
        If Qrgl_CENED2 <> 0 Then writer.WriteElementString("QrglCD2", Str(Qrgl_CENED2))

        ' Closes the root element opened at the start of the method. All nested certificates and
        ' plant groups written above fall inside it.
        writer.WriteEndElement()

    End Sub


End Class
